''' <summary>
''' Measures wall-clock time from form load until the stop button is clicked, then shows it in a
''' message box.
''' </summary>
Public Class monitorform
    Dim dt1 As New DateTime, dt2 As New DateTime

    Private Sub monitorform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dt1 = DateTime.Now
    End Sub

    Private Sub stopbutton_Click(sender As Object, e As EventArgs) Handles stopbutton.Click
        dt2 = DateTime.Now
        ' Each click measures from the same load time; 65.25 seconds shows as 00:01:05.2500000.
        Dim ts As TimeSpan = dt2.Subtract(dt1)
        MsgBox(ts.ToString)
    End Sub
End Class
