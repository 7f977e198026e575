Partial Public Class TopForm
    Inherits System.Windows.Forms.Form

    Private Sub DisplayButton_AMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayButton_AMS.Click
        ' DisplayButton_AMS is enabled again only at the end of an analysis that converged and was
        ' saved, after CoordForm's grid has been filled.
        PicForm.Show()
        ' Disabling the button stops a second click from opening the display again.
        DisplayButton_AMS.Enabled = False
    End Sub

    '-----AMISESCAL estimation-----
    ''' <summary>
    ''' Each stage of the descent stops after this many iterations at the most, or before, when G2
    ''' falls by less than amstol of itself.
    ''' </summary>
    Private amsmaxiter As Integer = 1000
    ''' <summary>
    ''' The descent ends when one accepted step lowers G2 by no more than amstol times the G2 before
    ''' that step. With G2 = 250, that is a fall of 2.5e-8 or less.
    ''' </summary>
    Private amstol As Double = 0.0000000001
    ''' <summary>
    ''' Every item starts with kappa cos(mu) at this value and kappa sin(mu) at 0, that is mu = 0
    ''' and kappa = 0.1.
    ''' </summary>
    Private amskappa0 As Double = 0.1

    '分析実行ボタン
    ''' <summary>
    ''' Fits AMISESCAL to the checked items of the selection grid, writes the Matrix, Item and
    ''' Summary sheets into the data workbook and fills CoordForm's grid for the map. The
    ''' parameters of item i are p(5i) to p(5i+4): x, y, kappa cos(mu), kappa sin(mu) and ln omega2.
    ''' The descent takes mu and kappa as this vector, not as (mu, ln kappa): there a small kappa
    ''' leaves mu with no pull, and an item whose mu starts on the wrong side stalls near kappa = 0.
    ''' </summary>
    Private Sub AnalysisButton_AMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalysisButton_AMS.Click

        'チェックされたアイテムとデータの取得
        Dim rows As New List(Of Integer)
        Dim grid As DataGridView = SelectionForm.ItemSelectionGridView
        ' Column 0 holds an item's check box and column 1 its label, so rows keeps the checked
        ' items in grid order.
        For r As Integer = 0 To grid.RowCount - 1
            If grid.Item(0, r).Value = True Then rows.Add(r)
        Next r
        ' nitem keeps the count of checked items for the rest of the form, and n sizes every
        ' square matrix below.
        nitem = rows.Count
        Dim n As Integer = nitem
        Dim label(n - 1) As String
        Dim dt(n - 1, n - 1) As Object
        Dim obs(n - 1, n - 1) As Double
        Dim use(n - 1, n - 1) As Boolean
        For i As Integer = 0 To n - 1
            label(i) = grid.Item(1, rows(i)).Value
            For j As Integer = 0 To n - 1
                ' Column k+1 holds the value from the row's item to item k; a number is blue.
                With grid.Item(rows(j) + 2, rows(i))
                    ' Only blue cells are data. Any other cell leaves dt(i, j) Nothing and use(i,
                    ' j) False, so it enters neither the fit nor any count. A blue diagonal cell
                    ' is copied to dt for the Data block but never fitted.
                    If .Style.ForeColor = Color.Blue Then
                        dt(i, j) = .Value
                        If i <> j Then
                            obs(i, j) = CDbl(.Value)
                            use(i, j) = True
                        End If
                    End If
                End With
            Next j
        Next i

        Dim p(5 * n - 1) As Double
        ' Each stage has its own label and bar, shown and set back to 0 at the start of every run.
        Dim labels() As Label = {EstLabel1, EstLabel2, EstLabel3}
        Dim bars() As ProgressBar = {EstProgressBar1, EstProgressBar2, EstProgressBar3}
        For k As Integer = 0 To 2
            labels(k).Visible = True
            bars(k).Visible = True
            bars(k).Value = 0
        Next k

        'topformをビジーモードに、モニター表示
        Me.Enabled = False
        With monitorform
            .Show()
            ' AmsDescent writes columns 1 to 5 during the descent: x, y, mu in radians, kappa and
            ' omega2. Column 0 keeps the labels.
            With .ParamGridView
                .ColumnCount = 6
                .RowCount = n
                For i As Integer = 0 To n - 1
                    .Item(0, i).Value = label(i)
                Next i
            End With
        End With

        '第１段階：初期値
        Dim x0(,) As Double = AmsStart(obs, use)
        Dim model(n - 1, n - 1) As Double
        For i As Integer = 0 To n - 1
            ' Coordinates come from classical scaling. kappa sin(mu) and ln omega2 are still 0
            ' from the array's creation.
            p(5 * i) = x0(i, 0)
            p(5 * i + 1) = x0(i, 1)
            p(5 * i + 2) = amskappa0
        Next i
        ' This evaluation, with omega2 = 1, only fills model, and its G2 is discarded.
        AmsG2(p, obs, use, Nothing, model)
        For i As Integer = 0 To n - 1
            Dim so As Double = 0, sg As Double = 0
            For j As Integer = 0 To n - 1
                If use(i, j) Then
                    so += obs(i, j)
                    sg += model(i, j)
                End If
            Next j
            ' omega2 multiplies every m(i, j) of row i, so setting it to so/sg makes the row's
            ' fitted sum equal its observed sum over the cells in use. An observed 30 against a
            ' model 10 gives ln 3 ≈ 1.10. A row with no positive sum starts at ln(1e-10) ≈ -23.03.
            p(5 * i + 4) = Math.Log(If(so > 0 AndAlso sg > 0, so / sg, 0.0000000001))
        Next i
        ' Stage 1 has no iterations, so its bar goes straight to its maximum of 10.
        EstProgressBar1.Value = 10

        '第２段階：座標とω２、第３段階：全パラメータ
        Dim free(5 * n - 1) As Boolean
        For k As Integer = 0 To 5 * n - 1
            ' Offsets 2 and 3 of each item are fixed, so stage 2 fits only coordinates and ln
            ' omega2, with every item at its starting mu and kappa.
            free(k) = (k Mod 5 <> 2 AndAlso k Mod 5 <> 3)
        Next k
        ' AmsDescent writes into p itself, so stage 3 starts where stage 2 stopped. Whether stage
        ' 2 converged is not checked.
        AmsDescent(p, obs, use, free, EstProgressBar2)
        For k As Integer = 0 To 5 * n - 1
            free(k) = True
        Next k
        ' Only stage 3's result decides whether anything is written.
        Dim converged As Boolean = AmsDescent(p, obs, use, free, EstProgressBar3)
        monitorform.Close()
        Me.Enabled = True

        Dim nobs As Integer = 0
        ' nobs counts the off-diagonal blue cells, which are the observations G2 is summed over.
        For Each u As Boolean In use
            If u Then nobs += 1
        Next
        ' The model depends only on coordinate differences and on kappa cos(theta - mu). Shifting
        ' all items (two parameters), or rotating all coordinates and every mu together (one),
        ' leaves G2 unchanged, hence 5n - 3. With n = 4 that is 17 parameters against at most 12
        ' cells, an EDF of -5.
        Dim npar As Integer = 5 * n - 3
        Dim edf As Integer = nobs - npar
        If Not converged Then
            ' The message chosen depends on whether the EDF is negative, and nothing is written in
            ' either case.
            MsgBox(If(edf < 0, notconvergeend2, notconvergeend1))
            Exit Sub
        End If

        '適合度
        Dim g2 As Double = AmsG2(p, obs, use, Nothing, model)
        Dim mean As Double = 0, so2 As Double = 0, sr As Double = 0, sr2 As Double = 0, g20 As Double = 0
        For i As Integer = 0 To n - 1
            For j As Integer = 0 To n - 1
                If use(i, j) Then
                    ' mean is the mean observation over the nobs cells in use. sr and sr2 sum the
                    ' residuals and their squares.
                    mean += obs(i, j) / nobs
                    so2 += obs(i, j) ^ 2
                    sr += obs(i, j) - model(i, j)
                    sr2 += (obs(i, j) - model(i, j)) ^ 2
                End If
            Next j
        Next i
        For i As Integer = 0 To n - 1
            For j As Integer = 0 To n - 1
                ' g20 is the G2 of a null model that predicts mean in every cell. The o - m terms
                ' then sum to zero, so only 2 o ln(o / mean) remains, and a zero cell adds
                ' nothing.
                If use(i, j) AndAlso obs(i, j) > 0 Then g20 += 2 * obs(i, j) * Math.Log(obs(i, j) / mean)
            Next j
        Next i
        ' The null model has one parameter, the mean.
        Dim df0 As Integer = nobs - 1
        ' fit holds 12 values, paired by index with the Ifitlabel labels on the Summary sheet.
        ' They are G2, EDF, the upper-tail P-value, five comparisons of G2 with g20, one root
        ' index, and three criteria that add 2, ln(nobs) + 1 and ln(nobs) per parameter. With g2 =
        ' 20, edf = 10 and nobs = 30, the root index is Math.Sqrt(10 / 290) ≈ 0.186.
        Dim fit() As Double = {g2, edf, If(edf > 0, ChiSquareUpper(g2, edf), Double.NaN), _
                               (g20 - g2) / g20, (g20 / df0 - g2 / edf) / (g20 / df0), (g20 - g2) / (g20 - edf), _
                               (g20 / df0 - g2 / edf) / (g20 / df0 - 1), _
                               1 - Math.Max(g2 - edf, 0) / Math.Max(Math.Max(g20 - df0, g2 - edf), 0), _
                               Math.Sqrt(Math.Max(g2 - edf, 0) / (edf * (nobs - 1))), _
                               g2 + 2 * npar, g2 + npar * (Math.Log(nobs) + 1), g2 + npar * Math.Log(nobs)}
        ' mfit holds three values. The first is the root of the residual sum of squares over the
        ' sum of squared observations, the same stress monitorform shows. The second is the mean
        ' residual and the third the root mean square residual.
        Dim mfit() As Double = {Math.Sqrt(sr2 / so2), sr / nobs, Math.Sqrt(sr2 / nobs)}

        '座標とパラメータ：x, y, 中心化x, y, μ, μ(度), κ, ω２
        Dim res(n - 1, 7) As Double
        For i As Integer = 0 To n - 1
            res(i, 0) = p(5 * i)
            res(i, 1) = p(5 * i + 1)
            ' Atan2 returns mu in (-pi, pi], and the next line wraps it into [0, 2 pi). For
            ' example, -pi/2 becomes 3 pi/2, shown as 270 degrees.
            Dim mu As Double = Math.Atan2(p(5 * i + 3), p(5 * i + 2))
            res(i, 4) = mu - 2 * Math.PI * Math.Floor(mu / (2 * Math.PI))
            res(i, 5) = res(i, 4) * 180 / Math.PI
            res(i, 6) = Math.Sqrt(p(5 * i + 2) ^ 2 + p(5 * i + 3) ^ 2)
            res(i, 7) = Math.Exp(p(5 * i + 4))
        Next i
        ' Columns 2 and 3 hold the coordinates minus their means, which puts the centroid of the
        ' map at the origin.
        For k As Integer = 0 To 1
            Dim c As Double = 0
            For i As Integer = 0 To n - 1
                c += res(i, k) / n
            Next i
            For i As Integer = 0 To n - 1
                res(i, k + 2) = res(i, k) - c
            Next i
        Next k

        'Excelへの出力
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim wb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
            ' The workbook written to is the one named in FilePathText, opened again here.
            wb = xlApp.Workbooks.Open(FilePathText.Text)
            xlApp.Visible = False
            Dim ws(2) As Microsoft.Office.Interop.Excel.Worksheet
            For k As Integer = 0 To 2
                ' A name already taken gets " (2)", " (3)"...
                Dim name As String = sheetnamelist(k)
                Dim copy As Integer = 1
                Dim taken As Boolean = True
                ' Each pass rescans every sheet for the current candidate. If both the base name
                ' and the base name with " (2)" exist, the loop ends on " (3)".
                While taken
                    taken = False
                    For s As Integer = 1 To wb.Sheets.Count
                        If wb.Sheets(s).Name = name Then taken = True
                    Next s
                    If taken Then
                        copy += 1
                        name = sheetnamelist(k) & " (" & copy & ")"
                    End If
                End While
                ' Each new sheet goes after the last one, so the three are appended in
                ' sheetnamelist order as ws(0), ws(1) and ws(2).
                ws(k) = wb.Worksheets.Add(After:=wb.Sheets(wb.Sheets.Count))
                ws(k).Name = name
            Next k

            'Matrixシート：データ、入力、モデル、残差の各行列
            Dim blocks() As String = {strdtmat, strinmat, strmomat, strremat}
            For b As Integer = 0 To 3
                ' Each block takes a title row, a header row, n data rows and one empty row. With
                ' n = 4, the blocks start on rows 1, 8, 15 and 22.
                Dim top As Integer = 1 + b * (n + 3)
                With ws(0)
                    .Cells(top, 1).Value = blocks(b)
                    For i As Integer = 0 To n - 1
                        .Cells(top + 1, i + 2).Value = label(i)
                        .Cells(top + 2 + i, 1).Value = label(i)
                        For j As Integer = 0 To n - 1
                            Select Case b
                                Case 0
                                    ' The Data block copies the blue cells as they stand, diagonal
                                    ' included. Other cells stay empty.
                                    .Cells(top + 2 + i, j + 2).Value = dt(i, j)
                                Case 1
                                    If use(i, j) Then .Cells(top + 2 + i, j + 2).Value = obs(i, j)
                                Case 2
                                    ' Model values appear for every off-diagonal pair, including
                                    ' pairs without data, because AmsG2 fills model before it
                                    ' checks use.
                                    If i <> j Then .Cells(top + 2 + i, j + 2).Value = model(i, j)
                                Case 3
                                    If use(i, j) Then .Cells(top + 2 + i, j + 2).Value = obs(i, j) - model(i, j)
                            End Select
                        Next j
                    Next i
                End With
            Next b

            'Itemシート
            With ws(1)
                .Cells(1, 1).Value = stritem
                .Cells(1, 2).Value = strcoord
                .Cells(1, 4).Value = strcencoord
                .Cells(1, 6).Value = strparam
                For k As Integer = 0 To 1
                    .Cells(2, 2 + k).Value = Icoordlabel(k)
                    .Cells(2, 4 + k).Value = Icoordlabel(k)
                Next k
                For k As Integer = 0 To 3
                    .Cells(2, 6 + k).Value = Iparamlabel(k)
                Next k
                ' Each item gets a row from row 3 on, with res columns 0 to 7 placed in sheet
                ' columns 2 to 9.
                For i As Integer = 0 To n - 1
                    .Cells(3 + i, 1).Value = label(i)
                    For k As Integer = 0 To 7
                        .Cells(3 + i, 2 + k).Value = res(i, k)
                    Next k
                Next i
            End With

            'Summaryシート
            Slabel1(2, 1) = Format(Now, "yyyy/MM/dd")
            ' Slabel1 is also read for the form title at load. This run's date and time go into
            ' its second column before its four rows are written.
            Slabel1(3, 1) = Format(Now, "HH:mm:ss")
            Dim fitlabel() As String = Ifitlabel.Concat(Mfitlabel).ToArray()
            ' The loop below reads fitvalue at each label's index, so the labels pair with 12 fit
            ' and 3 mfit values, on rows 9 to 23.
            Dim fitvalue() As Double = fit.Concat(mfit).ToArray()
            With ws(2)
                For k As Integer = 0 To 3
                    .Cells(1 + k, 1).Value = Slabel1(k, 0)
                    .Cells(1 + k, 2).Value = Slabel1(k, 1)
                Next k
                .Cells(6, 1).Value = stranalysismodel
                .Cells(6, 2).Value = ModelCombo_AMS.Text
                .Cells(6, 3).Value = NDimCombo_AMS.Text
                .Cells(8, 1).Value = strfit
                For k As Integer = 0 To fitlabel.Length - 1
                    .Cells(9 + k, 1).Value = fitlabel(k)
                    ' An index whose formula divides by zero, and the P-value when EDF <= 0, stay empty.
                    If Not (Double.IsNaN(fitvalue(k)) OrElse Double.IsInfinity(fitvalue(k))) Then .Cells(9 + k, 2).Value = fitvalue(k)
                Next k
            End With

            ' The workbook is saved in place. An exception in this Try runs the Finally and then
            ' leaves the handler, so neither the closing message nor the coordinate grid is
            ' reached.
            wb.Save()
        Finally
            ' Excel quits also when the workbook fails to open, to be written or to be saved.
            If wb IsNot Nothing Then wb.Close(False)
            xlApp.Quit()
            If wb IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(wb)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            wb = Nothing
            xlApp = Nothing
        End Try

        MsgBox(endcmt)

        '座標フォーム：見出し、ラベル、x, y, 中心化x, y, μ, κ, ω２
        With CoordForm.CoordGridView
            .ColumnCount = 8
            .RowCount = n + 1
            Dim head() As String = {stritem, Icoordlabel(0), Icoordlabel(1), strcencoord & " " & Icoordlabel(0), _
                                    strcencoord & " " & Icoordlabel(1), Iparamlabel(0), Iparamlabel(2), Iparamlabel(3)}
            ' col skips res column 5 (mu in degrees), so the grid shows mu in radians and
            ' Iparamlabel(1) is not used as a heading.
            Dim col() As Integer = {0, 1, 2, 3, 4, 6, 7}
            For k As Integer = 0 To 7
                .Item(k, 0).Value = head(k)
            Next k
            For i As Integer = 0 To n - 1
                .Item(0, i + 1).Value = label(i)
                For k As Integer = 0 To 6
                    .Item(k + 1, i + 1).Value = res(i, col(k))
                Next k
            Next i
        End With

        DisplayButton_AMS.Enabled = True

    End Sub

    ''' <summary>
    ''' G2 = 2 * sum(o ln(o/m) - (o - m)) over the cells in use, for the parameters p. Fills grad
    ''' with its gradient, and model with every m(i, j), i &lt;&gt; j, when they are given.
    ''' </summary>
    Private Function AmsG2(ByVal p() As Double, ByVal obs(,) As Double, ByVal use(,) As Boolean, _
                           Optional ByVal grad() As Double = Nothing, Optional ByVal model(,) As Double = Nothing) As Double
        Dim n As Integer = obs.GetLength(0)
        Dim g2 As Double = 0
        ' Each gradient entry collects contributions from many pairs, so it must start at zero.
        If grad IsNot Nothing Then Array.Clear(grad, 0, grad.Length)
        For i As Integer = 0 To n - 1
            Dim ca As Double = p(5 * i + 2), sa As Double = p(5 * i + 3)
            Dim ka As Double = Math.Sqrt(ca * ca + sa * sa)
            ' kappa = 0 is allowed here: the series branch gives ln I0(0) = ln 1 = 0.
            Dim lni0 As Double = LnBesselI(0, ka)
            Dim lnc As Double = p(5 * i + 4) - Math.Log(2 * Math.PI) - lni0
            ' A(kappa)/kappa = I1(kappa)/(kappa I0(kappa)), 1/2 at kappa = 0.
            Dim a As Double = If(ka > 0, Math.Exp(LnBesselI(1, ka) - lni0) / ka, 0.5)
            For j As Integer = 0 To n - 1
                ' model(i, i) is never written and keeps whatever the caller's array held.
                If j = i Then Continue For
                Dim dx As Double = p(5 * j) - p(5 * i), dy As Double = p(5 * j + 1) - p(5 * i + 1)
                Dim d As Double = Math.Sqrt(dx * dx + dy * dy)
                Dim th As Double = Math.Atan2(dy, dx)
                ' ln m = ln omega2 - ln(2 pi) - ln I0(kappa) + kappa cos(theta - mu) - d. This is
                ' a von Mises density in the direction theta from i to j, damped by the distance.
                Dim m As Double = Math.Exp(lnc + ca * Math.Cos(th) + sa * Math.Sin(th) - d)
                If model IsNot Nothing Then model(i, j) = m
                If Not use(i, j) Then Continue For
                Dim o As Double = obs(i, j)
                ' A zero observation adds 2 m, because o ln(o/m) tends to 0. For example, o = 2
                ' and m = 1 add 2 (2 ln 2 - 1) ≈ 0.773.
                g2 += 2 * (If(o > 0, o * Math.Log(o / m), 0) - (o - m))
                If grad IsNot Nothing Then
                    ' The derivatives of ln m, times dG2/d(ln m) = 2(m - o).
                    Dim r As Double = 2 * (m - o)
                    ' s equals kappa sin(theta - mu), and d(ln m)/d theta is -s.
                    Dim s As Double = ca * Math.Sin(th) - sa * Math.Cos(th)
                    ' The -a ca term is the derivative of -ln I0(kappa), which is -(I1/I0) ca /
                    ' kappa.
                    grad(5 * i + 2) += r * (Math.Cos(th) - a * ca)
                    grad(5 * i + 3) += r * (Math.Sin(th) - a * sa)
                    grad(5 * i + 4) += r
                    ' Coincident items have no direction, so their pair adds nothing to the
                    ' coordinate gradient.
                    If d > 0 Then
                        ' theta and d depend on x(j) - x(i) and y(j) - y(i), so item j gets each
                        ' derivative and item i its negative.
                        Dim gx As Double = r * (s * dy / (d * d) - dx / d), gy As Double = r * (-s * dx / (d * d) - dy / d)
                        grad(5 * j) += gx
                        grad(5 * j + 1) += gy
                        grad(5 * i) -= gx
                        grad(5 * i + 1) -= gy
                    End If
                End If
            Next j
        Next i
        Return g2
    End Function

    ''' <summary>
    ''' Descent on G2 over the free parameters: quasi-Newton (BFGS) directions, each with a
    ''' backtracking line search, shown in bar and on monitorform. True when G2 stopped falling
    ''' before amsmaxiter iterations.
    ''' </summary>
    Private Function AmsDescent(ByVal p() As Double, ByVal obs(,) As Double, ByVal use(,) As Boolean, _
                                ByVal free() As Boolean, ByVal bar As ProgressBar) As Boolean
        Dim k As Integer = p.Length, n As Integer = obs.GetLength(0)
        ' h approximates the inverse Hessian over all 5n parameters, so the direction and the
        ' update each cost about (5n)^2 operations per iteration.
        Dim h(k - 1, k - 1) As Double
        Dim g(k - 1), gnew(k - 1), d(k - 1), pnew(k - 1), sv(k - 1), yv(k - 1), hy(k - 1) As Double
        Dim model(n - 1, n - 1) As Double
        ' fresh means h has no usable estimate: at the start, and whenever its direction fails.
        Dim fresh As Boolean = True
        ' Backdating by 100 ms lets the first accepted step refresh the monitor at once.
        Dim shown As Integer = Environment.TickCount - 100
        Dim f As Double = AmsG2(p, obs, use, g)
        For a As Integer = 0 To k - 1
            ' Fixed parameters get zero gradient. Their steps and gradient changes stay zero, and
            ' h starts diagonal, so their rows and columns of h stay zero off the diagonal. d is
            ' then zero there, and they never move.
            If Not free(a) Then g(a) = 0
        Next a
        For iter As Integer = 1 To amsmaxiter
            Dim accepted As Boolean = False
            Dim fnew As Double
            ' The Do runs at most twice: once along -h g, and once more along steepest descent if
            ' that line search fails.
            Do
                ' Direction: -H g, or the unit steepest descent when H is new or gives no descent.
                Dim gd As Double = 0
                If Not fresh Then
                    For a As Integer = 0 To k - 1
                        d(a) = 0
                        For b As Integer = 0 To k - 1
                            d(a) -= h(a, b) * g(b)
                        Next b
                        gd += g(a) * d(a)
                    Next a
                    If gd >= 0 Then fresh = True
                End If
                If fresh Then
                    Dim gn As Double = 0
                    For a As Integer = 0 To k - 1
                        gn += g(a) * g(a)
                    Next a
                    ' A zero gradient on every free parameter is a stationary point, and it is
                    ' reported as converged.
                    If gn = 0 Then Return True
                    gd = 0
                    For a As Integer = 0 To k - 1
                        ' The steepest direction has unit length, so the first trial moves the
                        ' parameters by exactly 1 in Euclidean norm.
                        d(a) = -g(a) / Math.Sqrt(gn)
                        gd += g(a) * d(a)
                    Next a
                End If
                Dim t As Double = 1
                ' Each failed trial halves t, down to 2^-59 ≈ 1.7e-18 on the last try.
                For tries As Integer = 1 To 60
                    For a As Integer = 0 To k - 1
                        pnew(a) = p(a) + t * d(a)
                    Next a
                    fnew = AmsG2(pnew, obs, use, gnew)
                    ' This is an Armijo test with factor 1e-4. Since gd < 0, the step must lower
                    ' G2 by at least 1e-4 t |gd|. A NaN fnew fails the comparison, so an
                    ' overflowing trial is also halved.
                    If fnew <= f + 0.0001 * t * gd Then
                        accepted = True
                        Exit For
                    End If
                    t /= 2
                Next tries
                ' An h direction with no acceptable step is dropped once in favour of steepest
                ' descent. A failed steepest direction ends the loop.
                If accepted OrElse fresh Then Exit Do
                fresh = True
            Loop
            ' No step lowers G2 any more.
            If Not accepted Then Return True

            ' BFGS update of the inverse Hessian H from the step s and the change y of the gradient.
            Dim sy As Double = 0, yy As Double = 0
            For a As Integer = 0 To k - 1
                If Not free(a) Then gnew(a) = 0
                sv(a) = pnew(a) - p(a)
                yv(a) = gnew(a) - g(a)
                sy += sv(a) * yv(a)
                yy += yv(a) * yv(a)
            Next a
            ' The update needs s'y > 0 to keep h positive definite. Otherwise h is kept and the
            ' step is still taken.
            If sy > 0 Then
                If fresh Then
                    Array.Clear(h, 0, h.Length)
                    For a As Integer = 0 To k - 1
                        ' The first h is the identity scaled by s'y / y'y, for example 2 / 4 =
                        ' 0.5, matching the curvature just seen.
                        h(a, a) = sy / yy
                    Next a
                    fresh = False
                End If
                Dim yhy As Double = 0
                For a As Integer = 0 To k - 1
                    hy(a) = 0
                    For b As Integer = 0 To k - 1
                        hy(a) += h(a, b) * yv(b)
                    Next b
                    yhy += yv(a) * hy(a)
                Next a
                For a As Integer = 0 To k - 1
                    For b As Integer = 0 To k - 1
                        ' This is the inverse BFGS form h + (1 + y'hy / s'y) ss' / s'y - (hy s' +
                        ' s (hy)') / s'y, which relies on h being symmetric.
                        h(a, b) += ((1 + yhy / sy) * sv(a) * sv(b) - hy(a) * sv(b) - sv(a) * hy(b)) / sy
                    Next b
                Next a
            End If
            Dim fall As Double = f - fnew
            Array.Copy(pnew, p, k)
            Array.Copy(gnew, g, k)
            f = fnew

            'モニター表示（0.1秒ごと）
            If Environment.TickCount - shown >= 100 Then
                shown = Environment.TickCount
                ' This extra evaluation runs only on monitor ticks and fills model for the stress
                ' shown.
                AmsG2(p, obs, use, Nothing, model)
                Dim se As Double = 0, so As Double = 0
                For i As Integer = 0 To n - 1
                    For j As Integer = 0 To n - 1
                        If use(i, j) Then
                            se += (obs(i, j) - model(i, j)) ^ 2
                            so += obs(i, j) ^ 2
                        End If
                    Next j
                Next i
                With monitorform
                    .counterlabel.Text = iter
                    .stressvalue.Text = Math.Sqrt(se / so)
                    For i As Integer = 0 To n - 1
                        .ParamGridView.Item(1, i).Value = p(5 * i)
                        .ParamGridView.Item(2, i).Value = p(5 * i + 1)
                        ' Here mu is in (-pi, pi], not wrapped as on the Item sheet.
                        .ParamGridView.Item(3, i).Value = Math.Atan2(p(5 * i + 3), p(5 * i + 2))
                        .ParamGridView.Item(4, i).Value = Math.Sqrt(p(5 * i + 2) ^ 2 + p(5 * i + 3) ^ 2)
                        .ParamGridView.Item(5, i).Value = Math.Exp(p(5 * i + 4))
                    Next i
                End With
                ' With amsmaxiter = 1000, iteration 350 shows 3 of 10.
                bar.Value = Math.Min(10, iter * 10 \ amsmaxiter)
                ' DoEvents lets monitorform and the bar repaint while this loop holds the UI
                ' thread.
                Application.DoEvents()
            End If
            ' f + fall is the G2 before the step.
            If fall <= amstol * Math.Abs(f + fall) Then
                bar.Value = 10
                Return True
            End If
        Next iter
        ' Every iteration up to amsmaxiter still lowered G2 by more than the tolerance.
        Return False
    End Function

    ''' <summary>
    ''' Start coordinates (n by 2) by classical scaling of -ln of the symmetrised, max-scaled data.
    ''' A zero takes half the smallest positive value, a pair with no data the mean dissimilarity.
    ''' </summary>
    Private Function AmsStart(ByVal obs(,) As Double, ByVal use(,) As Boolean) As Double(,)
        Dim n As Integer = obs.GetLength(0)
        Dim s(n - 1, n - 1), dl(n - 1, n - 1), b(n - 1, n - 1), v(n - 1, 1), w(n - 1, 1) As Double
        Dim has(n - 1, n - 1) As Boolean
        Dim smax As Double = 0, smin As Double = 1, sum As Double = 0, cnt As Integer = 0
        For i As Integer = 0 To n - 1
            For j As Integer = i + 1 To n - 1
                Dim t As Double = 0, c As Integer = 0
                If use(i, j) Then t += obs(i, j) : c += 1
                If use(j, i) Then t += obs(j, i) : c += 1
                If c > 0 Then
                    ' The two directions are averaged when both are in use, so 4 and 6 give 5. A
                    ' pair with only one in use takes that one.
                    s(i, j) = t / c
                    has(i, j) = True
                    smax = Math.Max(smax, s(i, j))
                End If
            Next j
        Next i
        ' All-zero data would otherwise divide by zero when scaling.
        If smax = 0 Then smax = 1
        For i As Integer = 0 To n - 1
            For j As Integer = i + 1 To n - 1
                ' smin is the smallest positive scaled similarity, at most 1.
                If has(i, j) AndAlso s(i, j) > 0 Then smin = Math.Min(smin, s(i, j) / smax)
            Next j
        Next i
        For i As Integer = 0 To n - 1
            For j As Integer = i + 1 To n - 1
                If has(i, j) Then
                    ' The most similar pair gets dissimilarity 0. With smax = 10, s = 2 gives -ln
                    ' 0.2 ≈ 1.61. If the smallest positive scaled value is 0.2, a zero gets -ln
                    ' 0.1 ≈ 2.30.
                    dl(i, j) = -Math.Log(If(s(i, j) > 0, s(i, j) / smax, smin / 2))
                    sum += dl(i, j)
                    cnt += 1
                End If
            Next j
        Next i
        For i As Integer = 0 To n - 1
            For j As Integer = i + 1 To n - 1
                If Not has(i, j) Then dl(i, j) = If(cnt > 0, sum / cnt, 1)
                dl(j, i) = dl(i, j)
            Next j
        Next i

        ' B = -1/2 J D2 J, shifted by a bound of its eigenvalues so that the two largest lead.
        Dim rm(n - 1) As Double, gm As Double = 0
        For i As Integer = 0 To n - 1
            For j As Integer = 0 To n - 1
                ' rm(i) is the row mean of squared dissimilarities and gm their grand mean, both
                ' used for double centring.
                rm(i) += dl(i, j) ^ 2 / n
            Next j
            gm += rm(i) / n
        Next i
        Dim shift As Double = 0
        For i As Integer = 0 To n - 1
            Dim rs As Double = 0
            For j As Integer = 0 To n - 1
                b(i, j) = -0.5 * (dl(i, j) ^ 2 - rm(i) - rm(j) + gm)
                rs += Math.Abs(b(i, j))
            Next j
            ' shift is the largest absolute row sum, which bounds every eigenvalue of B in
            ' magnitude. Adding it to the diagonal makes all eigenvalues non-negative while
            ' keeping their order.
            shift = Math.Max(shift, rs)
        Next i
        For i As Integer = 0 To n - 1
            b(i, i) += shift
            ' For n of 3 or more, these start vectors are centred and orthogonal.
            v(i, 0) = Math.Cos(2 * Math.PI * i / n)
            v(i, 1) = Math.Sin(2 * Math.PI * i / n)
        Next i

        ' Subspace iteration for the two leading eigenvectors, kept centred: (1, ..., 1) is an
        ' eigenvector of B with eigenvalue 0, and may lead after the shift.
        Dim lambda(1) As Double
        ' All 500 iterations always run, with no convergence test.
        For it As Integer = 1 To 500
            For c As Integer = 0 To 1
                Dim wm As Double = 0
                For i As Integer = 0 To n - 1
                    w(i, c) = 0
                    For j As Integer = 0 To n - 1
                        w(i, c) += b(i, j) * v(j, c)
                    Next j
                    wm += w(i, c) / n
                Next i
                For i As Integer = 0 To n - 1
                    ' Removing the mean keeps w orthogonal to (1, ..., 1).
                    w(i, c) -= wm
                Next i
            Next c
            For c As Integer = 0 To 1
                If c = 1 Then
                    ' v(·, 0) was already normalised in this iteration, so the second vector's
                    ' component along it is removed.
                    Dim pr As Double = 0
                    For i As Integer = 0 To n - 1
                        pr += w(i, 1) * v(i, 0)
                    Next i
                    For i As Integer = 0 To n - 1
                        w(i, 1) -= pr * v(i, 0)
                    Next i
                End If
                Dim nr As Double = 0
                For i As Integer = 0 To n - 1
                    nr += w(i, c) ^ 2
                Next i
                ' v has unit length, so the norm of the shifted product estimates the shifted
                ' eigenvalue, and subtracting shift gives B's eigenvalue.
                lambda(c) = Math.Sqrt(nr) - shift
                ' B = 0 when every pair is equally similar: the items start on the unit circle.
                If nr = 0 Then Continue For
                For i As Integer = 0 To n - 1
                    v(i, c) = w(i, c) / Math.Sqrt(nr)
                Next i
            Next c
        Next it
        ' The second dimension keeps at least a tenth of the first one's spread: on a line, the
        ' fit could not leave it, as the gradient across the line is zero there.
        For i As Integer = 0 To n - 1
            For c As Integer = 0 To 1
                ' Each vector is multiplied by the root of its eigenvalue. lambda = 9 and 0.01
                ' give scales 3 and sqrt(0.09) = 0.3. If lambda(0) is not positive, the unit
                ' vectors are used as they are.
                w(i, c) = If(lambda(0) > 0, v(i, c) * Math.Sqrt(Math.Max(lambda(c), lambda(0) / 100)), v(i, c))
            Next c
        Next i
        Return w
    End Function

    ''' <summary>
    ''' ln I0(x) (order 0) or ln I1(x) (order 1), x &gt; 0, by the polynomial approximations of
    ''' Abramowitz and Stegun, 9.8.1 to 9.8.4 (relative error below 1e-7).
    ''' </summary>
    Friend Shared Function LnBesselI(ByVal order As Integer, ByVal x As Double) As Double
        If x < 3.75 Then
            ' At x = 3.75, t = 1 and the I0 polynomial sums to 9.1189, whose logarithm is about
            ' 2.210.
            Dim t As Double = (x / 3.75) ^ 2
            If order = 0 Then Return Math.Log(1 + t * (3.5156229 + t * (3.0899424 + t * (1.2067492 + t * (0.2659732 + t * (0.0360768 + t * 0.0045813))))))
            ' I1 is x times the polynomial, so x = 0 would give ln 0. AmsG2 calls order 1 only for
            ' kappa > 0.
            Return Math.Log(x * (0.5 + t * (0.87890594 + t * (0.51498869 + t * (0.15084934 + t * (0.02658733 + t * (0.00301532 + t * 0.00032411)))))))
        End If
        ' u lies in (0, 1] on this branch.
        Dim u As Double = 3.75 / x
        Dim poly As Double
        If order = 0 Then
            poly = 0.39894228 + u * (0.01328592 + u * (0.00225319 + u * (-0.00157565 + u * (0.00916281 + u * (-0.02057706 + u * (0.02635537 + u * (-0.01647633 + u * 0.00392377)))))))
        Else
            poly = 0.39894228 + u * (-0.03988024 + u * (-0.00362018 + u * (0.00163801 + u * (-0.01031555 + u * (0.02282967 + u * (-0.02895312 + u * (0.01787654 - u * 0.00420059)))))))
        End If
        ' The asymptotic form is I(x) = e^x poly / sqrt(x). Taking logs term by term avoids
        ' Math.Exp(x), which overflows to infinity above about 709.
        Return x - 0.5 * Math.Log(x) + Math.Log(poly)
    End Function

    ''' <summary>
    ''' The upper tail of the chi-square distribution with df degrees of freedom at x: the
    ''' regularized gamma function Q(df/2, x/2), by its series below df/2+1 and its continued
    ''' fraction above; ln Gamma by Lanczos' approximation (g = 7, nine terms).
    ''' </summary>
    Private Shared Function ChiSquareUpper(ByVal x As Double, ByVal df As Double) As Double
        Dim a As Double = df / 2, y As Double = x / 2
        ' A non-positive statistic puts the whole distribution above it.
        If y <= 0 Then Return 1
        Dim lc() As Double = {0.99999999999980993, 676.5203681218851, -1259.1392167224028, 771.32342877765313, _
                              -176.61502916214059, 12.507343278686905, -0.13857109526572012, 0.0000099843695780195716, 0.00000015056327351493116}
        Dim ls As Double = lc(0)
        For k As Integer = 1 To 8
            ls += lc(k) / (a - 1 + k)
        Next k
        ' lg is ln Gamma(a), using z = a - 1 and the Lanczos point z + 7.5 = a + 6.5. The caller
        ' passes only df > 0.
        Dim lg As Double = 0.5 * Math.Log(2 * Math.PI) + (a - 0.5) * Math.Log(a + 6.5) - (a + 6.5) + Math.Log(ls)
        ' front = y^a e^(-y) / Gamma(a), and both branches use it.
        Dim front As Double = Math.Exp(-y + a * Math.Log(y) - lg)
        If y < a + 1 Then
            ' The series gives the lower part P = front times the sum of y^k / (a (a+1)...(a+k)),
            ' and the result is 1 - P.
            Dim term As Double = 1 / a, sum As Double = 1 / a
            For k As Integer = 1 To 1000
                term *= y / (a + k)
                sum += term
                If term < sum * 0.000000000000001 Then Exit For
            Next k
            Return 1 - sum * front
        End If
        ' The continued fraction for Q is evaluated by the modified Lentz method. c starts near
        ' infinity, and tiny values are floored at 1e-300 so nothing divides by zero.
        Dim bb As Double = y + 1 - a, c As Double = 1.0E+300, d As Double = 1 / bb, h As Double = d
        For k As Integer = 1 To 1000
            Dim an As Double = -k * (k - a)
            bb += 2
            d = an * d + bb
            If Math.Abs(d) < 1.0E-300 Then d = 1.0E-300
            c = bb + an / c
            If Math.Abs(c) < 1.0E-300 Then c = 1.0E-300
            d = 1 / d
            h *= d * c
            If Math.Abs(d * c - 1) < 0.000000000000001 Then Exit For
        Next k
        ' With df = 2, Q is exactly e^(-y). For example, x = 4 gives y = 2 = a + 1, takes this
        ' branch, and returns e^-2 ≈ 0.135.
        Return front * h
    End Function

End Class
