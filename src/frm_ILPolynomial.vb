Imports System.Data.OleDb

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Globalization
Imports System.Runtime.ConstrainedExecution
Imports System.Text

Imports System.Collections.Generic
Imports System.Text.RegularExpressions

Imports System.Text.RegularExpressions.regex

Public Class frm_ILPolynomial

    ' https://www.codeproject.com/Articles/63170/Least-Squares-Regression-for-a-Curve
#Region "Variables"
    ''' <summary>
    ''' Once set by the fit button, every later FillChart also draws the trendline.
    ''' </summary>
    Private bHasSolution As Boolean = False
    ''' <summary>
    ''' Indexed by power; Nothing until the first fit.
    ''' </summary>
    Dim lstBestCoeffs As List(Of Double)

    Dim lstPoints As New List(Of PointF)
    Private bRichTextBoxUpdated As Boolean = False  ' Variable to track updates

    Dim dtLocal As New DataTable
#End Region

#Region "Events"

    ''' new value from frm_ILPolynomial to frmFGEditor 
    Friend Event evt_frm_ILPolynomial_To_frmFGEditor_lstCoefficients(sender As Object, e As Tuple(Of List(Of Double), List(Of Integer)))
#End Region

#Region "Property"
    Public Property pdt As DataTable
        Set(value As DataTable)

            ' An empty table keeps the previous data. Column 0 is X, column 1 is Y, and values are
            ' narrowed to Single for the fit. The chart is built only in Load and by the fit
            ' button, so set this before the form is shown.
            If value.Rows.Count > 0 Then
                dtLocal = value.Copy
                lstPoints.Clear()
                For Each row As DataRow In value.Rows
                    ' A line with an empty cell, such as the one "Add line above" inserts, is left out.
                    If IsDBNull(row.Item(0)) OrElse IsDBNull(row.Item(1)) Then Continue For
                    Dim pointF As New PointF
                    pointF.X = Convert.ToSingle(row.Item(0))
                    pointF.Y = Convert.ToSingle(row.Item(1))
                    lstPoints.Add(pointF)
                Next
            End If
        End Set
        Get
            ' The getter always returns Nothing; the table is only stored.
            Return Nothing
        End Get

    End Property

    ''' <summary>
    ''' GET the Polynominal Coefficients from the richTextBox 
    ''' SET the Polynominal Coefficients in the richTextBox 
    ''' </summary>
    ''' <returns></returns>
    Public Property plstPolynimialCoefficients() As Tuple(Of List(Of Double), List(Of Integer))
        Get

            ' Parses the current text the same way as the verify button, but parse exceptions
            ' reach the caller here.
            Return ExtractCoefficients(InsertCaretAfterX(rtb_Polynimial.Text))

        End Get
        Set(value As Tuple(Of List(Of Double), List(Of Integer)))

            ' Build up the string from the coefficients and their powers, in the order given,
            '   and use it to set the richTextBox's Text 
            Dim str As String = "y = "
            Dim lstIdx As New List(Of Integer)
            ' Item1 and Item2 are read in parallel, so they must have the same length.
            ' Coefficients use the current culture's ToString; a decimal comma is turned back into
            ' a dot when parsing.
            For cnt As Integer = 0 To (value.Item1.Count - 1)
                ' add a "+" when the coeff is not negative, 
                ' and we're past the 0 index number 
                If value.Item1(cnt) >= 0 And cnt > 0 Then
                    str = str & " + "
                End If
                str = str & value.Item1(cnt).ToString
                If value.Item2(cnt) > 0 Then
                    ' add the x after each coef, about to throw a value after 
                    str = str & "x"
                End If

                If value.Item2(cnt) > 1 Then
                    str = str & value.Item2(cnt).ToString
                    lstIdx.Add(str.Length - 1)
                End If
            Next
            rtb_Polynimial.Text = str
            SuperSubscriptChar(lstIdx)
            nud_Degree.Value = value.Item2.Max()
        End Set
    End Property

#End Region

    Private Sub frm_ILPolynome_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Init_ToolTip()

        rtb_Polynimial.Text = "y = ... + Dx3 + Cx2 + Bx + A"

        ' make the exponents 3 and 2 in the richTextBox small superscript characters
        Dim lstIdx As New List(Of Integer) From {12, 18}
        ' Indices 12 and 18 are the "3" and "2" in the text set above. Changing that text means
        ' recounting them.
        SuperSubscriptChar(lstIdx)

        '''' Read the passed datatable
        Dim bFoundData As Boolean = FillChart()
        ' Without data, fitting is disabled and the hint label asks for a manual polynomial. With
        ' data, the hint is hidden.
        If Not bFoundData Then
            nud_Degree.Enabled = False
            btn_CreateTrendlineAndItsPolynomial.Enabled = False
        Else
            lbl_EnterPolynomialManually.Visible = False
        End If

    End Sub

    Private Sub Init_ToolTip()
        Dim s As String = ""
        s = "If no polynomial is created from the point of the graph," & vbCrLf &
            "a polynomial can be entered manually here." & vbCrLf &
            "Permissible formats are:" & vbCrLf &
            "3x^3 - 2x^2 + 5x - 7" & vbCrLf &
            "3x^3 + 5x - 7" & vbCrLf &
            "1.2e3x^2 - 4.5E-2x + 7.89" & vbCrLf &
            "1.5x² - 2.3x^3 + 4.2e1x - 7" & vbCrLf &
            "y = - 4,4E-13x³ + 1,4E-09x² - 8,1E-07x + 0,021887" & vbCrLf &
            "y = - 4.4E-13x^3 + 1.4E-09x^2 - 8.1E-07x + 0.021887"
        tt_ToolTip.SetToolTip(rtb_Polynimial, s)

    End Sub


    ''' <summary>
    ''' add subscript to a integer. only useful when the integer is less than 10 and greater than 0 
    ''' </summary>
    ''' <param name="ilst"></param>
    Private Sub SubscriptChar(ilst As List(Of Integer))
        Dim num As Integer
        For Each num In ilst
            Dim oFont As Font
            rtb_Polynimial.Select(num, 1)
            rtb_Polynimial.SelectionCharOffset = -7
            oFont = rtb_Polynimial.SelectionFont
            rtb_Polynimial.SelectionFont = New Font(oFont.FontFamily, oFont.Size - 2, oFont.Style)
        Next
    End Sub


    ''' <summary>
    ''' make a superscript char(small) from a integer. like the 2 for x2
    ''' </summary>
    ''' <param name="ilst"></param>
    Private Sub SuperSubscriptChar(ilst As List(Of Integer))
        Dim num As Integer
        For Each num In ilst
            Dim oFont As Font
            rtb_Polynimial.Select(num, 1)
            ' Raises each listed character by 7 pixels and shrinks it by 2 points. The selection
            ' is left on the last one.
            rtb_Polynimial.SelectionCharOffset = 7
            oFont = rtb_Polynimial.SelectionFont
            rtb_Polynimial.SelectionFont = New Font(oFont.FontFamily, oFont.Size - 2, oFont.Style)
        Next
    End Sub

    Public Function InsertCaretAfterX(sInput As String) As String
        ' Puts a caret before the digits that follow x, e.g. "3x2 + 5x" becomes "3x^2 + 5x".
        ' Case-insensitive, so "X2" is handled too.
        Return System.Text.RegularExpressions.Regex.Replace(sInput, "(x)(\d+)(?!\^)", "$1^$2", RegexOptions.IgnoreCase)
    End Function

    Private Function FillChart() As Boolean
        '''' add the measured dataPoint to the chart
        Dim bReturnValue As Boolean
        If dtLocal.Rows.Count > 0 Then
            'Retrieve the minimum and maximum x,y-value from datatable so that a chart scaling can be set up more userfriendly
            Dim foundRows = From r In dtLocal.AsEnumerable Where Not r.IsNull(0) AndAlso Not r.IsNull(1)
            ' Lines with an empty cell are left out, as in pdt. Min and max are
            ' rounded to 3 decimals to match the "0.000" axis labels.
            Dim MinValuesInColumn1 As Double = Math.Round(Convert.ToSingle(foundRows.Min(Function(r) r.Field(Of Double)(dtLocal.Columns.Item(0)))), 3)
            Dim MaxValuesInColumn1 As Double = Math.Round(Convert.ToSingle(foundRows.Max(Function(r) r.Field(Of Double)(dtLocal.Columns.Item(0)))), 3)
            Dim MinValuesInColumn2 As Double = Math.Round(Convert.ToSingle(foundRows.Min(Function(r) r.Field(Of Double)(dtLocal.Columns.Item(1)))), 3)
            Dim MaxValuesInColumn2 As Double = Math.Round(Convert.ToSingle(foundRows.Max(Function(r) r.Field(Of Double)(dtLocal.Columns.Item(1)))), 3)

            Dim chartUI As ChartArea

            chart_Polynomial.ChartAreas.Clear()
            chart_Polynomial.ChartAreas.Add("Default")
            chartUI = chart_Polynomial.ChartAreas.Item(0)

            'Set up the x-axis
            chartUI.AxisX.Title = dtLocal.Columns.Item(0).ColumnName
            chartUI.AxisX.IsMarginVisible = True
            chartUI.AxisX.MajorGrid.LineColor = Drawing.Color.SkyBlue
            chartUI.AxisX.LabelStyle.Format = "0.000"
            If Not MaxValuesInColumn1 = MinValuesInColumn1 Then
                ' Pads each end by 10 % of its magnitude, e.g. X from 2 to 10 gives an axis from
                ' 1.8 to 11. An end at 0 gets no padding.
                chartUI.AxisX.Minimum = MinValuesInColumn1 - Math.Abs(MinValuesInColumn1 / 10)
                chartUI.AxisX.Maximum = MaxValuesInColumn1 + Math.Abs(MaxValuesInColumn1 / 10)
            Else
                ' Equal minimum and maximum would give a zero-width axis, so ±0.5 is used instead.
                chartUI.AxisX.Minimum = MinValuesInColumn1 - 0.5
                chartUI.AxisX.Maximum = MaxValuesInColumn1 + 0.5
            End If

            'Set up the Y-axis
            chartUI.AxisY.Title = dtLocal.Columns.Item(1).ColumnName
            chartUI.AxisY.MajorGrid.LineColor = Drawing.Color.SkyBlue
            chartUI.AxisY.LabelStyle.Format = "0.000"
            If Not MaxValuesInColumn2 = MinValuesInColumn2 Then
                chartUI.AxisY.Minimum = MinValuesInColumn2 - Math.Abs(MinValuesInColumn2 / 10)
                chartUI.AxisY.Maximum = MaxValuesInColumn2 + Math.Abs(MaxValuesInColumn2 / 10)
            Else
                chartUI.AxisY.Minimum = MinValuesInColumn2 - 0.5
                chartUI.AxisY.Maximum = MaxValuesInColumn2 + 0.5
            End If


            chart_Polynomial.Legends.Clear()
            chart_Polynomial.Legends.Add("Default")
            chart_Polynomial.Legends("Default").Docking = Docking.Top

            chart_Polynomial.Series.Clear()
            chart_Polynomial.Series.Add(dtLocal.Columns.Item(0).ColumnName & " to " & dtLocal.Columns.Item(1).ColumnName)
            chart_Polynomial.Series(0).BorderWidth = 0
            chart_Polynomial.Series(0).Points.DataBind(dtLocal.DefaultView, dtLocal.Columns.Item(0).ColumnName, dtLocal.Columns.Item(1).ColumnName, Nothing)
            chart_Polynomial.Series(0).ChartType = SeriesChartType.FastPoint
            '''' draw the polynominal curve when there is a solution
            If bHasSolution Then
                Dim ssTrendline As New Series("Trendline")
                Dim dX1 As Double = MinValuesInColumn1
                Dim dY1 As Double = CurveFunction(lstBestCoeffs, dX1)
                Dim dinkX As Double = 0.1
                Dim dX2 As Double
                Dim dY2 As Double
                ' Each point uses the previous X and its value. The curve starts at the smallest X
                ' in 0.1 steps and ends about one step before the largest; an X range under 0.1
                ' draws no curve.
                For dX2 = dX1 + dinkX To MaxValuesInColumn1 Step dinkX
                    dY2 = CurveFunction(lstBestCoeffs, dX2)
                    ssTrendline.Points.AddXY(dX2 - dinkX, dY1)
                    dY1 = dY2
                Next dX2
                chart_Polynomial.Series.Add(ssTrendline)
                ' Index 1 is the trendline because the series list was cleared and the data series
                ' was added first.
                chart_Polynomial.Series(1).BorderWidth = 4
                chart_Polynomial.Series(1).ChartType = SeriesChartType.FastLine
            End If

            chartUI = Nothing
            bReturnValue = True
        Else
            chart_Polynomial.Series.Clear()
            bReturnValue = False
        End If
        Return bReturnValue
    End Function

    Private Sub btn_CreateTrendlineAndItsPolynomial_Click(sender As Object, e As EventArgs) Handles btn_CreateTrendlineAndItsPolynomial.Click
        Cursor = Cursors.WaitCursor
        tbo_Error.Clear()
        ' the degree of the polynomial to fit
        Dim _iDegree = Convert.ToInt32(nud_Degree.Value)
        ' make the trendline
        Try
            lstBestCoeffs = FindPolynomialLeastSquaresFit(lstPoints, _iDegree)
        Catch ex As ArithmeticException
            ShowMessage.ShowMessage.ShowMsg(ex, "Choose a degree below the number of different I values.", ShowMessage.ShowMsgImage.Error_Red)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Show the solutions
        bHasSolution = True

        FillChart()

        ' show the error 
        ShowError()

        ' Reset so the wait below ends only after UpdateRTB has changed the text and TextChanged
        ' has fired.
        bRichTextBoxUpdated = False
        ' update the Polynominal in the rich text box 
        UpdateRTB()


        ' wait until the RTB is done updating 
        Do
            Application.DoEvents() ' Allow other events to process
        Loop Until bRichTextBoxUpdated


        ' verify the Coiefficients
        btn_VerifyCoefficients_Click(btn_VerifyCoefficients, EventArgs.Empty)
        Cursor = Cursors.Default
    End Sub

    Private Function ExtractCoefficients(sPolynom As String) As Tuple(Of List(Of Double), List(Of Integer))
        Dim coefficients As New Dictionary(Of Integer, Double)
        Dim culture As CultureInfo = CultureInfo.InvariantCulture

        ' Map superscript characters to digits
        Dim superscriptMap As New Dictionary(Of Char, Integer) From {
        {"⁰"c, 0}, {"¹"c, 1}, {"²"c, 2}, {"³"c, 3}, {"⁴"c, 4},
        {"⁵"c, 5}, {"⁶"c, 6}, {"⁷"c, 7}, {"⁸"c, 8}, {"⁹"c, 9}
    }

        ' Regex pattern to match terms like "3x^2", "-5x", "10x", "+x", "x²", "+1.2e3x^2", "-2.5E-2x^3", "4.8", etc.
        Dim regexPattern As String = "([+-]?\d*\.?\d+(?:[eE][+-]?\d+)?|\+|-)?\*?x(?:\^(\d+)|([⁰¹²³⁴⁵⁶⁷⁸⁹]+))?|([+-]?\d*\.?\d+(?:[eE][+-]?\d+)?)"
        ' Spaces are removed and decimal commas become dots, so "0,021887" parses with the
        ' invariant culture as 0.021887.
        sPolynom = sPolynom.Replace(" ", "").Replace(",", ".")
        ' Regex pattern to match polynomial terms like "3x^2", "-5x", "1.2e3x^2", "-2.5E-2x^3", "1.5x², etc.
        ' https://regex101.com/r/NfK1mP/77
        Dim matches As MatchCollection = Regex.Matches(sPolynom, regexPattern)

        ' Text outside matched terms, such as the "y =" prefix, is ignored. A lone sign before x
        ' counts as 1 or -1, and so does a bare x with no letter before it, such as the first term
        ' of "y = x2 + 1". x without an exponent is power 1, and a bare number is power 0.
        For Each match As Match In matches
            If Not match.Groups(4).Success AndAlso (match.Groups(1).Value <> "" OrElse match.Index = 0 OrElse Not Char.IsLetter(sPolynom(match.Index - 1))) Then
                Dim coefficientValue As String = match.Groups(1).Value ' Coefficient
                Dim exponent As Integer = 1 ' Default exponent is 1

                ' Check for exponent in the format "x^2"
                If match.Groups(2).Success AndAlso match.Groups(2).Value <> "" Then
                    exponent = Integer.Parse(match.Groups(2).Value)
                ElseIf match.Groups(3).Success AndAlso match.Groups(3).Value <> "" Then
                    ' Check for superscript exponent in the format "x²", "x³", etc.
                    exponent = 0
                    For Each c As Char In match.Groups(3).Value
                        ' Superscript digits are read as one decimal number, so "x¹²" gives power
                        ' 12.
                        exponent = exponent * 10 + superscriptMap(c)
                    Next
                End If

                Dim coefficient As Double = If(coefficientValue = "" OrElse coefficientValue = "+" OrElse coefficientValue = "-",
                                                If(coefficientValue = "-", -1, 1),
                                                Double.Parse(coefficientValue, culture))
                ' A repeated power overwrites the earlier term; the last one in the text wins.
                coefficients(exponent) = coefficient
            ElseIf match.Groups(4).Success Then
                Dim constantTermValue As Double = Double.Parse(match.Groups(4).Value, culture) ' Constant term
                coefficients(0) = constantTermValue
            End If
        Next

        Dim lstCoeff As New List(Of Double)
        Dim lstIndex As New List(Of Integer)
        ' Return the coefficients and their powers, beginning with the highest power
        For Each kvp As KeyValuePair(Of Integer, Double) In coefficients.OrderByDescending(Function(x) x.Key)
            lstIndex.Add(kvp.Key)
            lstCoeff.Add(kvp.Value)
        Next
        Return Tuple.Create(lstCoeff, lstIndex)

    End Function


    Private Sub btn_VerifyCoefficients_Click(sender As Object, e As EventArgs) Handles btn_VerifyCoefficients.Click
        Try
            Dim sPolynom As String = InsertCaretAfterX(rtb_Polynimial.Text)
            Dim tplReturn As Tuple(Of List(Of Double), List(Of Integer)) = ExtractCoefficients(sPolynom)
            Dim oText As New StringBuilder
            For count As Integer = 0 To (tplReturn.Item1.Count - 1)
                oText.AppendLine(tplReturn.Item1(count).ToString("G") & " - " & tplReturn.Item2(count).ToString)
            Next
            lbl_Split.Text = oText.ToString
            ' The caller is told only about a polynomial with at least one parsed term. Any
            ' exception from parsing or from event handlers is caught below and shown.
            If tplReturn.Item1.Count > 0 Then
                RaiseEvent evt_frm_ILPolynomial_To_frmFGEditor_lstCoefficients(Me, tplReturn)
            End If
        Catch ex As Exception
            ShowMessage.ShowMessage.ShowMsg(ex, "[btn_VerifyCoefficients_Click]", ShowMessage.ShowMsgImage.Error_Red)
        End Try

    End Sub
    Private Sub UpdateRTB()
        Dim lst_Little_x2_InRTB As New List(Of Integer)
        ' write out the polynomyn, beginning with the highest power 
        rtb_Polynimial.Clear()
        rtb_Polynimial.Text = "y = "
        Dim dCoeff As Double
        ' lstBestCoeffs is indexed by power, so counting down writes the highest power first. The
        ' sign is written here and only the magnitude below.
        For power As Integer = (lstBestCoeffs.Count - 1) To 0 Step -1
            If lstBestCoeffs(power) < 0 Then
                rtb_Polynimial.Text += " - "
            ElseIf power <> (lstBestCoeffs.Count - 1) Then
                rtb_Polynimial.Text += " + "
            End If

            dCoeff = Math.Abs(lstBestCoeffs(power))
            ' Small magnitudes use scientific notation, e.g. 0.0000123 becomes "1.2E-05". Other
            ' values are rounded to 6 decimals.
            If dCoeff < 0.0001 Then
                rtb_Polynimial.Text += dCoeff.ToString("0.0E+00") ' format specifier
            Else
                rtb_Polynimial.Text += Math.Round(dCoeff, 6).ToString
            End If

            If power = 0 Then
                ' don't need anything for this remaining number 
            Else
                ' this is probably not the last coeff, so add in the x 
                rtb_Polynimial.Text += "x"
                If power > 1 Then
                    ' this is at least x2, so add in the proper exponent 
                    rtb_Polynimial.Text += power.ToString
                    ' Records the position of the exponent's last digit. The digit stays a plain
                    ' character, which InsertCaretAfterX later turns into caret form for parsing.
                    lst_Little_x2_InRTB.Add(rtb_Polynimial.Text.Length - 1)
                End If
            End If
        Next

        ' Done after the whole string is written, since each Text assignment above replaces the
        ' content and would drop earlier formatting.
        SuperSubscriptChar(lst_Little_x2_InRTB)

    End Sub

    Private Sub rtb_Polynimial_TextChanged(sender As Object, e As EventArgs) Handles rtb_Polynimial.TextChanged
        ' The RichTextBox text has changed, set the flag to true
        bRichTextBoxUpdated = True
    End Sub


    Private Sub ShowError()
        ' Show the square root of the summed squared error of all points.
        Dim dRMS As Double = Math.Sqrt(ErrorSquared(lstPoints, lstBestCoeffs))
        tbo_Error.Text = dRMS.ToString
    End Sub


    Private Function CurveFunction(ByVal _lstCoeffs As List(Of Double), ByVal _dX As Double) As Double
        Dim dblCurve1 As Double = 0.0
        Dim dWx As Double = 1.0

        ' i starting at 0 to the Degree. just add the coeff to Wx, and add that up here
        For cnt As Integer = 0 To (_lstCoeffs.Count - 1) ' 0 To _iDegree
            dblCurve1 += dWx * _lstCoeffs(cnt)
            dWx *= _dX
        Next

        Return dblCurve1
    End Function

    Private Function ErrorSquared(ByVal points As List(Of PointF), ByVal _lstCoeffs As List(Of Double)) As Double
        Dim dError2 As Double = 0.0
        For Each p In points
            Dim dError As Double = p.Y - CurveFunction(_lstCoeffs, p.X)
            dError2 += dError * dError
        Next p
        Return dError2
    End Function

    Private Function FindPolynomialLeastSquaresFit(ByVal points As List(Of PointF), ByVal _iDegree As Integer) As List(Of Double)
        ' This is where the trendline/ Least square fit is created 

        ' Create and solve the normal equations.
        Dim A(_iDegree, _iDegree + 1) As Double

        For i As Integer = 0 To _iDegree
            A(i, _iDegree + 1) = 0.0
            For Each p As PointF In points
                A(i, _iDegree + 1) -= p.X ^ i * p.Y
            Next p

            For j As Integer = 0 To _iDegree
                A(i, j) = 0.0
                For Each p As PointF In points
                    A(i, j) -= p.X ^ (j + i)
                Next p
            Next j
        Next i
        ' The result is in ascending power order: index k holds the coefficient of x^k.
        ' CurveFunction and UpdateRTB rely on this.
        Return GaussianElimination(A).ToList
    End Function

    ''' <summary>
    ''' Gauss-Jordan elimination on an N x (N + 1) augmented matrix, changed in place. Rows are
    ''' swapped only when a pivot is exactly 0.
    ''' </summary>
    Private Function GaussianElimination(ByVal _dMatrix As Double(,)) As Double()

        ' Gaussian Elimination on _dMatrix, an N x (N + 1) array.
        ' Upper bound of _dMatrix.
        ' this is going to throw an exception if there is no unique solution for the equations 
        Dim ubound = _dMatrix.GetUpperBound(0)
        Dim ubound1 As Integer = _dMatrix.GetUpperBound(1)

        ' % Make the elements of column i below the diagonal 0. 
        For i As Integer = 0 To ubound
            ' % If the diagonal element is 0, swap row i with
            ' % the next row that has a non-zero value in this column.
            If _dMatrix(i, i) = 0.0 Then
                For k As Integer = i + 1 To ubound
                    If _dMatrix(k, i) <> 0.0 Then
                        ' % Swap.
                        For j As Integer = i To ubound1
                            Dim temp As Double = _dMatrix(i, j)
                            _dMatrix(i, j) = _dMatrix(k, j)
                            _dMatrix(k, j) = temp
                        Next j
                        ' % Break out of the For loop.
                        Exit For
                    End If
                Next k
            End If

            ' % Scale to make the diagonal element 1.
            Dim divisor As Double = _dMatrix(i, i)
            ' Reached when no row at or below i has a non-zero entry in column i. This can happen
            ' when there are fewer distinct X values than degree + 1.
            If divisor = 0.0 Then
                Throw New ArithmeticException(String.Format("There is no unique solution for these points.", _dMatrix.GetUpperBound(0) - 1))
            End If

            For j As Integer = i To ubound1
                _dMatrix(i, j) /= divisor
            Next j

            ' % Make the other entries in column i 0.
            For j As Integer = 0 To ubound
                If j <> i Then
                    Dim factor As Double = _dMatrix(j, i)
                    For k As Integer = 0 To ubound1
                        _dMatrix(j, k) -= _dMatrix(i, k) * factor
                    Next k
                End If
            Next j
        Next i

        ' % We have reached the identity matrix. Read
        ' % the solutions from the last column.
        Dim results(0 To ubound) As Double
        For i As Integer = 0 To ubound
            results(i) = _dMatrix(i, ubound1)
        Next i

        Return results
    End Function

End Class
