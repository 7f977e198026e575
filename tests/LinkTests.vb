''' <summary>
''' Checks that the link on the top form and the one on the selection form both turn visited and
''' pass their pages to xdg-open, top form first. A script put first on PATH appends each page to a
''' file, which is polled because the launched processes run on after the clicks; PATH is restored
''' in any case.
''' </summary>
Public Class LinkTests
    <Fact>
    Sub TheLinksOpenTheirPagesThroughXdgOpen()
        ' A stand-in xdg-open, first on PATH, writes down the page it is given.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "prilerio-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim opened As String = IO.Path.Combine(dir, "opened")
        ' Quoting $1 keeps each page on one line, and >> keeps both lines.
        IO.File.WriteAllText(IO.Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> " & opened & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & IO.Path.Combine(dir, "xdg-open")).WaitForExit()
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", dir & ":" & path)
        Try
            Ui.Run(Sub()
                       Dim top = Ui.ShowTopForm()
                       Ui.Raise(top.LinkLabel, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
                       Dim sel = prilerio.My.MyProject.Forms.SelectionForm
                       Ui.Raise(sel.ItemSelectionLinkLabel, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
                       Assert.True(top.LinkLabel.LinkVisited)
                       Assert.True(sel.ItemSelectionLinkLabel.LinkVisited)
                   End Sub)
            ' Up to 50 tries 100 ms apart, about five seconds.
            For wait As Integer = 1 To 50
                If IO.File.Exists(opened) AndAlso IO.File.ReadAllLines(opened).Length = 2 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Equal({"http://www.toolsite.example/asmk/index.htm", "http://www.help.example/asmk/HLP001.htm"}, IO.File.ReadAllLines(opened))
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub
End Class
