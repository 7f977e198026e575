' Stand-in for Microsoft.Office.Interop.Excel: there is no Excel and no COM here. It defines only
' the members that the program calls and does their work on real .xlsx files through ClosedXML.
Namespace Microsoft.Office.Interop.Excel

    Public Enum XlDirection
        xlDown
        xlToRight
    End Enum

    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>
        ''' Quit does nothing in this stub, while Excel's Quit shuts the application down; each file
        ''' is released only by its workbook's Close.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Public Function Open(ByVal Filename As String) As Workbook
            Return New Workbook(New XLWorkbook(Filename))
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly book As XLWorkbook
        Public ReadOnly Property Sheets As Sheets
        Public ReadOnly Property Worksheets As Sheets

        Friend Sub New(ByVal book As XLWorkbook)
            Me.book = book
            Sheets = New Sheets(book)
            Worksheets = Sheets
        End Sub

        Public Sub Save()
            book.Save()
        End Sub

        ''' <summary>
        ''' Excel's Close asks the user whether to save a changed workbook when SaveChanges is
        ''' omitted; this stub never asks and discards unsaved changes.
        ''' </summary>
        Public Sub Close(Optional ByVal SaveChanges As Boolean = False)
            If SaveChanges Then book.Save()
            book.Dispose()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly book As XLWorkbook

        Friend Sub New(ByVal book As XLWorkbook)
            Me.book = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return book.Worksheets.Count
            End Get
        End Property

        ''' <summary>A 1-based position or a sheet name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                If TypeOf Index Is String Then Return New Worksheet(book.Worksheet(CStr(Index)))
                Return New Worksheet(book.Worksheet(CInt(Index)))
            End Get
        End Property

        ''' <summary>Adds a sheet after the given one, or at the end.</summary>
        Public Function Add(Optional ByVal After As Object = Nothing) As Worksheet
            ' Excel names a new sheet from its own counter and, with no After, inserts it before
            ' the active sheet; this stub takes the first free SheetN from Count + 1 up and
            ' appends it, so with Notes and Flows the new sheet is Sheet3 at position 3.
            Dim n As Integer = book.Worksheets.Count + 1
            While book.Worksheets.Contains("Sheet" & n)
                n += 1
            End While
            Dim position As Integer = book.Worksheets.Count + 1
            If After IsNot Nothing Then position = CType(After, Worksheet).Sheet.Position + 1
            Return New Worksheet(book.Worksheets.Add("Sheet" & n, position))
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Sheet As IXLWorksheet

        Friend Sub New(ByVal sheet As IXLWorksheet)
            Me.Sheet = sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.Name
            End Get
            Set(ByVal value As String)
                Sheet.Name = value
            End Set
        End Property

        ''' <summary>Every cell of the sheet; Cells(row, column) is one of them.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Sheet, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber)
            End Get
        End Property

        Public Function Range(ByVal Cell1 As Object, ByVal Cell2 As Object) As Range
            ' Excel also takes address strings such as "A1" here; this stub converts both
            ' arguments to Range, so a string fails.
            Dim a As Range = Cell1, b As Range = Cell2
            Return New Range(Sheet, Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), _
                             Math.Max(a.Row, b.Row), Math.Max(a.Column, b.Column))
        End Function
    End Class

    Public Class Range
        Private ReadOnly sheet As IXLWorksheet
        Private ReadOnly lastrow, lastcol As Integer
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Friend Sub New(ByVal sheet As IXLWorksheet, ByVal row As Integer, ByVal column As Integer, ByVal lastrow As Integer, ByVal lastcol As Integer)
            Me.sheet = sheet
            Me.Row = row
            Me.Column = column
            Me.lastrow = lastrow
            Me.lastcol = lastcol
        End Sub

        ''' <summary>The cell at 1-based (RowIndex, ColumnIndex) from this range's top-left cell.</summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Dim r As Integer = Row + RowIndex - 1, c As Integer = Column + ColumnIndex - 1
                Return New Range(sheet, r, c, r, c)
            End Get
        End Property

        ''' <summary>
        ''' One cell gives its value; more give a 1-based (row, column) array. Numbers come as
        ''' Double, empty cells as Nothing.
        ''' </summary>
        Public Property Value(Optional ByVal RangeValueDataType As Object = Nothing) As Object
            Get
                If Row = lastrow AndAlso Column = lastcol Then Return CellValue(Row, Column)
                Dim data As Array = Array.CreateInstance(GetType(Object), New Integer() {lastrow - Row + 1, lastcol - Column + 1}, New Integer() {1, 1})
                For r As Integer = Row To lastrow
                    For c As Integer = Column To lastcol
                        data.SetValue(CellValue(r, c), r - Row + 1, c - Column + 1)
                    Next c
                Next r
                Return data
            End Get
            Set(ByVal value As Object)
                ' Excel spreads a two-dimensional array over the range; this setter writes the one
                ' value into every cell.
                For r As Integer = Row To lastrow
                    For c As Integer = Column To lastcol
                        Dim cell As IXLCell = sheet.Cell(r, c)
                        If value Is Nothing Then
                            cell.Clear()
                        ElseIf TypeOf value Is String Then
                            cell.Value = CStr(value)
                        ElseIf TypeOf value Is Boolean Then
                            cell.Value = CBool(value)
                        ElseIf TypeOf value Is Date Then
                            cell.Value = CDate(value)
                        Else
                            cell.Value = CDbl(value)
                        End If
                    Next c
                Next r
            End Set
        End Property

        ''' <summary>
        ''' As Ctrl+arrow moves: from a filled cell whose neighbour is filled, to the last filled cell
        ''' before the first empty one; otherwise to the next filled cell, or to the sheet's edge.
        ''' </summary>
        Public Function [End](ByVal Direction As XlDirection) As Range
            Dim down As Boolean = (Direction = XlDirection.xlDown)
            Dim edge As Integer = If(down, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber)
            Dim used As IXLCell = sheet.LastCellUsed()
            Dim lastused As Integer = 0
            If used IsNot Nothing Then lastused = If(down, sheet.LastRowUsed().RowNumber(), sheet.LastColumnUsed().ColumnNumber())
            Dim pos As Integer = If(down, Row, Column)
            Dim filled = Function(p As Integer) If(down, Not IsEmpty(p, Column), Not IsEmpty(Row, p))
            If pos < edge AndAlso filled(pos) AndAlso filled(pos + 1) Then
                While pos < edge AndAlso filled(pos + 1)
                    pos += 1
                End While
            Else
                pos += 1
                While pos <= lastused AndAlso Not filled(pos)
                    pos += 1
                End While
                If pos > lastused Then pos = edge
            End If
            If down Then Return New Range(sheet, pos, Column, pos, Column)
            Return New Range(sheet, Row, pos, Row, pos)
        End Function

        Private Function IsEmpty(ByVal r As Integer, ByVal c As Integer) As Boolean
            Return CellValue(r, c) Is Nothing
        End Function

        Private Function CellValue(ByVal r As Integer, ByVal c As Integer) As Object
            Dim v As XLCellValue = sheet.Cell(r, c).Value
            If v.IsBlank Then Return Nothing
            If v.IsNumber Then Return v.GetNumber()
            If v.IsBoolean Then Return v.GetBoolean()
            If v.IsDateTime Then Return v.GetDateTime()
            If v.IsText AndAlso v.GetText() = "" Then Return Nothing
            Return v.ToString()
        End Function
    End Class

End Namespace
