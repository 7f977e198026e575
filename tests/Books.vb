''' <summary>Workbooks made for the tests, and the user's steps that load one into the program.</summary>
Module Books
    ''' <summary>
    ''' Writes an .xlsx with a text sheet "Notes" first and the matrix on sheet "Flows": a title in
    ''' A1, the items' labels along row 2 from B, and down column A from row 3 in reverse order, so
    ''' rows are matched by label. NaN cells and the diagonal stay empty.
    ''' </summary>
    Function Write(ByVal labels As String(), ByVal data As Double(,)) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "prilerio-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim n As Integer = labels.Length
        Using book As New XLWorkbook()
            book.AddWorksheet("Notes").Cell(1, 1).Value = "made by the tests"
            Dim ws = book.AddWorksheet("Flows")
            ws.Cell(1, 1).Value = "Flows"
            For j As Integer = 0 To n - 1
                ws.Cell(2, j + 2).Value = labels(j)
            Next
            For r As Integer = 0 To n - 1
                Dim i As Integer = n - 1 - r
                ws.Cell(r + 3, 1).Value = labels(i)
                For j As Integer = 0 To n - 1
                    If i <> j AndAlso Not Double.IsNaN(data(i, j)) Then ws.Cell(r + 3, j + 2).Value = data(i, j)
                Next
            Next
            book.SaveAs(path)
        End Using
        Return path
    End Function

    ''' <summary>Drops a file on TopForm as the user's drag and drop does.</summary>
    Sub Drop(ByVal top As prilerio.TopForm, ByVal path As String)
        Dim data As New DataObject(DataFormats.FileDrop, New String() {path})
        Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        Ui.Raise(top, "OnDragEnter", e)
        If e.Effect = DragDropEffects.Copy Then Ui.Raise(top, "OnDragDrop", e)
    End Sub

    ''' <summary>Chooses a sheet in the data-sheet combo.</summary>
    Sub ChooseSheet(ByVal top As prilerio.TopForm, ByVal index As Integer)
        top.DataSheetNameCombo.SelectedIndex = index
        Ui.Raise(top.DataSheetNameCombo, "OnSelectionChangeCommitted", EventArgs.Empty)
    End Sub

    ''' <summary>Clicks a cell of a grid: (column, row) as the grid counts them.</summary>
    Sub ClickCell(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer)
        grid.CurrentCell = grid(col, row)
        Ui.Raise(grid, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Ui.Raise(grid, "OnCellClick", New DataGridViewCellEventArgs(col, row))
    End Sub

    ''' <summary>Drop, choose "Flows", click B3 and Set: the items are in the selection grid.</summary>
    Function Load(ByVal top As prilerio.TopForm, ByVal path As String) As prilerio.SelectionForm
        Drop(top, path)
        ChooseSheet(top, 2)
        Dim sel = prilerio.My.MyProject.Forms.SelectionForm
        ClickCell(sel.Data11GridView, 2, 3)
        sel.Data11Button.PerformClick()
        Return sel
    End Function

    ''' <summary>A nonnegative matrix of n items with no missing cell.</summary>
    Function Plain(ByVal n As Integer) As Double(,)
        Dim data(n - 1, n - 1) As Double
        For i As Integer = 0 To n - 1
            For j As Integer = 0 To n - 1
                data(i, j) = 1 + ((i * 7 + j * 3) Mod 5)
            Next
        Next
        Return data
    End Function

    Function Labels(ByVal n As Integer) As String()
        Return Enumerable.Range(0, n).Select(Function(i) ChrW(AscW("A"c) + i).ToString()).ToArray()
    End Function
End Module
