Partial Class uc_FGEditor
    Inherits System.Windows.Forms.UserControl

    'Windows Form-Editor ist für die Verwendung erforderlich.
    'Entfernen oder Ändern mit dem Windows Form-Editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ChartArea1 As DataVisualization.Charting.ChartArea = New DataVisualization.Charting.ChartArea()
        Dim Legend1 As DataVisualization.Charting.Legend = New DataVisualization.Charting.Legend()
        Dim Series1 As DataVisualization.Charting.Series = New DataVisualization.Charting.Series()
        Dim ChartArea2 As DataVisualization.Charting.ChartArea = New DataVisualization.Charting.ChartArea()
        Dim Legend2 As DataVisualization.Charting.Legend = New DataVisualization.Charting.Legend()
        Dim Series2 As DataVisualization.Charting.Series = New DataVisualization.Charting.Series()
        Me.cbo_WaveformSegmentType = New System.Windows.Forms.ComboBox()
        Me.lbl_tramp_Result = New System.Windows.Forms.Label()
        Me.lbl_B_Result = New System.Windows.Forms.Label()
        Me.lbl_k_Result = New System.Windows.Forms.Label()
        Me.lbl_tFTFB_s = New System.Windows.Forms.Label()
        Me.lbl_tround_ms = New System.Windows.Forms.Label()
        Me.lbl_tramp = New System.Windows.Forms.Label()
        Me.lbl_I_end_A = New System.Windows.Forms.Label()
        Me.lbl_di_dt_As = New System.Windows.Forms.Label()
        Me.lbl_B = New System.Windows.Forms.Label()
        Me.lbl_I_max_A = New System.Windows.Forms.Label()
        Me.lbl_k = New System.Windows.Forms.Label()
        Me.lbl_tFTFB = New System.Windows.Forms.Label()
        Me.lbl_tround = New System.Windows.Forms.Label()
        Me.lbl_I_LowerLimit1 = New System.Windows.Forms.Label()
        Me.lbl_di_dt = New System.Windows.Forms.Label()
        Me.lbl_I_UpperLimit = New System.Windows.Forms.Label()
        Me.tbo_tFTFB = New System.Windows.Forms.TextBox()
        Me.tbo_tround = New System.Windows.Forms.TextBox()
        Me.tbo_I_LowerLimit = New System.Windows.Forms.TextBox()
        Me.tbo_di_dt = New System.Windows.Forms.TextBox()
        Me.tbo_I_UpperLimit = New System.Windows.Forms.TextBox()
        Me.chrt_Chart_A = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency = New System.Windows.Forms.Label()
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Desc = New System.Windows.Forms.Label()
        Me.lbl_XnFromPreviousWaveformSegment_Result = New System.Windows.Forms.Label()
        Me.lbl_XnFromPreviousWaveformSegment = New System.Windows.Forms.Label()
        Me.btn_I_UpperLimit_TakeoverFromPreviousTabPage = New System.Windows.Forms.Button()
        Me.btn_di_dt_TakeoverFromPreviousTabPage = New System.Windows.Forms.Button()
        Me.btn_I_LowerLimit_TakeoverFromPreviousTabPage = New System.Windows.Forms.Button()
        Me.btn_tround_TakeoverFromPreviousTabPage = New System.Windows.Forms.Button()
        Me.btn_tFTFB_TakeoverFromPreviousTabPage = New System.Windows.Forms.Button()
        Me.lbl_TakeoverFromPreviousTabPage = New System.Windows.Forms.Label()
        Me.btn_All_TakeoverFromPreviousTabPage = New System.Windows.Forms.Button()
        Me.chk_ShowDataGridView = New System.Windows.Forms.CheckBox()
        Me.dgv_DataGridView = New System.Windows.Forms.DataGridView()
        Me.lbl_XnAfterCalculation = New System.Windows.Forms.Label()
        Me.lbl_XnAfterCalculation_Result = New System.Windows.Forms.Label()
        Me.btn_CalculateThisWaveformSegment = New System.Windows.Forms.Button()
        Me.lbl_UserSettings_Rect = New System.Windows.Forms.Label()
        Me.lbl_UserSettings_Headline = New System.Windows.Forms.Label()
        Me.lbl_TypeOfWaveformSegment_Rect = New System.Windows.Forms.Label()
        Me.lbl_TypeOfWaveformSegment_Headline = New System.Windows.Forms.Label()
        Me.lbl_Calculated_Rect = New System.Windows.Forms.Label()
        Me.lbl_Calculated_Headline = New System.Windows.Forms.Label()
        Me.lbl_YnFromPreviousWaveformSegment = New System.Windows.Forms.Label()
        Me.lbl_YnFromPreviousWaveformSegment_Result = New System.Windows.Forms.Label()
        Me.lbl_SeperatorLine2 = New System.Windows.Forms.Label()
        Me.lbl_SeperatorLine1 = New System.Windows.Forms.Label()
        Me.lbl_YnAfterCalculation = New System.Windows.Forms.Label()
        Me.lbl_YnAfterCalculation_Result = New System.Windows.Forms.Label()
        Me.lbl_I_FlatValue = New System.Windows.Forms.Label()
        Me.tbo_I_FlatValue = New System.Windows.Forms.TextBox()
        Me.lbl_I_FlatValue_A = New System.Windows.Forms.Label()
        Me.btn_I_FlatValue_TakeoverFromPreviousTabPage = New System.Windows.Forms.Button()
        Me.chrt_Chart_V = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lbl_ValuesForYACalculationBackground = New System.Windows.Forms.Label()
        Me.cbo_Upolynominal = New System.Windows.Forms.ComboBox()
        Me.btn_Debug1 = New System.Windows.Forms.Button()
        Me.lbl_Debug = New System.Windows.Forms.Label()
        Me.btn_Debug2 = New System.Windows.Forms.Button()
        Me.chk_StayWithinTheGrid = New System.Windows.Forms.CheckBox()
        Me.lbl_StayWithinGrid = New System.Windows.Forms.Label()
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Unit = New System.Windows.Forms.Label()
        Me.lbl_MaxIntervalLengthInMilliSeconds = New System.Windows.Forms.Label()
        Me.lbl_MaxIntervalLengthInMilliSeconds_Desc = New System.Windows.Forms.Label()
        Me.lbl_MaxIntervalLengthInMilliSeconds_Unit = New System.Windows.Forms.Label()
        Me.lbl_SepeartorLine3 = New System.Windows.Forms.Label()
        Me.cbo_Ipolynominal = New System.Windows.Forms.ComboBox()
        Me.chk_LDeterminationInTheMiddle = New System.Windows.Forms.CheckBox()
        Me.lbl_LDeterminationInTheMiddle = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.chk_UsePolynomialInstead = New System.Windows.Forms.CheckBox()
        Me.lbl_MaximumPolynomialTimeDurationInSeconds = New System.Windows.Forms.Label()
        CType(Me.chrt_Chart_A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv_DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chrt_Chart_V, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbo_WaveformSegmentType
        '
        Me.cbo_WaveformSegmentType.FormattingEnabled = True
        Me.cbo_WaveformSegmentType.Location = New System.Drawing.Point(7, 16)
        Me.cbo_WaveformSegmentType.Name = "cbo_WaveformSegmentType"
        Me.cbo_WaveformSegmentType.Size = New System.Drawing.Size(304, 21)
        Me.cbo_WaveformSegmentType.TabIndex = 0
        '
        'lbl_tramp_Result
        '
        Me.lbl_tramp_Result.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_tramp_Result.Location = New System.Drawing.Point(450, 106)
        Me.lbl_tramp_Result.Name = "lbl_tramp_Result"
        Me.lbl_tramp_Result.Size = New System.Drawing.Size(100, 20)
        Me.lbl_tramp_Result.TabIndex = 37
        Me.lbl_tramp_Result.Text = "tramp"
        '
        'lbl_B_Result
        '
        Me.lbl_B_Result.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_B_Result.Location = New System.Drawing.Point(450, 85)
        Me.lbl_B_Result.Name = "lbl_B_Result"
        Me.lbl_B_Result.Size = New System.Drawing.Size(100, 20)
        Me.lbl_B_Result.TabIndex = 34
        Me.lbl_B_Result.Text = "B"
        '
        'lbl_k_Result
        '
        Me.lbl_k_Result.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_k_Result.Location = New System.Drawing.Point(450, 64)
        Me.lbl_k_Result.Name = "lbl_k_Result"
        Me.lbl_k_Result.Size = New System.Drawing.Size(100, 20)
        Me.lbl_k_Result.TabIndex = 33
        Me.lbl_k_Result.Text = "k"
        '
        'lbl_tFTFB_s
        '
        Me.lbl_tFTFB_s.AutoSize = True
        Me.lbl_tFTFB_s.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_tFTFB_s.Location = New System.Drawing.Point(241, 168)
        Me.lbl_tFTFB_s.Name = "lbl_tFTFB_s"
        Me.lbl_tFTFB_s.Size = New System.Drawing.Size(12, 13)
        Me.lbl_tFTFB_s.TabIndex = 29
        Me.lbl_tFTFB_s.Text = "s"
        '
        'lbl_tround_ms
        '
        Me.lbl_tround_ms.AutoSize = True
        Me.lbl_tround_ms.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_tround_ms.Location = New System.Drawing.Point(241, 148)
        Me.lbl_tround_ms.Name = "lbl_tround_ms"
        Me.lbl_tround_ms.Size = New System.Drawing.Size(20, 13)
        Me.lbl_tround_ms.TabIndex = 27
        Me.lbl_tround_ms.Text = "ms"
        '
        'lbl_tramp
        '
        Me.lbl_tramp.AutoSize = True
        Me.lbl_tramp.Location = New System.Drawing.Point(353, 110)
        Me.lbl_tramp.Name = "lbl_tramp"
        Me.lbl_tramp.Size = New System.Drawing.Size(33, 13)
        Me.lbl_tramp.TabIndex = 26
        Me.lbl_tramp.Text = "tramp"
        '
        'lbl_I_end_A
        '
        Me.lbl_I_end_A.AutoSize = True
        Me.lbl_I_end_A.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_I_end_A.Location = New System.Drawing.Point(241, 108)
        Me.lbl_I_end_A.Name = "lbl_I_end_A"
        Me.lbl_I_end_A.Size = New System.Drawing.Size(14, 13)
        Me.lbl_I_end_A.TabIndex = 31
        Me.lbl_I_end_A.Text = "A"
        '
        'lbl_di_dt_As
        '
        Me.lbl_di_dt_As.AutoSize = True
        Me.lbl_di_dt_As.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_di_dt_As.Location = New System.Drawing.Point(241, 128)
        Me.lbl_di_dt_As.Name = "lbl_di_dt_As"
        Me.lbl_di_dt_As.Size = New System.Drawing.Size(24, 13)
        Me.lbl_di_dt_As.TabIndex = 23
        Me.lbl_di_dt_As.Text = "A/s"
        '
        'lbl_B
        '
        Me.lbl_B.AutoSize = True
        Me.lbl_B.Location = New System.Drawing.Point(352, 89)
        Me.lbl_B.Name = "lbl_B"
        Me.lbl_B.Size = New System.Drawing.Size(75, 13)
        Me.lbl_B.TabIndex = 22
        Me.lbl_B.Text = "B = (k*tround²)"
        '
        'lbl_I_max_A
        '
        Me.lbl_I_max_A.AutoSize = True
        Me.lbl_I_max_A.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_I_max_A.Location = New System.Drawing.Point(240, 68)
        Me.lbl_I_max_A.Name = "lbl_I_max_A"
        Me.lbl_I_max_A.Size = New System.Drawing.Size(14, 13)
        Me.lbl_I_max_A.TabIndex = 21
        Me.lbl_I_max_A.Text = "A"
        '
        'lbl_k
        '
        Me.lbl_k.AutoSize = True
        Me.lbl_k.Location = New System.Drawing.Point(353, 68)
        Me.lbl_k.Name = "lbl_k"
        Me.lbl_k.Size = New System.Drawing.Size(99, 13)
        Me.lbl_k.TabIndex = 20
        Me.lbl_k.Text = "k = (di_dt/2*tround)"
        '
        'lbl_tFTFB
        '
        Me.lbl_tFTFB.AutoSize = True
        Me.lbl_tFTFB.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_tFTFB.Location = New System.Drawing.Point(3, 173)
        Me.lbl_tFTFB.Name = "lbl_tFTFB"
        Me.lbl_tFTFB.Size = New System.Drawing.Size(120, 13)
        Me.lbl_tFTFB.TabIndex = 18
        Me.lbl_tFTFB.Text = "tFTFB (flat value length)"
        '
        'lbl_tround
        '
        Me.lbl_tround.AutoSize = True
        Me.lbl_tround.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_tround.Location = New System.Drawing.Point(3, 152)
        Me.lbl_tround.Name = "lbl_tround"
        Me.lbl_tround.Size = New System.Drawing.Size(37, 13)
        Me.lbl_tround.TabIndex = 17
        Me.lbl_tround.Text = "tround"
        '
        'lbl_I_LowerLimit1
        '
        Me.lbl_I_LowerLimit1.AutoSize = True
        Me.lbl_I_LowerLimit1.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_I_LowerLimit1.Location = New System.Drawing.Point(3, 110)
        Me.lbl_I_LowerLimit1.Name = "lbl_I_LowerLimit1"
        Me.lbl_I_LowerLimit1.Size = New System.Drawing.Size(58, 13)
        Me.lbl_I_LowerLimit1.TabIndex = 16
        Me.lbl_I_LowerLimit1.Text = "I lower limit"
        '
        'lbl_di_dt
        '
        Me.lbl_di_dt.AutoSize = True
        Me.lbl_di_dt.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_di_dt.Location = New System.Drawing.Point(3, 131)
        Me.lbl_di_dt.Name = "lbl_di_dt"
        Me.lbl_di_dt.Size = New System.Drawing.Size(64, 13)
        Me.lbl_di_dt.TabIndex = 15
        Me.lbl_di_dt.Text = "di_dt (slope)"
        '
        'lbl_I_UpperLimit
        '
        Me.lbl_I_UpperLimit.AutoSize = True
        Me.lbl_I_UpperLimit.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_I_UpperLimit.Location = New System.Drawing.Point(3, 68)
        Me.lbl_I_UpperLimit.Name = "lbl_I_UpperLimit"
        Me.lbl_I_UpperLimit.Size = New System.Drawing.Size(60, 13)
        Me.lbl_I_UpperLimit.TabIndex = 14
        Me.lbl_I_UpperLimit.Text = "I upper limit"
        '
        'tbo_tFTFB
        '
        Me.tbo_tFTFB.Location = New System.Drawing.Point(150, 169)
        Me.tbo_tFTFB.Name = "tbo_tFTFB"
        Me.tbo_tFTFB.Size = New System.Drawing.Size(90, 20)
        Me.tbo_tFTFB.TabIndex = 12
        Me.tbo_tFTFB.Text = "0,97"
        '
        'tbo_tround
        '
        Me.tbo_tround.Location = New System.Drawing.Point(150, 148)
        Me.tbo_tround.Name = "tbo_tround"
        Me.tbo_tround.Size = New System.Drawing.Size(90, 20)
        Me.tbo_tround.TabIndex = 11
        Me.tbo_tround.Text = "50"
        '
        'tbo_I_LowerLimit
        '
        Me.tbo_I_LowerLimit.AcceptsReturn = True
        Me.tbo_I_LowerLimit.Location = New System.Drawing.Point(150, 106)
        Me.tbo_I_LowerLimit.Name = "tbo_I_LowerLimit"
        Me.tbo_I_LowerLimit.Size = New System.Drawing.Size(90, 20)
        Me.tbo_I_LowerLimit.TabIndex = 10
        Me.tbo_I_LowerLimit.Text = "100"
        '
        'tbo_di_dt
        '
        Me.tbo_di_dt.Location = New System.Drawing.Point(150, 127)
        Me.tbo_di_dt.Name = "tbo_di_dt"
        Me.tbo_di_dt.Size = New System.Drawing.Size(90, 20)
        Me.tbo_di_dt.TabIndex = 13
        Me.tbo_di_dt.Text = "2850"
        '
        'tbo_I_UpperLimit
        '
        Me.tbo_I_UpperLimit.Location = New System.Drawing.Point(150, 64)
        Me.tbo_I_UpperLimit.Name = "tbo_I_UpperLimit"
        Me.tbo_I_UpperLimit.Size = New System.Drawing.Size(90, 20)
        Me.tbo_I_UpperLimit.TabIndex = 9
        Me.tbo_I_UpperLimit.Text = "2850"
        '
        'chrt_Chart_A
        '
        Me.chrt_Chart_A.BorderlineColor = System.Drawing.Color.Moccasin
        Me.chrt_Chart_A.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.chrt_Chart_A.BorderlineWidth = 3
        ChartArea1.Name = "ChartArea1"
        Me.chrt_Chart_A.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.chrt_Chart_A.Legends.Add(Legend1)
        Me.chrt_Chart_A.Location = New System.Drawing.Point(350, 173)
        Me.chrt_Chart_A.Name = "chrt_Chart_A"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series1.Legend = "Legend1"
        Series1.Name = "Y(A)"
        Me.chrt_Chart_A.Series.Add(Series1)
        Me.chrt_Chart_A.Size = New System.Drawing.Size(445, 201)
        Me.chrt_Chart_A.TabIndex = 39
        Me.chrt_Chart_A.Text = "Chart1"
        '
        'lbl_StepWidthDependingOnTheFGOutputFrequency
        '
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency.Location = New System.Drawing.Point(687, 64)
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency.Name = "lbl_StepWidthDependingOnTheFGOutputFrequency"
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency.Size = New System.Drawing.Size(85, 20)
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency.TabIndex = 41
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency.Text = "StepWidth"
        '
        'lbl_StepWidthDependingOnTheFGOutputFrequency_Desc
        '
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Desc.AutoSize = True
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Desc.Location = New System.Drawing.Point(553, 68)
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Desc.Name = "lbl_StepWidthDependingOnTheFGOutputFrequency_Desc"
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Desc.Size = New System.Drawing.Size(134, 13)
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Desc.TabIndex = 40
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Desc.Text = "StepWidth (simulation only)"
        '
        'lbl_XnFromPreviousWaveformSegment_Result
        '
        Me.lbl_XnFromPreviousWaveformSegment_Result.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_XnFromPreviousWaveformSegment_Result.Location = New System.Drawing.Point(687, 85)
        Me.lbl_XnFromPreviousWaveformSegment_Result.Name = "lbl_XnFromPreviousWaveformSegment_Result"
        Me.lbl_XnFromPreviousWaveformSegment_Result.Size = New System.Drawing.Size(100, 20)
        Me.lbl_XnFromPreviousWaveformSegment_Result.TabIndex = 41
        Me.lbl_XnFromPreviousWaveformSegment_Result.Text = "XnFromPreviousWaveformSegment"
        '
        'lbl_XnFromPreviousWaveformSegment
        '
        Me.lbl_XnFromPreviousWaveformSegment.AutoSize = True
        Me.lbl_XnFromPreviousWaveformSegment.Location = New System.Drawing.Point(553, 89)
        Me.lbl_XnFromPreviousWaveformSegment.Name = "lbl_XnFromPreviousWaveformSegment"
        Me.lbl_XnFromPreviousWaveformSegment.Size = New System.Drawing.Size(133, 13)
        Me.lbl_XnFromPreviousWaveformSegment.TabIndex = 40
        Me.lbl_XnFromPreviousWaveformSegment.Text = "XnFromPrevWaveformSeg"
        '
        'btn_I_UpperLimit_TakeoverFromPreviousTabPage
        '
        Me.btn_I_UpperLimit_TakeoverFromPreviousTabPage.Location = New System.Drawing.Point(269, 64)
        Me.btn_I_UpperLimit_TakeoverFromPreviousTabPage.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_I_UpperLimit_TakeoverFromPreviousTabPage.Name = "btn_I_UpperLimit_TakeoverFromPreviousTabPage"
        Me.btn_I_UpperLimit_TakeoverFromPreviousTabPage.Size = New System.Drawing.Size(68, 20)
        Me.btn_I_UpperLimit_TakeoverFromPreviousTabPage.TabIndex = 42
        Me.btn_I_UpperLimit_TakeoverFromPreviousTabPage.Text = "I upper limit"
        Me.btn_I_UpperLimit_TakeoverFromPreviousTabPage.UseVisualStyleBackColor = True
        '
        'btn_di_dt_TakeoverFromPreviousTabPage
        '
        Me.btn_di_dt_TakeoverFromPreviousTabPage.Location = New System.Drawing.Point(269, 127)
        Me.btn_di_dt_TakeoverFromPreviousTabPage.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_di_dt_TakeoverFromPreviousTabPage.Name = "btn_di_dt_TakeoverFromPreviousTabPage"
        Me.btn_di_dt_TakeoverFromPreviousTabPage.Size = New System.Drawing.Size(68, 20)
        Me.btn_di_dt_TakeoverFromPreviousTabPage.TabIndex = 42
        Me.btn_di_dt_TakeoverFromPreviousTabPage.Text = "di_dt"
        Me.btn_di_dt_TakeoverFromPreviousTabPage.UseVisualStyleBackColor = True
        '
        'btn_I_LowerLimit_TakeoverFromPreviousTabPage
        '
        Me.btn_I_LowerLimit_TakeoverFromPreviousTabPage.Location = New System.Drawing.Point(269, 106)
        Me.btn_I_LowerLimit_TakeoverFromPreviousTabPage.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_I_LowerLimit_TakeoverFromPreviousTabPage.Name = "btn_I_LowerLimit_TakeoverFromPreviousTabPage"
        Me.btn_I_LowerLimit_TakeoverFromPreviousTabPage.Size = New System.Drawing.Size(68, 20)
        Me.btn_I_LowerLimit_TakeoverFromPreviousTabPage.TabIndex = 42
        Me.btn_I_LowerLimit_TakeoverFromPreviousTabPage.Text = "I lower lmit"
        Me.btn_I_LowerLimit_TakeoverFromPreviousTabPage.UseVisualStyleBackColor = True
        '
        'btn_tround_TakeoverFromPreviousTabPage
        '
        Me.btn_tround_TakeoverFromPreviousTabPage.Location = New System.Drawing.Point(269, 148)
        Me.btn_tround_TakeoverFromPreviousTabPage.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_tround_TakeoverFromPreviousTabPage.Name = "btn_tround_TakeoverFromPreviousTabPage"
        Me.btn_tround_TakeoverFromPreviousTabPage.Size = New System.Drawing.Size(68, 20)
        Me.btn_tround_TakeoverFromPreviousTabPage.TabIndex = 42
        Me.btn_tround_TakeoverFromPreviousTabPage.Text = "tround"
        Me.btn_tround_TakeoverFromPreviousTabPage.UseVisualStyleBackColor = True
        '
        'btn_tFTFB_TakeoverFromPreviousTabPage
        '
        Me.btn_tFTFB_TakeoverFromPreviousTabPage.Location = New System.Drawing.Point(269, 169)
        Me.btn_tFTFB_TakeoverFromPreviousTabPage.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_tFTFB_TakeoverFromPreviousTabPage.Name = "btn_tFTFB_TakeoverFromPreviousTabPage"
        Me.btn_tFTFB_TakeoverFromPreviousTabPage.Size = New System.Drawing.Size(68, 20)
        Me.btn_tFTFB_TakeoverFromPreviousTabPage.TabIndex = 42
        Me.btn_tFTFB_TakeoverFromPreviousTabPage.Text = "tFTFB"
        Me.btn_tFTFB_TakeoverFromPreviousTabPage.UseVisualStyleBackColor = True
        '
        'lbl_TakeoverFromPreviousTabPage
        '
        Me.lbl_TakeoverFromPreviousTabPage.AutoSize = True
        Me.lbl_TakeoverFromPreviousTabPage.Location = New System.Drawing.Point(98, 194)
        Me.lbl_TakeoverFromPreviousTabPage.Name = "lbl_TakeoverFromPreviousTabPage"
        Me.lbl_TakeoverFromPreviousTabPage.Size = New System.Drawing.Size(166, 13)
        Me.lbl_TakeoverFromPreviousTabPage.TabIndex = 14
        Me.lbl_TakeoverFromPreviousTabPage.Text = "Takeover from previous TabPage"
        '
        'btn_All_TakeoverFromPreviousTabPage
        '
        Me.btn_All_TakeoverFromPreviousTabPage.Location = New System.Drawing.Point(269, 190)
        Me.btn_All_TakeoverFromPreviousTabPage.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_All_TakeoverFromPreviousTabPage.Name = "btn_All_TakeoverFromPreviousTabPage"
        Me.btn_All_TakeoverFromPreviousTabPage.Size = New System.Drawing.Size(68, 20)
        Me.btn_All_TakeoverFromPreviousTabPage.TabIndex = 42
        Me.btn_All_TakeoverFromPreviousTabPage.Text = "All"
        Me.btn_All_TakeoverFromPreviousTabPage.UseVisualStyleBackColor = True
        '
        'chk_ShowDataGridView
        '
        Me.chk_ShowDataGridView.AutoSize = True
        Me.chk_ShowDataGridView.Location = New System.Drawing.Point(0, 563)
        Me.chk_ShowDataGridView.Name = "chk_ShowDataGridView"
        Me.chk_ShowDataGridView.Size = New System.Drawing.Size(121, 17)
        Me.chk_ShowDataGridView.TabIndex = 43
        Me.chk_ShowDataGridView.Text = "Show DataGridView"
        Me.chk_ShowDataGridView.UseVisualStyleBackColor = True
        '
        'dgv_DataGridView
        '
        Me.dgv_DataGridView.AllowUserToAddRows = False
        Me.dgv_DataGridView.AllowUserToDeleteRows = False
        Me.dgv_DataGridView.AllowUserToResizeRows = False
        Me.dgv_DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_DataGridView.Location = New System.Drawing.Point(0, 215)
        Me.dgv_DataGridView.Name = "dgv_DataGridView"
        Me.dgv_DataGridView.ReadOnly = True
        Me.dgv_DataGridView.RowHeadersVisible = False
        Me.dgv_DataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv_DataGridView.ShowEditingIcon = False
        Me.dgv_DataGridView.Size = New System.Drawing.Size(347, 348)
        Me.dgv_DataGridView.TabIndex = 44
        '
        'lbl_XnAfterCalculation
        '
        Me.lbl_XnAfterCalculation.AutoSize = True
        Me.lbl_XnAfterCalculation.Location = New System.Drawing.Point(553, 110)
        Me.lbl_XnAfterCalculation.Name = "lbl_XnAfterCalculation"
        Me.lbl_XnAfterCalculation.Size = New System.Drawing.Size(94, 13)
        Me.lbl_XnAfterCalculation.TabIndex = 40
        Me.lbl_XnAfterCalculation.Text = "XnAfterCalculation"
        '
        'lbl_XnAfterCalculation_Result
        '
        Me.lbl_XnAfterCalculation_Result.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_XnAfterCalculation_Result.Location = New System.Drawing.Point(687, 106)
        Me.lbl_XnAfterCalculation_Result.Name = "lbl_XnAfterCalculation_Result"
        Me.lbl_XnAfterCalculation_Result.Size = New System.Drawing.Size(100, 20)
        Me.lbl_XnAfterCalculation_Result.TabIndex = 41
        Me.lbl_XnAfterCalculation_Result.Text = "XnAfterCalculation"
        '
        'btn_CalculateThisWaveformSegment
        '
        Me.btn_CalculateThisWaveformSegment.Location = New System.Drawing.Point(350, 7)
        Me.btn_CalculateThisWaveformSegment.Name = "btn_CalculateThisWaveformSegment"
        Me.btn_CalculateThisWaveformSegment.Size = New System.Drawing.Size(179, 37)
        Me.btn_CalculateThisWaveformSegment.TabIndex = 45
        Me.btn_CalculateThisWaveformSegment.Text = "Calculate this waveform segment"
        Me.btn_CalculateThisWaveformSegment.UseVisualStyleBackColor = True
        '
        'lbl_UserSettings_Rect
        '
        Me.lbl_UserSettings_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_UserSettings_Rect.Location = New System.Drawing.Point(0, 54)
        Me.lbl_UserSettings_Rect.Name = "lbl_UserSettings_Rect"
        Me.lbl_UserSettings_Rect.Size = New System.Drawing.Size(347, 158)
        Me.lbl_UserSettings_Rect.TabIndex = 46
        '
        'lbl_UserSettings_Headline
        '
        Me.lbl_UserSettings_Headline.AutoSize = True
        Me.lbl_UserSettings_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_UserSettings_Headline.Location = New System.Drawing.Point(3, 47)
        Me.lbl_UserSettings_Headline.Name = "lbl_UserSettings_Headline"
        Me.lbl_UserSettings_Headline.Size = New System.Drawing.Size(81, 13)
        Me.lbl_UserSettings_Headline.TabIndex = 47
        Me.lbl_UserSettings_Headline.Text = "User settings"
        '
        'lbl_TypeOfWaveformSegment_Rect
        '
        Me.lbl_TypeOfWaveformSegment_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_TypeOfWaveformSegment_Rect.Location = New System.Drawing.Point(0, 7)
        Me.lbl_TypeOfWaveformSegment_Rect.Name = "lbl_TypeOfWaveformSegment_Rect"
        Me.lbl_TypeOfWaveformSegment_Rect.Size = New System.Drawing.Size(347, 37)
        Me.lbl_TypeOfWaveformSegment_Rect.TabIndex = 46
        '
        'lbl_TypeOfWaveformSegment_Headline
        '
        Me.lbl_TypeOfWaveformSegment_Headline.AutoSize = True
        Me.lbl_TypeOfWaveformSegment_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TypeOfWaveformSegment_Headline.Location = New System.Drawing.Point(3, 0)
        Me.lbl_TypeOfWaveformSegment_Headline.Name = "lbl_TypeOfWaveformSegment_Headline"
        Me.lbl_TypeOfWaveformSegment_Headline.Size = New System.Drawing.Size(159, 13)
        Me.lbl_TypeOfWaveformSegment_Headline.TabIndex = 47
        Me.lbl_TypeOfWaveformSegment_Headline.Text = "Type of waveform segment"
        '
        'lbl_Calculated_Rect
        '
        Me.lbl_Calculated_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Calculated_Rect.Location = New System.Drawing.Point(350, 53)
        Me.lbl_Calculated_Rect.Name = "lbl_Calculated_Rect"
        Me.lbl_Calculated_Rect.Size = New System.Drawing.Size(445, 117)
        Me.lbl_Calculated_Rect.TabIndex = 46
        '
        'lbl_Calculated_Headline
        '
        Me.lbl_Calculated_Headline.AutoSize = True
        Me.lbl_Calculated_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Calculated_Headline.Location = New System.Drawing.Point(353, 47)
        Me.lbl_Calculated_Headline.Name = "lbl_Calculated_Headline"
        Me.lbl_Calculated_Headline.Size = New System.Drawing.Size(67, 13)
        Me.lbl_Calculated_Headline.TabIndex = 47
        Me.lbl_Calculated_Headline.Text = "Calculated"
        '
        'lbl_YnFromPreviousWaveformSegment
        '
        Me.lbl_YnFromPreviousWaveformSegment.AutoSize = True
        Me.lbl_YnFromPreviousWaveformSegment.Location = New System.Drawing.Point(553, 131)
        Me.lbl_YnFromPreviousWaveformSegment.Name = "lbl_YnFromPreviousWaveformSegment"
        Me.lbl_YnFromPreviousWaveformSegment.Size = New System.Drawing.Size(133, 13)
        Me.lbl_YnFromPreviousWaveformSegment.TabIndex = 40
        Me.lbl_YnFromPreviousWaveformSegment.Text = "YnFromPrevWaveformSeg"
        '
        'lbl_YnFromPreviousWaveformSegment_Result
        '
        Me.lbl_YnFromPreviousWaveformSegment_Result.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_YnFromPreviousWaveformSegment_Result.Location = New System.Drawing.Point(687, 127)
        Me.lbl_YnFromPreviousWaveformSegment_Result.Name = "lbl_YnFromPreviousWaveformSegment_Result"
        Me.lbl_YnFromPreviousWaveformSegment_Result.Size = New System.Drawing.Size(100, 20)
        Me.lbl_YnFromPreviousWaveformSegment_Result.TabIndex = 41
        Me.lbl_YnFromPreviousWaveformSegment_Result.Text = "YnFromPreviousWaveformSegment"
        '
        'lbl_SeperatorLine2
        '
        Me.lbl_SeperatorLine2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_SeperatorLine2.Location = New System.Drawing.Point(556, 126)
        Me.lbl_SeperatorLine2.Name = "lbl_SeperatorLine2"
        Me.lbl_SeperatorLine2.Size = New System.Drawing.Size(130, 1)
        Me.lbl_SeperatorLine2.TabIndex = 41
        '
        'lbl_SeperatorLine1
        '
        Me.lbl_SeperatorLine1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_SeperatorLine1.Location = New System.Drawing.Point(556, 84)
        Me.lbl_SeperatorLine1.Name = "lbl_SeperatorLine1"
        Me.lbl_SeperatorLine1.Size = New System.Drawing.Size(130, 1)
        Me.lbl_SeperatorLine1.TabIndex = 48
        '
        'lbl_YnAfterCalculation
        '
        Me.lbl_YnAfterCalculation.AutoSize = True
        Me.lbl_YnAfterCalculation.Location = New System.Drawing.Point(553, 151)
        Me.lbl_YnAfterCalculation.Name = "lbl_YnAfterCalculation"
        Me.lbl_YnAfterCalculation.Size = New System.Drawing.Size(94, 13)
        Me.lbl_YnAfterCalculation.TabIndex = 40
        Me.lbl_YnAfterCalculation.Text = "YnAfterCalculation"
        '
        'lbl_YnAfterCalculation_Result
        '
        Me.lbl_YnAfterCalculation_Result.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_YnAfterCalculation_Result.Location = New System.Drawing.Point(687, 148)
        Me.lbl_YnAfterCalculation_Result.Name = "lbl_YnAfterCalculation_Result"
        Me.lbl_YnAfterCalculation_Result.Size = New System.Drawing.Size(100, 20)
        Me.lbl_YnAfterCalculation_Result.TabIndex = 41
        Me.lbl_YnAfterCalculation_Result.Text = "YnAfterCalculation"
        '
        'lbl_I_FlatValue
        '
        Me.lbl_I_FlatValue.AutoSize = True
        Me.lbl_I_FlatValue.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_I_FlatValue.Location = New System.Drawing.Point(3, 89)
        Me.lbl_I_FlatValue.Name = "lbl_I_FlatValue"
        Me.lbl_I_FlatValue.Size = New System.Drawing.Size(56, 13)
        Me.lbl_I_FlatValue.TabIndex = 16
        Me.lbl_I_FlatValue.Text = "I flat value"
        '
        'tbo_I_FlatValue
        '
        Me.tbo_I_FlatValue.Location = New System.Drawing.Point(150, 85)
        Me.tbo_I_FlatValue.Name = "tbo_I_FlatValue"
        Me.tbo_I_FlatValue.Size = New System.Drawing.Size(90, 20)
        Me.tbo_I_FlatValue.TabIndex = 10
        Me.tbo_I_FlatValue.Text = "100"
        '
        'lbl_I_FlatValue_A
        '
        Me.lbl_I_FlatValue_A.AutoSize = True
        Me.lbl_I_FlatValue_A.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_I_FlatValue_A.Location = New System.Drawing.Point(241, 88)
        Me.lbl_I_FlatValue_A.Name = "lbl_I_FlatValue_A"
        Me.lbl_I_FlatValue_A.Size = New System.Drawing.Size(14, 13)
        Me.lbl_I_FlatValue_A.TabIndex = 31
        Me.lbl_I_FlatValue_A.Text = "A"
        '
        'btn_I_FlatValue_TakeoverFromPreviousTabPage
        '
        Me.btn_I_FlatValue_TakeoverFromPreviousTabPage.Location = New System.Drawing.Point(269, 85)
        Me.btn_I_FlatValue_TakeoverFromPreviousTabPage.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_I_FlatValue_TakeoverFromPreviousTabPage.Name = "btn_I_FlatValue_TakeoverFromPreviousTabPage"
        Me.btn_I_FlatValue_TakeoverFromPreviousTabPage.Size = New System.Drawing.Size(68, 20)
        Me.btn_I_FlatValue_TakeoverFromPreviousTabPage.TabIndex = 42
        Me.btn_I_FlatValue_TakeoverFromPreviousTabPage.Text = "I flat value"
        Me.btn_I_FlatValue_TakeoverFromPreviousTabPage.UseVisualStyleBackColor = True
        '
        'chrt_Chart_V
        '
        Me.chrt_Chart_V.BorderlineColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.chrt_Chart_V.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.chrt_Chart_V.BorderlineWidth = 3
        ChartArea2.Name = "ChartArea1"
        Me.chrt_Chart_V.ChartAreas.Add(ChartArea2)
        Legend2.Name = "Legend1"
        Me.chrt_Chart_V.Legends.Add(Legend2)
        Me.chrt_Chart_V.Location = New System.Drawing.Point(350, 376)
        Me.chrt_Chart_V.Name = "chrt_Chart_V"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series2.Legend = "Legend1"
        Series2.Name = "Y(V)"
        Me.chrt_Chart_V.Series.Add(Series2)
        Me.chrt_Chart_V.Size = New System.Drawing.Size(445, 201)
        Me.chrt_Chart_V.TabIndex = 39
        Me.chrt_Chart_V.Text = "Chart1"
        '
        'lbl_ValuesForYACalculationBackground
        '
        Me.lbl_ValuesForYACalculationBackground.BackColor = System.Drawing.Color.Moccasin
        Me.lbl_ValuesForYACalculationBackground.Location = New System.Drawing.Point(3, 63)
        Me.lbl_ValuesForYACalculationBackground.Name = "lbl_ValuesForYACalculationBackground"
        Me.lbl_ValuesForYACalculationBackground.Size = New System.Drawing.Size(343, 127)
        Me.lbl_ValuesForYACalculationBackground.TabIndex = 46
        '
        'cbo_Upolynominal
        '
        Me.cbo_Upolynominal.FormattingEnabled = True
        Me.cbo_Upolynominal.Location = New System.Drawing.Point(535, 30)
        Me.cbo_Upolynominal.Name = "cbo_Upolynominal"
        Me.cbo_Upolynominal.Size = New System.Drawing.Size(260, 21)
        Me.cbo_Upolynominal.TabIndex = 50
        Me.cbo_Upolynominal.Text = "Upolynominal"
        '
        'btn_Debug1
        '
        Me.btn_Debug1.Location = New System.Drawing.Point(103, 106)
        Me.btn_Debug1.Name = "btn_Debug1"
        Me.btn_Debug1.Size = New System.Drawing.Size(41, 20)
        Me.btn_Debug1.TabIndex = 51
        Me.btn_Debug1.Text = "Dbg1"
        Me.btn_Debug1.UseVisualStyleBackColor = True
        Me.btn_Debug1.Visible = False
        '
        'lbl_Debug
        '
        Me.lbl_Debug.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Debug.Location = New System.Drawing.Point(44, 149)
        Me.lbl_Debug.Name = "lbl_Debug"
        Me.lbl_Debug.Size = New System.Drawing.Size(100, 20)
        Me.lbl_Debug.TabIndex = 52
        Me.lbl_Debug.Visible = False
        '
        'btn_Debug2
        '
        Me.btn_Debug2.Location = New System.Drawing.Point(103, 127)
        Me.btn_Debug2.Name = "btn_Debug2"
        Me.btn_Debug2.Size = New System.Drawing.Size(41, 20)
        Me.btn_Debug2.TabIndex = 53
        Me.btn_Debug2.Text = "Dbg2"
        Me.btn_Debug2.UseVisualStyleBackColor = True
        Me.btn_Debug2.Visible = False
        '
        'chk_StayWithinTheGrid
        '
        Me.chk_StayWithinTheGrid.AutoSize = True
        Me.chk_StayWithinTheGrid.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_StayWithinTheGrid.Enabled = False
        Me.chk_StayWithinTheGrid.Location = New System.Drawing.Point(449, 130)
        Me.chk_StayWithinTheGrid.Name = "chk_StayWithinTheGrid"
        Me.chk_StayWithinTheGrid.Size = New System.Drawing.Size(15, 14)
        Me.chk_StayWithinTheGrid.TabIndex = 54
        Me.chk_StayWithinTheGrid.UseVisualStyleBackColor = False
        '
        'lbl_StayWithinGrid
        '
        Me.lbl_StayWithinGrid.AutoSize = True
        Me.lbl_StayWithinGrid.Location = New System.Drawing.Point(352, 131)
        Me.lbl_StayWithinGrid.Name = "lbl_StayWithinGrid"
        Me.lbl_StayWithinGrid.Size = New System.Drawing.Size(78, 13)
        Me.lbl_StayWithinGrid.TabIndex = 55
        Me.lbl_StayWithinGrid.Text = "Stay within grid"
        '
        'lbl_StepWidthDependingOnTheFGOutputFrequency_Unit
        '
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Unit.AutoSize = True
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Unit.Location = New System.Drawing.Point(771, 67)
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Unit.Name = "lbl_StepWidthDependingOnTheFGOutputFrequency_Unit"
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Unit.Size = New System.Drawing.Size(12, 13)
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Unit.TabIndex = 56
        Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Unit.Text = "s"
        '
        'lbl_MaxIntervalLengthInMilliSeconds
        '
        Me.lbl_MaxIntervalLengthInMilliSeconds.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_MaxIntervalLengthInMilliSeconds.Location = New System.Drawing.Point(450, 147)
        Me.lbl_MaxIntervalLengthInMilliSeconds.Name = "lbl_MaxIntervalLengthInMilliSeconds"
        Me.lbl_MaxIntervalLengthInMilliSeconds.Size = New System.Drawing.Size(85, 20)
        Me.lbl_MaxIntervalLengthInMilliSeconds.TabIndex = 52
        '
        'lbl_MaxIntervalLengthInMilliSeconds_Desc
        '
        Me.lbl_MaxIntervalLengthInMilliSeconds_Desc.AutoSize = True
        Me.lbl_MaxIntervalLengthInMilliSeconds_Desc.Location = New System.Drawing.Point(352, 151)
        Me.lbl_MaxIntervalLengthInMilliSeconds_Desc.Name = "lbl_MaxIntervalLengthInMilliSeconds_Desc"
        Me.lbl_MaxIntervalLengthInMilliSeconds_Desc.Size = New System.Drawing.Size(98, 13)
        Me.lbl_MaxIntervalLengthInMilliSeconds_Desc.TabIndex = 40
        Me.lbl_MaxIntervalLengthInMilliSeconds_Desc.Text = "max. interval length"
        '
        'lbl_MaxIntervalLengthInMilliSeconds_Unit
        '
        Me.lbl_MaxIntervalLengthInMilliSeconds_Unit.AutoSize = True
        Me.lbl_MaxIntervalLengthInMilliSeconds_Unit.Location = New System.Drawing.Point(534, 151)
        Me.lbl_MaxIntervalLengthInMilliSeconds_Unit.Name = "lbl_MaxIntervalLengthInMilliSeconds_Unit"
        Me.lbl_MaxIntervalLengthInMilliSeconds_Unit.Size = New System.Drawing.Size(20, 13)
        Me.lbl_MaxIntervalLengthInMilliSeconds_Unit.TabIndex = 56
        Me.lbl_MaxIntervalLengthInMilliSeconds_Unit.Text = "ms"
        '
        'lbl_SepeartorLine3
        '
        Me.lbl_SepeartorLine3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_SepeartorLine3.Location = New System.Drawing.Point(355, 145)
        Me.lbl_SepeartorLine3.Name = "lbl_SepeartorLine3"
        Me.lbl_SepeartorLine3.Size = New System.Drawing.Size(195, 1)
        Me.lbl_SepeartorLine3.TabIndex = 57
        '
        'cbo_Ipolynominal
        '
        Me.cbo_Ipolynominal.FormattingEnabled = True
        Me.cbo_Ipolynominal.Location = New System.Drawing.Point(535, 7)
        Me.cbo_Ipolynominal.Name = "cbo_Ipolynominal"
        Me.cbo_Ipolynominal.Size = New System.Drawing.Size(260, 21)
        Me.cbo_Ipolynominal.TabIndex = 58
        Me.cbo_Ipolynominal.Text = "Ipolynominal"
        '
        'chk_LDeterminationInTheMiddle
        '
        Me.chk_LDeterminationInTheMiddle.AutoSize = True
        Me.chk_LDeterminationInTheMiddle.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_LDeterminationInTheMiddle.Enabled = False
        Me.chk_LDeterminationInTheMiddle.Location = New System.Drawing.Point(536, 130)
        Me.chk_LDeterminationInTheMiddle.Name = "chk_LDeterminationInTheMiddle"
        Me.chk_LDeterminationInTheMiddle.Size = New System.Drawing.Size(15, 14)
        Me.chk_LDeterminationInTheMiddle.TabIndex = 59
        Me.chk_LDeterminationInTheMiddle.UseVisualStyleBackColor = False
        '
        'lbl_LDeterminationInTheMiddle
        '
        Me.lbl_LDeterminationInTheMiddle.AutoSize = True
        Me.lbl_LDeterminationInTheMiddle.Location = New System.Drawing.Point(469, 131)
        Me.lbl_LDeterminationInTheMiddle.Name = "lbl_LDeterminationInTheMiddle"
        Me.lbl_LDeterminationInTheMiddle.Size = New System.Drawing.Size(67, 13)
        Me.lbl_LDeterminationInTheMiddle.TabIndex = 60
        Me.lbl_LDeterminationInTheMiddle.Text = "L det. in mid."
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(3, 189)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox1.TabIndex = 61
        Me.TextBox1.Text = "0"
        Me.TextBox1.Visible = False
        '
        'chk_UsePolynomialInstead
        '
        Me.chk_UsePolynomialInstead.AutoSize = True
        Me.chk_UsePolynomialInstead.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_UsePolynomialInstead.Enabled = False
        Me.chk_UsePolynomialInstead.Location = New System.Drawing.Point(536, 130)
        Me.chk_UsePolynomialInstead.Name = "chk_UsePolynomialInstead"
        Me.chk_UsePolynomialInstead.Size = New System.Drawing.Size(15, 14)
        Me.chk_UsePolynomialInstead.TabIndex = 63
        Me.chk_UsePolynomialInstead.UseVisualStyleBackColor = False
        '
        'lbl_MaximumPolynomialTimeDurationInSeconds
        '
        Me.lbl_MaximumPolynomialTimeDurationInSeconds.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_MaximumPolynomialTimeDurationInSeconds.Location = New System.Drawing.Point(601, 48)
        Me.lbl_MaximumPolynomialTimeDurationInSeconds.Name = "lbl_MaximumPolynomialTimeDurationInSeconds"
        Me.lbl_MaximumPolynomialTimeDurationInSeconds.Size = New System.Drawing.Size(85, 20)
        Me.lbl_MaximumPolynomialTimeDurationInSeconds.TabIndex = 52
        Me.lbl_MaximumPolynomialTimeDurationInSeconds.Visible = False
        '
        'uc_FGEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chk_UsePolynomialInstead)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.lbl_LDeterminationInTheMiddle)
        Me.Controls.Add(Me.chk_LDeterminationInTheMiddle)
        Me.Controls.Add(Me.cbo_Ipolynominal)
        Me.Controls.Add(Me.lbl_SepeartorLine3)
        Me.Controls.Add(Me.lbl_MaximumPolynomialTimeDurationInSeconds)
        Me.Controls.Add(Me.lbl_MaxIntervalLengthInMilliSeconds)
        Me.Controls.Add(Me.lbl_StepWidthDependingOnTheFGOutputFrequency)
        Me.Controls.Add(Me.lbl_MaxIntervalLengthInMilliSeconds_Unit)
        Me.Controls.Add(Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Unit)
        Me.Controls.Add(Me.lbl_StayWithinGrid)
        Me.Controls.Add(Me.chk_StayWithinTheGrid)
        Me.Controls.Add(Me.btn_Debug2)
        Me.Controls.Add(Me.lbl_Debug)
        Me.Controls.Add(Me.btn_Debug1)
        Me.Controls.Add(Me.cbo_Upolynominal)
        Me.Controls.Add(Me.lbl_SeperatorLine1)
        Me.Controls.Add(Me.lbl_TypeOfWaveformSegment_Headline)
        Me.Controls.Add(Me.lbl_Calculated_Headline)
        Me.Controls.Add(Me.lbl_UserSettings_Headline)
        Me.Controls.Add(Me.btn_CalculateThisWaveformSegment)
        Me.Controls.Add(Me.dgv_DataGridView)
        Me.Controls.Add(Me.chk_ShowDataGridView)
        Me.Controls.Add(Me.btn_All_TakeoverFromPreviousTabPage)
        Me.Controls.Add(Me.btn_tFTFB_TakeoverFromPreviousTabPage)
        Me.Controls.Add(Me.btn_tround_TakeoverFromPreviousTabPage)
        Me.Controls.Add(Me.btn_I_FlatValue_TakeoverFromPreviousTabPage)
        Me.Controls.Add(Me.btn_I_LowerLimit_TakeoverFromPreviousTabPage)
        Me.Controls.Add(Me.btn_di_dt_TakeoverFromPreviousTabPage)
        Me.Controls.Add(Me.btn_I_UpperLimit_TakeoverFromPreviousTabPage)
        Me.Controls.Add(Me.lbl_YnAfterCalculation_Result)
        Me.Controls.Add(Me.lbl_XnAfterCalculation_Result)
        Me.Controls.Add(Me.lbl_SeperatorLine2)
        Me.Controls.Add(Me.lbl_YnFromPreviousWaveformSegment_Result)
        Me.Controls.Add(Me.lbl_XnFromPreviousWaveformSegment_Result)
        Me.Controls.Add(Me.lbl_YnAfterCalculation)
        Me.Controls.Add(Me.lbl_XnAfterCalculation)
        Me.Controls.Add(Me.lbl_YnFromPreviousWaveformSegment)
        Me.Controls.Add(Me.lbl_XnFromPreviousWaveformSegment)
        Me.Controls.Add(Me.lbl_MaxIntervalLengthInMilliSeconds_Desc)
        Me.Controls.Add(Me.lbl_StepWidthDependingOnTheFGOutputFrequency_Desc)
        Me.Controls.Add(Me.chrt_Chart_V)
        Me.Controls.Add(Me.chrt_Chart_A)
        Me.Controls.Add(Me.lbl_tramp_Result)
        Me.Controls.Add(Me.lbl_B_Result)
        Me.Controls.Add(Me.lbl_k_Result)
        Me.Controls.Add(Me.lbl_tFTFB_s)
        Me.Controls.Add(Me.lbl_tround_ms)
        Me.Controls.Add(Me.lbl_tramp)
        Me.Controls.Add(Me.lbl_I_FlatValue_A)
        Me.Controls.Add(Me.lbl_I_end_A)
        Me.Controls.Add(Me.lbl_di_dt_As)
        Me.Controls.Add(Me.lbl_B)
        Me.Controls.Add(Me.lbl_I_max_A)
        Me.Controls.Add(Me.lbl_k)
        Me.Controls.Add(Me.lbl_tFTFB)
        Me.Controls.Add(Me.lbl_tround)
        Me.Controls.Add(Me.lbl_I_FlatValue)
        Me.Controls.Add(Me.lbl_I_LowerLimit1)
        Me.Controls.Add(Me.lbl_di_dt)
        Me.Controls.Add(Me.lbl_TakeoverFromPreviousTabPage)
        Me.Controls.Add(Me.lbl_I_UpperLimit)
        Me.Controls.Add(Me.tbo_tFTFB)
        Me.Controls.Add(Me.tbo_tround)
        Me.Controls.Add(Me.tbo_I_FlatValue)
        Me.Controls.Add(Me.tbo_I_LowerLimit)
        Me.Controls.Add(Me.tbo_di_dt)
        Me.Controls.Add(Me.tbo_I_UpperLimit)
        Me.Controls.Add(Me.cbo_WaveformSegmentType)
        Me.Controls.Add(Me.lbl_TypeOfWaveformSegment_Rect)
        Me.Controls.Add(Me.lbl_Calculated_Rect)
        Me.Controls.Add(Me.lbl_ValuesForYACalculationBackground)
        Me.Controls.Add(Me.lbl_UserSettings_Rect)
        Me.Name = "uc_FGEditor"
        Me.Size = New System.Drawing.Size(795, 580)
        CType(Me.chrt_Chart_A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv_DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chrt_Chart_V, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
