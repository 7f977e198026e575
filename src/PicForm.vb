' Draws a two-dimensional map of items read from CoordForm's grid: each item is placed at its
' plain or centred coordinates and shown as a label, a round yolk and an egg-shaped outline whose
' radius in each direction comes from three parameters per item. The Draw button loads the grid
' into the form's arrays, resets every per-item display flag, colour and size, and calls DrawMap.
' The Display, Change Color and Size buttons then change only the entries for the property chosen
' in the property combo and the checked items, and redraw through DrawMap. Changing the map type
' blanks the picture and locks the controls until Draw is pressed again.
Imports System.Drawing.Drawing2D

Public Class PicForm

    Dim ffamily As String = "Times New Roman" '数式用のフォント

    '前文字列の設定
    Dim strme = "Map" 'フォーム名
    Dim coordtypelist() = {"Uncentralized Map", "Centralized Map"} 'Maptype
    Dim egglist() = {"Axis", "Label", "Egg Yolk", "Egg White", "Eggshell"}
    Dim strdraw = "Draw" 'Draw
    Dim strreset = "Reset"
    Dim strcopy = "Copy to Clipboard" 'Copy
    Dim strclose = "Close" 'Close
    Dim strselect = "Item Selection" 'グループボックス名
    Dim strcheckall = "Check All Items" 'CheckAll
    Dim strreverse = "Reverse States" 'ReverseStates
    Dim strproperty = "Property" 'MapProperty
    Dim straction = "Action"
    Dim strdisplay = "Display"
    Dim strchangecolor = "Change Color"
    Dim strsize = "Size"

    '大きさ調整
    Dim stdresize = 4 'リサイズ用の基準
    Dim pensize = 5 '線の太さ

    '描画範囲
    Dim axisrange As Double = 1.0 'テキストボックスから入力
    Dim axismax As Double = 2.0
    Dim axistickunit As Double = 0.2
    Dim labelfs0 = 50 / stdresize 'テキストボックスから入力
    Dim axisfs = 50 / stdresize
    Dim axisfs0 = 50 / stdresize
    '描画窓の大きさ(式:25)に準ずる
    Dim wpic = 520
    Dim hpic = 520
    Dim picscale
    ''' <summary>
    ''' Pixels per map unit before scaling; with a 520 pixel square box and axisrange 1, picscale is
    ''' 520 / (2 * 235 + 50) / 1 = 1, leaving a 25 pixel margin round an axis 470 pixels long.
    ''' </summary>
    Dim punit = 235
    Dim tlen = 121
    ''' <summary>
    ''' Angle step of the egg outline: tlen steps of ss cover one full turn, and the point at t =
    ''' tlen repeats the point at t = 0, which closes the polygon.
    ''' </summary>
    Dim ss = 2.0 * Math.PI / tlen
    Dim coordkind = 2 '0:x,y;1:x,y,z;2:x,y,z,t
    Dim ndim = 2
    Dim nvm = 3
    Dim circlesize0 = 100 / stdresize
    Dim vmsize0 = 150 / stdresize
    ''' <summary>
    ''' Alpha of the egg white fill, about half opaque, applied in DrawMap because the stored
    ''' per-item colours keep only red, green and blue.
    ''' </summary>
    Dim argbconst = 128

    '表示/非表示(Axisはプロパティボックス)
    Dim dispaxis = 1

    '描画用パラメータ
    Dim labelfnt As New Font(ffamily, CSng(labelfs0))
    Dim axisfnt As New Font(ffamily, CSng(axisfs))
    Dim axispen As New Pen(Color.MidnightBlue, CSng(pensize / stdresize))
    Dim shellpen As New Pen(Color.RoyalBlue, CSng(pensize / stdresize))
    Dim labelbrush As Brush = New SolidBrush(Color.Firebrick)
    Dim axisbrush As Brush = New SolidBrush(Color.MidnightBlue)
    Dim yolkbrush As Brush = New SolidBrush(Color.White)
    Dim whitebrush As Brush = New SolidBrush(Color.FromArgb(argbconst, Color.RoyalBlue))
    ''' <summary>
    ''' Untouched defaults that DrawButton_Click assigns back to the axis font, pen and brush; the
    ''' colour and size handlers build new objects instead of changing these, so a reset restores
    ''' the start-up look.
    ''' </summary>
    Dim labelfnt0 As New Font(ffamily, CSng(labelfs0))
    Dim axisfnt0 As New Font(ffamily, CSng(axisfs))
    Dim axispen0 As New Pen(Color.MidnightBlue, CSng(pensize / stdresize))
    Dim axisbrush0 As Brush = New SolidBrush(Color.MidnightBlue)

    '表示/非表示データ
    Dim displabel()
    Dim dispyolk()
    Dim dispwhite()
    Dim dispshell()

    '各プロパティボックスの表示
    Dim shellpenrgb(,) As Double
    Dim labelbrushrgb(,) As Double
    Dim yolkbrushrgb(,) As Double
    Dim whitebrushrgb(,) As Double

    Dim labelfslist() As Double
    Dim circlesizelist() As Single
    Dim vmsizelist() As Single

    'Picture box識別番号
    Dim redx As Single
    Dim redy As Single

    '地図描画用変数
    Dim c1 As Double
    Dim nitem As Integer
    Dim maptype As Integer

    ''' <summary>
    ''' While nitem is still 0 these bounds are -1, so the arrays start empty; DrawButton_Click
    ''' re-dimensions them once the item count is known.
    ''' </summary>
    Dim label(nitem - 1) As String
    Dim whitergb(2) As String

    Dim oams(nitem - 1, ndim - 1) As Double
    Dim ams(nitem - 1, ndim - 1) As Single
    Dim oxyz(nitem - 1, ndim - 1) As Double
    Dim xyz(nitem - 1, ndim - 1) As Single
    Dim ocen(nitem - 1, ndim - 1) As Double
    Dim cen(nitem - 1, ndim - 1) As Single
    Dim oegg(tlen, ndim - 1) As Double
    Dim egg(tlen, ndim - 1) As Single
    Dim jmu(ndim - 1) As Single
    Dim param(nitem - 1, nvm - 1) As Double
    Dim bessel(nitem - 1) As Double

    Dim map As Graphics

    '座標軸文字列設定
    Dim labelstringformat As New StringFormat()
    Dim axisXstringformat As New StringFormat()
    Dim axisYstringformat As New StringFormat()

    Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass

    Private Sub PicForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Text = strme

        'Map Type CoboBox設定
        With MapTypeCombo
            .Items.Clear()
            For i = 1 To coordtypelist.Length
                .Items.Add(coordtypelist(i - 1))
            Next i
            ' Setting the index raises MapTypeCombo_SelectedIndexChanged during load, so the form
            ' opens on the centred map type with a blank picture and its controls disabled.
            .SelectedIndex = 1
        End With

        '描画ボタン
        DrawButton.Text = strdraw
        '画像コピーボタン
        MapCopyButton.Text = strcopy

        '座標データ項目グループボックス
        ItemSelectionGroupBox.Text = strselect
        With AllItemCheckBox
            .Checked = True
            .Text = strcheckall
        End With
        ReverseButton.Text = strreverse

        FillItemList()

        'プロパティグループボックス
        MapPropertyGroupBox.Text = strproperty

        With MapPropertyComboBox
            .Items.Clear()
            ' The first entry is the "Property" heading, so the indexes the other handlers test
            ' are 1 Axis, 2 Label, 3 Egg Yolk, 4 Egg White and 5 Eggshell.
            .Items.Add(strproperty)
            For i = 1 To egglist.Length
                .Items.Add(egglist(i - 1))
            Next i
            .SelectedIndex = 0
        End With

        'アクショングループボックス
        ActionGroupBox.Text = straction
        With DisplayButton
            .Text = strdisplay
        End With
        ChangeColorButton.Text = strchangecolor
        SizeLabel.Text = strsize
        MapCloseButton.Text = strclose

        'ピクチャーボックスの大きさを取得
        With MapPicBox.Size
            wpic = .Width
            hpic = .Height
        End With

        DrawButton.Focus()

    End Sub

    ''' <summary>
    ''' Fills the item list from CoordForm's grid, every item checked, so that the list follows
    ''' the items of the latest analysis.
    ''' </summary>
    Private Sub FillItemList()

        'マップ対象項目チェックリスト設定
        nitem = CoordForm.CoordGridView.RowCount - 1
        With ItemCheckedListBox.Items
            .Clear()
            For i = 1 To nitem
                .Add(CoordForm.CoordGridView.Item(0, i).Value, True)
            Next i
        End With

    End Sub

    Private Sub MapTypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapTypeCombo.SelectedIndexChanged

        ' Index 0 makes DrawMap use the plain coordinates and index 1 the centred ones.
        maptype = MapTypeCombo.SelectedIndex

        With MapPicBox '地図描画窓とマップ設定

            ' Blanks the picture and, below, locks the item, property and action controls, because
            ' the old drawing and settings belong to the previous map type until Draw is pressed
            ' again.
            .Image = New Bitmap(.Size.Width, .Size.Height)
            Using g As Graphics = Graphics.FromImage(.Image)
                g.Clear(Color.White)
            End Using
        End With

        With Me
            .MapCopyButton.Enabled = False
            .ItemSelectionGroupBox.Enabled = False
            .MapPropertyGroupBox.Enabled = False
            .ActionGroupBox.Enabled = False
            .DrawButton.Text = strdraw
        End With

    End Sub

    Private Sub MapCopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapCopyButton.Click

        'クリップボードへの画像コピー
        Clipboard.SetDataObject(MapPicBox.Image)

    End Sub

    Private Sub AllItemCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllItemCheckBox.CheckedChanged

        ' Applies the check box's state to every item, so unchecking it clears all items rather
        ' than restoring any earlier selection.
        If AllItemCheckBox.Checked Then
            For i = 1 To nitem
                ItemCheckedListBox.SetItemChecked(i - 1, True)
            Next i
        Else
            For i = 1 To nitem
                ItemCheckedListBox.SetItemChecked(i - 1, False)
            Next i
        End If

    End Sub

    Private Sub ReverseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReverseButton.Click

        With Me.ItemCheckedListBox
            For i = 1 To nitem

                If .GetItemChecked(i - 1) Then
                    .SetItemChecked(i - 1, False)
                Else
                    .SetItemChecked(i - 1, True)
                End If

            Next i
        End With

    End Sub

    ''' <summary>
    ''' Index 0, the heading, leaves no property to act on, so the action buttons are disabled;
    ''' index 1, the axis, is not per item, so item selection is disabled.
    ''' </summary>
    Private Sub MapPropertyComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapPropertyComboBox.SelectedIndexChanged

        ItemSelectionGroupBox.Enabled = True
        ActionGroupBox.Enabled = True

        Select Case MapPropertyComboBox.SelectedIndex
            Case 0
                ActionGroupBox.Enabled = False
            Case 1
                ItemSelectionGroupBox.Enabled = False
        End Select

    End Sub

    '描画ボタン（リセット）
    ''' <summary>
    ''' Reads the items from CoordForm's grid, sets every display flag, colour and size to its
    ''' default, draws the map and becomes Reset, which does the same again.
    ''' </summary>
    Private Sub DrawButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawButton.Click

        FillItemList()

        '座標とパラメータ（μ, κ, ω２）の読み込み
        With CoordForm.CoordGridView
            ' With ndim 2 and nvm 3 the grid columns are: 0 label, 1 and 2 plain coordinates, 3
            ' and 4 centred coordinates, and 5 to 7 the three parameters, read below into param
            ' columns 0 to 2.
            ReDim label(nitem - 1), oams(nitem - 1, ndim - 1), ocen(nitem - 1, ndim - 1), oxyz(nitem - 1, ndim - 1)
            ReDim xyz(nitem - 1, ndim - 1), param(nitem - 1, nvm - 1), bessel(nitem - 1)
            For i = 1 To nitem
                label(i - 1) = .Item(0, i).Value
                For k = 0 To ndim - 1
                    oams(i - 1, k) = .Item(1 + k, i).Value
                    ocen(i - 1, k) = .Item(1 + ndim + k, i).Value
                Next k
                For k = 0 To nvm - 1
                    param(i - 1, k) = .Item(1 + 2 * ndim + k, i).Value
                Next k
                ' Stores the exponential of TopForm.LnBesselI for the item's parameter 1; DrawMap
                ' divides each egg radius by it.
                bessel(i - 1) = Math.Exp(TopForm.LnBesselI(0, param(i - 1, 1)))
            Next i
        End With

        '既定値
        ReDim displabel(nitem - 1), dispyolk(nitem - 1), dispwhite(nitem - 1), dispshell(nitem - 1)
        ReDim shellpenrgb(nitem - 1, 2), labelbrushrgb(nitem - 1, 2), yolkbrushrgb(nitem - 1, 2), whitebrushrgb(nitem - 1, 2)
        ReDim labelfslist(nitem - 1), circlesizelist(nitem - 1), vmsizelist(nitem - 1)
        For i = 0 To nitem - 1
            displabel(i) = 1
            dispyolk(i) = 1
            dispwhite(i) = 1
            dispshell(i) = 1
            ' The default colours are copied from the shared pen and brushes into each item's row,
            ' so later colour changes affect single items and leave these objects unchanged.
            SetRgb(shellpenrgb, i, shellpen.Color)
            SetRgb(labelbrushrgb, i, CType(labelbrush, SolidBrush).Color)
            SetRgb(yolkbrushrgb, i, CType(yolkbrush, SolidBrush).Color)
            SetRgb(whitebrushrgb, i, CType(whitebrush, SolidBrush).Color)
            labelfslist(i) = labelfs0
            circlesizelist(i) = circlesize0
            vmsizelist(i) = vmsize0
        Next i
        dispaxis = 1
        axisfs = axisfs0
        axisfnt = axisfnt0
        axispen = axispen0
        axisbrush = axisbrush0

        DrawMap()

        MapCopyButton.Enabled = True
        MapPropertyGroupBox.Enabled = True
        DrawButton.Text = strreset

    End Sub

    ''' <summary>
    ''' Draws the map of the map type: the axes, and for each item its egg white, eggshell, egg yolk
    ''' and label. Map units become pixels through punit and picscale, y upwards, the origin at
    ''' the picture's centre; the axes reach one tick past the largest coordinate.
    ''' </summary>
    Private Sub DrawMap()

        c1 = 0
        For i = 0 To nitem - 1
            For k = 0 To ndim - 1
                oxyz(i, k) = If(maptype = 0, oams(i, k), ocen(i, k))
                c1 = Math.Max(c1, Math.Abs(oxyz(i, k)))
            Next k
        Next i
        ' Adds one tick to the largest absolute coordinate, rounded up to a whole tick: with c1 =
        ' 0.73, 0.73 / 0.2 = 3.65, ceiling 4, plus 1, times 0.2 gives 1.0. The small subtraction
        ' keeps an exact multiple such as c1 = 0.8 at 4 ticks when floating-point division gives
        ' slightly more than 4.
        axisrange = (Math.Ceiling(c1 / axistickunit - 0.000001) + 1) * axistickunit
        ' Shrinks the scale as the axis grows, so the axes always span 2 * punit pixels of scaled
        ' length: for a 520 pixel box and axisrange 2, picscale is 0.5 and unit is 117.5 pixels
        ' per map unit.
        picscale = Math.Min(wpic, hpic) / (2 * punit + 50) / axisrange
        Dim unit As Single = punit * picscale
        Dim cx As Single = wpic / 2, cy As Single = hpic / 2

        ' A new bitmap and Graphics are made on every redraw, so all changes since Draw are
        ' repainted from the stored arrays.
        MapPicBox.Image = New Bitmap(CInt(wpic), CInt(hpic))
        map = Graphics.FromImage(MapPicBox.Image)
        map.SmoothingMode = SmoothingMode.AntiAlias
        map.Clear(Color.White)

        '座標軸：目盛りは axistickunit ごと、数字は軸の長さに応じて間引く
        If dispaxis = 1 Then
            ' Ticks per half axis and the label spacing: axisrange 1.0 gives 5 ticks each
            ' labelled; axisrange 1.2 gives 6 ticks with every = 2, labelled at 0.4, 0.8 and 1.2
            ' on each side.
            Dim nt As Integer = Math.Round(axisrange / axistickunit)
            Dim every As Integer = Math.Ceiling(axisrange)
            axisXstringformat.Alignment = StringAlignment.Center
            axisYstringformat.Alignment = StringAlignment.Far
            axisYstringformat.LineAlignment = StringAlignment.Center
            map.DrawLine(axispen, cx - unit * CSng(axisrange), cy, cx + unit * CSng(axisrange), cy)
            map.DrawLine(axispen, cx, cy - unit * CSng(axisrange), cx, cy + unit * CSng(axisrange))
            For k = -nt To nt
                ' Screen y grows downwards, so the y-axis tick for value k is drawn at cy - t and
                ' positive values sit above the centre.
                Dim t As Single = unit * CSng(k * axistickunit)
                map.DrawLine(axispen, cx + t, cy - 3, cx + t, cy + 3)
                map.DrawLine(axispen, cx - 3, cy - t, cx + 3, cy - t)
                If k <> 0 AndAlso k Mod every = 0 Then
                    map.DrawString(Format(k * axistickunit, "0.0"), axisfnt, axisbrush, cx + t, cy + 4, axisXstringformat)
                    map.DrawString(Format(k * axistickunit, "0.0"), axisfnt, axisbrush, cx - 4, cy - t, axisYstringformat)
                End If
            Next k
        End If

        '各項目：卵白、卵殻、卵黄、ラベル
        Dim wmax As Double = 0
        For i = 0 To nitem - 1
            wmax = Math.Max(wmax, param(i, 2))
        Next i
        labelstringformat.Alignment = StringAlignment.Center
        labelstringformat.LineAlignment = StringAlignment.Far
        For i = 0 To nitem - 1
            xyz(i, 0) = cx + unit * CSng(oxyz(i, 0))
            ' Minus turns map y upwards into screen y downwards.
            xyz(i, 1) = cy - unit * CSng(oxyz(i, 1))
            ' The radius in direction theta: vmsize times omega2 over the largest omega2 times the
            ' von Mises density of theta relative to the uniform one, 1/(2 pi): 1 all round at
            ' kappa = 0.
            Dim pts(tlen) As PointF
            For t = 0 To tlen
                Dim th As Double = ss * t
                ' Example: with parameter 1 at 0, bessel 1 and an item holding the largest
                ' parameter 2, r is vmsizelist(i) all round, a circle of 37.5 pixels at the
                ' default size; a larger parameter 1 stretches the egg towards the angle in
                ' parameter 0.
                Dim r As Double = vmsizelist(i) * param(i, 2) / wmax * Math.Exp(param(i, 1) * Math.Cos(th - param(i, 0))) / bessel(i)
                oegg(t, 0) = xyz(i, 0) + r * Math.Cos(th)
                ' Subtracting the sine keeps angles counter-clockwise on screen, matching the
                ' upward y of the map.
                oegg(t, 1) = xyz(i, 1) - r * Math.Sin(th)
                egg(t, 0) = oegg(t, 0)
                egg(t, 1) = oegg(t, 1)
                pts(t) = New PointF(egg(t, 0), egg(t, 1))
            Next t
            ' White fill, shell outline, yolk and label are drawn in this order so each later
            ' layer sits on top of the earlier ones.
            If dispwhite(i) = 1 Then map.FillPolygon(New SolidBrush(Color.FromArgb(argbconst, RgbColor(whitebrushrgb, i))), pts)
            If dispshell(i) = 1 Then map.DrawPolygon(New Pen(RgbColor(shellpenrgb, i), shellpen.Width), pts)
            Dim cs As Single = circlesizelist(i)
            ' The yolk is a circle of diameter circlesizelist(i) centred on the item's point.
            If dispyolk(i) = 1 Then map.FillEllipse(New SolidBrush(RgbColor(yolkbrushrgb, i)), xyz(i, 0) - cs / 2, xyz(i, 1) - cs / 2, cs, cs)
            If displabel(i) = 1 Then
                ' Centred horizontally and aligned at its bottom edge, the label sits just above
                ' the top of the yolk.
                map.DrawString(label(i), New Font(ffamily, CSng(labelfslist(i))), New SolidBrush(RgbColor(labelbrushrgb, i)), _
                               xyz(i, 0), xyz(i, 1) - cs / 2, labelstringformat)
            End If
        Next i

        MapPicBox.Refresh()

    End Sub

    '表示/非表示ボタン
    Private Sub DisplayButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayButton.Click

        ' Axis visibility is toggled once; the loop below matches no case for index 1, so checked
        ' items stay unchanged.
        If MapPropertyComboBox.SelectedIndex = 1 Then dispaxis = 1 - dispaxis
        For Each i As Integer In ItemCheckedListBox.CheckedIndices
            Select Case MapPropertyComboBox.SelectedIndex
                Case 2
                    displabel(i) = 1 - displabel(i)
                Case 3
                    dispyolk(i) = 1 - dispyolk(i)
                Case 4
                    dispwhite(i) = 1 - dispwhite(i)
                Case 5
                    dispshell(i) = 1 - dispshell(i)
            End Select
        Next i
        DrawMap()

    End Sub

    '色変更ボタン
    Private Sub ChangeColorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeColorButton.Click

        ' A cancelled dialog leaves every colour unchanged and skips the redraw.
        If MapColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim c As Color = MapColorDialog.Color
        If MapPropertyComboBox.SelectedIndex = 1 Then
            ' New objects are made instead of changing the current ones, which may be the default
            ' objects that Reset puts back.
            axispen = New Pen(c, axispen.Width)
            axisbrush = New SolidBrush(c)
        End If
        For Each i As Integer In ItemCheckedListBox.CheckedIndices
            Select Case MapPropertyComboBox.SelectedIndex
                Case 2
                    SetRgb(labelbrushrgb, i, c)
                Case 3
                    SetRgb(yolkbrushrgb, i, c)
                Case 4
                    SetRgb(whitebrushrgb, i, c)
                Case 5
                    SetRgb(shellpenrgb, i, c)
            End Select
        Next i
        DrawMap()

    End Sub

    'サイズ変更ボタン
    Private Sub SizeUpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SizeUpButton.Click
        ChangeSize(1)
    End Sub

    Private Sub SizeDownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SizeDownButton.Click
        ChangeSize(-1)
    End Sub

    ''' <summary>
    ''' Grows (sign 1) or shrinks (sign -1) the chosen property by one step, a fifth of its
    ''' default: the axis numbers or a checked item's label, yolk, or egg (white and shell). A size
    ''' does not shrink below one step.
    ''' </summary>
    Private Sub ChangeSize(ByVal sign As Integer)

        If MapPropertyComboBox.SelectedIndex = 1 Then
            ' One step is a fifth of the default: 12.5 / 5 = 2.5 points, so the font moves in 2.5
            ' point steps and stays at 2.5 or more.
            axisfs = Math.Max(axisfs0 / 5, axisfs + sign * axisfs0 / 5)
            axisfnt = New Font(ffamily, CSng(axisfs))
        End If
        For Each i As Integer In ItemCheckedListBox.CheckedIndices
            Select Case MapPropertyComboBox.SelectedIndex
                Case 2
                    labelfslist(i) = Math.Max(labelfs0 / 5, labelfslist(i) + sign * labelfs0 / 5)
                Case 3
                    circlesizelist(i) = Math.Max(circlesize0 / 5, circlesizelist(i) + sign * circlesize0 / 5)
                ' Egg white and eggshell are the same polygon built from vmsizelist, so either
                ' property resizes both.
                Case 4, 5
                    vmsizelist(i) = Math.Max(vmsize0 / 5, vmsizelist(i) + sign * vmsize0 / 5)
            End Select
        Next i
        DrawMap()

    End Sub

    Private Sub SetRgb(ByVal rgb(,) As Double, ByVal i As Integer, ByVal c As Color)
        ' Only red, green and blue are stored; the alpha of the colour passed in is dropped, and
        ' RgbColor returns an opaque colour.
        rgb(i, 0) = c.R
        rgb(i, 1) = c.G
        rgb(i, 2) = c.B
    End Sub

    Private Function RgbColor(ByVal rgb(,) As Double, ByVal i As Integer) As Color
        Return Color.FromArgb(CInt(rgb(i, 0)), CInt(rgb(i, 1)), CInt(rgb(i, 2)))
    End Function

    Private Sub MapCloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapCloseButton.Click

        ' Hiding instead of closing keeps the form and its map settings for the next time it is
        ' shown.
        Me.Hide()
        TopForm.DisplayButton_AMS.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns a value between mm1 and mm2 from an angle in degrees, first wrapped into 0 to 360.
    ''' </summary>
    Private Function pGetRGB(ByVal hh As Single, ByVal mm1 As Single, ByVal mm2 As Single) As Single

        While hh < 0
            hh += 360
        End While
        While hh > 360
            hh -= 360
        End While

        ' Piecewise: rising linearly from mm1 to mm2 over 0 to 60, mm2 from 60 to 180, falling
        ' back to mm1 over 180 to 240, and mm1 from 240 to 360 inclusive; for example hh = 30
        ' gives the midpoint of mm1 and mm2.
        If hh < 60 Then
            pGetRGB = mm1 + (mm2 - mm1) * hh / 60
        End If
        If hh >= 60 And hh < 180 Then
            pGetRGB = mm2
        End If
        If hh >= 180 And hh < 240 Then
            pGetRGB = mm1 + (mm2 - mm1) * (240 - hh) / 60
        End If
        If hh >= 240 And hh <= 360 Then
            pGetRGB = mm1
        End If

    End Function

End Class
