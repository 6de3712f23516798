''' <summary>The rules the segment calculation rests on: formulas, chaining, L and its errors.</summary>
Public Class CalculationTests

    ''' <summary>A trapezoid of all seven segment types, 0 A up to 10 A and back, 100 A/s, 20 ms roundings.</summary>
    Private Shared Function Trapezoid(f As frm_FGEditor) As uc_FGEditor()
        ' Each rounding at 100 A/s over 20 ms climbs 100 · 0.02 / 2 = 1 A. The pieces therefore
        ' run 0 → 1, 1 → 9 (ramp), 9 → 10, flat, 10 → 9, 9 → 1 and 1 → 0, and the expected ends
        ' below follow from this.
        Return {AddSegment(f, 1, "0", "0", "0", "100", "20"),
                AddSegment(f, 2, "10", "0", "0", "100", "20"),
                AddSegment(f, 3, "10", "0", "0", "100", "20"),
                AddSegment(f, 4, "0", "10", "0", "0", "0", "0,05"),
                AddSegment(f, 5, "10", "0", "0", "100", "20"),
                AddSegment(f, 6, "10", "0", "0", "100", "20"),
                AddSegment(f, 7, "0", "0", "0", "100", "20")}
    End Function

    ''' <summary>
    ''' The segment pages are added before the L table is opened, so the table has to reach pages
    ''' that already exist.
    ''' </summary>
    <Fact>
    Public Sub EachSegmentType_ComputesItsShapeAndChainsStartAndEnd()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim pages As uc_FGEditor() = Trapezoid(f)
            Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable(LTable)))
            ' Calculated page by page, as the user does: each start is checked against the previous end.
            For i As Integer = 0 To pages.Length - 1
                ' The page is selected before its button is clicked because the start check
                ' compares it with the page before the selected one; an empty Messages string
                ' means no message box was raised.
                f.tc_WaveformSegments.SelectedIndex = i
                Dim uc As uc_FGEditor = pages(i)
                Assert.Equal("", Messages(Sub() uc.btn_CalculateThisWaveformSegment.PerformClick()))
            Next
            ' End time and current of each piece: roundings of 20 ms, ramps of 80 ms, flat 50 ms.
            Dim ends As Double(,) = {{0.02, 1}, {0.1, 9}, {0.12, 10}, {0.17, 10}, {0.19, 9}, {0.27, 1}, {0.29, 0}}
            For i As Integer = 0 To pages.Length - 1
                Assert.Equal(ends(i, 0), CDbl(LastRow(pages(i))(1)), 9)
                Assert.Equal(ends(i, 1), CDbl(LastRow(pages(i))(2)), 9)
                ' Row 0 of each page must hold the same time and current as the last row of the
                ' page before, to nine places.
                If i > 0 Then
                    Assert.Equal(CDbl(LastRow(pages(i - 1))(1)), CDbl(Rows(pages(i)).Rows(0)(1)), 9)
                    Assert.Equal(CDbl(LastRow(pages(i - 1))(2)), CDbl(Rows(pages(i)).Rows(0)(2)), 9)
                End If
            Next
            ' U = R * I + L(I) * dI/dt, L from the table row below I.
            Dim mid As DataRow = Rows(pages(0)).Rows(10)
            ' 0.25 A at row 10 means t = 0.01 s, since 2500 · 0.01² = 0.25, which puts rows 1 ms
            ' apart. At that point dI/dt = 2 · 2500 · 0.01 = 50 A/s, the 50 in the next line.
            Assert.Equal(0.25, CDbl(mid(2)), 9)
            ' With R = 0.1 and L = 0.01 the voltage is 0.025 + 0.5 = 0.525.
            Assert.Equal(0.1 * 0.25 + 0.01 * 50, CDbl(mid(3)), 9)
            ' Row 40 of the ramp is 40 ms after its start at 1 A, so I = 1 + 100 · 0.04 = 5 A, at
            ' slope 100 A/s.
            Assert.Equal(0.1 * 5 + 0.01 * 100, CDbl(Rows(pages(1)).Rows(40)(3)), 9)
            ' On the flat piece dI/dt is 0, so only R · I = 0.1 · 10 = 1.0 is left.
            Assert.Equal(1.0, CDbl(LastRow(pages(3))(3)), 9)
            ' The same point on the falling ramp has slope −100 A/s, so the L term is subtracted.
            Assert.Equal(0.1 * 5 - 0.01 * 100, CDbl(Rows(pages(5)).Rows(40)(3)), 9)
            ' The polynomial pieces of a rounding: I = k t² + ... with k = 2500.
            Assert.Equal("I(0) : a=-2500,000 b=100,000 c=9,000 [0,100...0,120]", pages(2).cbo_Ipolynominal.Items(0))
            ' A new L in the table splits the ramp into one piece per L.
            Assert.Equal(2, pages(1).cbo_Ipolynominal.Items.Count)
            Assert.Equal(0, pages(0).plstPolynomeADV.RecalculateTabPage)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub StartValues_DifferingFromThePreviousEnd_AreReloadedAndRefused()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim uc1 As uc_FGEditor = AddSegment(f, 4, "0", "5", "0", "0", "0", "0,1")
            Dim uc2 As uc_FGEditor = AddSegment(f, 4, "0", "5", "0", "0", "0", "0,1")
            Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable(LTable)))
            f.tc_WaveformSegments.SelectedIndex = 0
            uc1.btn_CalculateThisWaveformSegment.PerformClick()
            ' The start time is made to differ from the 0.1 s end of the first page.
            uc2.pdXnFromPreviousWaveformSegment = 0.5
            f.tc_WaveformSegments.SelectedIndex = 1
            Assert.Contains("must be reloaded", Messages(Sub() uc2.btn_CalculateThisWaveformSegment.PerformClick()))
            Assert.Equal(0, Rows(uc2).Rows.Count)
            ' The refused click has already put back the previous end of 0.1 s, so the second
            ' click succeeds without further changes and ends at 0.1 + 0.1 = 0.2 s.
            Assert.Equal(0.1, uc2.pdXnFromPreviousWaveformSegment, 9)
            uc2.btn_CalculateThisWaveformSegment.PerformClick()
            Assert.Equal(0.2, CDbl(LastRow(uc2)(1)), 9)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub L_FromTheTable_NearestRowOrInTheMiddle_OrFromThePolynomial()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim uc As uc_FGEditor = AddSegment(f, 4)
            Dim dt As New DataTable
            dt.Columns.Add("I[A]", GetType(Double))
            dt.Columns.Add("L[H]", GetType(Double))
            For Each r As String In LTable
                dt.Rows.Add(r.Split(";"c))
            Next
            ' The table is handed in directly instead of through Open_CSVFile, so only the lookup
            ' itself is tested.
            uc.pdt_L = dt
            ' The row below the first I that is not smaller.
            Assert.Equal(0.01, uc.DetermineAssociated_L_of_I(4))
            Assert.Equal(0.01, uc.DetermineAssociated_L_of_I(5))
            Assert.Equal(0.008, uc.DetermineAssociated_L_of_I(6))
            Assert.Equal(0.01, uc.DetermineAssociated_L_of_I(0))
            ' In the middle: the nearer of the two rows.
            uc.pbLDeterminationInTheMiddle = True
            Assert.Equal(0.008, uc.DetermineAssociated_L_of_I(4))
            Assert.Equal(0.01, uc.DetermineAssociated_L_of_I(1))
            ' Beyond the table: the message and -1.
            Dim dL As Double
            Assert.Contains("should be slightly larger or equal", Messages(Sub() dL = uc.DetermineAssociated_L_of_I(20)))
            ' −1 is the error value a caller has to check for; it is not a valid inductance.
            Assert.Equal(-1, dL)
            ' From the polynomial, highest power first.
            uc.pbUsePolynomialInstead = True
            ' The two lists are paired by index, each coefficient with its power; empty lists
            ' count as no polynomial.
            uc.plstPolynomialCoefficients = Tuple.Create(New List(Of Double), New List(Of Integer))
            Assert.Contains("haven't defined one", Messages(Sub() dL = uc.DetermineAssociated_L_of_I(3)))
            Assert.Equal(-1, dL)
            uc.plstPolynomialCoefficients = Tuple.Create(New List(Of Double) From {2, 0.5, 0.1}, New List(Of Integer) From {2, 1, 0})
            ' 2 · 3² + 0.5 · 3 + 0.1 = 18 + 1.5 + 0.1 = 19.6.
            Assert.Equal(19.6, uc.DetermineAssociated_L_of_I(3), 9)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub VoltagePieces_WithKppUnlikeKdd_StartAtTheirRowsVoltage()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            f.tbo_kpp.Text = "2"
            Dim pages As uc_FGEditor() = {AddSegment(f, 1, "0", "0", "4", "800", "10"),
                                          AddSegment(f, 3, "10", "0", "0", "800", "10"),
                                          AddSegment(f, 5, "10", "0", "0", "800", "10")}
            Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable("0;0,02", "4;0,015", "8;0,012", "12;0,01", "20;0,006")))
            For i As Integer = 0 To pages.Length - 1
                f.tc_WaveformSegments.SelectedIndex = i
                pages(i).btn_CalculateThisWaveformSegment.PerformClick()
                ' For each voltage piece, the constant dc must equal column 3 (U) of the row whose
                ' time in column 1 matches the piece start within 1e-7 s, compared to six places.
                For Each u As strct_lstOfEntries In pages(i).plstPolynomeADV.lstdUx
                    Dim dStart As Double = u.dXnStart
                    Assert.Equal(CDbl(Rows(pages(i)).Select().First(Function(r) Math.Abs(CDbl(r(1)) - dStart) < 0.0000001)(3)), u.dc, 6)
                Next
            Next
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub LinearDownward_OnTheFirstPage_StartsItsPiecesAtTheUpperLimit()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim uc As uc_FGEditor = AddSegment(f, 6, "6", "0", "2", "400", "1")
            Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable("0;0,02", "4;0,015", "8;0,012", "12;0,01", "20;0,006")))
            uc.btn_CalculateThisWaveformSegment.PerformClick()
            ' Since no page comes before it, the first row starts at the upper limit of 6 A and
            ' not at an earlier end.
            Assert.Equal(6.0, CDbl(Rows(uc).Rows(0)(2)), 9)
            ' Falling 6 → 2 A at 400 A/s takes 0.01 s. The table row at 4 A splits it where 6 −
            ' 400 · 0.005 = 4, so the second piece starts with c = 4.
            Assert.Equal({"I(0) : a=0,000 b=-400,000 c=6,000 [0,000...0,005]", "I(1) : a=0,000 b=-400,000 c=4,000 [0,005...0,010]"}, uc.cbo_Ipolynominal.Items.Cast(Of String))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Ramp_WithANewLAtEverySampleInTheGrid_KeepsOnePiecePerStep()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim uc As uc_FGEditor = AddSegment(f, 2, "3", "0", "0", "1000", "0")
            uc.chk_StayWithinTheGrid.Checked = True
            Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable("0;0,01", "0,5;0,009", "1,5;0,008", "2,5;0,007", "3,5;0,006")))
            ' Each range is one step long, so correcting the last one moves every start back to the first.
            Assert.Equal("", Messages(Sub() uc.btn_CalculateThisWaveformSegment.PerformClick()))
            ' 3 A at 1000 A/s takes 3 ms. The L rows at 0.5, 1.5 and 2.5 A fall in the middle of
            ' steps, yet the pieces are expected to start at whole steps, 0, 1 and 2 ms, with c =
            ' 0, 1 and 2 A.
            Assert.Equal({"I(0) : a=0,000 b=1000,000 c=0,000 [0,000...0,001]", "I(1) : a=0,000 b=1000,000 c=1,000 [0,001...0,002]",
                          "I(2) : a=0,000 b=1000,000 c=2,000 [0,002...0,003]"}, uc.cbo_Ipolynominal.Items.Cast(Of String))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub MissingTableOrType_StopsTheCalculationWithItsMessage()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim uc As uc_FGEditor = AddSegment(f, 4, "0", "5", "0", "0", "0", "0,1")
            ' No L table has been opened in this test yet, so both the table message and the
            ' no-values message are expected.
            Dim s As String = Messages(Sub() uc.btn_CalculateThisWaveformSegment.PerformClick())
            Assert.Contains("not a valid inductance (L) table", s)
            Assert.Contains("No values", s)
            ' A refused calculation leaves the page's rows empty.
            Assert.Equal(0, Rows(uc).Rows.Count)

            ' Index 0 of the type list is expected to select no formula, so the direct call
            ' returns False.
            uc.cbo_WaveformSegmentType.SelectedIndex = 0
            Dim bResult As Boolean = True
            Assert.Contains("No calculation formula is selected", Messages(Sub() bResult = uc.CalculateThisWaveformSegment()))
            Assert.False(bResult)

            ' A ramp whose roundings eat it up is refused.
            Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable(LTable)))
            AddSegment(f, 1)
            Dim uc3 As uc_FGEditor = AddSegment(f, 2, "1", "0", "0", "100", "20")
            AddSegment(f, 3)
            ' Index 2 is uc3's page, after uc and the type 1 page, so uc3 has a page before it.
            f.tc_WaveformSegments.SelectedIndex = 2
            uc3.tbo_tround.Text = "20"
            ' Two 20 ms roundings at 100 A/s cover 1 A each, 2 A in all, more than the 1 A height
            ' of the ramp. Calc_LinearRising is called directly to reach this check.
            Assert.Contains("tramp is too small", Messages(Sub() CallPrivate(uc3, "Calc_LinearRising")))
        Finally
            CloseForm(f)
        End Try
    End Sub

End Class
