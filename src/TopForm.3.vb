Partial Public Class TopForm
    Inherits System.Windows.Forms.Form

    Private Sub DisplayButton_AMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayButton_AMS.Click
        PicForm.Show()
        ' Disabling the button stops a second click from opening the display again.
        DisplayButton_AMS.Enabled = False
    End Sub

End Class
