''' <summary>Jobs 3, 4 and 5: segment pages, segment editing and the calculation of one segment.</summary>
Public Class SegmentTests

    Private Shared Function Order(f As frm_FGEditor) As String
        ' Each page is named TabPage plus a number, and only the number is listed, in tab order.
        Return String.Join(" ", f.tc_WaveformSegments.TabPages.Cast(Of TabPage).Select(Function(p) p.Name.Replace("TabPage", "")))
    End Function

    <Fact>
    Public Sub Pages_AddRightOfSelection_FillGaps_Move_Remove()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            ' The form starts without pages, so three adds give pages 0, 1 and 2.
            For i As Integer = 1 To 3
                f.btn_AddTabPage.PerformClick()
            Next
            f.tc_WaveformSegments.SelectedIndex = 0
            ' The new page takes the next free number, 3, goes right of the selected page 0 and
            ' becomes selected.
            f.btn_AddTabPage.PerformClick()
            Assert.Equal("0 3 1 2", Order(f))
            ' The debug label mirrors the order, with a trailing space.
            Assert.Equal("0 3 1 2 ", f.lbl_Debug_Result1.Text)
            Assert.All(f.tc_WaveformSegments.TabPages.Cast(Of TabPage), Sub(p) Assert.Single(p.Controls.OfType(Of uc_FGEditor)))

            ' The selected page 3 swaps with its right neighbour.
            f.btn_MoveTabPageRight.PerformClick()
            Assert.Equal("0 1 3 2", Order(f))
            Assert.Equal("0 1 3 2 ", f.lbl_Debug_Result1.Text)
            f.btn_MoveTabPageLeft.PerformClick()
            f.btn_MoveTabPageLeft.PerformClick()
            Assert.Equal("3 0 1 2", Order(f))
            ' Page 3 is already first, so moving it left changes nothing.
            f.btn_MoveTabPageLeft.PerformClick()
            Assert.Equal("3 0 1 2", Order(f))

            ' An unchanged page goes without a question; the gap it leaves is filled next.
            f.tc_WaveformSegments.SelectedIndex = 2
            ' Removing page 1 leaves index 1 selected; the next add reuses number 1 and places it
            ' right of page 0.
            Assert.Equal("", Messages(Sub() f.btn_RemoveTabPage.PerformClick()))
            Assert.Equal("3 0 2", Order(f))
            Assert.Equal(1, f.tc_WaveformSegments.SelectedIndex)
            f.btn_AddTabPage.PerformClick()
            Assert.Equal("3 0 1 2", Order(f))

            ' A changed page asks first: Cancel keeps it, No removes it unsaved.
            Page(f, 2).cbo_WaveformSegmentType.SelectedIndex = 4
            Answer("Cancel")
            ' Cancel keeps the page; after that, No removes it without saving.
            Assert.Contains("has been changed and not yet saved", Messages(Sub() f.btn_RemoveTabPage.PerformClick()))
            Assert.Equal("3 0 1 2", Order(f))
            Answer("No")
            f.btn_RemoveTabPage.PerformClick()
            Assert.Equal("3 0 2", Order(f))
            Assert.Equal("3 0 2 ", f.lbl_Debug_Result1.Text)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub SegmentType_EnablesItsFieldsAndNamesTheTab()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            ' Type 0 leaves the calculation button disabled.
            Dim uc As uc_FGEditor = AddSegment(f, 0)
            Assert.False(uc.btn_CalculateThisWaveformSegment.Enabled)
            ' For types 1 to 7: the tab symbol and which boxes are enabled. The letters U F L D T
            ' F stand for upper, flat, lower, di/dt, tround and tFTFB, and a dot marks a disabled
            ' box.
            Dim expected = {
                ("__/", "..LDT."), ("/", "U.LDT."), ("/¯¯", "U..DT."), ("──", ".F...F"),
                ("¯¯\", "U..DT."), ("\", "U.LDT."), ("\__", "..LDT.")}
            For i As Integer = 1 To 7
                uc.cbo_WaveformSegmentType.SelectedIndex = i
                Dim boxes As TextBox() = {uc.tbo_I_UpperLimit, uc.tbo_I_FlatValue, uc.tbo_I_LowerLimit, uc.tbo_di_dt, uc.tbo_tround, uc.tbo_tFTFB}
                ' Builds that mask from the six boxes, in the same order.
                Dim sEnabled As String = String.Concat(boxes.Select(Function(b, k) If(b.Enabled, "UFLDTF"(k), "."c)))
                Assert.Equal(expected(i - 1).Item2, sEnabled)
                ' A changed page shows an asterisk before its symbol.
                Assert.Equal("*" & expected(i - 1).Item1, f.tc_WaveformSegments.TabPages(0).Text)
                Assert.True(uc.btn_CalculateThisWaveformSegment.Enabled)
                Assert.Equal(uc.tbo_tround.Enabled, uc.btn_tround_TakeoverFromPreviousTabPage.Enabled)
            Next
            ' Only the first page may type the start of a downward rounding.
            Dim uc2 As uc_FGEditor = AddSegment(f, 5)
            Assert.False(uc2.tbo_I_UpperLimit.Enabled)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub KBAndTramp_FollowTheInputs()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            AddSegment(f, 1)
            ' The ramp rises 10 A at 100 A/s with tround 20 ms, after a type-1 page.
            Dim uc As uc_FGEditor = AddSegment(f, 2, "10", "0", "0", "100", "20")
            ' The values match k = 100 / (2 · 0,02) = 2500 and B = 100 · 0,02 / 2 = 1.
            Assert.Equal("2500", uc.lbl_k_Result.Text)
            Assert.Equal("1", uc.lbl_B_Result.Text)
            ' One rounding beside the ramp shortens it by half of tround, two by all of it.
            Assert.Equal("0,09", uc.lbl_tramp_Result.Text)
            ' A type-3 page after the ramp adds a second rounding beside it. Before that, 0,1 s
            ' minus half of 20 ms gave 0,09.
            AddSegment(f, 3)
            ' With 10 ms, k = 100 / (2 · 0,01) = 5000 and B = 0,5. Taking the whole 10 ms off
            ' gives 0,1 - 0,01 = 0,09 again.
            uc.tbo_tround.Text = "10"
            Assert.Equal("5000", uc.lbl_k_Result.Text)
            Assert.Equal("0,5", uc.lbl_B_Result.Text)
            Assert.Equal("0,09", uc.lbl_tramp_Result.Text)
            ' With tround 0, k and B are 0 and the ramp keeps its full 10 / 100 = 0,1 s.
            uc.tbo_tround.Text = "0"
            Assert.Equal("0", uc.lbl_k_Result.Text)
            Assert.Equal("0", uc.lbl_B_Result.Text)
            Assert.Equal("0,1", uc.lbl_tramp_Result.Text)
            ' A non-numeric di/dt makes every result label show its own name.
            uc.tbo_di_dt.Text = "x"
            Assert.Equal("k", uc.lbl_k_Result.Text)
            Assert.Equal("B", uc.lbl_B_Result.Text)
            Assert.Equal("tramp", uc.lbl_tramp_Result.Text)
            ' tramp exists for the linear types only.
            uc.tbo_di_dt.Text = "100"
            uc.cbo_WaveformSegmentType.SelectedIndex = 4
            Assert.Equal("tramp", uc.lbl_tramp_Result.Text)
            ' The upper limit may be left before di/dt is typed.
            uc.tbo_di_dt.Text = ""
            ' The call must not throw with di/dt empty; any exception fails the test.
            CallPrivate(uc, "tbo_I_UpperLimit_Leave", uc.tbo_I_UpperLimit, EventArgs.Empty)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub TakeOver_CopiesOneFieldOrAllFromTheNearestEarlierPage()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            ' Page 2, a flat page at 7 A, enables only the flat value and tFTFB.
            AddSegment(f, 2, "10", "0", "2", "100", "20")
            AddSegment(f, 4, "0", "7")
            Dim uc3 As uc_FGEditor = AddSegment(f, 6)
            ' tround is taken as 20 from page 1, while the upper limit keeps its "0".
            uc3.btn_tround_TakeoverFromPreviousTabPage.PerformClick()
            Assert.Equal("20", uc3.tbo_tround.Text)
            Assert.Equal("0", uc3.tbo_I_UpperLimit.Text)
            uc3.btn_All_TakeoverFromPreviousTabPage.PerformClick()
            ' The flat value 7 comes from page 2; upper, lower, di/dt and tround come from page 1.
            Assert.Equal({"10", "7", "2", "100", "20", "0"}, {uc3.tbo_I_UpperLimit.Text, uc3.tbo_I_FlatValue.Text, uc3.tbo_I_LowerLimit.Text, uc3.tbo_di_dt.Text, uc3.tbo_tround.Text, uc3.tbo_tFTFB.Text})
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub RoundingTime_IsCorrectedOntoTheGridOnlyWhenAsked()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            ' Setting SelectedIndex from code does not raise SelectionChangeCommitted, so the
            ' handler is called directly; index 3 is the 2 ms step.
            f.cbo_TimeIntervalForSimulation.SelectedIndex = 3
            CallPrivate(f, "cbo_TimeIntervalForSimulation_SelectionChangeCommitted", f, EventArgs.Empty)
            Dim uc As uc_FGEditor = AddSegment(f, 2, "10", "0", "0", "100", "7")
            ' Without StayWithinTheGrid the 7 ms stays unchanged.
            CallPrivate(uc, "CheckAdmissibilityOfRoundingTime", uc.tbo_tround)
            Assert.Equal("7", uc.tbo_tround.Text)
            ' Checking the box corrects the value and reports it: 7 ms is 3,5 steps, rounded half
            ' to even to 4 steps, which is 8 ms.
            Assert.Contains("cannot be used as rounding time", Messages(Sub() uc.chk_StayWithinTheGrid.Checked = True))
            Assert.Equal("8", uc.tbo_tround.Text)
            ' A multiple of the 2 ms step stays; 5 ms is 2.5 steps, rounded half to even.
            CallPrivate(uc, "CheckAdmissibilityOfRoundingTime", uc.tbo_tround)
            Assert.Equal("8", uc.tbo_tround.Text)
            uc.tbo_tround.Text = "5"
            CallPrivate(uc, "CheckAdmissibilityOfRoundingTime", uc.tbo_tround)
            Assert.Equal("4", uc.tbo_tround.Text)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub CalculateThisSegment_FillsTablePolynomialsAndCharts()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            ' The L table is loaded before the pages are added.
            Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable(LTable)))
            Dim uc As uc_FGEditor = AddSegment(f, 4, "0", "5", "0", "0", "0", "0,1")
            ' A second flat page receives the first page's end values.
            Dim uc2 As uc_FGEditor = AddSegment(f, 4, "0", "5", "0", "0", "0", "0,05")
            f.tc_WaveformSegments.SelectedIndex = 0
            ' Asks for the grid to be filled on calculation.
            uc.chk_ShowDataGridView.Checked = True
            uc.btn_CalculateThisWaveformSegment.PerformClick()
            Dim dt As DataTable = Rows(uc)
            ' 101 rows over 0,1 s means a 0,001 s step with both ends included.
            Assert.Equal(101, dt.Rows.Count)
            ' The row items are index, time, current and voltage; 5 A gives 0,5 V here.
            Assert.Equal({0, 0.0, 5.0, 0.5}, dt.Rows(0).ItemArray)
            Assert.Equal(100, LastRow(uc)(0))
            Assert.Equal(0.1, CDbl(LastRow(uc)(1)), 9)
            ' The flat page gives one polynomial each, with a = b = 0 and c the constant, over 0
            ' to 0,1 s.
            Assert.Equal({"I(0) : a=0,000 b=0,000 c=5,000 [0,000...0,100]"}, uc.cbo_Ipolynominal.Items.Cast(Of String))
            Assert.Equal({"U(0) : a=0,000 b=0,000 c=0,500 [0,000...0,100]"}, uc.cbo_Upolynominal.Items.Cast(Of String))
            Assert.Equal(101, uc.chrt_Chart_A.Series("Y(A)").Points.Count)
            ' Point 50, at 0,05 s, still shows the flat 0,5 V.
            Assert.Equal(0.5, uc.chrt_Chart_V.Series(0).Points(50).YValue)
            Assert.Equal(0.1, uc.chrt_Chart_V.ChartAreas(0).AxisX.Maximum)
            Assert.Equal("0,1", uc.lbl_XnAfterCalculation_Result.Text)
            ' The end values are handed to the next page.
            Assert.Equal(0.1, uc2.pdXnFromPreviousWaveformSegment, 9)
            Assert.Equal(5.0, uc2.pdYAFromPreviousWaveformSegement)
            ' The grid is shown on request.
            Assert.Equal(101, uc.dgv_DataGridView.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Finally
            CloseForm(f)
        End Try
    End Sub

End Class
