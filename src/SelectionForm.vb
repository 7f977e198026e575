' Lets the user mark, on a grid, a label row, a label column and the data block below and right of
' them, then reads that block from a workbook through Excel interop and builds a square
' item-by-item matrix whose items are checked or unchecked for analysis. Clicks on Data11GridView
' only recolor cells, and Data11Button_Click recovers the marked positions from those colors, so
' cell colors are the state the two handlers share. Item selection then happens in
' ItemSelectionGridView, where a white background marks a cell between two checked items and blue
' text marks a numeric value. ItemSelectSetButton_Click validates the selection and hands control
' back to TopForm. Grid row and column indexes are used directly as worksheet row and column
' numbers, with grid row 0 and column 0 holding headings.
Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel

Public Class SelectionForm

    '----------------------------
    ' define, initialize, etc.
    Dim frmrtn As String = "Return"
    Dim frmset As String = "Set"
    Dim frmcheck As String = "Check All Items"
    Dim frmuncheck As String = "Uncheck All Items"
    Dim missindex As String = "yamada taro"
    ''' <summary>
    ''' Number of items: the count of contiguous column headings read from the sheet, and also the
    ''' row count and side length of the item matrix.
    ''' </summary>
    Dim ncol As Integer
    ''' <summary>
    ''' Count of checked items at the last Set click; at least three are needed to proceed.
    ''' </summary>
    Dim nitem As Integer
    Dim nrow As Integer
    ''' <summary>
    ''' Last column and row indexes of Data11GridView, set on load; the data block always reaches
    ''' them, so its top edge is found by scanning column vcol and its left edge by scanning row
    ''' vrow.
    ''' </summary>
    Dim vcol As Integer
    Dim vrow As Integer
    ''' <summary>
    ''' Shared by both grids' click handlers, and each handler overwrites them.
    ''' </summary>
    Dim acol As Integer 'active column
    Dim arow As Integer 'active row
    ''' <summary>
    ''' Top-left of the sky-blue data block, or -1 when a scan finds no block.
    ''' </summary>
    Dim skycol As Integer
    Dim skyrow As Integer
    ''' <summary>
    ''' Column holding the row headings and row holding the column headings, both read back from the
    ''' green label cells.
    ''' </summary>
    Dim bluecol As Integer
    Dim bluerow As Integer
    Dim orarow As Integer
    ''' <summary>
    ''' Serves both as the TryParse output and as a cell counter; each use sets or resets it first.
    ''' </summary>
    Dim s1 As Double
    ''' <summary>
    ''' Background colors carry the marking: datacolor fills the data block and labelIDcolor the
    ''' label row and column, and Data11Button_Click reads them back.
    ''' </summary>
    Dim datacolor = Color.SkyBlue
    Dim labelIDcolor = Color.SpringGreen
    Dim correctcolor = Color.OrangeRed
    Dim strlabel = "Label (col)"
    Dim strrhead = "Row Head"
    Dim strchead = "Col Head"
    Dim strrow = "row"
    Dim strcol = "column"
    ''' <summary>
    ''' The second entry becomes the form title once the item matrix has been built.
    ''' </summary>
    Dim data11cmt As String() = {"Specify top-left data entry.", "Select items to be analyzed."}
    Dim itemselectcmt1 As String = "Select three or more items."
    ''' <summary>
    ''' The pieces are joined around the item number, the word row or column, and the item label.
    ''' </summary>
    Dim itemselectcmt2 As String() = {"The number of analyzable elements in the ", "-th item", _
                                      " ( ", " ) in the data matrix must be larger than or equal to two."}
    ''' <summary>
    ''' The pieces are joined around the row item label and the column item label.
    ''' </summary>
    Dim itemselectcmt3 As String() = {"The data element of (row, col)=(", ", ", _
                                      ") is negative. All the elements to be analized must be nonnegative."}


    '----------------------------
    ' Form Load
    Private Sub SelectionForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ItemSelectReturnButton.Text = frmrtn
        Data11Button.Text = frmset
        CheckAllItemRadio.Text = frmcheck
        UncheckAllItemRadio.Text = frmuncheck
        ItemSelectSetButton.Text = frmset
        With Data11GridView
            ' Computed only here, on first load, so later changes to the grid's size are not
            ' picked up.
            vcol = .Columns.Count - 1
            vrow = .Rows.Count - 1
        End With
        With ItemSelectionGridView
            ' Column 0 holds the check value and column 1 the item label; Data11Button_Click
            ' appends one column per item after them.
            .Columns(1).HeaderText = strlabel
        End With
    End Sub

    '----------------------------
    'Data11 Cell Click
    Private Sub Data11GridView_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Data11GridView.CellMouseClick
        '1'2'3'4- select item row
        '5'6*7'8- select item column^
        With Data11GridView
            ' Both positions start at -1 so an unmarked grid leaves them at -1; the scans stop at
            ' the first sky-blue cell found.
            skycol = -1 : skyrow = -1
            With .CurrentCell
                acol = .ColumnIndex
                arow = .RowIndex
            End With
            For i As Integer = 1 To vrow '1'2'3'4-
                With .Item(vcol, i)
                    If .Style.BackColor = datacolor Then
                        skyrow = .RowIndex
                        Exit For
                    End If
                End With
            Next i
            For i As Integer = 1 To vcol '5'6*7'8-
                With .Item(i, vrow)
                    If .Style.BackColor = datacolor Then
                        skycol = .ColumnIndex
                        Exit For
                    End If
                End With
            Next i
            ' Any click invalidates the item matrix, so the item controls are disabled and the
            ' matrix is emptied until Data11Button is pressed again; branches that exit early
            ' re-enable only Data11Button.
            Data11Button.Enabled = False
            CheckAllItemRadio.Enabled = False
            UncheckAllItemRadio.Enabled = False
            ItemSelectSetButton.Enabled = False
            With ItemSelectionGridView
                .RowCount = 0
                .ColumnCount = 2
                .Enabled = False
            End With
            ' A click on the corner falls through to the reset below and then stops at the acol +
            ' arow = 0 check, leaving the grid unmarked and Data11Button disabled.
            If acol + arow = 0 Then '(0,0)
            ElseIf acol = 0 Then        '(0,1)-(0,vrow)
                ' A click in column 0 picks a new column-heading row; this needs an existing
                ' block, and a row at or below the block's top row changes nothing but keeps the
                ' button usable.
                If skyrow = -1 Then Exit Sub
                If arow >= skyrow Then
                    Data11Button.Enabled = True
                    Exit Sub
                End If
                ' The old heading row above the block is set back to white, except where it
                ' crosses the green label column, and row 0 then takes its headings for the block
                ' columns from the clicked row.
                For i As Integer = 1 To skyrow - 1
                    If .Item(0, i).Style.BackColor = labelIDcolor Then
                        With .Item(0, i)
                            .Value = ""
                            .Style.BackColor = SystemColors.Control
                        End With
                        For j As Integer = 1 To vcol
                            If .Item(j, 0).Style.BackColor <> labelIDcolor Then .Item(j, i).Style.BackColor = Color.White
                            If j >= skycol Then .Item(j, 0).Value = .Item(j, arow).Value
                        Next j
                    End If
                Next i
                ' The clicked row becomes the heading row, labelled in column 0 and green across
                ' its full width.
                With .Item(0, arow)
                    .Value = "  " & strchead
                    .Style.BackColor = labelIDcolor
                End With
                For i As Integer = 1 To vcol
                    .Item(i, arow).Style.BackColor = labelIDcolor
                Next i
                Data11Button.Enabled = True
                Exit Sub
            ElseIf arow = 0 Then        '(1,0)-(vcol,0)
                ' The same logic mirrored: a click in row 0 picks a new row-heading column, which
                ' must lie left of the block.
                If skycol = -1 Then Exit Sub
                If acol >= skycol Then
                    Data11Button.Enabled = True
                    Exit Sub
                End If
                For i As Integer = 1 To skycol - 1
                    If .Item(i, 0).Style.BackColor = labelIDcolor Then
                        With .Item(i, 0)
                            .Value = ""
                            .Style.BackColor = SystemColors.Control
                        End With
                        For j As Integer = 1 To vrow
                            If .Item(0, j).Style.BackColor <> labelIDcolor Then .Item(i, j).Style.BackColor = Color.White
                            ' The headings are indented with two spaces, matching the other
                            ' column-0 texts.
                            If j >= skyrow Then .Item(0, j).Value = "  " & .Item(acol, j).Value
                        Next j
                    End If
                Next i
                With .Item(acol, 0)
                    .Value = strrhead
                    .Style.BackColor = labelIDcolor
                End With
                For j As Integer = 1 To vrow
                    .Item(acol, j).Style.BackColor = labelIDcolor
                Next j
                Data11Button.Enabled = True
                Exit Sub
            Else
                ' Inside the body, a click in the first or last column or row keeps an existing
                ' block and only re-enables the button, since skycol and skyrow can only be found
                ' within 1..vcol and 1..vrow; with no block, the handler stops with Data11Button
                ' disabled.
                If acol = 1 OrElse acol = vcol Then
                    If skycol = -1 Then Exit Sub
                    If skycol <= vcol Then
                        Data11Button.Enabled = True
                        Exit Sub
                    End If
                End If
                If arow = 1 OrElse arow = vrow Then
                    If skyrow = -1 Then Exit Sub
                    If skyrow <= vrow Then
                        Data11Button.Enabled = True
                        Exit Sub
                    End If
                End If
            End If

            ' Clears every heading and every mark before the block is redrawn from the clicked
            ' cell.
            For i As Integer = 1 To vrow 'initialize
                With .Item(0, i)
                    .Value = ""
                    .Style.BackColor = SystemColors.Control
                End With
            Next i
            For i As Integer = 1 To vcol 'initialize
                With .Item(i, 0)
                    .Value = ""
                    .Style.BackColor = SystemColors.Control
                End With
                For j As Integer = 1 To vrow
                    .Item(i, j).Style.BackColor = Color.White
                Next j
            Next i
            If acol + arow = 0 Then Exit Sub
            ' The clicked cell becomes the top-left of the block, with the label row just above it
            ' and the label column just left of it. Example: with vcol = 6 and vrow = 8, clicking
            ' (3, 2) makes row 1 the heading row, column 2 the heading column, and columns 3-6 of
            ' rows 2-8 the block.
            For i As Integer = 0 To vcol 'head row
                If i = acol - 1 Then
                    .Item(i, 0).Value = strrhead
                ElseIf i >= acol Then
                    .Item(i, 0).Value = .Item(i, arow - 1).Value
                End If
                With .Item(i, arow - 1)
                    .Style.BackColor = labelIDcolor
                End With
            Next i
            For j As Integer = 0 To vrow 'head column
                If j = arow - 1 Then
                    .Item(0, j).Value = "  " & strchead
                ElseIf j >= arow Then
                    .Item(0, j).Value = "  " & .Item(acol - 1, j).Value
                End If
                With .Item(acol - 1, j)
                    .Style.BackColor = labelIDcolor
                End With
            Next j
            For i As Integer = acol To vcol
                For j As Integer = arow To vrow
                    .Item(i, j).Style.BackColor = datacolor
                Next j
            Next i
            Data11Button.Enabled = True
        End With
    End Sub

    '----------------------------
    'Data11 Button
    Private Sub Data11Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Data11Button.Click
        With Data11GridView
            ' The label row lies above the block, so the last green column-0 cell seen before the
            ' first sky-blue row is the heading row; the column scan below finds the heading
            ' column the same way.
            orarow = -1
            For i As Integer = 1 To vrow
                If .Item(0, i).Style.BackColor = labelIDcolor Then bluerow = .Item(0, i).RowIndex
                If .Item(0, i).Style.ForeColor = correctcolor Then orarow = .Item(0, i).RowIndex
                If .Item(vcol, i).Style.BackColor = datacolor Then
                    skyrow = .Item(vcol, i).RowIndex
                    Exit For
                End If
            Next i
            For i As Integer = 1 To vcol
                If .Item(i, 0).Style.BackColor = labelIDcolor Then bluecol = .Item(i, 0).ColumnIndex
                If .Item(i, vrow).Style.BackColor = datacolor Then
                    skycol = .Item(i, vrow).ColumnIndex
                    Exit For
                End If
            Next i
        End With

        Dim xlApp As New Excel.Application
        Dim xlWb As Excel.Workbook = Nothing
        Dim xlWs1 As Excel.Worksheet = Nothing
        Dim erow As Integer
        Dim objRange As Excel.Range = Nothing
        Dim objData11, objColhead, objRowhead As Object(,)
        Try
            xlWb = xlApp.Workbooks.Open(TopForm.FilePathText.Text)
            xlApp.Visible = False
            xlWs1 = xlWb.Worksheets(TopForm.DataSheetNameCombo.Text)
            ' End(xlToRight) starts at the block's first heading and stops before the first blank
            ' cell, so ncol counts contiguous column headings; e.g. skycol = 3 and ecol = 8 give
            ' ncol = 6.
            Dim ecol As Integer = xlWs1.Cells(bluerow, skycol).End(Excel.XlDirection.xlToRight).column
            ncol = ecol - skycol + 1
            ' erow is found the same way, counting contiguous row headings from skyrow downward.
            erow = xlWs1.Cells(skyrow, bluecol).End(Excel.XlDirection.xlDown).row - skyrow + 1
            objRange = xlWs1.Range(xlWs1.Cells(skyrow, skycol), xlWs1.Cells(skyrow + erow - 1, skycol + ncol - 1))
            ' Value of a multi-cell range is a 1-based two-dimensional array, so the loops below
            ' index from 1.
            objData11 = objRange.Value
            objRange = xlWs1.Range(xlWs1.Cells(bluerow, skycol), xlWs1.Cells(bluerow, ecol))
            objColhead = objRange.Value
            objRange = xlWs1.Range(xlWs1.Cells(skyrow, bluecol), xlWs1.Cells(skyrow + erow - 1, bluecol))
            objRowhead = objRange.Value
        Finally
            ' Changes are discarded. Everything needed is already copied into arrays, so Excel can
            ' quit before the grid is filled, and it quits also when the workbook fails to open or to
            ' be read.
            If xlWb IsNot Nothing Then xlWb.Close(False)
            xlApp.Quit()
            If xlWb IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlWb)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            xlWb = Nothing : xlWs1 = Nothing : objRange = Nothing
        End Try
        With ItemSelectionGridView
            ' Cutting back to two columns and zero rows drops what an earlier read added, so the
            ' matrix is rebuilt from scratch each time.
            .ColumnCount = 2
            .RowCount = 0
            .RowCount = ncol
        End With

        Dim ichead As String()
        ReDim ichead(ncol - 1)
        Dim irhead As String()
        ReDim irhead(erow - 1)
        For i As Integer = 1 To erow
            irhead(i - 1) = objRowhead(i, 1)
        Next i
        With ItemSelectionGridView
            ' Item i gets matrix row i - 1 and matrix column i + 1; the offset of 2 skips the
            ' check and label columns, and every handler below uses the same offsets.
            For i As Integer = 1 To ncol
                ichead(i - 1) = objColhead(1, i)
                With .Columns
                    .Add(New DataGridViewTextBoxColumn)
                    With .Item(1 + i)
                        .HeaderText = ichead(i - 1)
                        .ToolTipText = ichead(i - 1)
                        .Width = 75
                        .MinimumWidth = 25
                        .ReadOnly = True
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    End With
                End With
                .Item(1, i - 1).Value = ichead(i - 1)
            Next i
            ' Every matrix cell starts gray, and only numeric off-diagonal cells are turned white
            ' below.
            For i As Integer = 1 To ncol
                For j As Integer = 1 To ncol
                    .Item(j + 1, i - 1).Style.BackColor = Color.Gray
                Next j
            Next i
            ' Data rows are matched to items by label, not by position: item j's row is filled
            ' from the data row whose row heading equals column heading j. When several rows
            ' match, the last one wins; when none match, the row stays empty and gray.
            For j As Integer = 1 To ncol
                For i As Integer = 1 To erow
                    If irhead(i - 1) = ichead(j - 1) Then
                        For k As Integer = 1 To ncol
                            With .Item(k + 1, j - 1)
                                .Value = objData11(i, k)
                                ' Blue text marks a cell as numeric, and the Set button counts
                                ' only blue cells; the diagonal stays gray even when numeric.
                                If Double.TryParse(objData11(i, k), s1) Then
                                    .Style.ForeColor = Color.Blue
                                    If k <> j Then .Style.BackColor = Color.White
                                End If
                            End With
                        Next k
                    End If
                Next i
                ' Every item starts checked, and the loop below unchecks items that cannot pass.
                .Item(0, j - 1).Value = True
            Next j
            ' An item needs at least two white cells in its row and at least two in its matrix
            ' column. For example, with ncol = 4 and only one numeric partner in row 2, item 2
            ' starts unchecked, while its cells keep their colors.
            For j As Integer = 1 To ncol
                s1 = 0
                For i As Integer = 1 To ncol
                    If .Item(i + 1, j - 1).Style.BackColor = Color.White Then s1 = s1 + 1
                Next i
                If s1 < 2 Then .Item(0, j - 1).Value = False
                s1 = 0
                For i As Integer = 1 To ncol
                    If .Item(j + 1, i - 1).Style.BackColor = Color.White Then s1 = s1 + 1
                Next i
                If s1 < 2 Then .Item(0, j - 1).Value = False
            Next j
            .ClearSelection()
            .CurrentCell = Nothing
            .Enabled = True
        End With
        Me.Text = data11cmt(1)
        With CheckAllItemRadio
            .Enabled = True
            ' Its handler would check every item again, so it is off while the radio is checked and
            ' the unchecks above remain.
            RemoveHandler CheckAllItemRadio.CheckedChanged, AddressOf CheckAllItemRadio_CheckedChanged
            .Checked = True
            AddHandler CheckAllItemRadio.CheckedChanged, AddressOf CheckAllItemRadio_CheckedChanged
        End With
        UncheckAllItemRadio.Enabled = True
        ItemSelectSetButton.Enabled = True
    End Sub

    '----------------------------
    Private Sub CheckAllItemRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllItemRadio.CheckedChanged
        With ItemSelectionGridView
            ' Runs on each change of this radio's state: when it is checked, every item is checked
            ' and every off-diagonal cell turns white; when it is unchecked, every item is
            ' unchecked and the whole matrix turns gray.
            For i As Integer = 1 To ncol
                If CheckAllItemRadio.Checked = False Then
                    .Item(0, i - 1).Value = False
                    For j As Integer = 1 To ncol
                        .Item(j + 1, i - 1).Style.BackColor = Color.Gray
                    Next j
                ElseIf CheckAllItemRadio.Checked = True Then
                    .Item(0, i - 1).Value = True
                    For j As Integer = 1 To ncol
                        If j = i Then
                            .Item(j + 1, i - 1).Style.BackColor = Color.Gray
                        Else
                            ' Whitening here ignores whether a cell is numeric; the Set button
                            ' still counts only cells with blue text.
                            .Item(j + 1, i - 1).Style.BackColor = Color.White
                        End If
                    Next j
                End If
            Next i
        End With
    End Sub

    '----------------------------
    Private Sub ItemSelectionGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ItemSelectionGridView.CellClick
        '1'2'3'4- select itemselect row
        If e.RowIndex < 0 Or ItemSelectionGridView.RowCount - 1 < e.RowIndex Then Exit Sub
        ' A click on any cell of a row toggles that row's item.
        With ItemSelectionGridView
            arow = .CurrentCell.RowIndex
            acol = .CurrentCell.ColumnIndex
            Select Case .Item(0, arow).Value
                Case True
                    .Item(0, arow).Value = False
                    ' Unchecking grays both the item's row and its matrix column, at index arow +
                    ' 2.
                    For j As Integer = 1 To ncol
                        .Item(j + 1, arow).Style.BackColor = Color.Gray
                    Next j
                    For i = 1 To ncol
                        .Item(arow + 2, i - 1).Style.BackColor = Color.Gray
                    Next i
                Case False
                    .Item(0, arow).Value = True
                    ' Checking whitens only the cells shared with items that are already checked.
                    For i As Integer = 1 To ncol
                        If i <> arow + 1 Then
                            If .Item(0, i - 1).Value = True Then
                                .Item(i + 1, arow).Style.BackColor = Color.White
                                .Item(arow + 2, i - 1).Style.BackColor = Color.White
                            End If
                        End If
                    Next i
            End Select
        End With
    End Sub

    '----------------------------
    Private Sub ItemSelectSetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemSelectSetButton.Click
        With ItemSelectionGridView
            ' Stops at the first item that fails, so later items are not examined.
            nitem = 0
            Dim s(ncol - 1) As String
            For i As Integer = 1 To ncol : s(i - 1) = .Item(1, i - 1).Value : Next
            For j As Integer = 1 To ncol
                If .Item(0, j - 1).Value = True Then
                    nitem = nitem + 1
                    s1 = 0
                    ' This counts the blue cells in the item's matrix column over the other
                    ' checked items, the cells that the analysis reads.
                    For i As Integer = 1 To ncol
                        With .Item(j + 1, i - 1)
                            ' Each pair of checked items is seen from both items' columns, so
                            ' every numeric cell between two checked items is checked for a
                            ' negative value; the message names the row item, then the column
                            ' item.
                            If i <> j AndAlso ItemSelectionGridView.Item(0, i - 1).Value = True AndAlso .Style.ForeColor = Color.Blue Then
                                s1 = s1 + 1
                                If .Value < 0 Then
                                    MsgBox(itemselectcmt3(0) & s(i - 1) & itemselectcmt3(1) & s(j - 1) & itemselectcmt3(2))
                                    Exit Sub
                                End If
                            End If
                        End With
                    Next i
                    ' Example: with four checked items, item j passes when at least two of the
                    ' other three have numeric cells in its column.
                    If s1 < 2 Then
                        MsgBox(itemselectcmt2(0) & j & itemselectcmt2(1) & _
                               strcol & itemselectcmt2(2) & s(j - 1) & itemselectcmt2(3))
                        .ClearSelection()
                        .CurrentCell = Nothing
                        Exit Sub
                    End If
                    s1 = 0
                    ' The same count over the item's own row, which covers the cells read in the
                    ' other direction.
                    For i As Integer = 1 To ncol
                        If i <> j AndAlso .Item(0, i - 1).Value = True AndAlso .Item(i + 1, j - 1).Style.ForeColor = Color.Blue Then s1 = s1 + 1
                    Next i
                    If s1 < 2 Then
                        MsgBox(itemselectcmt2(0) & j & itemselectcmt2(1) & _
                               strrow & itemselectcmt2(2) & s(j - 1) & itemselectcmt2(3))
                        .ClearSelection()
                        .CurrentCell = Nothing
                        Exit Sub
                    End If
                End If
            Next j
        End With
        If nitem < 3 Then
            MsgBox(itemselectcmt1)
            With ItemSelectionGridView
                .ClearSelection()
                .CurrentCell = Nothing
            End With
        Else
            ' TopForm's analysis controls are enabled and FixCombo_AMS is reset to its first
            ' entry; hiding keeps this form and its matrix for when it is shown again.
            With TopForm
                .Enabled = True
                .ItemSelectionButton.Enabled = True
                .AnalysisTabControl.Enabled = True
                .FixCombo_AMS.SelectedIndex = 0
            End With
            Me.Hide()
        End If
    End Sub

    '----------------------------
    Private Sub ItemSelectionLinkLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ItemSelectionLinkLabel.LinkClicked
        ' The link is marked visited before the launch, so it shows as visited even if the launch
        ' fails.
        ItemSelectionLinkLabel.LinkVisited = True
        ' Mono's Process.Start opens no URL by itself; xdg-open hands it to the browser.
        Call System.Diagnostics.Process.Start("xdg-open", "http://www.help.example/asmk/HLP001.htm")
    End Sub

    '----------------------------
    ' Return
    Private Sub ItemSelectReturnButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemSelectReturnButton.Click
        ' Only TopForm's enabled state is restored; its item and analysis controls stay as they
        ' were, and both grids keep their state while this form is hidden.
        TopForm.Enabled = True
        Me.Hide()
    End Sub

End Class
