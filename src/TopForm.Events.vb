' Handles the main window's events: on load it fills captions, combo lists and hidden stage
' progress bars from shared text values, and it lets the user pick an .xlsx workbook by drag and
' drop or by a file dialog. Either route opens the workbook in a hidden Excel instance only to
' copy its sheet names into the data-sheet and fix combo boxes, then closes Excel and releases the
' COM objects. Choosing a sheet reopens the workbook from the path in FilePathText, copies a fixed
' 20 by 10 block into SelectionForm's grid, shows that form and disables this one. So a file must
' be loaded before a sheet can be chosen, and each newly loaded file disables item selection and
' the analysis tabs again.
Imports System.IO

Partial Public Class TopForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KojiroLabel As System.Windows.Forms.Label


#Region "イベントハンドラ"

    '***************************************************************************
    'イベントハンドラ
    '***************************************************************************

    'フォームロード
    Private Sub TopForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'フォームのタイトル設定
        Me.Text = Slabel1(0, 0) & " " & Slabel1(0, 1)
        'データグループボックス
        DataGroupBox.Text = topdata
        'ファイルパス
        FilePathText.Text = topdragdrop
        '参照ボタン
        FileRefButton.Text = topbrowse
        'データシート選択コンボボックス
        With DataSheetNameCombo
            ' The placeholder is the first entry both here and after every reload, so index 0
            ' means no sheet chosen; the sheet handler relies on this.
            .Items.Add(DataWSComboTop)
            .SelectedIndex = 0
        End With
        'アイテム選択ボタン
        ItemSelectionButton.Text = topitemselect

        'タブ１
        'ツールチップ設定
        With AnalysisTabControl
            ' Runs once per tooltip string, putting tooltip k-1 on page k-1, so the tab control
            ' needs at least as many pages as analysistabtooltip has entries.
            For i As Integer = 1 To analysistabtooltip.Length Step 1
                .TabPages(i - 1).ToolTipText = analysistabtooltip(i - 1)
            Next i
        End With

        '推定小次郎
        'ラベル、プログレスバー、推定開始ボタン設定
        TelrelixLabel.Text = strkojiro

        With EstLabel1
            .Text = strstage & " 1"
            .Visible = False
        End With

        With EstLabel2
            .Text = strstage & " 2"
            .Visible = False
        End With

        'ラベルテキスト設定
        With EstLabel3
            .Text = strstage & " 3"
            .Visible = False
        End With

        'プログレスバー設定
        With EstProgressBar1
            ' Each bar counts 0 to 10 in blocks, so a value of 5 shows it half filled.
            .Visible = False
            .Style = ProgressBarStyle.Blocks
            .Minimum = 0
            .Maximum = 10
            .Value = 0
        End With

        With EstProgressBar2
            .Visible = False
            .Style = ProgressBarStyle.Blocks
            .Minimum = 0
            .Maximum = 10
            .Value = 0
        End With

        With EstProgressBar3
            .Visible = False
            .Style = ProgressBarStyle.Blocks
            .Minimum = 0
            .Maximum = 10
            .Value = 0
        End With


        '分析モデル設定グループボックス
        EstSettingGroupBox_AMS.Text = topestgrp

        'モデルコンボ
        With ModelCombo_AMS
            ' Entries are added in array order, so combo index k is modelcombolist(k).
            For i As Integer = 1 To modelcombolist.Length Step 1
                .Items.Add(modelcombolist(i - 1))
            Next

            .SelectedIndex = 0
        End With

        'Ｎコンボ
        With NDimCombo_AMS
            For i As Integer = 1 To ndimcombolist.Length Step 1
                .Items.Add(ndimcombolist(i - 1))
            Next
            ' Index 1, not 0, is the default N, matching the NDim handler that moves a choice of
            ' index 0 to 1; this assignment already raises that handler, which sets the fix combo
            ' text before the fix items below exist.
            .SelectedIndex = 1
        End With

        'フィックスコンボ
        With FixCombo_AMS
            .Items.Add(FixComboTop)
            .SelectedIndex = 0
        End With

        '実測値・ＡＭＳ諸値表示ボタン
        DisplayButton_AMS.Text = topatsdisplay

        '分析実行ボタン
        AnalysisButton_AMS.Text = topanalysis

    End Sub


    'トップフォームのドラッグエンター
    Private Sub TopForm_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter

        'ドラッグされてきたデータの論理フォーマットがＦileDropでなかったら、ドロップを許可しない
        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then

            ' Returning without setting e.Effect to Copy is how the drag is refused; only the path
            ' that reaches the Copy line accepts it.
            Exit Sub

        Else

            'ドラッグされてきたデータ(ファイル名)を取得し、戻り値を文字列型の配列に格納する
            Dim filenames As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            'ファイルが存在しない時、ドロップを許可しない
            For i As Integer = 0 To filenames.Length - 1 Step 1
                ' One missing path rejects the whole drag, even if the other dropped files exist.
                If File.Exists(filenames(i)) = False Then
                    Exit Sub
                End If
            Next

            ' Copy is the only effect granted, and granting it is what lets TopForm_DragDrop run
            ' on release.
            e.Effect = DragDropEffects.Copy
        End If

    End Sub


    'トップフォームのドラッグドロップ
    Private Sub TopForm_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop

        'ドロップされたファイル名をフルパスで取得する
        Dim filenames As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())

        'ドロップされたデータの内容と拡張子を取得
        ' Only the first dropped file is used; any others are ignored.
        Dim currentfile As String = filenames(0)
        ' GetExtension keeps the dot and ToLower below makes the test case-insensitive: Book1.XLSX
        ' gives ".XLSX", then ".xlsx", and is accepted, while .xls or .xlsm fall to the error
        ' branch.
        Dim fext As String = Path.GetExtension(currentfile)

        'ドロップされたファイルの拡張子をチェック
        Select Case fext.ToLower()

            'Excelファイル
            Case ".xlsx"

                'ファイルパスを更新
                FilePathText.Text = currentfile

            'エラー
            Case Else
                ' Brings this form to the front so the message box shows above it.
                Call Activate()
                MsgBox(filecmt(0))
                Exit Sub
        End Select

        'Excel起動
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        ' wb starts as Nothing so the Finally block can tell whether Open succeeded before closing
        ' and releasing it.
        Dim wb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
            'Excelファイルオープン
            wb = xlApp.Workbooks.Open(currentfile)
            'Excelファイルを不可視　
            xlApp.Visible = False

            'データシート名コンボボックスクリア
            With DataSheetNameCombo
                With .Items
                    .Clear()

                    'データシート名コンボボックスにデータシート名追加
                    .Add(DataWSComboTop)

                    ' Excel's Sheets collection is 1-based and combo index 0 holds the
                    ' placeholder, so combo index k names sheet k; a workbook with three sheets
                    ' gives four entries.
                    For i As Integer = 1 To wb.Sheets.Count Step 1
                        .Add(wb.Sheets(i).name)
                    Next
                End With

                'データシート選択コンボボックスのインデックスを設定
                .SelectedIndex = 0
                .Enabled = True
            End With

            'フィックスコンボボックスクリア
            With FixCombo_AMS
                With .Items
                    .Clear()

                    ' The fix combo gets the same placeholder-plus-sheet-names list and is
                    ' likewise reset to the placeholder.
                    .Add(FixComboTop)
                    For i As Integer = 1 To wb.Sheets.Count Step 1
                        .Add(wb.Sheets(i).name)
                    Next
                End With

                .SelectedIndex = 0

            End With
        Finally
            ' Close(False) discards any changes without a prompt, and Quit ends the hidden Excel
            ' instance, also when the workbook fails to open or to be read.
            If wb IsNot Nothing Then wb.Close(False)
            xlApp.Quit()

            ' ReleaseComObject drops this code's runtime wrappers so its references do not keep
            ' the quit Excel process alive; the workbook is released before the application.
            If wb IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(wb)
            wb = Nothing
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            xlApp = Nothing
        End Try

        'topform前面
        Call Activate()

        ' A new workbook invalidates any earlier sheet and item choice, so item selection and the
        ' analysis tabs are disabled, as choosing the placeholder sheet also does.
        ItemSelectionButton.Enabled = False
        AnalysisTabControl.Enabled = False

    End Sub


    '参照ボタンクリック
    Private Sub FileRefButton_Click(sender As Object, e As EventArgs) Handles FileRefButton.Click

        Dim fileBox As New OpenFileDialog()

        With fileBox

            .InitialDirectory = "C:\"
            .Filter = filecmt(1)
            ' FilterIndex is 1-based, so 2 preselects the second description and pattern pair in
            ' filecmt(1).
            .FilterIndex = 2
            .Title = filecmt(2)
            ' RestoreDirectory puts the process's current directory back after the dialog closes.
            .RestoreDirectory = True
            If fileBox.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Console.WriteLine(fileBox.FileName)
            Else
                ' Cancelling leaves before Excel is started, keeping the current path and sheet
                ' lists.
                Exit Sub
            End If

        End With

        'Excel起動
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim wb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
            'Excelファイルオープン
            wb = xlApp.Workbooks.Open(fileBox.FileName)
            'Excelファイルを不可視　
            xlApp.Visible = False

            'データシート名コンボボックスクリア
            With DataSheetNameCombo
                With .Items
                    .Clear()

                    'データシート名コンボボックスにデータシート名追加
                    .Add(DataWSComboTop)

                    For i As Integer = 1 To wb.Sheets.Count Step 1
                        .Add(wb.Sheets(i).name)
                    Next
                End With

                'データシート選択コンボボックスのインデックスを設定
                .SelectedIndex = 0
                .Enabled = True
            End With

            'フィックスコンボボックスクリア
            With FixCombo_AMS
                With .Items
                    .Clear()

                    .Add(FixComboTop)
                    For i As Integer = 1 To wb.Sheets.Count Step 1
                        .Add(wb.Sheets(i).name)
                    Next
                End With

                .SelectedIndex = 0

            End With
        Finally
            If wb IsNot Nothing Then wb.Close(False)
            xlApp.Quit()

            If wb IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(wb)
            wb = Nothing
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            xlApp = Nothing
        End Try

        ' Unlike drag and drop, the path text changes only after the workbook has been opened and
        ' its sheet names read, since an exception in the Try block skips this line.
        FilePathText.Text = fileBox.FileName

        ItemSelectionButton.Enabled = False
        AnalysisTabControl.Enabled = False

    End Sub

    'データシート選択コンボボックスのSelectionChangeCommittedイベントハンドラ処理　
    Private Sub DataSheetNameCombo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles DataSheetNameCombo.SelectionChangeCommitted

        Select Case DataSheetNameCombo.SelectedIndex

            'データシート選択「選択してください」を選んだ場合
            Case 0

                ItemSelectionButton.Enabled = False
                AnalysisTabControl.Enabled = False
                ' Returns the model, N and fix combos to their load-time defaults; setting NDim to
                ' 1 can raise its handler, which resets the fix combo text.
                ModelCombo_AMS.SelectedIndex = 0
                NDimCombo_AMS.SelectedIndex = 1
                FixCombo_AMS.SelectedIndex = 0

            Case Else

                'Excel起動
                Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
                Dim wb As Microsoft.Office.Interop.Excel.Workbook = Nothing
                Dim ws As Microsoft.Office.Interop.Excel.Worksheet = Nothing
                Dim wsrange As Microsoft.Office.Interop.Excel.Range = Nothing
                ' The read block is fixed at 10 columns by 20 rows, A1:J20, whatever the sheet
                ' holds; the same counts size the grid below.
                Dim iCol As Integer = 10
                Dim iRow As Integer = 20
                Dim data As Object(,) = Nothing
                Try
                    'Excelファイルオープン
                    wb = xlApp.Workbooks.Open(FilePathText.Text)

                    'Excelファイルを不可視　
                    xlApp.Visible = False

                    'Excel はsheets(i)で番号に置き換えているため、シート名変更の際に「ワークシートの見出し」で設定した順序と異なる
                    'ことに対する対策。
                    ws = wb.Worksheets(DataSheetNameCombo.Text)
                    wsrange = ws.Range(ws.Cells(1, 1), ws.Cells(iRow, iCol))

                    ' Value of a multi-cell range comes back as a 1-based 2-D array data(row,
                    ' column), so data(1,1) is A1 and data(20,10) is J20; empty cells give
                    ' Nothing.
                    data = CType(wsrange.Value(), Object(,))
                Finally
                    If wb IsNot Nothing Then wb.Close(False)
                    xlApp.Quit()

                    ' The values are already in the managed array, so Excel is closed and the COM
                    ' objects are released before the grid is filled, or when opening or reading fails.
                    If wb IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(wb)
                    wb = Nothing
                    If ws IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ws)
                    ws = Nothing
                    If wsrange IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(wsrange)
                    wsrange = Nothing
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
                    xlApp = Nothing
                End Try

                'データ選択画面にデータを設定
                With SelectionForm

                    .Text = filecmt(3)
                    With .Data11GridView

                        'チェックボックスの変化をcell1 1の色で判定できるようにするため、checkboxに対する
                        '単一選択をグリッドビューのプロパティーに指定
                        .MultiSelect = False
                        'HeaderText属性の位置調整
                        .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        '列数、行数をクリア
                        .ColumnCount = 0
                        ' Clearing to zero first drops the previous sheet's columns, rows and
                        ' values before resizing, and DoEvents lets pending window messages run
                        ' between steps.
                        Application.DoEvents()
                        .RowCount = 0
                        Application.DoEvents()
                        '列数、行数をデータに合わせてセット
                        .ColumnCount = iCol + 1
                        Application.DoEvents()
                        ' One extra column and row at index 0 form a header band, giving an 11 by
                        ' 21 grid in which data indices map to the same grid indices.
                        .RowCount = iRow + 1
                        Application.DoEvents()

                        'カレントセルを設定
                        .CurrentCell = SelectionForm.Data11GridView(1, 1)

                        .SelectionMode = DataGridViewSelectionMode.CellSelect

                        '行の設定
                        With .Rows(0)

                            '固定
                            .Frozen = True
                            ' Row 0 and column 0 are frozen and grey so they stay in view like
                            ' headers while the data scrolls.
                            .DefaultCellStyle.BackColor = SystemColors.Control
                        End With

                        With .Columns(0)

                            '固定
                            .Frozen = True
                            ' Column 0 is wider and left-aligned, unlike the centred 60-pixel data
                            ' columns set in the loop below.
                            .Width = 100
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .DefaultCellStyle.BackColor = SystemColors.Control
                        End With

                        For I_Cols As Integer = 1 To iCol Step 1
                            .Columns(I_Cols).Width = 60
                            For I_Rows As Integer = 1 To iRow Step 1
                                ' Item takes column then row, so data(row, column) lands at the
                                ' same indices: B3, data(3,2), goes to column 2, row 3. DoEvents
                                ' runs after each of the 200 cells, keeping the window responsive
                                ' during the copy.
                                .Item(I_Cols, I_Rows).Value = data(I_Rows, I_Cols)
                                Application.DoEvents()
                            Next
                        Next

                    End With

                    'データ選択画面表示
                    .Show()
                    ' After the form is shown, its buttons, radios and item grid are disabled and
                    ' the item grid is emptied to zero rows with five columns, so no earlier item
                    ' list stays usable; TopForm is then disabled as well.
                    .Activate()

                    'データ選択画面のコントロールをビジーモードに
                    .Data11Button.Enabled = False
                    .CheckAllItemRadio.Enabled = False
                    .UncheckAllItemRadio.Enabled = False
                    With .ItemSelectionGridView
                        .Enabled = False
                        .RowCount = 0
                        .ColumnCount = 5
                    End With
                    .ItemSelectSetButton.Enabled = False

                End With

                'topformをビジーモードに
                Me.Enabled = False

        End Select

    End Sub

    'アイテム選択ボタンクリック
    Private Sub ItemSelectionButton_Click(sender As Object, e As EventArgs) Handles ItemSelectionButton.Click

        ' Reopens SelectionForm with its grid as last filled, without reading Excel again, and
        ' disables TopForm the same way.
        With SelectionForm
            .Show()
            .Text = filecmt(4)
            .Data11GridView.SelectionMode = DataGridViewSelectionMode.CellSelect
        End With
        'topformをbusymodeに
        Me.Enabled = False
    End Sub

    '分析モデル設定ＮDimコンボボックス選択変更
    '先頭の項目が選択された時は２番目の項目に戻し、フィックスコンボの表示を初期化する。
    Private Sub NDimCombo_AMS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NDimCombo_AMS.SelectedIndexChanged

        With NDimCombo_AMS

            ' Index 0 is not allowed: it is moved to 1, which raises this handler once more with
            ' index 1, where nothing changes.
            Select Case .SelectedIndex

                Case 0

                    .SelectedIndex = 1

            End Select

        End With

        ' Every change, the forced one included, resets the fix combo's displayed text to the
        ' placeholder.
        With FixCombo_AMS
            .Text = FixComboTop
        End With

    End Sub

#End Region

End Class
