''' <summary>
''' Labels ATScoordSetButton with the frmset text "Set" when the form loads.
''' </summary>
Public Class CoordForm
    Dim frmset As String = "Set"
    Private Sub CoordForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ATScoordSetButton.Text = frmset
    End Sub
End Class
