Imports System.Reflection

''' <summary>
''' Tests the map window on three items written straight into CoordForm's grid, so no analysis has
''' to run before it is drawn. Drawn pixels are checked around each item's position, read from the
''' form's private xyz field, with loose colour tests for white, blue and the label's firebrick.
''' Choose picks a map property and unchecks items, and the picture's buttons then act on the items
''' still checked. The last test runs two real analyses and checks that the item list follows the
''' second.
''' </summary>
Public Class MapTests
    ''' <summary>
    ''' Fills CoordForm's grid as the analysis does (row 0 headings; label, X, Y, centralized X and
    ''' Y, mu, kappa, omega2), opens the map by Display map and draws it.
    ''' </summary>
    Private Shared Function DrawMap() As prilerio.PicForm
        Dim top = Ui.ShowTopForm()
        ' Column 5 holds 0, pi/2 and pi, which the draw test expects as eggs pointing right, up
        ' and left.
        Dim rows()() As Object = {New Object() {"A", 0.5, 1, -0.5, 0, 0, 2, 1},
                                  New Object() {"B", 1.5, 1.3, 0.5, 0.3, Math.PI / 2, 1, 0.5},
                                  New Object() {"C", 1, 0.4, 0, -0.6, Math.PI, 0.5, 0.8}}
        With prilerio.My.MyProject.Forms.CoordForm.CoordGridView
            .ColumnCount = 8
            .RowCount = rows.Length + 1
            For i As Integer = 0 To rows.Length - 1
                For k As Integer = 0 To 7
                    ' Data rows start at grid row 1; row 0 is left for the headings.
                    .Item(k, i + 1).Value = rows(i)(k)
                Next
            Next
        End With
        ' The tab and the Display map button are enabled by hand, as an analysis would leave them.
        top.AnalysisTabControl.Enabled = True
        top.DisplayButton_AMS.Enabled = True
        top.DisplayButton_AMS.PerformClick()
        Dim pic = prilerio.My.MyProject.Forms.PicForm
        pic.DrawButton.PerformClick()
        Return pic
    End Function

    ''' <summary>Item i's position on the picture, as the form keeps it.</summary>
    Private Shared Function Position(ByVal pic As prilerio.PicForm, ByVal i As Integer) As Point
        ' xyz holds each item's position on the picture, x in column 0 and y in column 1; CInt
        ' rounds it to a whole pixel.
        Dim xyz = CType(GetType(prilerio.PicForm).GetField("xyz", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(pic), Single(,))
        Return New Point(CInt(xyz(i, 0)), CInt(xyz(i, 1)))
    End Function

    ''' <summary>The pixel at an offset from item i's position on the map.</summary>
    Private Shared Function Px(ByVal pic As prilerio.PicForm, ByVal i As Integer, ByVal dx As Integer, ByVal dy As Integer) As Color
        Return CType(pic.MapPicBox.Image, Bitmap).GetPixel(Position(pic, i).X + dx, Position(pic, i).Y + dy)
    End Function

    Private Shared Function IsWhite(ByVal c As Color) As Boolean
        ' Each channel above 240 counts, so near-white shades pass too.
        Return c.R > 240 AndAlso c.G > 240 AndAlso c.B > 240
    End Function

    Private Shared Function IsBlue(ByVal c As Color) As Boolean
        Return c.B > c.R + 40 AndAlso c.B > c.G + 20
    End Function

    ''' <summary>Pixels of the label colour (firebrick) in the box above item i.</summary>
    Private Shared Function LabelPixels(ByVal pic As prilerio.PicForm, ByVal i As Integer) As Integer
        Dim count As Integer = 0
        For dx As Integer = -10 To 10
            ' A box 21 pixels wide and 28 high, from 13 to 40 pixels above the item, where its
            ' label is expected.
            For dy As Integer = -40 To -13
                Dim c = Px(pic, i, dx, dy)
                If c.R > 120 AndAlso c.G < 90 AndAlso c.B < 90 Then count += 1
            Next
        Next
        Return count
    End Function

    Private Shared Sub Choose(ByVal pic As prilerio.PicForm, ByVal prop As String, ByVal ParamArray unchecked As Integer())
        pic.MapPropertyComboBox.SelectedItem = prop
        For Each i As Integer In unchecked
            ' Items not named keep the check they had, so unchecks carry over between calls.
            pic.ItemCheckedListBox.SetItemChecked(i, False)
        Next
    End Sub

    <Fact>
    Sub DrawShowsAxesEggsYolksAndLabelsAndBecomesReset()
        Ui.Run(Sub()
                   Dim pic = DrawMap()
                   Dim image = CType(pic.MapPicBox.Image, Bitmap)
                   ' A pixel 40 from the right edge at half height must be blue, as the axis is
                   ' drawn.
                   Dim axis = image.GetPixel(image.Width - 40, image.Height \ 2)
                   Assert.True(axis.B > axis.R + 40, axis.ToString())
                   For i As Integer = 0 To 2
                       ' Each item's yolk is white at its centre, and each has a label above it.
                       Assert.True(IsWhite(Px(pic, i, 0, 0)))
                       Assert.True(LabelPixels(pic, i) > 5)
                   Next
                   ' Each egg reaches past its yolk towards its mean direction: right, up, left.
                   Assert.True(IsBlue(Px(pic, 0, 18, 0)))
                   Assert.True(IsBlue(Px(pic, 1, 0, -18)))
                   Assert.True(IsBlue(Px(pic, 2, -18, 0)))
                   ' Up and left of A, about 17 pixels off and away from its egg, the map stays
                   ' white.
                   Assert.True(IsWhite(Px(pic, 0, -12, -12)))
                   Assert.Equal("Reset", pic.DrawButton.Text)
                   Assert.True(pic.MapCopyButton.Enabled)
                   Assert.True(pic.MapPropertyGroupBox.Enabled)

                   ' The uncentralized map puts the items one unit right and up.
                   Dim centred As Point = Position(pic, 0)
                   ' Index 0 picks the uncentralized map; changing the type turns Reset back to
                   ' Draw.
                   pic.MapTypeCombo.SelectedIndex = 0
                   Assert.Equal("Draw", pic.DrawButton.Text)
                   pic.DrawButton.PerformClick()
                   ' Screen y grows downward, so up shows as a smaller Y.
                   Assert.True(Position(pic, 0).X > centred.X AndAlso Position(pic, 0).Y < centred.Y)
               End Sub)
    End Sub

    <Fact>
    Sub DisplayTogglesThePropertyOfTheCheckedItemsAndResetRestoresIt()
        Ui.Run(Sub()
                   Dim pic = DrawMap()
                   Choose(pic, "Egg Yolk", 1)
                   pic.DisplayButton.PerformClick()
                   ' Display takes away A's white yolk, leaving the blue egg at its centre, while
                   ' unchecked B keeps its yolk.
                   Assert.True(IsBlue(Px(pic, 0, 0, 0)))
                   Assert.True(IsWhite(Px(pic, 1, 0, 0)))
                   ' Choose with no indices leaves B unchecked from before, so only A's label
                   ' goes.
                   Choose(pic, "Label")
                   pic.DisplayButton.PerformClick()
                   Assert.Equal(0, LabelPixels(pic, 0))
                   Assert.True(LabelPixels(pic, 1) > 5)
                   Choose(pic, "Axis")
                   pic.DisplayButton.PerformClick()
                   Dim image = CType(pic.MapPicBox.Image, Bitmap)
                   Assert.True(IsWhite(image.GetPixel(image.Width - 40, image.Height \ 2)))

                   ' The button now reads Reset, and pressing it brings back A's yolk and label.
                   pic.DrawButton.PerformClick()
                   Assert.True(IsWhite(Px(pic, 0, 0, 0)))
                   Assert.True(LabelPixels(pic, 0) > 5)
               End Sub)
    End Sub

    <Fact>
    Sub ChangeColorPaintsTheCheckedItemsInTheChosenColour()
        Ui.Run(Sub()
                   Dim pic = DrawMap()
                   Choose(pic, "Egg Yolk", 1)
                   pic.MapColorDialog.Color = Color.Red
                   Ui.Messages(Sub() pic.ChangeColorButton.PerformClick(),
                               Sub(dialog) CType(Ui.DialogPart(dialog, "okButton"), Button).PerformClick())
                   Assert.Equal(Color.Red.ToArgb(), Px(pic, 0, 0, 0).ToArgb())
                   Assert.True(IsWhite(Px(pic, 1, 0, 0)))
               End Sub)
    End Sub

    <Fact>
    Sub SizeUpAndDownGrowAndShrinkTheCheckedItems()
        Ui.Run(Sub()
                   Dim pic = DrawMap()
                   ' The yolk is 25 pixels across; one step is 5.
                   Choose(pic, "Egg Yolk", 1)
                   pic.SizeUpButton.PerformClick()
                   ' One step up makes A's yolk 30 across, radius 15, so 14 pixels right is still
                   ' yolk; B's stays 25, radius 12.5, so 14 up is its egg.
                   Assert.True(IsWhite(Px(pic, 0, 14, 0)))
                   Assert.True(IsBlue(Px(pic, 1, 0, -14)))
                   pic.SizeDownButton.PerformClick()
                   pic.SizeDownButton.PerformClick()
                   ' Two steps down leave A at 20, radius 10, so 11 pixels right is egg; B at 25
                   ' still shows yolk 11 up.
                   Assert.True(IsBlue(Px(pic, 0, 11, 0)))
                   Assert.True(IsWhite(Px(pic, 1, 0, -11)))
               End Sub)
    End Sub

    <Fact>
    Sub CopyRunsAndCloseHidesTheMap()
        Ui.Run(Sub()
                   Dim top = prilerio.My.MyProject.Forms.TopForm
                   Dim pic = DrawMap()
                   pic.MapCopyButton.PerformClick()
                   ' Mono's clipboard takes text only, so no picture can be read back here.
                   pic.MapCloseButton.PerformClick()
                   Assert.False(pic.Visible)
                   Assert.True(top.DisplayButton_AMS.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub AfterASecondAnalysisResetListsItsItemsAndDisplayTogglesThem()
        Dim path As String = Books.Write(Books.Labels(6), Books.Plain(6))
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Dim sel = Books.Load(top, path)
                   Dim pic = prilerio.My.MyProject.Forms.PicForm
                   Dim done = {"Analysis results added to the Excel workbook."}
                   sel.ItemSelectSetButton.PerformClick()
                   Assert.Equal(done, Ui.Messages(Sub() top.AnalysisButton_AMS.PerformClick()))
                   top.DisplayButton_AMS.PerformClick()
                   pic.DrawButton.PerformClick()
                   pic.MapCloseButton.PerformClick()

                   ' The second run leaves item C out.
                   top.ItemSelectionButton.PerformClick()
                   ' Row 2 is C; clicking its label unchecks it before Set.
                   Books.ClickCell(sel.ItemSelectionGridView, 1, 2)
                   sel.ItemSelectSetButton.PerformClick()
                   Assert.Equal(done, Ui.Messages(Sub() top.AnalysisButton_AMS.PerformClick()))
                   top.DisplayButton_AMS.PerformClick()
                   pic.DrawButton.PerformClick()
                   ' The map lists only the second run's five items, all checked.
                   Assert.Equal({"A", "B", "D", "E", "F"}, pic.ItemCheckedListBox.Items.Cast(Of String)())
                   Assert.Equal(5, pic.ItemCheckedListBox.CheckedIndices.Count)
                   ' Unchecking A leaves B, D, E and F checked, so Display hides their labels;
                   ' index 4 is F.
                   Choose(pic, "Label", 0)
                   pic.DisplayButton.PerformClick()
                   Assert.True(LabelPixels(pic, 0) > 5)
                   Assert.Equal(0, LabelPixels(pic, 4))
               End Sub)
    End Sub
End Class
