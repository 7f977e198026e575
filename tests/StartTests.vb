''' <summary>
''' Checks the top form as it first opens: its title and credit texts, a data-sheet combo holding
''' only its placeholder, and the default model, dimension and fixing-sheet choices.
''' </summary>
Public Class StartTests
    <Fact>
    Sub TopFormOpensWithTitleCreditAndCombos()
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Assert.Equal("Prilerio Version 1.4", top.Text)
                   Assert.Equal("Midemex, K. (2012-) Prilerio Ver. 1.4", top.TelrelixLabel.Text)
                   Assert.Equal({"Data worksheet"}, top.DataSheetNameCombo.Items.Cast(Of String)())
                   Assert.Equal("Continuous Data", top.ModelCombo_AMS.Text)
                   Assert.Equal("2D Model Space", top.NDimCombo_AMS.Text)
                   Assert.Equal("Coordinate fixing sheet", top.FixCombo_AMS.Text)
               End Sub)
    End Sub
End Class
