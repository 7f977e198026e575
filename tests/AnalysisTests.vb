''' <summary>
''' Tests the whole analysis from a workbook on disk through the form and back. ModelData makes a
''' flow matrix from a von Mises style model, and Books.Write puts it into a workbook file. Analyze
''' loads that file into the form and sets the items before it clicks the analysis button, so the
''' analysis sees a selection. After Ui.Run returns, each test opens the same file with ClosedXML
''' and checks the sheets the analysis added, reading fit values through Fit. The non-converging
''' case checks that the workbook keeps its two original sheets.
''' </summary>
Public Class AnalysisTests
    ''' <summary>
    ''' Data made from the model: o(i, j) = c(i) exp(kappa(i) cos(theta(i, j) - mu(i)) - d(i, j)), with
    ''' c(i) for omega2(i) / (2 pi I0(kappa(i))), kappa(i) = 0.5 + 0.3 i, and each cell times
    ''' 1 + noise sin(7i + 3j).
    ''' </summary>
    Private Shared Function ModelData(ByVal n As Integer, ByVal noise As Double) As Double(,)
        Dim data(n - 1, n - 1) As Double
        For i As Integer = 0 To n - 1
            ' Item i sits at the point (cos 2i, sin 3i), so theta(i, j) is the angle from item i
            ' to item j and d(i, j) is their distance. With i = j = 0, dx = dy = 0 and Atan2 gives
            ' 0, so the cell is 20 e^0.5, about 32.97. The diagonal is filled but never checked.
            Dim xi As Double = Math.Cos(2 * i), yi As Double = Math.Sin(3 * i)
            For j As Integer = 0 To n - 1
                Dim dx As Double = Math.Cos(2 * j) - xi, dy As Double = Math.Sin(3 * j) - yi
                ' mu(i) is i radians, and the factor 20 + 5i plays the part of c(i).
                data(i, j) = (20 + 5 * i) * Math.Exp((0.5 + 0.3 * i) * Math.Cos(Math.Atan2(dy, dx) - i) - Math.Sqrt(dx * dx + dy * dy)) _
                             * (1 + noise * Math.Sin(7 * i + 3 * j))
            Next
        Next
        Return data
    End Function

    ''' <summary>Loads the workbook, sets the items and clicks Analyze; gives the messages shown.</summary>
    Private Shared Function Analyze(ByVal top As prilerio.TopForm, ByVal path As String) As List(Of String)
        ' Items are set before the analysis is clicked, so the analysis runs on the loaded
        ' selection.
        Books.Load(top, path).ItemSelectSetButton.PerformClick()
        Return Ui.Messages(Sub() top.AnalysisButton_AMS.PerformClick())
    End Function

    ''' <summary>The value of the Summary sheet beside a label.</summary>
    Private Shared Function Fit(ByVal book As XLWorkbook, ByVal label As String) As Double
        ' First throws if no used cell in column A carries the label, so a missing fit line fails
        ' the test.
        Return book.Worksheet("Summary").Column(1).CellsUsed().First(Function(c) c.GetString() = label).CellRight().GetDouble()
    End Function

    <Fact>
    Sub AnalyzeWritesTheSheetsAndFillsTheCoordinateGrid()
        Dim n As Integer = 6
        Dim path As String = Books.Write(Books.Labels(n), ModelData(n, 0.1))
        Using book As New XLWorkbook(path)
            ' A sheet named Matrix already exists, so the list checked below expects the
            ' analysis's matrix sheet under the name "Matrix (2)".
            book.AddWorksheet("Matrix")
            book.Save()
        End Using
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Assert.Equal({"Analysis results added to the Excel workbook."}, Analyze(top, path))
                   Assert.True(top.Enabled)
                   Assert.True(top.DisplayButton_AMS.Enabled)
                   Dim grid = prilerio.My.MyProject.Forms.CoordForm.CoordGridView
                   ' The grid is read as grid(column, row). Rows 1 to n match the Item sheet's
                   ' rows 3 to n + 2.
                   Assert.Equal(n + 1, grid.RowCount)
                   Assert.Equal(8, grid.ColumnCount)
                   Using book As New XLWorkbook(path)
                       Assert.Equal({"Notes", "Flows", "Matrix", "Matrix (2)", "Item", "Summary"}, book.Worksheets.Select(Function(w) w.Name))
                       Dim matrix = book.Worksheet("Matrix (2)")
                       ' The four blocks start n + 3 rows apart: with n = 6, at rows 1, 10, 19 and
                       ' 28.
                       Assert.Equal({"Data Matrix", "Input Matrix", "Model Matrix", "Residual Matrix"},
                                    Enumerable.Range(0, 4).Select(Function(b) matrix.Cell(1 + b * (n + 3), 1).GetString()))
                       ' With n = 6, the labels of the first block run over columns 2 to 7 of row
                       ' 2 and down rows 3 to 8 of column 1, so both cells hold the sixth item's
                       ' label.
                       Assert.Equal("F", matrix.Cell(2, 7).GetString())
                       Assert.Equal("F", matrix.Cell(8, 1).GetString())
                       Dim item = book.Worksheet("Item")
                       Assert.Equal({"Item", "Coordinate", "", "Centralized Coordinate", "", "von Mises Parameter"},
                                    Enumerable.Range(1, 6).Select(Function(c) item.Cell(1, c).GetString()))
                       Assert.Equal("Omega-square (Weight)", item.Cell(2, 9).GetString())
                       For i As Integer = 1 To n
                           Assert.Equal(item.Cell(2 + i, 1).GetString(), grid(0, i).Value)
                           Assert.Equal(item.Cell(2 + i, 2).GetDouble(), grid(1, i).Value)
                           Assert.Equal(item.Cell(2 + i, 5).GetDouble(), grid(4, i).Value)
                           Assert.Equal(item.Cell(2 + i, 9).GetDouble(), grid(7, i).Value)
                       Next
                       ' The centralized coordinates in column 4, rows 3 to n + 2, must sum to
                       ' zero to 9 decimals.
                       Assert.Equal(0, Enumerable.Range(3, n).Sum(Function(r) item.Cell(r, 4).GetDouble()), 9)
                       Dim summary = book.Worksheet("Summary")
                       Assert.Equal(Date.Today.ToString("yyyy/MM/dd"), summary.Cell(3, 2).GetString())
                       Assert.Equal({"Analysis Model", "Continuous Data", "2D Model Space"},
                                    Enumerable.Range(1, 3).Select(Function(c) summary.Cell(6, c).GetString()))
                       ' n(n - 1) off-diagonal cells minus 5n - 3 free parameters: with n = 6 this
                       ' is 30 - 27 = 3.
                       Assert.Equal(n * (n - 1) - 5 * n + 3, Fit(book, "EDF (effective degrees of freedom)"))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Sub FitIndicesFollowTheirFormulas()
        Dim n As Integer = 6
        Dim data = ModelData(n, 0.3)
        ' One off-diagonal cell is left as NaN, which takes it out of the fit: 30 - 1 = 29 cells.
        data(1, 4) = Double.NaN
        Dim path As String = Books.Write(Books.Labels(n), data)
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Analyze(top, path)
               End Sub)
        ' 29 cells enter the fit and 5n - 3 = 27 parameters are free: EDF = 2, where the chi-square
        ' upper tail is exp(-G2/2).
        Dim cells = From i In Enumerable.Range(0, n) From j In Enumerable.Range(0, n)
                    Where i <> j AndAlso Not Double.IsNaN(data(i, j)) Select data(i, j)
        Dim nobs As Integer = cells.Count(), npar As Integer = 27, edf As Integer = 2, df0 As Integer = nobs - 1
        Dim mean As Double = cells.Average()
        ' The baseline G2 compares each cell with the mean of all cells entering the fit, and df0
        ' = nobs - 1 is its degrees of freedom.
        Dim g20 As Double = 2 * cells.Sum(Function(o) o * Math.Log(o / mean))
        Using book As New XLWorkbook(path)
            Dim g2 As Double = Fit(book, "Chi-square")
            ' The fit must be above zero and must remove at least half of the baseline G2.
            Assert.InRange(g2, 0.01, g20 / 2)
            Assert.Equal(edf, Fit(book, "EDF (effective degrees of freedom)"))
            Assert.Equal(Math.Exp(-g2 / 2), Fit(book, "P-value"), 9)
            Assert.Equal((g20 - g2) / g20, Fit(book, "NFI"), 9)
            Assert.Equal((g20 / df0 - g2 / edf) / (g20 / df0), Fit(book, "RFI"), 9)
            Assert.Equal((g20 - g2) / (g20 - edf), Fit(book, "IFI"), 9)
            Assert.Equal((g20 / df0 - g2 / edf) / (g20 / df0 - 1), Fit(book, "TLI"), 9)
            Assert.Equal(1 - Math.Max(g2 - edf, 0) / Math.Max(g20 - df0, g2 - edf), Fit(book, "CFI"), 9)
            ' RMSEA uses nobs - 1 as the sample size.
            Assert.Equal(Math.Sqrt(Math.Max(g2 - edf, 0) / (edf * (nobs - 1))), Fit(book, "RMSEA"), 9)
            Assert.Equal(g2 + 2 * npar, Fit(book, "AIC"), 9)
            Assert.Equal(g2 + npar * (Math.Log(nobs) + 1), Fit(book, "CAIC"), 9)
            Assert.Equal(g2 + npar * Math.Log(nobs), Fit(book, "BIC"), 9)
            Dim residual = book.Worksheet("Matrix")
            ' Residuals are in the fourth block, rows 3(n + 3) + 3 + i and columns j + 2; the NaN
            ' cell is skipped as in cells, so r lines up with it.
            Dim r = (From i In Enumerable.Range(0, n) From j In Enumerable.Range(0, n)
                     Where i <> j AndAlso Not Double.IsNaN(data(i, j)) Select residual.Cell(3 * (n + 3) + 3 + i, j + 2).GetDouble()).ToList()
            ' The NaN cell (1, 4) maps to row 3 * 9 + 4 = 31 and column 6, which must stay empty.
            Assert.True(residual.Cell(3 * (n + 3) + 4, 6).IsEmpty())
            Assert.Equal(Math.Sqrt(r.Sum(Function(x) x * x) / cells.Sum(Function(o) o * o)), Fit(book, "Stress"), 9)
            Assert.Equal(r.Sum() / nobs, Fit(book, "Mean Error (ME)"), 9)
            Assert.Equal(Math.Sqrt(r.Sum(Function(x) x * x) / nobs), Fit(book, "Root Mean Square Error (RMSE)"), 9)
        End Using
    End Sub

    <Fact>
    Sub TheModelReproducesDataMadeFromIt()
        Dim n As Integer = 7
        Dim data = ModelData(n, 0)
        Dim path As String = Books.Write(Books.Labels(n), data)
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Analyze(top, path)
               End Sub)
        Using book As New XLWorkbook(path)
            Dim model = book.Worksheet("Matrix")
            For i As Integer = 0 To n - 1
                For j As Integer = 0 To n - 1
                    ' With no noise, the model block (the third, starting at row 2(n + 3) + 1)
                    ' must match each off-diagonal data cell to 6 decimals as a ratio.
                    If i <> j Then Assert.Equal(1, model.Cell(2 * (n + 3) + 3 + i, j + 2).GetDouble() / data(i, j), 6)
                Next
                ' Column 8 of the Item sheet must give back kappa(i) = 0.5 + 0.3i.
                Assert.Equal(0.5 + 0.3 * i, book.Worksheet("Item").Cell(3 + i, 8).GetDouble(), 5)
            Next
            Assert.InRange(Fit(book, "Stress"), 0, 0.000001)
            Assert.Equal(1, Fit(book, "CFI"), 9)
        End Using
    End Sub

    <Theory>
    <InlineData(4, "The solution did not converge. Probably, the coordinates of one or more items are needed to be fixed.")>
    <InlineData(6, "The solution did not converge.")>
    Sub ASolutionThatDoesNotConvergeIsReportedAndNotWritten(ByVal n As Integer, ByVal message As String)
        ' Each item sends only to the next one: the fit falls towards zero as every kappa grows
        ' without bound. With 4 items EDF = 12 - 17 is negative, with 6 it is 30 - 27.
        Dim data(n - 1, n - 1) As Double
        For i As Integer = 0 To n - 1
            ' Each row has one 1 at the next item and wraps around: with n = 4, 0 to 1, 1 to 2, 2
            ' to 3, 3 to 0.
            data(i, (i + 1) Mod n) = 1
        Next
        Dim path As String = Books.Write(Books.Labels(n), data)
        Ui.Run(Sub()
                   Dim top = Ui.ShowTopForm()
                   Assert.Equal({message}, Analyze(top, path))
                   Assert.True(top.Enabled)
                   ' The display button staying disabled shows that no result was kept.
                   Assert.False(top.DisplayButton_AMS.Enabled)
               End Sub)
        Using book As New XLWorkbook(path)
            ' Only the two sheets written by Books.Write remain, so nothing was added to the
            ' workbook.
            Assert.Equal(2, book.Worksheets.Count)
        End Using
    End Sub
End Class
