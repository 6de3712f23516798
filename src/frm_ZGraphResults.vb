' Plots a measurement as two ZedGraph traces against time: current on the left Y axis and voltage
' on the right Y2 axis. Beside the graph sits a tab control, tc_dgv, whose pages each hold a
' read-only grid bound to one segment's DataTable. Callers add segment pages with
' PopulateDataGridView and plot the whole run with ZGC_FillMeasurementTraces. That method rebuilds
' the point lists, curves and axis scales, then redraws the shaded box over the time span of the
' selected segment. Checkboxes mirror the graph control's zoom, pan and scroll settings. A further
' checkbox shifts one Y scale so both Y axes share their zero, keeping the earlier bounds in form
' fields so they can be restored.
Imports ZedGraph

Public Class frm_ZGraphResults

    '-----------------------------------------------------------------------------------------------------------------------------
    Private ppl_Current As New PointPairList
    ''' <summary>
    ''' Time and voltage points, filled row for row together with ppl_Current and plotted as curve 1
    ''' on the Y2 axis.
    ''' </summary>
    Private ppl_Voltage As New PointPairList


    '----------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    '###################################################################################################################################
    '--------------------------------------------------------------   Dim   ----------------------------------------------------------
    Dim dzgScaleYAxisMemMin As Double
    Dim dzgScaleYAxisMemMax As Double
    Dim dzgScaleY2AxisMemMin As Double
    Dim dzgScaleY2AxisMemMax As Double
    ''' <summary>
    ''' Highlight box for the selected segment. DrawBoxObj replaces this instance on each call, so
    ''' the highlight checkbox acts on whichever box is currently in the pane.
    ''' </summary>
    Dim zgBoxObj As New BoxObj

    ''' <summary>
    ''' Becomes True only once the form has been shown. Until then, chk_IsProperties_CheckedChanged
    ''' ignores the checkbox changes that ZGC_ScrollStuff_Init makes during Load.
    ''' </summary>
    Dim bFormCompletelyLoaded As Boolean = False

    ''' <summary>
    ''' The cycle time is held only in the label, so reading the property returns whatever text the
    ''' label currently shows.
    ''' </summary>
    Friend Property ps_CompleteCycleTime As String
        Get
            Return lbl_CompleteCycleTime.Text
        End Get
        Set(value As String)
            lbl_CompleteCycleTime.Text = value
        End Set
    End Property


    '==========================================================================================================================================================================================================================================================================================================
    ' Event
    '==========================================================================================================================================================================================================================================================================================================
    Private Sub LoadThisForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '----------------------------------------------------------------------------------------------------------
        ZGC_ScrollStuff_Init()
        ' ZGC_ScrollStuff_Init has already set the checkboxes while bFormCompletelyLoaded is still
        ' False, so those assignments are not pushed back into the graph control.
        DataGridView_Init()
        ToolTip_Init()
    End Sub
    '----------------------------------------------------------------------------------------------------------
    Private Sub frm_ZGraphResults_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' From here on, every checkbox change is copied into the graph control.
        bFormCompletelyLoaded = True
    End Sub
    '----------------------------------------------------------------------------------------------------------
    Private Sub CloseThisForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Select Case e.CloseReason

            Case CloseReason.WindowsShutDown
            Case CloseReason.MdiFormClosing
            Case CloseReason.UserClosing

            Case CloseReason.TaskManagerClosing
            Case CloseReason.FormOwnerClosing
            Case CloseReason.ApplicationExitCall
        End Select
    End Sub
    ''' <summary>
    ''' Attaches help text to each graph-option checkbox. Each text describes the ZedGraphControl
    ''' property that chk_IsProperties_CheckedChanged copies that checkbox into.
    ''' </summary>
    Private Sub ToolTip_Init()

        ToolTip.SetToolTip(chk_IsEnableHZoom, "Determines whether or not zooming is allowed within the graph in the HORIZONTAL direction." & vbNewLine &
                                              "Zooming is done by left-clicking inside the graph pane to drag out a rectangle," & vbNewLine &
                                              "indicating the new scale ranges that will be part of the graph.")


        ToolTip.SetToolTip(chk_IsEnableVZoom, "Determines whether or not zooming is within the graph in the VERTICAL direction." & vbNewLine &
                                              "Zooming Is done by left-clicking inside the graph pane to drag out a rectangle," & vbNewLine &
                                              "indicating the new scale ranges that will be part of the graph.")


        ToolTip.SetToolTip(chk_IsEnableHPan, "Determines whether or not panning is allowed for the control in the HORIZONTAL direction. " & vbNewLine &
                                             "Panning is done by clicking the middle mouse button (or holding down the <Strg> key" & vbNewLine &
                                             "while clicking the left mouse button) inside the [Chart.Rect] and" & vbNewLine &
                                             "dragging the mouse around to shift the scale ranges as desired.")



        ToolTip.SetToolTip(chk_IsEnableVPan, "Determines whether or not panning is allowed for the control in the VERTICAL direction. " & vbNewLine &
                                             "Panning is done by clicking the middle mouse button (or holding down the <Strg> key" & vbNewLine &
                                             "while clicking the left mouse button) inside the [Chart.Rect] and" & vbNewLine &
                                             "dragging the mouse around to shift the scale ranges as desired.")

        ToolTip.SetToolTip(chk_IsScrollY2, "Determines if the VERTICAL scroll bar will affect the Y2 axis." & vbNewLine &
                                           "The VERTICAL scroll bar is automatically associated with the Y axis. With this value, you" & vbNewLine &
                                           "can choose to include or exclude the Y2 axis with the scrolling. Note that the Y2 axis" & vbNewLine &
                                           "scrolling is handled as a secondary. The VERTICAL scroll bar position always reflects" & vbNewLine &
                                           "the status of the Y axis. This can cause the Y2 axis to ""jump"" when first scrolled if" & vbNewLine &
                                           "the [ScrollMinY2] and [ScrollMaxY2] values are not set to the" & vbNewLine &
                                           "same proportions as [ScrollMinY] and [ScrollMaxY] with respect" & vbNewLine &
                                           "to the actual [Scale.Min] and [Scale.Max]. Also note that" & vbNewLine &
                                           "this property Is actually just an alias to the [ScrollRange.IsScrollable]" & vbNewLine &
                                           "property of the first element of [YScrollRangeList].")

        ToolTip.SetToolTip(chk_IsShowHScrollBar, "Determines if the HORIZONTAL scroll bar will be visible." & vbNewLine &
                                                 "This scroll bar allows the display to be scrolled in the HORIZONTAL direction." & vbNewLine &
                                                 "Another option is display panning, in which the user can move the display around by" & vbNewLine &
                                                 "clicking directly on it and dragging [IsEnableHPan] and [IsEnableVPan]." & vbNewLine &
                                                 "You can control the available range of scrolling with the [ScrollMinX] and " & vbNewLine &
                                                 "[ScrollMaxX]. Note that the scroll range can be set automatically by [IsAutoScrollRange]." & vbNewLine &
                                                 "In most cases, you will probably want to disable" & vbNewLine &
                                                 "[ZedGraph.GraphPane.IsBoundedRanges] before activating this option.")

        ToolTip.SetToolTip(chk_IsShowVScrollBar, "Determines if the VERTICAL scroll bar will affect the Y2 axis." & vbNewLine &
                                                 "The VERTICAL scroll bar is automatically associated with the Y axis. With this value, you" & vbNewLine &
                                                 "can choose to include or exclude the Y2 axis with the scrolling. Note that the Y2 axis" & vbNewLine &
                                                 "scrolling is handled as a secondary. The VERTICAL scroll bar position always reflects" & vbNewLine &
                                                 "the status of the Y axis. This can cause the Y2 axis to ""jump"" when first scrolled if" & vbNewLine &
                                                 "the [ScrollMinY2] and [ScrollMaxY2] values are not set to the" & vbNewLine &
                                                 "same proportions as [ScrollMinY] and [ScrollMaxY] with respect" & vbNewLine &
                                                 "to the actual [Scale.Min] and [Scale.Max]. Also note that" & vbNewLine &
                                                 "this property is actually just an alias to the [ScrollRange.IsScrollable]" & vbNewLine &
                                                 "property of the first element of [YScrollRangeList]")

        ToolTip.SetToolTip(chk_IsZoomOnMouseCenter, "Determines if zooming with the wheel mouse is centered on the mouse location, or centered on the existing graph.")

    End Sub



    '===================================================================================================================================
    '   DataGridView
    '===================================================================================================================================
    Private Sub DataGridView_Init()

        ' Pages placed in the designer are dropped, so tab indices and the "seg_" numbers start at
        ' 0 and cover only pages that PopulateDataGridView adds.
        tc_dgv.TabPages.Clear()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------
    Friend Function UnbindDataGridViewFromDataTable(iTabPageNumber As Integer) As Boolean
        ' The page is found by its Name, "TabPage" plus the number, which is the same key
        ' PopulateDataGridView gives it. The displayed "seg_" text is not used, because it changes
        ' when pages are removed.
        Dim sTabPageName As String = "TabPage" + iTabPageNumber.ToString

        ' Only direct children of the form are searched, so tc_dgv must sit directly on the form
        ' for the lookup to reach it.
        For Each _c As Control In Me.Controls

            If TypeOf _c Is TabControl AndAlso _c.Name = "tc_dgv" Then
                For Each _tab As Control In _c.Controls
                    If TypeOf _tab Is TabPage AndAlso _tab.Name = sTabPageName Then
                        For Each _dgv As Control In _tab.Controls
                            If TypeOf _dgv Is DataGridView Then
                                ' Only the first grid found in the page of that name is unbound.
                                ' The result is False when no such page holds a grid.
                                CType(_dgv, DataGridView).DataSource = Nothing
                                Return True
                            End If
                        Next
                    End If
                Next
            End If
        Next

        Return False
    End Function
    '----------------------------------------------------------------------------------------------------------------------
    Friend Sub DataGridView_RemoveTabPage(_sTabPageNameToBeRemoved As String)
        ' Only the first page whose Name matches is removed. If none matches, nothing is removed,
        ' but the renumbering below still runs.
        For Each _tab As TabPage In tc_dgv.Controls
            If _tab.Name = _sTabPageNameToBeRemoved Then
                tc_dgv.TabPages.Remove(_tab)
                Exit For
            End If
        Next

        ' Display texts are renumbered by position, so each text matches its page's SelectedIndex,
        ' which tc_dgv_SelectedIndexChanged relies on. For example, removing the middle of seg_0,
        ' seg_1, seg_2 leaves seg_0, seg_1. Names keep their original numbers.
        Dim ii = 0
        For Each _tab As TabPage In tc_dgv.Controls
            _tab.Text = "seg_" + ii.ToString
            ii += 1
        Next

    End Sub
    '----------------------------------------------------------------------------------------------------------------------
    Friend Sub PopulateDataGridView(iTabPageIndex As Integer, iTabPageNumber As Integer, dt As DataTable, Optional slblText As String = "No data")

        ' A fresh page, label and grid are built up front, but they are added to tc_dgv only when
        ' no grid for this page number was found.
        Dim newTabP As New TabPage
        Dim newlb As New System.Windows.Forms.Label
        Dim new_dgv As New DataGridView
        Dim sTabPageName As String = "TabPage" + iTabPageNumber.ToString

        ' If a page named for iTabPageNumber already holds a grid, new_dgv is pointed at that
        ' grid, so the data is rebound in place instead of a second page being added.
        For Each _c As Control In Me.Controls

            If TypeOf _c Is TabControl AndAlso _c.Name = "tc_dgv" Then
                For Each _tab As Control In _c.Controls
                    If TypeOf _tab Is TabPage AndAlso _tab.Name = sTabPageName Then
                        For Each _obj As Control In _tab.Controls
                            If TypeOf _obj Is DataGridView Then
                                new_dgv = _obj
                            End If
                        Next
                    End If
                Next
            End If
        Next

        ' This comparison is False only when the search above found a grid with the name this
        ' method gives its grids. In that reuse case, slblText and iTabPageIndex are not applied
        ' and only the data binding below runs.
        If new_dgv.Name <> "dgv_" & sTabPageName Then

            With newTabP
                .Name = sTabPageName
                ' The Name is keyed by the page number while the display text uses the index. For
                ' example, number 7 added at index 2 gives Name TabPage7 and text seg_2.
                .Text = "seg_" + iTabPageIndex.ToString
                tc_dgv.TabPages.Add(newTabP)
                .Controls.Add(newlb)
            End With


            With newlb
                .Name = "lbl_" & sTabPageName
                .Text = slblText
                .Location = New Point(0, 0)
                .AutoSize = True
            End With
            newTabP.Controls.Add(new_dgv)

            With new_dgv
                .Name = "dgv_" & sTabPageName
                ' The grid is placed 5 pixels below the auto-sized label and sized from tc_dgv: 10
                ' pixels narrower and 47 pixels shorter than the tab control.
                .Location = New Point(0, newlb.Size.Height + 5)
                .Size = New Size(tc_dgv.Width - 10, tc_dgv.Height - 47)
                .RowHeadersVisible = False
                .ScrollBars = ScrollBars.Vertical
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .ShowEditingIcon = False
                .ReadOnly = True
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            End With
        End If

        With new_dgv
            ' The table needs at least four columns, since columns 0 to 3 are indexed below.
            ' Column 1 is later read as time by tc_dgv_SelectedIndexChanged, matching the layout
            ' that ZGC_FillMeasurementTraces reads.
            .DataSource = dt
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells

            .Columns(2).DefaultCellStyle.BackColor = Color.Moccasin
            .Columns(3).DefaultCellStyle.BackColor = SystemColors.GradientActiveCaption
            ' F3 formats the display to three decimals, so 1.23456 shows as 1.235, while the bound
            ' DataTable value keeps full precision.
            .Columns(1).DefaultCellStyle.Format = "F3"
            .Columns(2).DefaultCellStyle.Format = "F3"
            .Columns(3).DefaultCellStyle.Format = "F3"
        End With
        '----------------------------------------------------------------------------------------------------------

    End Sub

    '==========================================================================================================================================================================================================================================================================================================
    '   Functions ZedGraphControl 
    '==========================================================================================================================================================================================================================================================================================================
    Friend Sub ZGC_FillMeasurementTraces(dt As DataTable)

        ' Everything from a previous call is cleared, including the segment box in GraphObjList.
        ' The handler call at the end of this method puts the box back.
        ppl_Current.Clear()
        ppl_Voltage.Clear()
        zgc.GraphPane.CurveList.Clear()
        zgc.GraphPane.GraphObjList.Clear()

        ' Seeded with the opposite extremes so the first row sets both the minimum and the maximum
        ' of each trace.
        Dim dMinCurrent As Double = Double.MaxValue
        Dim dMaxCurrent As Double = Double.MinValue

        Dim dMinVoltage As Double = Double.MaxValue
        Dim dMaxVoltage As Double = Double.MinValue

        For ir As Integer = 0 To dt.Rows.Count - 1
            ppl_Current.Add(Convert.ToDouble(dt.Rows(ir).Item(1)), Convert.ToDouble(dt.Rows(ir).Item(2)))
            If dMinCurrent > Convert.ToDouble(dt.Rows(ir).Item(2)) Then dMinCurrent = Convert.ToDouble(dt.Rows(ir).Item(2))
            If dMaxCurrent < Convert.ToDouble(dt.Rows(ir).Item(2)) Then dMaxCurrent = Convert.ToDouble(dt.Rows(ir).Item(2))

            ppl_Voltage.Add(Convert.ToDouble(dt.Rows(ir).Item(1)), Convert.ToDouble(dt.Rows(ir).Item(3)))
            If dMinVoltage > Convert.ToDouble(dt.Rows(ir).Item(3)) Then dMinVoltage = Convert.ToDouble(dt.Rows(ir).Item(3))
            If dMaxVoltage < Convert.ToDouble(dt.Rows(ir).Item(3)) Then dMaxVoltage = Convert.ToDouble(dt.Rows(ir).Item(3))
        Next

        zgc.AxisChange()
        zgc.Invalidate()

        ' When every voltage sample is equal, the Y2 scale is built from the current's range
        ' instead. For example, current from 0.5 to 2 A with a constant 12 V gives a Y2 scale of
        ' 0.45 to 2.2 after padding.
        If dMinVoltage = dMaxVoltage Then
            dMaxVoltage = dMaxCurrent
            dMinVoltage = dMinCurrent
        End If

        ZGC_DrawGraph(dMinCurrent, dMaxCurrent, dMinVoltage, dMaxVoltage)
        ' Called directly because the selected tab has not changed, so SelectedIndexChanged would
        ' not fire. It must come after ZGC_DrawGraph, since the rebuilt box takes its height from
        ' the new Y scale.
        tc_dgv_SelectedIndexChanged(tc_dgv, System.EventArgs.Empty)


    End Sub

    ''' <summary>
    ''' Curves are added in a fixed order and then addressed as CurveList(0) and CurveList(1), so
    ''' the curve list must be empty on entry, as ZGC_FillMeasurementTraces ensures.
    ''' </summary>
    Private Sub ZGC_DrawGraph(dMinCurrent As Double, dMaxCurrent As Double, dMinVoltage As Double, dMaxVoltage As Double)

        Dim zgpPane As GraphPane = zgc.GraphPane

        '   Current   -------------------------------------------------------------------------------------
        With zgpPane.AddCurve("Current", ppl_Current, Color.Blue, SymbolType.None).Line
            .Width = 2
        End With
        zgc.GraphPane.CurveList(0).IsY2Axis = False

        With zgpPane.AddCurve("Voltage", ppl_Voltage, Color.Red, SymbolType.None).Line
            .Width = 2
        End With
        zgc.GraphPane.CurveList(1).IsY2Axis = True

        ZGC_LegendAndBackground()

        ' The time axis runs from 0 to the X of the last point, so at least one point is needed,
        ' and the rows are expected in time order for the axis to cover the whole trace.
        ZGC_XAxisConfiguration("Time (s)", 0, ppl_Current(ppl_Current.Count - 1).X)
        ZGC_YAxisConfiguration("Current (A)", dMinCurrent, dMaxCurrent)
        ZGC_Y2AxisConfiguration("Voltage (V)", dMinVoltage, dMaxVoltage)

        ' The title text and font are set, but the title stays hidden.
        zgpPane.Title.IsVisible = False
        zgpPane.Title.Text = "Title"
        zgpPane.Title.FontSpec.IsBold = True
        zgpPane.Title.FontSpec.Size = 8

        ' AxisChange recomputes the layout from the scales just set, then Invalidate queues the
        ' repaint.
        zgc.AxisChange()
        zgc.Invalidate()


    End Sub

    ''' <summary>
    ''' Checkboxes are set from the control's current values so they start out matching it. The
    ''' CheckedChanged events this raises during Load are ignored through bFormCompletelyLoaded.
    ''' </summary>
    Private Sub ZGC_ScrollStuff_Init()

        chk_IsShowHScrollBar.Checked = zgc.IsShowHScrollBar
        chk_IsShowVScrollBar.Checked = zgc.IsShowVScrollBar
        ' Lets the control set the scroll range itself instead of using fixed ScrollMin and
        ' ScrollMax values.
        zgc.IsAutoScrollRange = True

        chk_IsEnableHPan.Checked = zgc.IsEnableHPan
        chk_IsEnableHZoom.Checked = zgc.IsEnableHZoom
        chk_IsEnableVPan.Checked = zgc.IsEnableVPan
        chk_IsEnableVZoom.Checked = zgc.IsEnableVZoom
        chk_IsScrollY2.Checked = zgc.IsScrollY2
        chk_IsZoomOnMouseCenter.Checked = zgc.IsZoomOnMouseCenter

    End Sub

    ''' <summary>
    ''' Places the legend flush left below the chart with no fill or border, and fills the chart
    ''' area light grey, behind the white Y grid lines set in ZGC_YAxisConfiguration.
    ''' </summary>
    Private Sub ZGC_LegendAndBackground()
        Dim zgpPane As GraphPane = zgc.GraphPane

        '   Set Legend options -------------------------------------------------------------------------------------------------
        With zgpPane.Legend
            .Position = LegendPos.BottomFlushLeft
            .FontSpec.Size = 8
            .FontSpec.IsBold = True
            .Fill.IsVisible = False                              ' Don't fill Legend background
            .Border.IsVisible = False
        End With

        '   Set a Color in the Chart.Rect area
        zgpPane.Chart.Fill = New Fill(Color.LightGray)

    End Sub

    Private Sub ZGC_XAxisConfiguration(sText As String, dMin As Double, dMax As Double)

        Dim zgpPane As GraphPane = zgc.GraphPane
        '   X Axis

        zgpPane.XAxis.Title.IsVisible = True
        zgpPane.XAxis.Title.Text = sText
        zgpPane.XAxis.Title.FontSpec.IsBold = True
        zgpPane.XAxis.Title.FontSpec.Size = 8
        zgpPane.YAxis.Title.FontSpec.FontColor = Color.Black
        zgpPane.YAxis.Scale.FontSpec.FontColor = Color.Black

        '   X major grid ------------------------------------------------------------------------------------------------
        zgpPane.XAxis.MajorGrid.IsVisible = True
        zgpPane.XAxis.MajorGrid.DashOff = 0
        zgpPane.XAxis.MajorGrid.Color = Color.Gray

        ' Manual set of X Axis scale due to the trace Time

        zgpPane.XAxis.Scale.Min = dMin
        zgpPane.XAxis.Scale.Max = dMax

        zgpPane.XAxis.Scale.MajorStepAuto = False            ' strongly manual scale
        ' With the axis starting at 0, a manual step of one tenth of Max gives ten major
        ' divisions. For example, a Max of 5 s gives a 0.5 s step.
        zgpPane.XAxis.Scale.MajorStep = zgpPane.XAxis.Scale.Max / 10
        zgpPane.XAxis.Scale.MinorStepAuto = False            ' strongly manual scale
        zgpPane.XAxis.Scale.MinorStep = 0

        ' These dash values replace those set above, so the vertical grid ends with DashOn 1 and
        ' DashOff 1.
        zgpPane.XAxis.MajorGrid.IsVisible = True
        zgpPane.XAxis.MajorGrid.DashOn = 1
        zgpPane.XAxis.MajorGrid.DashOff = 1

    End Sub
    Private Sub ZGC_YAxisConfiguration(sText As String, dMin As Double, dMax As Double)
        Dim zgpPane As GraphPane = zgc.GraphPane

        '   Y Axis   
        zgpPane.YAxis.Title.IsVisible = True
        zgpPane.YAxis.Title.Text = sText
        zgpPane.YAxis.Title.FontSpec.Size = 8
        zgpPane.YAxis.Title.FontSpec.IsBold = True
        zgpPane.YAxis.Title.FontSpec.FontColor = Color.Black
        zgpPane.YAxis.Scale.FontSpec.FontColor = Color.Black
        zgpPane.YAxis.IsVisible = True

        zgpPane.YAxis.MajorTic.IsOpposite = False
        zgpPane.YAxis.MinorTic.IsOpposite = False

        ' The zero line is switched on here, but ZGC_Y2AxisConfiguration switches the same Y-axis
        ' line off again when it runs afterwards, as it does in ZGC_DrawGraph.
        zgpPane.YAxis.MajorGrid.IsZeroLine = True

        '   Y major grid -------------------------------------------------------------------------------------------------
        zgpPane.YAxis.MajorGrid.IsVisible = True
        zgpPane.YAxis.MajorGrid.Color = Color.White

        zgpPane.YAxis.Scale.Align = AlignP.Inside

        ' Each bound moves by 10% of its own size away from zero. A min of -2 becomes -2.2 and a
        ' min of 2 becomes 1.8; a max of 5 becomes 5.5 and a max of -5 becomes -4.5. A bound of
        ' exactly 0 stays 0, so data starting at 0 gets no padding below.
        If dMin < 0 Then zgpPane.YAxis.Scale.Min = dMin + 0.1 * dMin Else zgpPane.YAxis.Scale.Min = dMin - 0.1 * dMin
        If dMax < 0 Then zgpPane.YAxis.Scale.Max = dMax - 0.1 * dMax Else zgpPane.YAxis.Scale.Max = dMax + 0.1 * dMax

    End Sub
    ''' <summary>
    ''' Lays out the Y2 axis like the Y axis, but with red title and scale text to match the red
    ''' voltage curve, and black grid lines.
    ''' </summary>
    Private Sub ZGC_Y2AxisConfiguration(sText As String, dMin As Double, dMax As Double)
        Dim zgpPane As GraphPane = zgc.GraphPane

        '   Y2-Axis   
        zgpPane.Y2Axis.Title.IsVisible = True
        zgpPane.Y2Axis.Title.Text = sText
        zgpPane.Y2Axis.Title.FontSpec.Size = 8
        zgpPane.Y2Axis.Title.FontSpec.IsBold = True
        zgpPane.Y2Axis.Title.FontSpec.FontColor = Color.Red
        zgpPane.Y2Axis.Scale.FontSpec.FontColor = Color.Red
        zgpPane.Y2Axis.IsVisible = True

        zgpPane.Y2Axis.MajorTic.IsOpposite = False
        zgpPane.Y2Axis.MinorTic.IsOpposite = False
        ' This targets the left Y axis, not Y2. Because ZGC_DrawGraph calls this method after
        ' ZGC_YAxisConfiguration, the Y zero line ends up off.
        zgpPane.YAxis.MajorGrid.IsZeroLine = False

        '   Y2 major grid -------------------------------------------------------------------------------------------------
        zgpPane.Y2Axis.MajorGrid.IsVisible = True
        zgpPane.Y2Axis.MajorGrid.Color = Color.Black

        zgpPane.Y2Axis.Scale.Align = AlignP.Inside

        ' Same padding rule as ZGC_YAxisConfiguration. For example, voltage from 0 to 12 V gives a
        ' Y2 scale of 0 to 13.2.
        If dMin < 0 Then zgpPane.Y2Axis.Scale.Min = dMin + 0.1 * dMin Else zgpPane.Y2Axis.Scale.Min = dMin - 0.1 * dMin
        If dMax < 0 Then zgpPane.Y2Axis.Scale.Max = dMax - 0.1 * dMax Else zgpPane.Y2Axis.Scale.Max = dMax + 0.1 * dMax

    End Sub

    '==========================================================================================================================================================================================================================================================================================================
    '   Event
    '==========================================================================================================================================================================================================================================================================================================

    Private Sub chk_IsProperties_CheckedChanged(sender As Object, e As EventArgs) Handles chk_IsEnableHZoom.CheckedChanged, chk_IsEnableVZoom.CheckedChanged, chk_IsEnableHPan.CheckedChanged, chk_IsEnableVPan.CheckedChanged, chk_IsZoomOnMouseCenter.CheckedChanged, chk_IsShowVScrollBar.CheckedChanged, chk_IsShowHScrollBar.CheckedChanged, chk_IsScrollY2.CheckedChanged, chk_IsEnableVZoom.CheckedChanged

        ' All eight settings are copied on every change, whichever box raised the event, so the
        ' control ends up matching every checkbox at once.
        If bFormCompletelyLoaded Then

            zgc.IsEnableHZoom = chk_IsEnableHZoom.Checked
            zgc.IsEnableVZoom = chk_IsEnableVZoom.Checked
            zgc.IsScrollY2 = chk_IsScrollY2.Checked
            zgc.IsShowHScrollBar = chk_IsShowHScrollBar.Checked
            zgc.IsShowVScrollBar = chk_IsShowVScrollBar.Checked
            zgc.IsZoomOnMouseCenter = chk_IsZoomOnMouseCenter.Checked
            zgc.IsEnableHPan = chk_IsEnableHPan.Checked
            zgc.IsEnableVPan = chk_IsEnableVPan.Checked
            zgc.Invalidate()

        End If
    End Sub

    Private Sub chk_AlignYaxisZeroLines_CheckedChanged(sender As Object, e As EventArgs) Handles chk_AlignYaxisZeroLines.CheckedChanged

        ' SetY1Y2CommonZero reads chk_AlignYaxisZeroLines itself to decide whether to align the
        ' scales or restore the saved bounds.
        SetY1Y2CommonZero()


    End Sub

    ''' <summary>
    ''' Finds the page whose text contains "seg_" plus the selected index and stops at the first
    ''' grid found. This relies on DataGridView_RemoveTabPage and PopulateDataGridView keeping page
    ''' texts in step with positions.
    ''' </summary>
    Private Sub tc_dgv_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tc_dgv.SelectedIndexChanged
        Dim iSegNr As Integer = tc_dgv.SelectedIndex
        Dim segmentDGV As DataGridView = Nothing

        For Each _c As Control In Me.Controls

            If TypeOf _c Is TabControl AndAlso _c.Name = "tc_dgv" Then
                For Each _tab As Control In _c.Controls
                    If TypeOf _tab Is TabPage AndAlso _tab.Text.Contains("seg_" & CStr(iSegNr)) Then
                        For Each _obj As Control In _tab.Controls
                            If TypeOf _obj Is DataGridView Then
                                segmentDGV = _obj
                                Exit For
                            End If
                        Next
                    End If
                    If segmentDGV IsNot Nothing Then Exit For
                Next
            End If
            If segmentDGV IsNot Nothing Then Exit For
        Next

        If segmentDGV IsNot Nothing Then
            ' Cell 1 of the first and last rows gives the segment's time span. For example, rows
            ' running from 2.0 to 3.5 s produce a box 1.5 s wide. The grid needs at least one row
            ' here.
            Dim xmin As Double = Convert.ToDouble(segmentDGV.Rows(0).Cells(1).Value)
            Dim xmax As Double = Convert.ToDouble(segmentDGV.Rows(segmentDGV.Rows.Count - 1).Cells(1).Value)
            DrawBoxObj(xmin, xmax)
        End If

    End Sub

    Private Sub btn_SegmentLeft_Click(sender As Object, e As EventArgs) Handles btn_SegmentLeft.Click
        ' Navigation wraps around. With three pages, Left at index 0 jumps to 2, and Right at
        ' index 2 jumps to 0. Each change raises SelectedIndexChanged, which moves the box.
        If tc_dgv.SelectedIndex > 0 Then
            tc_dgv.SelectedIndex -= 1

        Else
            tc_dgv.SelectedIndex = tc_dgv.TabPages.Count - 1
        End If

    End Sub

    Private Sub btn_SegmentRight_Click(sender As Object, e As EventArgs) Handles btn_SegmentRight.Click
        If tc_dgv.SelectedIndex < tc_dgv.TabPages.Count - 1 Then
            tc_dgv.SelectedIndex += 1

        Else
            tc_dgv.SelectedIndex = 0
        End If
    End Sub

    Private Sub chk_HighlightSegementWithinGraph_CheckedChanged(sender As Object, e As EventArgs) Handles chk_HighlightSegementWithinGraph.CheckedChanged
        ' Changes only the visibility of the current box, and Refresh repaints immediately.
        ' DrawBoxObj copies this checkbox state into each new box it creates.
        zgBoxObj.IsVisible = chk_HighlightSegementWithinGraph.Checked
        zgc.Refresh()
    End Sub


    '==========================================================================================================================================================================================================================================================================================================
    '   Methods
    '==========================================================================================================================================================================================================================================================================================================
    '----------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub SetY1Y2CommonZero()

        ' Aligns the zeros of both Y axes by changing one bound of the secondary scale so that
        ' both scales have the same Max/Min ratio. When the checkbox is clear, it instead writes
        ' back the four bounds saved on the last aligning call.
        Dim zgPane = zgc.GraphPane

        '   Find the reference axis
        Dim scaleRef As Scale
        Dim scaleSec As Scale

        ' The scale with the lower Min becomes the reference unless that Min is exactly 0, in
        ' which case the other scale is used. If both Mins are 0, the method returns without
        ' redrawing. A zero reference Min is avoided because the ratio below divides by it.
        If zgPane.Y2Axis.Scale.Min < zgPane.YAxis.Scale.Min Then

            If zgPane.Y2Axis.Scale.Min <> 0 Then
                scaleRef = zgPane.Y2Axis.Scale
                scaleSec = zgPane.YAxis.Scale
            ElseIf zgPane.YAxis.Scale.Min <> 0 Then
                scaleRef = zgPane.YAxis.Scale
                scaleSec = zgPane.Y2Axis.Scale
            Else : Exit Sub
            End If

        Else

            If zgPane.YAxis.Scale.Min <> 0 Then
                scaleRef = zgPane.YAxis.Scale
                scaleSec = zgPane.Y2Axis.Scale
            ElseIf zgPane.Y2Axis.Scale.Min <> 0 Then
                scaleRef = zgPane.Y2Axis.Scale
                scaleSec = zgPane.YAxis.Scale
            Else : Exit Sub
            End If

        End If


        If chk_AlignYaxisZeroLines.Checked Then
            ' Worked case: Y from -2 to 10 and Y2 from -1 to 3 make Y the reference, with ratio
            ' -5. Since -5 × -1 = 5 exceeds 3, Y2 Max becomes 5, and both zeros then sit one sixth
            ' of the way up.
            Dim ratio As Double = scaleRef.Max / scaleRef.Min

            ' Bounds are saved before the secondary scale is touched, so the restore branch
            ' returns the unaligned values.
            dzgScaleYAxisMemMin = zgPane.YAxis.Scale.Min
            dzgScaleYAxisMemMax = zgPane.YAxis.Scale.Max
            dzgScaleY2AxisMemMin = zgPane.Y2Axis.Scale.Min
            dzgScaleY2AxisMemMax = zgPane.Y2Axis.Scale.Max

            ' Only one bound of the secondary scale moves. Max grows when Min times the ratio lies
            ' above it; otherwise Min is recomputed as Max divided by the ratio.
            If ratio * scaleSec.Min > scaleSec.Max Then
                scaleSec.Max = ratio * scaleSec.Min
            Else : scaleSec.Min = scaleSec.Max / ratio
            End If

        Else

            ' Restores the bounds saved on the most recent aligning call.
            zgPane.YAxis.Scale.Min = dzgScaleYAxisMemMin
            zgPane.YAxis.Scale.Max = dzgScaleYAxisMemMax
            zgPane.Y2Axis.Scale.Min = dzgScaleY2AxisMemMin
            zgPane.Y2Axis.Scale.Max = dzgScaleY2AxisMemMax

        End If

        zgc.AxisChange()
        zgc.Invalidate()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub DrawBoxObj(xMin As Double, xMax As Double)

        ' Replaces the segment highlight with a new box from xMin to xMax on the time axis,
        ' covering the whole current Y scale.
        Dim zgPane As GraphPane = zgc.GraphPane

        Dim yMin As Double
        Dim yMax As Double


        ' The old box is removed first, so at most one highlight box from this form sits in
        ' GraphObjList.
        If zgPane.GraphObjList.Contains(zgBoxObj) = True Then
            zgPane.GraphObjList.Remove(zgBoxObj)
        End If

        ' The height comes from the Y scale at the moment of the call. For example, a segment from
        ' 2.0 to 3.5 s with a Y scale of -1.1 to 5.5 gives a box anchored at (2.0, 5.5), 1.5 wide
        ' and 6.6 high.
        yMin = zgc.GraphPane.YAxis.Scale.Min
        yMax = zgc.GraphPane.YAxis.Scale.Max

        ' The box spans the current Y axis range from its top, and its fill is LightSteelBlue.
        zgBoxObj = New BoxObj(xMin, yMax, xMax - xMin, yMax - yMin, Color.Empty, Color.LightSteelBlue)
        With zgBoxObj
            .ZOrder = ZOrder.E_BehindCurves
            .IsClippedToChartRect = True
            ' Axis-scale coordinates tie the box to data values, so it follows zoom and pan. It is
            ' drawn behind the curves and clipped to the chart area.
            .Location.CoordinateFrame = CoordType.AxisXYScale
            .Location.X = xMin
            .IsVisible = chk_HighlightSegementWithinGraph.Checked
        End With
        zgPane.GraphObjList.Add(zgBoxObj)

        zgc.Refresh()
    End Sub


End Class
