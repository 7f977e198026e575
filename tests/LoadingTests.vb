''' <summary>
''' Drives the load path end to end: a Books workbook reaches the top form by the file dialog or by
''' drop, choosing its sheet opens the selection form on the sheet's top-left block, clicking the
''' first data cell marks heads and area, and Set reads the matrix into the item grid. Other tests
''' cover the item checks, the hand-over to the analysis tab and back, and Set's refusals.
''' </summary>
Public Class LoadingTests
    ''' <summary>
    ''' Item texts of a combo, in order, for comparing with an array.
    ''' </summary>
    Private Shared Function Names(ByVal combo As ComboBox) As String()
        Return combo.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
    End Function

    <Fact>
    Sub BrowseFillsTheSheetCombos()
        Dim path As String = Books.Write(Books.Labels(4), Books.Plain(4))
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   ' The open dialog is modal, so Ui.Messages' timer hands it to the answer
                   ' action, which types the path into the dialog's private fileNameComboBox field
                   ' and presses its openSaveButton.
                   Ui.Messages(Sub() top.FileRefButton.PerformClick(),
                               Sub(dialog)
                                   CType(Ui.DialogPart(dialog, "fileNameComboBox"), ComboBox).Text = path
                                   CType(Ui.DialogPart(dialog, "openSaveButton"), Button).PerformClick()
                               End Sub)
                   Assert.Equal(path, top.FilePathText.Text)
                   ' Both sheet combos keep their placeholder first, then the sheets in workbook
                   ' order as Books.Write adds them.
                   Assert.Equal({"Data worksheet", "Notes", "Flows"}, Names(top.DataSheetNameCombo))
                   Assert.Equal({"Coordinate fixing sheet", "Notes", "Flows"}, Names(top.FixCombo_AMS))
                   Assert.True(top.DataSheetNameCombo.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub DropOpensAWorkbookAndRefusesOtherFiles()
        Dim path As String = Books.Write(Books.Labels(4), Books.Plain(4))
        Dim text As String = IO.Path.ChangeExtension(path, ".txt")
        IO.File.WriteAllText(text, "not a workbook")
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Books.Drop(top, path)
                   Assert.Equal(path, top.FilePathText.Text)
                   Assert.Equal({"Data worksheet", "Notes", "Flows"}, Names(top.DataSheetNameCombo))
                   ' The text file gives exactly one message and leaves the loaded path and the
                   ' three combo entries unchanged.
                   Assert.Equal({"Incorrect file format"}, Ui.Messages(Sub() Books.Drop(top, text)))
                   Assert.Equal(path, top.FilePathText.Text)
                   Assert.Equal(3, top.DataSheetNameCombo.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Sub ChoosingASheetShowsItsTopLeftBlockAndThePlaceholderResets()
        Dim path As String = Books.Write(Books.Labels(4), Books.Plain(4))
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Books.Drop(top, path)
                   ' Index 2 is Flows, after the placeholder and Notes.
                   Books.ChooseSheet(top, 2)
                   Dim grid = prilerio.My.MyProject.Forms.SelectionForm.Data11GridView
                   Assert.True(grid.FindForm().Visible)
                   Assert.False(top.Enabled)
                   ' The grid holds a 10 by 20 block from A1 plus one leading column and row, so
                   ' grid(c, r) is sheet column c, row r; A3 reads D because Books.Write lists
                   ' rows in reverse.
                   Assert.Equal(11, grid.ColumnCount)
                   Assert.Equal(21, grid.RowCount)
                   Assert.Equal("Flows", grid(1, 1).Value)
                   Assert.Equal("D", grid(1, 3).Value)
                   ' C3 is sheet row 3, item index 3, and column C, item index 1: data(3, 1) = 1 +
                   ' (24 Mod 5) = 5.
                   Assert.Equal(Books.Plain(4)(3, 1), grid(3, 3).Value)
                   Assert.Null(grid(10, 20).Value)

                   ' The open selection form keeps the top form disabled, so it is enabled here to
                   ' choose on it.
                   top.Enabled = True
                   top.NDimCombo_AMS.SelectedIndex = 0
                   ' The placeholder turns item selection and analysis off and sets the dimension
                   ' combo back to index 1.
                   Books.ChooseSheet(top, 0)
                   Assert.False(top.ItemSelectionButton.Enabled)
                   Assert.False(top.AnalysisTabControl.Enabled)
                   Assert.Equal(1, top.NDimCombo_AMS.SelectedIndex)
               End Sub)
    End Sub

    <Fact>
    Sub ClickingTheTopLeftDataCellColoursHeadsAndArea()
        Dim path As String = Books.Write(Books.Labels(4), Books.Plain(4))
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Books.Drop(top, path)
                   Books.ChooseSheet(top, 2)
                   Dim sel = prilerio.My.MyProject.Forms.SelectionForm
                   Dim grid = sel.Data11GridView
                   Books.ClickCell(grid, 2, 3)
                   ' Heads go SpringGreen along row 2 and down column A, even at A7, past the last
                   ' label in A6; data goes SkyBlue from B3 to the block's last cell (10, 20), but
                   ' not B2.
                   Assert.Equal(Color.SpringGreen, grid(5, 2).Style.BackColor)
                   Assert.Equal(Color.SpringGreen, grid(1, 7).Style.BackColor)
                   Assert.Equal(Color.SkyBlue, grid(2, 3).Style.BackColor)
                   Assert.Equal(Color.SkyBlue, grid(10, 20).Style.BackColor)
                   Assert.NotEqual(Color.SkyBlue, grid(2, 2).Style.BackColor)
                   ' Row 0 over the clicked column shows A, the label B2 holds.
                   Assert.Equal("A", grid(2, 0).Value)
                   Assert.True(sel.Data11Button.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub SetReadsTheMatrixAndMatchesRowsByLabel()
        Dim data = Books.Plain(4)
        data(2, 0) = Double.NaN
        Dim path As String = Books.Write(Books.Labels(4), data)
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Dim grid = Books.Load(top, path).ItemSelectionGridView
                   Assert.Equal(4, grid.RowCount)
                   Assert.Equal(6, grid.ColumnCount)
                   For i As Integer = 0 To 3
                       ' Rows come out A to D though the sheet lists D to A, since each row is
                       ' matched to its column label.
                       Assert.Equal(Books.Labels(4)(i), grid(1, i).Value)
                       Assert.Equal(True, grid(0, i).Value)
                   Next
                   ' Column 2 holds A, so grid(3, 3) is row D, column B, that is data(3, 1);
                   ' values read from the sheet are blue.
                   Assert.Equal(data(3, 1), grid(3, 3).Value)
                   Assert.Equal(Color.Blue, grid(3, 3).Style.ForeColor)
                   ' Row C, column A was NaN, which Books.Write leaves empty, so the cell stays
                   ' Nothing and not blue.
                   Assert.Null(grid(2, 2).Value)
                   Assert.NotEqual(Color.Blue, grid(2, 2).Style.ForeColor)
               End Sub)
    End Sub

    <Fact>
    Sub CheckAllUncheckAllAndToggleOneItem()
        Dim path As String = Books.Write(Books.Labels(4), Books.Plain(4))
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Dim sel = Books.Load(top, path)
                   Dim grid = sel.ItemSelectionGridView
                   sel.UncheckAllItemRadio.Checked = True
                   Assert.All(Enumerable.Range(0, 4), Sub(i) Assert.Equal(False, grid(0, i).Value))
                   sel.CheckAllItemRadio.Checked = True
                   Assert.All(Enumerable.Range(0, 4), Sub(i) Assert.Equal(True, grid(0, i).Value))
                   ' Clicking C's label toggles its check and greys its row and its column, grid
                   ' column 4.
                   Books.ClickCell(grid, 1, 2)
                   Assert.Equal(False, grid(0, 2).Value)
                   Assert.Equal(Color.Gray, grid(2, 2).Style.BackColor)
                   Assert.Equal(Color.Gray, grid(4, 0).Style.BackColor)
                   Books.ClickCell(grid, 1, 2)
                   Assert.Equal(True, grid(0, 2).Value)
                   Assert.Equal(Color.White, grid(2, 2).Style.BackColor)
                   Assert.Equal(Color.White, grid(4, 0).Style.BackColor)
                   ' C's diagonal cell stays grey after C is checked again.
                   Assert.Equal(Color.Gray, grid(4, 2).Style.BackColor)
               End Sub)
    End Sub

    <Fact>
    Sub SetItemsOpensTheAnalysisTabAndReturnAndSelectAgainWork()
        Dim path As String = Books.Write(Books.Labels(4), Books.Plain(4))
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Dim sel = Books.Load(top, path)
                   ' A good selection gives no message, hides the selection form and returns to
                   ' the top form with analysis open.
                   Assert.Empty(Ui.Messages(Sub() sel.ItemSelectSetButton.PerformClick()))
                   Assert.True(top.Enabled)
                   Assert.True(top.AnalysisTabControl.Enabled)
                   Assert.True(top.ItemSelectionButton.Enabled)
                   Assert.False(sel.Visible)

                   top.ItemSelectionButton.PerformClick()
                   Assert.True(sel.Visible)
                   Assert.False(top.Enabled)
                   sel.ItemSelectReturnButton.PerformClick()
                   Assert.True(top.Enabled)
                   Assert.False(sel.Visible)
               End Sub)
    End Sub

    <Theory>
    <InlineData("negative", "The data element of (row, col)=(C, B) is negative. All the elements to be analized must be nonnegative.")>
    <InlineData("sparse", "The number of analyzable elements in the 2-th itemcolumn ( B ) in the data matrix must be larger than or equal to two.")>
    <InlineData("sparse but for the diagonal", "The number of analyzable elements in the 2-th itemcolumn ( B ) in the data matrix must be larger than or equal to two.")>
    <InlineData("no items", "Select three or more items.")>
    Sub SetItemsRefusesBadSelections(ByVal fault As String, ByVal message As String)
        Dim data = Books.Plain(4)
        If fault = "negative" Then data(2, 1) = -1
        If fault.StartsWith("sparse") Then
            ' Column B then keeps only data(3, 1) off the diagonal: one analyzable element where
            ' two are needed.
            data(0, 1) = Double.NaN : data(2, 1) = Double.NaN
        End If
        Dim path As String = Books.Write(Books.Labels(4), data)
        If fault = "sparse but for the diagonal" Then
            ' B's own cell (row 5, column C) holds a number, which the analysis does not read.
            Using book As New XLWorkbook(path)
                ' Row 5 is reverse index 4 - 1 - 2 = 1 and column 3 is index 1, both item B.
                book.Worksheet("Flows").Cell(5, 3).Value = 1
                book.Save()
            End Using
        End If
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Dim sel = Books.Load(top, path)
                   Dim grid = sel.ItemSelectionGridView
                   If fault = "no items" Then sel.UncheckAllItemRadio.Checked = True
                   ' Set leaves the sparse item unchecked; the user checks it.
                   If fault.StartsWith("sparse") Then Books.ClickCell(grid, 1, 1)
                   ' Each fault gives exactly one message, and the selection form stays open with
                   ' analysis off.
                   Assert.Equal({message}, Ui.Messages(Sub() sel.ItemSelectSetButton.PerformClick()))
                   Assert.True(sel.Visible)
                   Assert.False(top.AnalysisTabControl.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub SetItemsPassesOverANegativeValueOfAnUncheckedItem()
        Dim data = Books.Plain(4)
        data(2, 1) = -1
        Dim path As String = Books.Write(Books.Labels(4), data)
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Dim sel = Books.Load(top, path)
                   ' Unchecking C leaves out row C and its -1, so Set succeeds.
                   Books.ClickCell(sel.ItemSelectionGridView, 1, 2)
                   Assert.Empty(Ui.Messages(Sub() sel.ItemSelectSetButton.PerformClick()))
                   Assert.True(top.AnalysisTabControl.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub TheDimensionComboKeepsTheTwoDimensionalSpace()
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   top.NDimCombo_AMS.SelectedIndex = 0
                   Assert.Equal("2D Model Space", top.NDimCombo_AMS.Text)
               End Sub)
    End Sub
End Class
