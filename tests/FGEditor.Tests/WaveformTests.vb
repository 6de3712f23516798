Imports ZedGraph

''' <summary>Job 6: the complete waveform and its results window.</summary>
Public Class WaveformTests

    <Fact>
    Public Sub CompleteWaveform_ChainsAllSegmentsIntoTheResultsWindow()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            AddSegment(f, 4, "0", "5", "0", "0", "0", "0,1")
            AddSegment(f, 6, "5", "0", "0", "100", "0")
            ' Loads the inductance table from a freshly written CSV, and the private loader's
            ' result must be True.
            Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable(LTable)))
            f.chk_ShowDataGridViewNextToWaveeform.Checked = True
            f.btn_CalculateCompleteWaveform.PerformClick()

            Dim z As frm_ZGraphResults = GetPrivate(f, "frm_ZGraphResults_evts")
            Assert.True(z.Visible)
            ' The cycle time is shown with a comma decimal separator and matches the 0.15 that the
            ' last curve point reaches below.
            Assert.Equal("0,15", z.ps_CompleteCycleTime)
            Assert.Equal({"seg_0", "seg_1"}, z.tc_dgv.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            Dim curves As CurveList = z.zgc.GraphPane.CurveList
            Assert.Equal(2, curves.Count)
            ' Every curve has 152 points, so index 151 is the final point, at the end of the cycle
            ' with Y back to 0.
            Assert.All(curves, Sub(c) Assert.Equal(152, c.Points.Count))
            Assert.Equal(0.15, curves(0).Points(151).X, 9)
            Assert.Equal(0.0, curves(0).Points(151).Y, 9)
            Assert.True(curves(1).IsY2Axis)
            ' The button stays disabled while the results window is open, and the check at the end
            ' shows that closing the window enables it again.
            Assert.False(f.btn_CalculateCompleteWaveform.Enabled)

            ' Zoom / pan / scroll options reach the graph once the window is shown.
            z.chk_IsEnableHZoom.Checked = Not z.chk_IsEnableHZoom.Checked
            Assert.Equal(z.chk_IsEnableHZoom.Checked, z.zgc.IsEnableHZoom)
            z.chk_IsShowHScrollBar.Checked = Not z.chk_IsShowHScrollBar.Checked
            Assert.Equal(z.chk_IsShowHScrollBar.Checked, z.zgc.IsShowHScrollBar)

            ' Aligning puts both zero lines at the same height; unchecking restores the ranges.
            Dim pane As GraphPane = z.zgc.GraphPane
            ' The Y2 range is saved before aligning so that unchecking can be compared against it
            ' exactly.
            Dim y2Before As Double() = {pane.Y2Axis.Scale.Min, pane.Y2Axis.Scale.Max}
            z.chk_AlignYaxisZeroLines.Checked = True
            ' Zero sits at the same height on both axes when Max/Min is equal on each. For
            ' example, Y from -2 to 10 and Y2 from -1 to 5 both give -5.
            Assert.Equal(pane.YAxis.Scale.Max / pane.YAxis.Scale.Min, pane.Y2Axis.Scale.Max / pane.Y2Axis.Scale.Min, 9)
            z.chk_AlignYaxisZeroLines.Checked = False
            Assert.Equal(y2Before, {pane.Y2Axis.Scale.Min, pane.Y2Axis.Scale.Max})

            ' Stepping through the segments wraps and highlights the selected one.
            z.chk_HighlightSegementWithinGraph.Checked = True
            z.tc_dgv.SelectedIndex = 0
            ' Stepping right from index 0 selects 1. The next right step wraps back to 0, and a
            ' left step from 0 wraps to 1.
            z.btn_SegmentRight.PerformClick()
            Assert.Equal(1, z.tc_dgv.SelectedIndex)
            ' Single requires exactly one highlight box in the pane.
            Dim box As BoxObj = pane.GraphObjList.OfType(Of BoxObj).Single()
            Assert.Equal(0.1, box.Location.X, 9)
            ' The box lies over the segment's time range, 0,1 to 0,15 s.
            Dim rect As RectangleF = box.Location.TransformRect(pane)
            Assert.Equal(pane.XAxis.Scale.Transform(0.1), rect.Left, 1)
            Assert.Equal(pane.XAxis.Scale.Transform(0.15), rect.Right, 1)
            ' and over the whole Y axis range.
            Assert.Equal(pane.YAxis.Scale.Transform(pane.YAxis.Scale.Max), rect.Top, 1)
            Assert.Equal(pane.YAxis.Scale.Transform(pane.YAxis.Scale.Min), rect.Bottom, 1)
            Assert.True(box.IsVisible)
            z.btn_SegmentRight.PerformClick()
            Assert.Equal(0, z.tc_dgv.SelectedIndex)
            z.btn_SegmentLeft.PerformClick()
            Assert.Equal(1, z.tc_dgv.SelectedIndex)

            ' Closing the window enables the button again.
            z.Close()
            Assert.True(f.btn_CalculateCompleteWaveform.Enabled)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub ResultGrids_AreFoundByTheirWholePageName()
        Dim z As New frm_ZGraphResults
        z.Show()
        Dim dt As New DataTable
        For Each sColumn As String In {"Step", "Xn", "Y(A)", "Y(V)"}
            dt.Columns.Add(sColumn, GetType(Double))
        Next
        z.PopulateDataGridView(0, 1, dt)
        z.PopulateDataGridView(1, 10, dt)
        ' Asking again for page number 1 while TabPage10 exists must reuse TabPage1 instead of
        ' matching a longer name, so only two pages remain.
        z.PopulateDataGridView(0, 1, dt)
        Assert.Equal({"TabPage1", "TabPage10"}, z.tc_dgv.TabPages.Cast(Of TabPage).Select(Function(p) p.Name))
        ' The grid on a page is named "dgv_" followed by the page name.
        Assert.Equal("dgv_TabPage10", z.tc_dgv.TabPages(1).Controls.OfType(Of DataGridView).Single().Name)
        z.Close()
    End Sub

    <Fact>
    Public Sub CompleteWaveform_TakesLFromThePolynomialOnAPageAddedLater()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable(LTable)))
            f.chk_UsePolynomialInstead.Checked = True
            Dim p As frm_ILPolynomial = GetPrivate(f, "frm_ILPolynomial_evts")
            Ctl(Of Button)(p, "btn_CreateTrendlineAndItsPolynomial").PerformClick()
            AddSegment(f, 4, "0", "2", "0", "0", "0", "0,005")
            ' No message may appear while the complete waveform is calculated with the polynomial
            ' made before the segment was added.
            Assert.Equal("", Messages(Sub() f.btn_CalculateCompleteWaveform.PerformClick()))
            Dim z As frm_ZGraphResults = GetPrivate(f, "frm_ZGraphResults_evts")
            ' The single segment's curve in the results window has 6 points.
            Assert.Equal(6, z.zgc.GraphPane.CurveList(0).Points.Count)
            p.Close()
        Finally
            CloseForm(f)
        End Try
    End Sub

End Class
