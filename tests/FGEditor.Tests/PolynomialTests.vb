''' <summary>Job 8: the I/L polynomial window, its parser and its least-squares fit.</summary>
Public Class PolynomialTests

    <Fact>
    Public Sub UsePolynomialInstead_FitsTheTableAndHandsTheCoefficientsToEverySegment()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim uc As uc_FGEditor = AddSegment(f, 4, "0", "5", "0", "0", "0", "0,1")
            Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable(LTable)))
            ' An empty line in the table is left out.
            CType(GetPrivate(f, "dtL"), DataTable).Rows.Add()
            f.chk_UsePolynomialInstead.Checked = True
            Dim p As frm_ILPolynomial = GetPrivate(f, "frm_ILPolynomial_evts")
            Assert.True(p.Visible)
            Assert.True(Ctl(Of Button)(p, "btn_CreateTrendlineAndItsPolynomial").Enabled)
            Dim chart = p.chart_Polynomial
            Assert.Equal(4, chart.Series(0).Points.Count)

            ' Degree 1 gives the exact line through the table: from (0; 0,01) to (15; 0,004) the
            ' slope is -0,006 / 15 = -0,0004 per A.
            Ctl(Of NumericUpDown)(p, "nud_Degree").Value = 1
            Ctl(Of Button)(p, "btn_CreateTrendlineAndItsPolynomial").PerformClick()
            Assert.Equal("y =  - 0,0004x + 0,01", Ctl(Of RichTextBox)(p, "rtb_Polynimial").Text)
            Assert.Equal(2, chart.Series.Count)
            Assert.NotEqual("", Ctl(Of TextBox)(p, "tbo_Error").Text)

            ' The verified coefficients reach the segment, which then takes L from them.
            Dim tpl As Tuple(Of List(Of Double), List(Of Integer)) = GetPrivate(f, "tplCoefficientsAndExponents")
            ' Coefficients run from the highest power down, with their exponents alongside.
            Assert.Equal({-0.0004, 0.01}, tpl.Item1)
            Assert.Equal({1, 0}, tpl.Item2)
            Assert.True(uc.pbUsePolynomialInstead)
            ' L(5) = -0,0004 · 5 + 0,01 = 0,008.
            Assert.Equal(0.008, uc.DetermineAssociated_L_of_I(5), 9)

            ' A typed formula is verified the same way; each term keeps its own power.
            Ctl(Of RichTextBox)(p, "rtb_Polynimial").Text = "y = 0,0005x2 + 0,01"
            Ctl(Of Button)(p, "btn_VerifyCoefficients").PerformClick()
            ' 0,0005 · 6² + 0,01 = 0,018 + 0,01 = 0,028, so the digit after x is read as the power
            ' 2.
            Assert.Equal(0.028, uc.DetermineAssociated_L_of_I(6), 9)

            ' A degree that the table's I values cannot determine is refused with a message.
            Ctl(Of NumericUpDown)(p, "nud_Degree").Value = 4
            Assert.Contains("no unique solution", Messages(Sub() Ctl(Of Button)(p, "btn_CreateTrendlineAndItsPolynomial").PerformClick()))
            ' The cursor is back to default after the refusal.
            Assert.Equal(Cursors.Default, p.Cursor)
            p.Close()
            ' Closing the window clears the form's reference to it.
            Assert.Null(GetPrivate(f, "frm_ILPolynomial_evts"))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Parser_ReadsSignsExponentsSuperscriptsAndConstants()
        Dim p As New frm_ILPolynomial
        ' Each string goes through InsertCaretAfterX before ExtractCoefficients.
        Dim Parse = Function(s As String) CType(CallPrivate(p, "ExtractCoefficients", p.InsertCaretAfterX(s)), Tuple(Of List(Of Double), List(Of Integer)))
        ' Superscript powers, spaced signs and E notation with a decimal comma are all read.
        Dim t = Parse("y = - 4,4E-13x³ + 1,4E-09x² - 8,1E-07x + 0,021887")
        Assert.Equal({3, 2, 1, 0}, t.Item2)
        Assert.Equal({-0.00000000000044, 0.0000000014, -0.00000081, 0.021887}, t.Item1)
        ' A bare x has coefficient 1 and power 1, and a plain number is the power-0 term.
        t = Parse("3x3 - x + 7")
        Assert.Equal({3, 1, 0}, t.Item2)
        Assert.Equal({3.0, -1.0, 7.0}, t.Item1)
        ' Two terms of the same power yield a single entry, with coefficient 1.
        t = Parse("1.2e3x^2 + x^2")
        Assert.Equal({2}, t.Item2)
        Assert.Equal({1.0}, t.Item1)
        ' Placeholder dots yield no terms.
        Assert.Empty(Parse("y = ...").Item1)
        t = Parse("y = x2 + 0,01")
        Assert.Equal({2, 0}, t.Item2)
        Assert.Equal({1.0, 0.01}, t.Item1)
        ' Letter coefficients give no terms.
        Assert.Empty(Parse("y = ... + Dx3 + Cx2 + Bx + A").Item1)
        p.Dispose()
    End Sub

    <Fact>
    Public Sub LeastSquaresFit_RecoversAnExactPolynomial()
        Dim p As New frm_ILPolynomial
        Dim pts As New List(Of PointF)
        For x As Integer = -2 To 3
            ' Six exact points of 1 - 2x + 0,5x² feed a degree 2 fit. CSng limits them to single
            ' precision, hence the tolerances.
            pts.Add(New PointF(x, CSng(1 - 2 * x + 0.5 * x * x)))
        Next
        ' Here the coefficients run from the lowest power up, with c(0) the constant, unlike the
        ' window's tuple.
        Dim c As List(Of Double) = CallPrivate(p, "FindPolynomialLeastSquaresFit", pts, 2)
        Assert.Equal(1.0, c(0), 4)
        Assert.Equal(-2.0, c(1), 4)
        Assert.Equal(0.5, c(2), 4)
        ' Exact data leaves a squared error of zero.
        Assert.Equal(0.0, CDbl(CallPrivate(p, "ErrorSquared", pts, c)), 6)
        p.Dispose()
    End Sub

End Class
