''' <summary>
''' Captions FixIRPSetButton with frmset on load; clicking it re-enables TopForm and hides this
''' form.
''' </summary>
Public Class FixForm
    Private nrank, polytomous, theory As Integer
    Dim frmset As String = "Set"
    Private Sub FixForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FixIRPSetButton.Text = frmset
    End Sub
    Private Sub FixIRPSetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FixIRPSetButton.Click
        TopForm.Enabled = True
        ' Hide, not Close, keeps this instance alive so it can be shown again.
        Me.Hide()
    End Sub
End Class
