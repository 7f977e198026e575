Partial Public Class TopForm
    Inherits System.Windows.Forms.Form

    Private Sub LinkLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel.LinkClicked
        ' Set first, so the link shows as visited even if the browser fails to open.
        LinkLabel.LinkVisited = True
        ' Mono's Process.Start opens no URL by itself; xdg-open hands it to the browser.
        System.Diagnostics.Process.Start("xdg-open", "http://www.toolsite.example/asmk/index.htm")
    End Sub
End Class
