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
    ''' <summary>
    ''' Field initialisers run in declaration order, so stdresize must stay above every line that
    ''' divides by it. 50/4 gives 12.5.
    ''' </summary>
    Dim labelfs0 = 50 / stdresize 'テキストボックスから入力
    Dim axisfs = 50 / stdresize
    Dim axisfs0 = 50 / stdresize
    '描画窓の大きさ(式:25)に準ずる
    Dim wpic = 520
    Dim hpic = 520
    Dim picscale
    Dim punit = 235
    Dim tlen = 121
    ''' <summary>
    ''' Angle step per point: 2π/121, about 0.0519 rad.
    ''' </summary>
    Dim ss = 2.0 * Math.PI / tlen
    Dim coordkind = 2 '0:x,y;1:x,y,z;2:x,y,z,t
    Dim ndim = 2
    Dim nvm = 3
    Dim circlesize0 = 100 / stdresize
    Dim vmsize0 = 150 / stdresize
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
    ''' <summary>
    ''' Alpha 128 of 255 makes the fill about half transparent.
    ''' </summary>
    Dim whitebrush As Brush = New SolidBrush(Color.FromArgb(argbconst, Color.RoyalBlue))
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
    ''' nitem is still 0 when fields are initialised, so these arrays are created with zero length
    ''' and hold nothing until resized.
    ''' </summary>
    Dim label(nitem - 1) As String
    Dim whitergb(2) As String

    Dim oams(nitem - 1, ndim - 1) As Double
    Dim ams(nitem - 1, ndim - 1) As Single
    Dim oxyz(nitem - 1, ndim - 1) As Double
    Dim xyz(nitem - 1, ndim - 1) As Single
    Dim ocen(nitem - 1, ndim - 1) As Double
    Dim cen(nitem - 1, ndim - 1) As Single
    ''' <summary>
    ''' tlen+1 rows, indices 0 to 121, so the last point can repeat the first.
    ''' </summary>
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

    ''' <summary>
    ''' Constructing the form starts an Excel instance through COM.
    ''' </summary>
    Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass

    Private Sub PicForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Text = strme

        'Map Type CoboBox設定
        With MapTypeCombo
            .Items.Clear()
            For i = 1 To coordtypelist.Length
                .Items.Add(coordtypelist(i - 1))
            Next i
            ' Index 1 is "Centralized Map". Setting it raises SelectedIndexChanged, which makes
            ' the blank bitmap and disables the groups.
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

        'マップ対象項目チェックリスト設定
        nitem = CoordForm.CoordGridView.RowCount - 1
        With ItemCheckedListBox.Items
            .Clear()
            For i = 1 To nitem
                .Add(CoordForm.CoordGridView.Item(0, i).Value, True)
            Next i
        End With

        'プロパティグループボックス
        MapPropertyGroupBox.Text = strproperty

        With MapPropertyComboBox
            .Items.Clear()
            .Items.Add(strproperty)
            For i = 1 To egglist.Length
                .Items.Add(egglist(i - 1))
            Next i
            ' Setting the index raises SelectedIndexChanged, which re-enables
            ' ItemSelectionGroupBox after the map-type handler disabled it.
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
            ' The real box size replaces the 520 defaults.
            wpic = .Width
            hpic = .Height
        End With

        DrawButton.Focus()

    End Sub

    Private Sub MapTypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapTypeCombo.SelectedIndexChanged

        maptype = MapTypeCombo.SelectedIndex

        With MapPicBox '地図描画窓とマップ設定

            .Image = New Bitmap(.Size.Width, .Size.Height)
            Graphics.FromImage(.Image).Clear(Color.White)
        End With

        With Me
            .MapCopyButton.Enabled = False
            .ItemSelectionGroupBox.Enabled = False
            .MapPropertyGroupBox.Enabled = False
            .ActionGroupBox.Enabled = False
            .DrawButton.Text = strdraw
        End With

    End Sub

    ''' <summary>
    ''' Load sets an image through MapTypeCombo, so Image is not Nothing here.
    ''' </summary>
    Private Sub MapCopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapCopyButton.Click

        'クリップボードへの画像コピー
        Clipboard.SetDataObject(MapPicBox.Image)

    End Sub

    Private Sub AllItemCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllItemCheckBox.CheckedChanged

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

    Private Sub MapPropertyComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapPropertyComboBox.SelectedIndexChanged

        ItemSelectionGroupBox.Enabled = True
        ActionGroupBox.Enabled = True

        ' Index 0 is the "Property" heading, so egglist entries sit one higher: 1 is Axis, which
        ' is not per item.
        Select Case MapPropertyComboBox.SelectedIndex
            Case 0
                ActionGroupBox.Enabled = False
            Case 1
                ItemSelectionGroupBox.Enabled = False
        End Select

    End Sub

    Private Sub MapCloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapCloseButton.Click

        ' Hide keeps this instance and its settings for the next showing.
        Me.Hide()
        TopForm.DisplayButton_AMS.Enabled = True

    End Sub

    ''' <summary>
    ''' Converts a hue and two levels to one colour channel. Hue is first wrapped into 0..360, so
    ''' 360 itself stays 360 and takes the last branch. Example: mm1=0.2, mm2=0.8, hh=30 gives
    ''' 0.2+0.6*30/60=0.5; hh=-30 becomes 330 and gives 0.2.
    ''' </summary>
    Private Function pGetRGB(ByVal hh As Single, ByVal mm1 As Single, ByVal mm2 As Single) As Single

        While hh < 0
            hh += 360
        End While
        While hh > 360
            hh -= 360
        End While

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
