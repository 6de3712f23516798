Partial Class frm_FGEditor
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_FGEditor))
		Me.cbo_FGMaximumIntervalLengthInMilliSeconds = New System.Windows.Forms.ComboBox()
		Me.cbo_FGOutputFrequency = New System.Windows.Forms.ComboBox()
		Me.lbl_FGMaxIntervalLengthInMilliSeconds = New System.Windows.Forms.Label()
		Me.lbl_FGOutputFrequencyOfTheFG = New System.Windows.Forms.Label()
		Me.tc_WaveformSegments = New System.Windows.Forms.TabControl()
		Me.btn_MoveTabPageLeft = New System.Windows.Forms.Button()
		Me.btn_MoveTabPageRight = New System.Windows.Forms.Button()
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Result = New System.Windows.Forms.Label()
		Me.lbl_MaximumPolynomialTimeDurationInSeconds = New System.Windows.Forms.Label()
		Me.lbl_Debug_Result1 = New System.Windows.Forms.Label()
		Me.lbl_ResolutionFGOutput_Rect = New System.Windows.Forms.Label()
		Me.lbl_ResolutionFGOutput_Headline = New System.Windows.Forms.Label()
		Me.ms_MenuStrip = New System.Windows.Forms.MenuStrip()
		Me.ts_FileMenuStripItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu_FileNewXFGEFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu_FileOpenXFGEFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu_FileSaveXFGEFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu_FileSaveAsXFGEFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.ts_FileMenuSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnu_FileSettings = New System.Windows.Forms.ToolStripMenuItem()
		Me.ts_FileMenuSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnu_FileCloseFGEditor = New System.Windows.Forms.ToolStripMenuItem()
		Me.GenerateMenuStripItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu_GenPARFileDirect = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu_GenHEXFileDirect = New System.Windows.Forms.ToolStripMenuItem()
		Me.ts_GenerateMenuSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnu_GenPOLFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu_GenPARFileFromPOLFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu_GenHEXFileFromPARFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.HelpMenuStripItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu_HelpDocument = New System.Windows.Forms.ToolStripMenuItem()
		Me.UserManualENchmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.UserManualENToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.UserManualDEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnu_HelpInfo = New System.Windows.Forms.ToolStripMenuItem()
		Me.ss_StatusStrip = New System.Windows.Forms.StatusStrip()
		Me.lbl_CurrentlyOpenedXFGEFile = New System.Windows.Forms.ToolStripStatusLabel()
		Me.lbl_CurrentlyOpenedCSVFile = New System.Windows.Forms.ToolStripStatusLabel()
		Me.lbl_Debug = New System.Windows.Forms.Label()
		Me.lbl_Settings_Rect = New System.Windows.Forms.Label()
		Me.lbl_Settings_Headline = New System.Windows.Forms.Label()
		Me.ts_ToolStrip = New System.Windows.Forms.ToolStrip()
		Me.tsb_FileNewXFGEFile = New System.Windows.Forms.ToolStripButton()
		Me.tsb_FileOpenXFGEFile = New System.Windows.Forms.ToolStripButton()
		Me.tsb_FileSaveXFGEFile = New System.Windows.Forms.ToolStripButton()
		Me.tsb_FileSaveAsXFGEFile = New System.Windows.Forms.ToolStripButton()
		Me.ts_Separator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsb_GenPARFileDirect = New System.Windows.Forms.ToolStripButton()
		Me.tsb_GenHEXFileDirect = New System.Windows.Forms.ToolStripButton()
		Me.ts_Separator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.tsb_GenPOLFile = New System.Windows.Forms.ToolStripButton()
		Me.tsb_GenPARFileFromPOLFIle = New System.Windows.Forms.ToolStripButton()
		Me.tsb_GenHEXFileFromPARFile = New System.Windows.Forms.ToolStripButton()
		Me.tt_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.lbl_Inductance_Rect = New System.Windows.Forms.Label()
		Me.lbl_Inductance_Headline = New System.Windows.Forms.Label()
		Me.btn_Open_L = New System.Windows.Forms.Button()
		Me.btn_Save_L = New System.Windows.Forms.Button()
		Me.I = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.L = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.dgv_L = New System.Windows.Forms.DataGridView()
		Me.tbo_kdd = New System.Windows.Forms.TextBox()
		Me.tbo_kpp = New System.Windows.Forms.TextBox()
		Me.lbl_kdd = New System.Windows.Forms.Label()
		Me.lbl_kpp = New System.Windows.Forms.Label()
		Me.lbl_GainFactors_Rect = New System.Windows.Forms.Label()
		Me.lbl_GainFactors_Headline = New System.Windows.Forms.Label()
		Me.btn_New_L = New System.Windows.Forms.Button()
		Me.cms_DataGridView = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.lbl_PCASettings_Headline = New System.Windows.Forms.Label()
		Me.lbl_PCASettings_Rect = New System.Windows.Forms.Label()
		Me.tc_Settings = New System.Windows.Forms.TabControl()
		Me.tp_PCASettings = New System.Windows.Forms.TabPage()
		Me.lbl_Debug_Result2 = New System.Windows.Forms.Label()
		Me.lbl_ResolutionHint_Headline = New System.Windows.Forms.Label()
		Me.lbl_ResolutionHint = New System.Windows.Forms.Label()
		Me.lbl_ResolutionHint_Rect = New System.Windows.Forms.Label()
		Me.pbx_TabPCA = New System.Windows.Forms.PictureBox()
		Me.chk_PCAPSUBipolar = New System.Windows.Forms.CheckBox()
		Me.tp_SettingsU = New System.Windows.Forms.TabPage()
		Me.lbl_Resistor_Headline = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.pbx_TabGainFactors = New System.Windows.Forms.PictureBox()
		Me.lbl_R = New System.Windows.Forms.Label()
		Me.lbl_GainFactorsHint_Headline = New System.Windows.Forms.Label()
		Me.tbo_R = New System.Windows.Forms.TextBox()
		Me.lbl_GainFactorsHint = New System.Windows.Forms.Label()
		Me.lbl_GainFactorsHint_Rect = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.tp_InductanceL = New System.Windows.Forms.TabPage()
		Me.chk_UsePolynomialInstead = New System.Windows.Forms.CheckBox()
		Me.tp_Resolution = New System.Windows.Forms.TabPage()
		Me.lbl_StepWidthDependingOnSimulation_Unit = New System.Windows.Forms.Label()
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Unit = New System.Windows.Forms.Label()
		Me.chk_StayInGridDuringSimulation = New System.Windows.Forms.CheckBox()
		Me.pbx_TabResolution = New System.Windows.Forms.PictureBox()
		Me.lbl_Hint = New System.Windows.Forms.Label()
		Me.lbl_TimeDifferenceBetweenTwoOutputPoints = New System.Windows.Forms.Label()
		Me.cbo_TimeIntervalForSimulation = New System.Windows.Forms.ComboBox()
		Me.lbl_ResolutionSimulation_Headline = New System.Windows.Forms.Label()
		Me.lbl_ResolutionSimulation_Rect = New System.Windows.Forms.Label()
		Me.btn_CalculateCompleteWaveform = New System.Windows.Forms.Button()
		Me.btn_RemoveTabPage = New System.Windows.Forms.Button()
		Me.btn_AddTabPage = New System.Windows.Forms.Button()
		Me.chk_ShowDataGridViewNextToWaveeform = New System.Windows.Forms.CheckBox()
		Me.tbo_PCAImax = New System.Windows.Forms.TextBox()
		Me.lbl_PCAImax_A = New System.Windows.Forms.Label()
		Me.lbl_PCAImax = New System.Windows.Forms.Label()
		Me.lbl_PCAUmax = New System.Windows.Forms.Label()
		Me.lbl_PCAUmax_V = New System.Windows.Forms.Label()
		Me.tbo_PCAUmax = New System.Windows.Forms.TextBox()
		Me.ms_MenuStrip.SuspendLayout
		Me.ss_StatusStrip.SuspendLayout
		Me.ts_ToolStrip.SuspendLayout
		CType(Me.dgv_L,System.ComponentModel.ISupportInitialize).BeginInit
		Me.tc_Settings.SuspendLayout
		Me.tp_PCASettings.SuspendLayout
		CType(Me.pbx_TabPCA,System.ComponentModel.ISupportInitialize).BeginInit
		Me.tp_SettingsU.SuspendLayout
		CType(Me.pbx_TabGainFactors,System.ComponentModel.ISupportInitialize).BeginInit
		Me.tp_InductanceL.SuspendLayout
		Me.tp_Resolution.SuspendLayout
		CType(Me.pbx_TabResolution,System.ComponentModel.ISupportInitialize).BeginInit
		Me.SuspendLayout
		'
		'cbo_FGMaximumIntervalLengthInMilliSeconds
		'
		Me.cbo_FGMaximumIntervalLengthInMilliSeconds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbo_FGMaximumIntervalLengthInMilliSeconds.FormattingEnabled = true
		Me.cbo_FGMaximumIntervalLengthInMilliSeconds.Location = New System.Drawing.Point(9, 96)
		Me.cbo_FGMaximumIntervalLengthInMilliSeconds.Name = "cbo_FGMaximumIntervalLengthInMilliSeconds"
		Me.cbo_FGMaximumIntervalLengthInMilliSeconds.Size = New System.Drawing.Size(130, 21)
		Me.cbo_FGMaximumIntervalLengthInMilliSeconds.TabIndex = 2
		'
		'cbo_FGOutputFrequency
		'
		Me.cbo_FGOutputFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbo_FGOutputFrequency.FormattingEnabled = true
		Me.cbo_FGOutputFrequency.Location = New System.Drawing.Point(9, 54)
		Me.cbo_FGOutputFrequency.Name = "cbo_FGOutputFrequency"
		Me.cbo_FGOutputFrequency.Size = New System.Drawing.Size(130, 21)
		Me.cbo_FGOutputFrequency.TabIndex = 3
		'
		'lbl_FGMaxIntervalLengthInMilliSeconds
		'
		Me.lbl_FGMaxIntervalLengthInMilliSeconds.AutoSize = true
		Me.lbl_FGMaxIntervalLengthInMilliSeconds.Location = New System.Drawing.Point(6, 81)
		Me.lbl_FGMaxIntervalLengthInMilliSeconds.Name = "lbl_FGMaxIntervalLengthInMilliSeconds"
		Me.lbl_FGMaxIntervalLengthInMilliSeconds.Size = New System.Drawing.Size(126, 13)
		Me.lbl_FGMaxIntervalLengthInMilliSeconds.TabIndex = 4
		Me.lbl_FGMaxIntervalLengthInMilliSeconds.Text = "Max. interval length in ms"
		'
		'lbl_FGOutputFrequencyOfTheFG
		'
		Me.lbl_FGOutputFrequencyOfTheFG.Location = New System.Drawing.Point(6, 24)
		Me.lbl_FGOutputFrequencyOfTheFG.Name = "lbl_FGOutputFrequencyOfTheFG"
		Me.lbl_FGOutputFrequencyOfTheFG.Size = New System.Drawing.Size(196, 29)
		Me.lbl_FGOutputFrequencyOfTheFG.TabIndex = 4
		Me.lbl_FGOutputFrequencyOfTheFG.Text = "Output frequency of the functional generator"
		'
		'tc_WaveformSegments
		'
		Me.tc_WaveformSegments.Location = New System.Drawing.Point(219, 63)
		Me.tc_WaveformSegments.Name = "tc_WaveformSegments"
		Me.tc_WaveformSegments.SelectedIndex = 0
		Me.tc_WaveformSegments.Size = New System.Drawing.Size(804, 605)
		Me.tc_WaveformSegments.TabIndex = 9
		'
		'btn_MoveTabPageLeft
		'
		Me.btn_MoveTabPageLeft.Location = New System.Drawing.Point(1024, 153)
		Me.btn_MoveTabPageLeft.Name = "btn_MoveTabPageLeft"
		Me.btn_MoveTabPageLeft.Size = New System.Drawing.Size(150, 23)
		Me.btn_MoveTabPageLeft.TabIndex = 10
		Me.btn_MoveTabPageLeft.Text = "<< Move TapPage Left <<"
		Me.btn_MoveTabPageLeft.UseVisualStyleBackColor = true
		'
		'btn_MoveTabPageRight
		'
		Me.btn_MoveTabPageRight.Location = New System.Drawing.Point(1024, 183)
		Me.btn_MoveTabPageRight.Name = "btn_MoveTabPageRight"
		Me.btn_MoveTabPageRight.Size = New System.Drawing.Size(150, 23)
		Me.btn_MoveTabPageRight.TabIndex = 10
		Me.btn_MoveTabPageRight.Text = ">> Move TapPage Right >>"
		Me.btn_MoveTabPageRight.UseVisualStyleBackColor = true
		'
		'lbl_MaximumPolynomialTimeDurationInSeconds_Result
		'
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Result.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Result.Location = New System.Drawing.Point(66, 136)
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Result.Name = "lbl_MaximumPolynomialTimeDurationInSeconds_Result"
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Result.Size = New System.Drawing.Size(64, 20)
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Result.TabIndex = 8
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Result.Text = "PolynomTime"
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Result.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lbl_MaximumPolynomialTimeDurationInSeconds
		'
		Me.lbl_MaximumPolynomialTimeDurationInSeconds.Location = New System.Drawing.Point(6, 122)
		Me.lbl_MaximumPolynomialTimeDurationInSeconds.Name = "lbl_MaximumPolynomialTimeDurationInSeconds"
		Me.lbl_MaximumPolynomialTimeDurationInSeconds.Size = New System.Drawing.Size(170, 34)
		Me.lbl_MaximumPolynomialTimeDurationInSeconds.TabIndex = 4
		Me.lbl_MaximumPolynomialTimeDurationInSeconds.Text = "Maximum polynomial time duration in seconds"
		'
		'lbl_Debug_Result1
		'
		Me.lbl_Debug_Result1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lbl_Debug_Result1.Location = New System.Drawing.Point(9, 403)
		Me.lbl_Debug_Result1.Name = "lbl_Debug_Result1"
		Me.lbl_Debug_Result1.Size = New System.Drawing.Size(194, 22)
		Me.lbl_Debug_Result1.TabIndex = 5
		Me.lbl_Debug_Result1.Visible = false
		'
		'lbl_ResolutionFGOutput_Rect
		'
		Me.lbl_ResolutionFGOutput_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lbl_ResolutionFGOutput_Rect.Location = New System.Drawing.Point(3, 13)
		Me.lbl_ResolutionFGOutput_Rect.Name = "lbl_ResolutionFGOutput_Rect"
		Me.lbl_ResolutionFGOutput_Rect.Size = New System.Drawing.Size(204, 150)
		Me.lbl_ResolutionFGOutput_Rect.TabIndex = 46
		'
		'lbl_ResolutionFGOutput_Headline
		'
		Me.lbl_ResolutionFGOutput_Headline.AutoSize = true
		Me.lbl_ResolutionFGOutput_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lbl_ResolutionFGOutput_Headline.Location = New System.Drawing.Point(6, 6)
		Me.lbl_ResolutionFGOutput_Headline.Name = "lbl_ResolutionFGOutput_Headline"
		Me.lbl_ResolutionFGOutput_Headline.Size = New System.Drawing.Size(154, 13)
		Me.lbl_ResolutionFGOutput_Headline.TabIndex = 47
		Me.lbl_ResolutionFGOutput_Headline.Text = "Resolution (for FG output)"
		'
		'ms_MenuStrip
		'
		Me.ms_MenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.ms_MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ts_FileMenuStripItem, Me.GenerateMenuStripItem, Me.HelpMenuStripItem})
		Me.ms_MenuStrip.Location = New System.Drawing.Point(0, 0)
		Me.ms_MenuStrip.Name = "ms_MenuStrip"
		Me.ms_MenuStrip.Size = New System.Drawing.Size(1184, 24)
		Me.ms_MenuStrip.TabIndex = 48
		'
		'ts_FileMenuStripItem
		'
		Me.ts_FileMenuStripItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_FileNewXFGEFile, Me.mnu_FileOpenXFGEFile, Me.mnu_FileSaveXFGEFile, Me.mnu_FileSaveAsXFGEFile, Me.ts_FileMenuSeparator1, Me.mnu_FileSettings, Me.ts_FileMenuSeparator2, Me.mnu_FileCloseFGEditor})
		Me.ts_FileMenuStripItem.Name = "ts_FileMenuStripItem"
		Me.ts_FileMenuStripItem.Size = New System.Drawing.Size(37, 20)
		Me.ts_FileMenuStripItem.Text = "&File"
		'
		'mnu_FileNewXFGEFile
		'
		Me.mnu_FileNewXFGEFile.Image = My.Resources.Resources.NewFile_16x
		Me.mnu_FileNewXFGEFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_FileNewXFGEFile.Name = "mnu_FileNewXFGEFile"
		Me.mnu_FileNewXFGEFile.RightToLeftAutoMirrorImage = true
		Me.mnu_FileNewXFGEFile.Size = New System.Drawing.Size(171, 22)
		Me.mnu_FileNewXFGEFile.Text = "&New .xfge file"
		'
		'mnu_FileOpenXFGEFile
		'
		Me.mnu_FileOpenXFGEFile.Image = My.Resources.Resources.OpenFile_16x
		Me.mnu_FileOpenXFGEFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_FileOpenXFGEFile.Name = "mnu_FileOpenXFGEFile"
		Me.mnu_FileOpenXFGEFile.Size = New System.Drawing.Size(171, 22)
		Me.mnu_FileOpenXFGEFile.Text = "&Open .xfge file"
		'
		'mnu_FileSaveXFGEFile
		'
		Me.mnu_FileSaveXFGEFile.Image = My.Resources.Resources.Save_16x
		Me.mnu_FileSaveXFGEFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_FileSaveXFGEFile.Name = "mnu_FileSaveXFGEFile"
		Me.mnu_FileSaveXFGEFile.Size = New System.Drawing.Size(171, 22)
		Me.mnu_FileSaveXFGEFile.Text = "&Save .xfge file"
		'
		'mnu_FileSaveAsXFGEFile
		'
		Me.mnu_FileSaveAsXFGEFile.Image = My.Resources.Resources.SaveAs_16x
		Me.mnu_FileSaveAsXFGEFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_FileSaveAsXFGEFile.Name = "mnu_FileSaveAsXFGEFile"
		Me.mnu_FileSaveAsXFGEFile.Size = New System.Drawing.Size(171, 22)
		Me.mnu_FileSaveAsXFGEFile.Text = "S&ave .xfge file as ..."
		'
		'ts_FileMenuSeparator1
		'
		Me.ts_FileMenuSeparator1.Name = "ts_FileMenuSeparator1"
		Me.ts_FileMenuSeparator1.Size = New System.Drawing.Size(168, 6)
		'
		'mnu_FileSettings
		'
		Me.mnu_FileSettings.Image = My.Resources.Resources.Settings_512x512
		Me.mnu_FileSettings.Name = "mnu_FileSettings"
		Me.mnu_FileSettings.Size = New System.Drawing.Size(171, 22)
		Me.mnu_FileSettings.Text = "Settings"
		'
		'ts_FileMenuSeparator2
		'
		Me.ts_FileMenuSeparator2.Name = "ts_FileMenuSeparator2"
		Me.ts_FileMenuSeparator2.Size = New System.Drawing.Size(168, 6)
		'
		'mnu_FileCloseFGEditor
		'
		Me.mnu_FileCloseFGEditor.Image = My.Resources.Resources.Close_16x
		Me.mnu_FileCloseFGEditor.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_FileCloseFGEditor.Name = "mnu_FileCloseFGEditor"
		Me.mnu_FileCloseFGEditor.Size = New System.Drawing.Size(171, 22)
		Me.mnu_FileCloseFGEditor.Text = "&Close FG Editor"
		'
		'GenerateMenuStripItem
		'
		Me.GenerateMenuStripItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_GenPARFileDirect, Me.mnu_GenHEXFileDirect, Me.ts_GenerateMenuSeparator1, Me.mnu_GenPOLFile, Me.mnu_GenPARFileFromPOLFile, Me.mnu_GenHEXFileFromPARFile})
		Me.GenerateMenuStripItem.Name = "GenerateMenuStripItem"
		Me.GenerateMenuStripItem.Size = New System.Drawing.Size(66, 20)
		Me.GenerateMenuStripItem.Text = "&Generate"
		'
		'mnu_GenPARFileDirect
		'
		Me.mnu_GenPARFileDirect.Image = My.Resources.Resources.par_direct
		Me.mnu_GenPARFileDirect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_GenPARFileDirect.Name = "mnu_GenPARFileDirect"
		Me.mnu_GenPARFileDirect.Size = New System.Drawing.Size(241, 22)
		Me.mnu_GenPARFileDirect.Text = "FG parameter file direct (→ .par)"
		'
		'mnu_GenHEXFileDirect
		'
		Me.mnu_GenHEXFileDirect.Image = My.Resources.Resources.hex_direct
		Me.mnu_GenHEXFileDirect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_GenHEXFileDirect.Name = "mnu_GenHEXFileDirect"
		Me.mnu_GenHEXFileDirect.Size = New System.Drawing.Size(241, 22)
		Me.mnu_GenHEXFileDirect.Text = "FG Hex file direct (→ .hex)"
		'
		'ts_GenerateMenuSeparator1
		'
		Me.ts_GenerateMenuSeparator1.Name = "ts_GenerateMenuSeparator1"
		Me.ts_GenerateMenuSeparator1.Size = New System.Drawing.Size(238, 6)
		'
		'mnu_GenPOLFile
		'
		Me.mnu_GenPOLFile.Image = My.Resources.Resources.pol
		Me.mnu_GenPOLFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_GenPOLFile.Name = "mnu_GenPOLFile"
		Me.mnu_GenPOLFile.Size = New System.Drawing.Size(241, 22)
		Me.mnu_GenPOLFile.Text = "FG p&olynome file (→ .pol)"
		'
		'mnu_GenPARFileFromPOLFile
		'
		Me.mnu_GenPARFileFromPOLFile.Image = My.Resources.Resources.par
		Me.mnu_GenPARFileFromPOLFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_GenPARFileFromPOLFile.Name = "mnu_GenPARFileFromPOLFile"
		Me.mnu_GenPARFileFromPOLFile.Size = New System.Drawing.Size(241, 22)
		Me.mnu_GenPARFileFromPOLFile.Text = "FG p&arameter file (.pol → .par)"
		'
		'mnu_GenHEXFileFromPARFile
		'
		Me.mnu_GenHEXFileFromPARFile.Image = My.Resources.Resources.hex
		Me.mnu_GenHEXFileFromPARFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_GenHEXFileFromPARFile.Name = "mnu_GenHEXFileFromPARFile"
		Me.mnu_GenHEXFileFromPARFile.Size = New System.Drawing.Size(241, 22)
		Me.mnu_GenHEXFileFromPARFile.Text = "FG H&ex file (.par → .hex)"
		'
		'HelpMenuStripItem
		'
		Me.HelpMenuStripItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_HelpDocument, Me.mnu_HelpInfo})
		Me.HelpMenuStripItem.Name = "HelpMenuStripItem"
		Me.HelpMenuStripItem.Size = New System.Drawing.Size(44, 20)
		Me.HelpMenuStripItem.Text = "&Help"
		'
		'mnu_HelpDocument
		'
		Me.mnu_HelpDocument.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserManualENchmToolStripMenuItem, Me.UserManualENToolStripMenuItem, Me.UserManualDEToolStripMenuItem})
		Me.mnu_HelpDocument.Image = My.Resources.Resources.StatusHelp_16x
		Me.mnu_HelpDocument.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_HelpDocument.Name = "mnu_HelpDocument"
		Me.mnu_HelpDocument.Size = New System.Drawing.Size(130, 22)
		Me.mnu_HelpDocument.Text = "&Document"
		'
		'UserManualENchmToolStripMenuItem
		'
		Me.UserManualENchmToolStripMenuItem.Name = "UserManualENchmToolStripMenuItem"
		Me.UserManualENchmToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.UserManualENchmToolStripMenuItem.Text = "User manual (EN) .chm"
		'
		'UserManualENToolStripMenuItem
		'
		Me.UserManualENToolStripMenuItem.Name = "UserManualENToolStripMenuItem"
		Me.UserManualENToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.UserManualENToolStripMenuItem.Text = "User manual (EN) .pdf"
		'
		'UserManualDEToolStripMenuItem
		'
		Me.UserManualDEToolStripMenuItem.Name = "UserManualDEToolStripMenuItem"
		Me.UserManualDEToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
		Me.UserManualDEToolStripMenuItem.Text = "User manual (DE) .pdf"
		'
		'mnu_HelpInfo
		'
		Me.mnu_HelpInfo.Image = My.Resources.Resources.StatusInfoTip_16x
		Me.mnu_HelpInfo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.mnu_HelpInfo.Name = "mnu_HelpInfo"
		Me.mnu_HelpInfo.Size = New System.Drawing.Size(130, 22)
		Me.mnu_HelpInfo.Text = "&Info"
		'
		'ss_StatusStrip
		'
		Me.ss_StatusStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.ss_StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbl_CurrentlyOpenedXFGEFile, Me.lbl_CurrentlyOpenedCSVFile})
		Me.ss_StatusStrip.Location = New System.Drawing.Point(0, 669)
		Me.ss_StatusStrip.Name = "ss_StatusStrip"
		Me.ss_StatusStrip.Size = New System.Drawing.Size(1184, 22)
		Me.ss_StatusStrip.SizingGrip = false
		Me.ss_StatusStrip.TabIndex = 50
		'
		'lbl_CurrentlyOpenedXFGEFile
		'
		Me.lbl_CurrentlyOpenedXFGEFile.Name = "lbl_CurrentlyOpenedXFGEFile"
		Me.lbl_CurrentlyOpenedXFGEFile.Size = New System.Drawing.Size(77, 17)
		Me.lbl_CurrentlyOpenedXFGEFile.Text = "(XFGE): None"
		'
		'lbl_CurrentlyOpenedCSVFile
		'
		Me.lbl_CurrentlyOpenedCSVFile.Name = "lbl_CurrentlyOpenedCSVFile"
		Me.lbl_CurrentlyOpenedCSVFile.Size = New System.Drawing.Size(71, 17)
		Me.lbl_CurrentlyOpenedCSVFile.Text = "(CSV): None"
		'
		'lbl_Debug
		'
		Me.lbl_Debug.AutoSize = true
		Me.lbl_Debug.Location = New System.Drawing.Point(6, 390)
		Me.lbl_Debug.Name = "lbl_Debug"
		Me.lbl_Debug.Size = New System.Drawing.Size(42, 13)
		Me.lbl_Debug.TabIndex = 4
		Me.lbl_Debug.Text = "Debug:"
		Me.lbl_Debug.Visible = false
		'
		'lbl_Settings_Rect
		'
		Me.lbl_Settings_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lbl_Settings_Rect.Location = New System.Drawing.Point(1, 57)
		Me.lbl_Settings_Rect.Name = "lbl_Settings_Rect"
		Me.lbl_Settings_Rect.Size = New System.Drawing.Size(1182, 612)
		Me.lbl_Settings_Rect.TabIndex = 46
		'
		'lbl_Settings_Headline
		'
		Me.lbl_Settings_Headline.AutoSize = true
		Me.lbl_Settings_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lbl_Settings_Headline.Location = New System.Drawing.Point(4, 50)
		Me.lbl_Settings_Headline.Name = "lbl_Settings_Headline"
		Me.lbl_Settings_Headline.Size = New System.Drawing.Size(53, 13)
		Me.lbl_Settings_Headline.TabIndex = 47
		Me.lbl_Settings_Headline.Text = "Settings"
		'
		'ts_ToolStrip
		'
		Me.ts_ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_FileNewXFGEFile, Me.tsb_FileOpenXFGEFile, Me.tsb_FileSaveXFGEFile, Me.tsb_FileSaveAsXFGEFile, Me.ts_Separator1, Me.tsb_GenPARFileDirect, Me.tsb_GenHEXFileDirect, Me.ts_Separator2, Me.tsb_GenPOLFile, Me.tsb_GenPARFileFromPOLFIle, Me.tsb_GenHEXFileFromPARFile})
		Me.ts_ToolStrip.Location = New System.Drawing.Point(0, 24)
		Me.ts_ToolStrip.Name = "ts_ToolStrip"
		Me.ts_ToolStrip.Size = New System.Drawing.Size(1184, 25)
		Me.ts_ToolStrip.TabIndex = 51
		'
		'tsb_FileNewXFGEFile
		'
		Me.tsb_FileNewXFGEFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tsb_FileNewXFGEFile.Image = My.Resources.Resources.NewFile_16x
		Me.tsb_FileNewXFGEFile.Name = "tsb_FileNewXFGEFile"
		Me.tsb_FileNewXFGEFile.Size = New System.Drawing.Size(23, 22)
		Me.tsb_FileNewXFGEFile.ToolTipText = "Opens a new, empty .xfge file."
		'
		'tsb_FileOpenXFGEFile
		'
		Me.tsb_FileOpenXFGEFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tsb_FileOpenXFGEFile.Image = My.Resources.Resources.OpenFile_16x
		Me.tsb_FileOpenXFGEFile.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsb_FileOpenXFGEFile.Name = "tsb_FileOpenXFGEFile"
		Me.tsb_FileOpenXFGEFile.Size = New System.Drawing.Size(23, 22)
		Me.tsb_FileOpenXFGEFile.ToolTipText = "Allows opening an existing .xfge file."
		'
		'tsb_FileSaveXFGEFile
		'
		Me.tsb_FileSaveXFGEFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tsb_FileSaveXFGEFile.Image = My.Resources.Resources.Save_16x
		Me.tsb_FileSaveXFGEFile.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsb_FileSaveXFGEFile.Name = "tsb_FileSaveXFGEFile"
		Me.tsb_FileSaveXFGEFile.Size = New System.Drawing.Size(23, 22)
		Me.tsb_FileSaveXFGEFile.ToolTipText = "Allows you to save an open .xfge file."
		'
		'tsb_FileSaveAsXFGEFile
		'
		Me.tsb_FileSaveAsXFGEFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tsb_FileSaveAsXFGEFile.Image = My.Resources.Resources.SaveAs_16x
		Me.tsb_FileSaveAsXFGEFile.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsb_FileSaveAsXFGEFile.Name = "tsb_FileSaveAsXFGEFile"
		Me.tsb_FileSaveAsXFGEFile.Size = New System.Drawing.Size(23, 22)
		Me.tsb_FileSaveAsXFGEFile.ToolTipText = "Allows saving an open .xfge file with a new name."
		'
		'ts_Separator1
		'
		Me.ts_Separator1.Name = "ts_Separator1"
		Me.ts_Separator1.Size = New System.Drawing.Size(6, 25)
		'
		'tsb_GenPARFileDirect
		'
		Me.tsb_GenPARFileDirect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tsb_GenPARFileDirect.Image = My.Resources.Resources.par_direct
		Me.tsb_GenPARFileDirect.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsb_GenPARFileDirect.Name = "tsb_GenPARFileDirect"
		Me.tsb_GenPARFileDirect.Size = New System.Drawing.Size(23, 22)
		Me.tsb_GenPARFileDirect.Text = "ToolStripButton1"
		'
		'tsb_GenHEXFileDirect
		'
		Me.tsb_GenHEXFileDirect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tsb_GenHEXFileDirect.Image = My.Resources.Resources.hex_direct
		Me.tsb_GenHEXFileDirect.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsb_GenHEXFileDirect.Name = "tsb_GenHEXFileDirect"
		Me.tsb_GenHEXFileDirect.Size = New System.Drawing.Size(23, 22)
		Me.tsb_GenHEXFileDirect.ToolTipText = "Allows creating a .hex (Intel hex) file DIRECT from an open .xfge file."
		'
		'ts_Separator2
		'
		Me.ts_Separator2.Name = "ts_Separator2"
		Me.ts_Separator2.Size = New System.Drawing.Size(6, 25)
		'
		'tsb_GenPOLFile
		'
		Me.tsb_GenPOLFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tsb_GenPOLFile.Image = My.Resources.Resources.pol
		Me.tsb_GenPOLFile.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsb_GenPOLFile.Name = "tsb_GenPOLFile"
		Me.tsb_GenPOLFile.Size = New System.Drawing.Size(23, 22)
		Me.tsb_GenPOLFile.ToolTipText = "Allows creating a .pol (polynomials) file from an open .xfge configuration."
		'
		'tsb_GenPARFileFromPOLFIle
		'
		Me.tsb_GenPARFileFromPOLFIle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tsb_GenPARFileFromPOLFIle.Image = My.Resources.Resources.par
		Me.tsb_GenPARFileFromPOLFIle.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsb_GenPARFileFromPOLFIle.Name = "tsb_GenPARFileFromPOLFIle"
		Me.tsb_GenPARFileFromPOLFIle.Size = New System.Drawing.Size(23, 22)
		Me.tsb_GenPARFileFromPOLFIle.ToolTipText = "Allows creating a .par (parameter) file from a .pol (polynomial) file. "
		'
		'tsb_GenHEXFileFromPARFile
		'
		Me.tsb_GenHEXFileFromPARFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tsb_GenHEXFileFromPARFile.Image = My.Resources.Resources.hex
		Me.tsb_GenHEXFileFromPARFile.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsb_GenHEXFileFromPARFile.Name = "tsb_GenHEXFileFromPARFile"
		Me.tsb_GenHEXFileFromPARFile.Size = New System.Drawing.Size(23, 22)
		Me.tsb_GenHEXFileFromPARFile.ToolTipText = "Allows creating a .hex (Intel hex) file from a .par (parameter) file."
		'
		'lbl_Inductance_Rect
		'
		Me.lbl_Inductance_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lbl_Inductance_Rect.Location = New System.Drawing.Point(3, 13)
		Me.lbl_Inductance_Rect.Name = "lbl_Inductance_Rect"
		Me.lbl_Inductance_Rect.Size = New System.Drawing.Size(204, 564)
		Me.lbl_Inductance_Rect.TabIndex = 46
		'
		'lbl_Inductance_Headline
		'
		Me.lbl_Inductance_Headline.AutoSize = true
		Me.lbl_Inductance_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lbl_Inductance_Headline.Location = New System.Drawing.Point(6, 6)
		Me.lbl_Inductance_Headline.Name = "lbl_Inductance_Headline"
		Me.lbl_Inductance_Headline.Size = New System.Drawing.Size(90, 13)
		Me.lbl_Inductance_Headline.TabIndex = 47
		Me.lbl_Inductance_Headline.Text = "Inductance (L)"
		'
		'btn_Open_L
		'
		Me.btn_Open_L.Location = New System.Drawing.Point(4, 553)
		Me.btn_Open_L.Name = "btn_Open_L"
		Me.btn_Open_L.Size = New System.Drawing.Size(67, 22)
		Me.btn_Open_L.TabIndex = 53
		Me.btn_Open_L.Text = "Open"
		Me.btn_Open_L.UseVisualStyleBackColor = true
		'
		'btn_Save_L
		'
		Me.btn_Save_L.Location = New System.Drawing.Point(71, 553)
		Me.btn_Save_L.Name = "btn_Save_L"
		Me.btn_Save_L.Size = New System.Drawing.Size(68, 22)
		Me.btn_Save_L.TabIndex = 54
		Me.btn_Save_L.Text = "Save"
		Me.btn_Save_L.UseVisualStyleBackColor = true
		'
		'I
		'
		Me.I.Name = "I"
		'
		'L
		'
		Me.L.Name = "L"
		'
		'dgv_L
		'
		Me.dgv_L.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgv_L.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.dgv_L.Location = New System.Drawing.Point(5, 23)
		Me.dgv_L.Name = "dgv_L"
		Me.dgv_L.Size = New System.Drawing.Size(200, 501)
		Me.dgv_L.TabIndex = 55
		'
		'tbo_kdd
		'
		Me.tbo_kdd.Location = New System.Drawing.Point(104, 20)
		Me.tbo_kdd.Name = "tbo_kdd"
		Me.tbo_kdd.Size = New System.Drawing.Size(100, 20)
		Me.tbo_kdd.TabIndex = 56
		Me.tbo_kdd.Text = "1"
		Me.tbo_kdd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'tbo_kpp
		'
		Me.tbo_kpp.Location = New System.Drawing.Point(104, 41)
		Me.tbo_kpp.Name = "tbo_kpp"
		Me.tbo_kpp.Size = New System.Drawing.Size(100, 20)
		Me.tbo_kpp.TabIndex = 56
		Me.tbo_kpp.Text = "1"
		Me.tbo_kpp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lbl_kdd
		'
		Me.lbl_kdd.AutoSize = true
		Me.lbl_kdd.Location = New System.Drawing.Point(6, 23)
		Me.lbl_kdd.Name = "lbl_kdd"
		Me.lbl_kdd.Size = New System.Drawing.Size(28, 13)
		Me.lbl_kdd.TabIndex = 4
		Me.lbl_kdd.Text = "kdd:"
		'
		'lbl_kpp
		'
		Me.lbl_kpp.AutoSize = true
		Me.lbl_kpp.Location = New System.Drawing.Point(6, 44)
		Me.lbl_kpp.Name = "lbl_kpp"
		Me.lbl_kpp.Size = New System.Drawing.Size(28, 13)
		Me.lbl_kpp.TabIndex = 4
		Me.lbl_kpp.Text = "kpp:"
		'
		'lbl_GainFactors_Rect
		'
		Me.lbl_GainFactors_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lbl_GainFactors_Rect.Location = New System.Drawing.Point(3, 13)
		Me.lbl_GainFactors_Rect.Name = "lbl_GainFactors_Rect"
		Me.lbl_GainFactors_Rect.Size = New System.Drawing.Size(204, 52)
		Me.lbl_GainFactors_Rect.TabIndex = 46
		'
		'lbl_GainFactors_Headline
		'
		Me.lbl_GainFactors_Headline.AutoSize = true
		Me.lbl_GainFactors_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lbl_GainFactors_Headline.Location = New System.Drawing.Point(6, 6)
		Me.lbl_GainFactors_Headline.Name = "lbl_GainFactors_Headline"
		Me.lbl_GainFactors_Headline.Size = New System.Drawing.Size(97, 13)
		Me.lbl_GainFactors_Headline.TabIndex = 47
		Me.lbl_GainFactors_Headline.Text = "Gain factors (U)"
		'
		'btn_New_L
		'
		Me.btn_New_L.Location = New System.Drawing.Point(139, 553)
		Me.btn_New_L.Name = "btn_New_L"
		Me.btn_New_L.Size = New System.Drawing.Size(67, 22)
		Me.btn_New_L.TabIndex = 54
		Me.btn_New_L.Text = "New"
		Me.btn_New_L.UseVisualStyleBackColor = true
		'
		'cms_DataGridView
		'
		Me.cms_DataGridView.Name = "ContextMenuStrip"
		Me.cms_DataGridView.Size = New System.Drawing.Size(61, 4)
		'
		'lbl_PCASettings_Headline
		'
		Me.lbl_PCASettings_Headline.AutoSize = true
		Me.lbl_PCASettings_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lbl_PCASettings_Headline.Location = New System.Drawing.Point(6, 6)
		Me.lbl_PCASettings_Headline.Name = "lbl_PCASettings_Headline"
		Me.lbl_PCASettings_Headline.Size = New System.Drawing.Size(79, 13)
		Me.lbl_PCASettings_Headline.TabIndex = 58
		Me.lbl_PCASettings_Headline.Text = "PCA settings"
		'
		'lbl_PCASettings_Rect
		'
		Me.lbl_PCASettings_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lbl_PCASettings_Rect.Location = New System.Drawing.Point(3, 13)
		Me.lbl_PCASettings_Rect.Name = "lbl_PCASettings_Rect"
		Me.lbl_PCASettings_Rect.Size = New System.Drawing.Size(204, 94)
		Me.lbl_PCASettings_Rect.TabIndex = 57
		'
		'tc_Settings
		'
		Me.tc_Settings.Controls.Add(Me.tp_PCASettings)
		Me.tc_Settings.Controls.Add(Me.tp_SettingsU)
		Me.tc_Settings.Controls.Add(Me.tp_InductanceL)
		Me.tc_Settings.Controls.Add(Me.tp_Resolution)
		Me.tc_Settings.Location = New System.Drawing.Point(2, 63)
		Me.tc_Settings.Name = "tc_Settings"
		Me.tc_Settings.SelectedIndex = 0
		Me.tc_Settings.Size = New System.Drawing.Size(218, 605)
		Me.tc_Settings.TabIndex = 61
		'
		'tp_PCASettings
		'
		Me.tp_PCASettings.BackColor = System.Drawing.SystemColors.Control
		Me.tp_PCASettings.Controls.Add(Me.tbo_PCAUmax)
		Me.tp_PCASettings.Controls.Add(Me.lbl_PCAUmax_V)
		Me.tp_PCASettings.Controls.Add(Me.tbo_PCAImax)
		Me.tp_PCASettings.Controls.Add(Me.lbl_PCAUmax)
		Me.tp_PCASettings.Controls.Add(Me.lbl_PCAImax_A)
		Me.tp_PCASettings.Controls.Add(Me.lbl_PCAImax)
		Me.tp_PCASettings.Controls.Add(Me.lbl_Debug_Result2)
		Me.tp_PCASettings.Controls.Add(Me.lbl_ResolutionHint_Headline)
		Me.tp_PCASettings.Controls.Add(Me.lbl_ResolutionHint)
		Me.tp_PCASettings.Controls.Add(Me.lbl_ResolutionHint_Rect)
		Me.tp_PCASettings.Controls.Add(Me.pbx_TabPCA)
		Me.tp_PCASettings.Controls.Add(Me.lbl_Debug_Result1)
		Me.tp_PCASettings.Controls.Add(Me.lbl_Debug)
		Me.tp_PCASettings.Controls.Add(Me.chk_PCAPSUBipolar)
		Me.tp_PCASettings.Controls.Add(Me.lbl_PCASettings_Headline)
		Me.tp_PCASettings.Controls.Add(Me.lbl_PCASettings_Rect)
		Me.tp_PCASettings.Location = New System.Drawing.Point(4, 22)
		Me.tp_PCASettings.Name = "tp_PCASettings"
		Me.tp_PCASettings.Size = New System.Drawing.Size(210, 579)
		Me.tp_PCASettings.TabIndex = 2
		Me.tp_PCASettings.Text = "PCA"
		'
		'lbl_Debug_Result2
		'
		Me.lbl_Debug_Result2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lbl_Debug_Result2.Location = New System.Drawing.Point(9, 425)
		Me.lbl_Debug_Result2.Name = "lbl_Debug_Result2"
		Me.lbl_Debug_Result2.Size = New System.Drawing.Size(194, 22)
		Me.lbl_Debug_Result2.TabIndex = 69
		Me.lbl_Debug_Result2.Visible = false
		'
		'lbl_ResolutionHint_Headline
		'
		Me.lbl_ResolutionHint_Headline.AutoSize = true
		Me.lbl_ResolutionHint_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lbl_ResolutionHint_Headline.Location = New System.Drawing.Point(5, 112)
		Me.lbl_ResolutionHint_Headline.Name = "lbl_ResolutionHint_Headline"
		Me.lbl_ResolutionHint_Headline.Size = New System.Drawing.Size(30, 13)
		Me.lbl_ResolutionHint_Headline.TabIndex = 68
		Me.lbl_ResolutionHint_Headline.Text = "Hint"
		'
		'lbl_ResolutionHint
		'
		Me.lbl_ResolutionHint.Location = New System.Drawing.Point(5, 128)
		Me.lbl_ResolutionHint.Name = "lbl_ResolutionHint"
		Me.lbl_ResolutionHint.Size = New System.Drawing.Size(198, 80)
		Me.lbl_ResolutionHint.TabIndex = 66
		Me.lbl_ResolutionHint.Text = resources.GetString("lbl_ResolutionHint.Text")
		'
		'lbl_ResolutionHint_Rect
		'
		Me.lbl_ResolutionHint_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lbl_ResolutionHint_Rect.Location = New System.Drawing.Point(2, 119)
		Me.lbl_ResolutionHint_Rect.Name = "lbl_ResolutionHint_Rect"
		Me.lbl_ResolutionHint_Rect.Size = New System.Drawing.Size(204, 90)
		Me.lbl_ResolutionHint_Rect.TabIndex = 67
		'
		'pbx_TabPCA
		'
		Me.pbx_TabPCA.Image = My.Resources.Resources.FGE_Logo_204x79
		Me.pbx_TabPCA.Location = New System.Drawing.Point(3, 497)
		Me.pbx_TabPCA.Name = "pbx_TabPCA"
		Me.pbx_TabPCA.Size = New System.Drawing.Size(204, 79)
		Me.pbx_TabPCA.TabIndex = 65
		Me.pbx_TabPCA.TabStop = false
		'
		'chk_PCAPSUBipolar
		'
		Me.chk_PCAPSUBipolar.AutoSize = true
		Me.chk_PCAPSUBipolar.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chk_PCAPSUBipolar.Location = New System.Drawing.Point(6, 83)
		Me.chk_PCAPSUBipolar.Name = "chk_PCAPSUBipolar"
		Me.chk_PCAPSUBipolar.Size = New System.Drawing.Size(95, 17)
		Me.chk_PCAPSUBipolar.TabIndex = 61
		Me.chk_PCAPSUBipolar.Text = "PSU is bipolar:"
		Me.chk_PCAPSUBipolar.UseVisualStyleBackColor = true
		'
		'tp_SettingsU
		'
		Me.tp_SettingsU.BackColor = System.Drawing.SystemColors.Control
		Me.tp_SettingsU.Controls.Add(Me.lbl_Resistor_Headline)
		Me.tp_SettingsU.Controls.Add(Me.Label1)
		Me.tp_SettingsU.Controls.Add(Me.pbx_TabGainFactors)
		Me.tp_SettingsU.Controls.Add(Me.lbl_R)
		Me.tp_SettingsU.Controls.Add(Me.lbl_GainFactorsHint_Headline)
		Me.tp_SettingsU.Controls.Add(Me.tbo_R)
		Me.tp_SettingsU.Controls.Add(Me.lbl_GainFactorsHint)
		Me.tp_SettingsU.Controls.Add(Me.lbl_GainFactorsHint_Rect)
		Me.tp_SettingsU.Controls.Add(Me.tbo_kdd)
		Me.tp_SettingsU.Controls.Add(Me.lbl_kdd)
		Me.tp_SettingsU.Controls.Add(Me.lbl_kpp)
		Me.tp_SettingsU.Controls.Add(Me.lbl_GainFactors_Headline)
		Me.tp_SettingsU.Controls.Add(Me.tbo_kpp)
		Me.tp_SettingsU.Controls.Add(Me.lbl_GainFactors_Rect)
		Me.tp_SettingsU.Controls.Add(Me.Label4)
		Me.tp_SettingsU.Location = New System.Drawing.Point(4, 22)
		Me.tp_SettingsU.Name = "tp_SettingsU"
		Me.tp_SettingsU.Padding = New System.Windows.Forms.Padding(3)
		Me.tp_SettingsU.Size = New System.Drawing.Size(210, 579)
		Me.tp_SettingsU.TabIndex = 1
		Me.tp_SettingsU.Text = "Settings (U)"
		'
		'lbl_Resistor_Headline
		'
		Me.lbl_Resistor_Headline.AutoSize = true
		Me.lbl_Resistor_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lbl_Resistor_Headline.Location = New System.Drawing.Point(6, 67)
		Me.lbl_Resistor_Headline.Name = "lbl_Resistor_Headline"
		Me.lbl_Resistor_Headline.Size = New System.Drawing.Size(74, 13)
		Me.lbl_Resistor_Headline.TabIndex = 71
		Me.lbl_Resistor_Headline.Text = "Resistor (U)"
		'
		'Label1
		'
		Me.Label1.AutoSize = true
		Me.Label1.Location = New System.Drawing.Point(175, 86)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(29, 13)
		Me.Label1.TabIndex = 69
		Me.Label1.Text = "Ohm"
		'
		'pbx_TabGainFactors
		'
		Me.pbx_TabGainFactors.Image = My.Resources.Resources.FGE_Logo_204x79
		Me.pbx_TabGainFactors.Location = New System.Drawing.Point(3, 497)
		Me.pbx_TabGainFactors.Name = "pbx_TabGainFactors"
		Me.pbx_TabGainFactors.Size = New System.Drawing.Size(204, 79)
		Me.pbx_TabGainFactors.TabIndex = 66
		Me.pbx_TabGainFactors.TabStop = false
		'
		'lbl_R
		'
		Me.lbl_R.AutoSize = true
		Me.lbl_R.Location = New System.Drawing.Point(6, 86)
		Me.lbl_R.Name = "lbl_R"
		Me.lbl_R.Size = New System.Drawing.Size(15, 13)
		Me.lbl_R.TabIndex = 68
		Me.lbl_R.Text = "R"
		'
		'lbl_GainFactorsHint_Headline
		'
		Me.lbl_GainFactorsHint_Headline.AutoSize = true
		Me.lbl_GainFactorsHint_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lbl_GainFactorsHint_Headline.Location = New System.Drawing.Point(6, 120)
		Me.lbl_GainFactorsHint_Headline.Name = "lbl_GainFactorsHint_Headline"
		Me.lbl_GainFactorsHint_Headline.Size = New System.Drawing.Size(30, 13)
		Me.lbl_GainFactorsHint_Headline.TabIndex = 59
		Me.lbl_GainFactorsHint_Headline.Text = "Hint"
		'
		'tbo_R
		'
		Me.tbo_R.Location = New System.Drawing.Point(104, 83)
		Me.tbo_R.Name = "tbo_R"
		Me.tbo_R.Size = New System.Drawing.Size(70, 20)
		Me.tbo_R.TabIndex = 67
		Me.tbo_R.Text = "0,1"
		Me.tbo_R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lbl_GainFactorsHint
		'
		Me.lbl_GainFactorsHint.Location = New System.Drawing.Point(6, 136)
		Me.lbl_GainFactorsHint.Name = "lbl_GainFactorsHint"
		Me.lbl_GainFactorsHint.Size = New System.Drawing.Size(198, 28)
		Me.lbl_GainFactorsHint.TabIndex = 57
		Me.lbl_GainFactorsHint.Text = "To calculate [U] it is necessary to create a table on the tab page [Inductance]."
		'
		'lbl_GainFactorsHint_Rect
		'
		Me.lbl_GainFactorsHint_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lbl_GainFactorsHint_Rect.Location = New System.Drawing.Point(3, 127)
		Me.lbl_GainFactorsHint_Rect.Name = "lbl_GainFactorsHint_Rect"
		Me.lbl_GainFactorsHint_Rect.Size = New System.Drawing.Size(204, 38)
		Me.lbl_GainFactorsHint_Rect.TabIndex = 58
		'
		'Label4
		'
		Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label4.Location = New System.Drawing.Point(3, 74)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(204, 34)
		Me.Label4.TabIndex = 70
		'
		'tp_InductanceL
		'
		Me.tp_InductanceL.BackColor = System.Drawing.SystemColors.Control
		Me.tp_InductanceL.Controls.Add(Me.chk_UsePolynomialInstead)
		Me.tp_InductanceL.Controls.Add(Me.dgv_L)
		Me.tp_InductanceL.Controls.Add(Me.lbl_Inductance_Headline)
		Me.tp_InductanceL.Controls.Add(Me.btn_New_L)
		Me.tp_InductanceL.Controls.Add(Me.btn_Open_L)
		Me.tp_InductanceL.Controls.Add(Me.btn_Save_L)
		Me.tp_InductanceL.Controls.Add(Me.lbl_Inductance_Rect)
		Me.tp_InductanceL.Location = New System.Drawing.Point(4, 22)
		Me.tp_InductanceL.Name = "tp_InductanceL"
		Me.tp_InductanceL.Size = New System.Drawing.Size(210, 579)
		Me.tp_InductanceL.TabIndex = 3
		Me.tp_InductanceL.Text = "Inductance (L)"
		'
		'chk_UsePolynomialInstead
		'
		Me.chk_UsePolynomialInstead.AutoSize = true
		Me.chk_UsePolynomialInstead.Location = New System.Drawing.Point(6, 530)
		Me.chk_UsePolynomialInstead.Name = "chk_UsePolynomialInstead"
		Me.chk_UsePolynomialInstead.Size = New System.Drawing.Size(152, 17)
		Me.chk_UsePolynomialInstead.TabIndex = 56
		Me.chk_UsePolynomialInstead.Text = "Use the polynomial instead"
		Me.chk_UsePolynomialInstead.UseVisualStyleBackColor = true
		'
		'tp_Resolution
		'
		Me.tp_Resolution.BackColor = System.Drawing.SystemColors.Control
		Me.tp_Resolution.Controls.Add(Me.lbl_StepWidthDependingOnSimulation_Unit)
		Me.tp_Resolution.Controls.Add(Me.lbl_MaximumPolynomialTimeDurationInSeconds_Unit)
		Me.tp_Resolution.Controls.Add(Me.lbl_MaximumPolynomialTimeDurationInSeconds_Result)
		Me.tp_Resolution.Controls.Add(Me.chk_StayInGridDuringSimulation)
		Me.tp_Resolution.Controls.Add(Me.pbx_TabResolution)
		Me.tp_Resolution.Controls.Add(Me.lbl_Hint)
		Me.tp_Resolution.Controls.Add(Me.lbl_TimeDifferenceBetweenTwoOutputPoints)
		Me.tp_Resolution.Controls.Add(Me.lbl_FGOutputFrequencyOfTheFG)
		Me.tp_Resolution.Controls.Add(Me.cbo_FGMaximumIntervalLengthInMilliSeconds)
		Me.tp_Resolution.Controls.Add(Me.cbo_TimeIntervalForSimulation)
		Me.tp_Resolution.Controls.Add(Me.cbo_FGOutputFrequency)
		Me.tp_Resolution.Controls.Add(Me.lbl_FGMaxIntervalLengthInMilliSeconds)
		Me.tp_Resolution.Controls.Add(Me.lbl_MaximumPolynomialTimeDurationInSeconds)
		Me.tp_Resolution.Controls.Add(Me.lbl_ResolutionSimulation_Headline)
		Me.tp_Resolution.Controls.Add(Me.lbl_ResolutionFGOutput_Headline)
		Me.tp_Resolution.Controls.Add(Me.lbl_ResolutionSimulation_Rect)
		Me.tp_Resolution.Controls.Add(Me.lbl_ResolutionFGOutput_Rect)
		Me.tp_Resolution.Location = New System.Drawing.Point(4, 22)
		Me.tp_Resolution.Name = "tp_Resolution"
		Me.tp_Resolution.Padding = New System.Windows.Forms.Padding(3)
		Me.tp_Resolution.Size = New System.Drawing.Size(210, 579)
		Me.tp_Resolution.TabIndex = 0
		Me.tp_Resolution.Text = "Resolution"
		'
		'lbl_StepWidthDependingOnSimulation_Unit
		'
		Me.lbl_StepWidthDependingOnSimulation_Unit.AutoSize = true
		Me.lbl_StepWidthDependingOnSimulation_Unit.Location = New System.Drawing.Point(141, 227)
		Me.lbl_StepWidthDependingOnSimulation_Unit.Name = "lbl_StepWidthDependingOnSimulation_Unit"
		Me.lbl_StepWidthDependingOnSimulation_Unit.Size = New System.Drawing.Size(20, 13)
		Me.lbl_StepWidthDependingOnSimulation_Unit.TabIndex = 70
		Me.lbl_StepWidthDependingOnSimulation_Unit.Text = "ms"
		'
		'lbl_MaximumPolynomialTimeDurationInSeconds_Unit
		'
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Unit.AutoSize = true
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Unit.Location = New System.Drawing.Point(132, 139)
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Unit.Name = "lbl_MaximumPolynomialTimeDurationInSeconds_Unit"
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Unit.Size = New System.Drawing.Size(12, 13)
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Unit.TabIndex = 70
		Me.lbl_MaximumPolynomialTimeDurationInSeconds_Unit.Text = "s"
		'
		'chk_StayInGridDuringSimulation
		'
		Me.chk_StayInGridDuringSimulation.AutoSize = true
		Me.chk_StayInGridDuringSimulation.Location = New System.Drawing.Point(9, 299)
		Me.chk_StayInGridDuringSimulation.Name = "chk_StayInGridDuringSimulation"
		Me.chk_StayInGridDuringSimulation.Size = New System.Drawing.Size(180, 17)
		Me.chk_StayInGridDuringSimulation.TabIndex = 62
		Me.chk_StayInGridDuringSimulation.Text = "Stay in the grid during simulation."
		Me.chk_StayInGridDuringSimulation.UseVisualStyleBackColor = true
		'
		'pbx_TabResolution
		'
		Me.pbx_TabResolution.Image = My.Resources.Resources.FGE_Logo_204x79
		Me.pbx_TabResolution.Location = New System.Drawing.Point(3, 497)
		Me.pbx_TabResolution.Name = "pbx_TabResolution"
		Me.pbx_TabResolution.Size = New System.Drawing.Size(204, 79)
		Me.pbx_TabResolution.TabIndex = 66
		Me.pbx_TabResolution.TabStop = false
		'
		'lbl_Hint
		'
		Me.lbl_Hint.Location = New System.Drawing.Point(6, 244)
		Me.lbl_Hint.Name = "lbl_Hint"
		Me.lbl_Hint.Size = New System.Drawing.Size(196, 52)
		Me.lbl_Hint.TabIndex = 4
		Me.lbl_Hint.Text = "This duration is used in the (tabular) presentation of the simulation result."& Global.Microsoft.VisualBasic.ChrW(13)& Global.Microsoft.VisualBasic.ChrW(10)& "Ensure that this time interval i"& _ 
	"s shorter than the smallest wave segment."
		'
		'lbl_TimeDifferenceBetweenTwoOutputPoints
		'
		Me.lbl_TimeDifferenceBetweenTwoOutputPoints.Location = New System.Drawing.Point(6, 188)
		Me.lbl_TimeDifferenceBetweenTwoOutputPoints.Name = "lbl_TimeDifferenceBetweenTwoOutputPoints"
		Me.lbl_TimeDifferenceBetweenTwoOutputPoints.Size = New System.Drawing.Size(173, 29)
		Me.lbl_TimeDifferenceBetweenTwoOutputPoints.TabIndex = 4
		Me.lbl_TimeDifferenceBetweenTwoOutputPoints.Text = "Time difference between two output points"
		'
		'cbo_TimeIntervalForSimulation
		'
		Me.cbo_TimeIntervalForSimulation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbo_TimeIntervalForSimulation.FormattingEnabled = true
		Me.cbo_TimeIntervalForSimulation.Location = New System.Drawing.Point(9, 219)
		Me.cbo_TimeIntervalForSimulation.Name = "cbo_TimeIntervalForSimulation"
		Me.cbo_TimeIntervalForSimulation.Size = New System.Drawing.Size(130, 21)
		Me.cbo_TimeIntervalForSimulation.TabIndex = 3
		'
		'lbl_ResolutionSimulation_Headline
		'
		Me.lbl_ResolutionSimulation_Headline.AutoSize = true
		Me.lbl_ResolutionSimulation_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lbl_ResolutionSimulation_Headline.Location = New System.Drawing.Point(6, 171)
		Me.lbl_ResolutionSimulation_Headline.Name = "lbl_ResolutionSimulation_Headline"
		Me.lbl_ResolutionSimulation_Headline.Size = New System.Drawing.Size(177, 13)
		Me.lbl_ResolutionSimulation_Headline.TabIndex = 47
		Me.lbl_ResolutionSimulation_Headline.Text = "Resolution (for simulation only"
		'
		'lbl_ResolutionSimulation_Rect
		'
		Me.lbl_ResolutionSimulation_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lbl_ResolutionSimulation_Rect.Location = New System.Drawing.Point(3, 178)
		Me.lbl_ResolutionSimulation_Rect.Name = "lbl_ResolutionSimulation_Rect"
		Me.lbl_ResolutionSimulation_Rect.Size = New System.Drawing.Size(204, 140)
		Me.lbl_ResolutionSimulation_Rect.TabIndex = 46
		'
		'btn_CalculateCompleteWaveform
		'
		Me.btn_CalculateCompleteWaveform.BackColor = System.Drawing.Color.LightGreen
		Me.btn_CalculateCompleteWaveform.Image = My.Resources.Resources.Refresh_16x
		Me.btn_CalculateCompleteWaveform.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btn_CalculateCompleteWaveform.Location = New System.Drawing.Point(1029, 609)
		Me.btn_CalculateCompleteWaveform.Name = "btn_CalculateCompleteWaveform"
		Me.btn_CalculateCompleteWaveform.Size = New System.Drawing.Size(145, 59)
		Me.btn_CalculateCompleteWaveform.TabIndex = 1
		Me.btn_CalculateCompleteWaveform.Text = "Calculate"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"complete"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"waveform"
		Me.btn_CalculateCompleteWaveform.UseVisualStyleBackColor = false
		'
		'btn_RemoveTabPage
		'
		Me.btn_RemoveTabPage.Image = My.Resources.Resources.Remove_thin_10x_16x
		Me.btn_RemoveTabPage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btn_RemoveTabPage.Location = New System.Drawing.Point(1024, 113)
		Me.btn_RemoveTabPage.Name = "btn_RemoveTabPage"
		Me.btn_RemoveTabPage.Size = New System.Drawing.Size(150, 23)
		Me.btn_RemoveTabPage.TabIndex = 10
		Me.btn_RemoveTabPage.Text = "Remove TapPage"
		Me.btn_RemoveTabPage.UseVisualStyleBackColor = true
		'
		'btn_AddTabPage
		'
		Me.btn_AddTabPage.Image = My.Resources.Resources.Add_thin_10x_16x
		Me.btn_AddTabPage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btn_AddTabPage.Location = New System.Drawing.Point(1024, 83)
		Me.btn_AddTabPage.Name = "btn_AddTabPage"
		Me.btn_AddTabPage.Size = New System.Drawing.Size(150, 23)
		Me.btn_AddTabPage.TabIndex = 10
		Me.btn_AddTabPage.Text = "Add TapPage"
		Me.btn_AddTabPage.UseVisualStyleBackColor = true
		'
		'chk_ShowDataGridViewNextToWaveeform
		'
		Me.chk_ShowDataGridViewNextToWaveeform.Location = New System.Drawing.Point(1030, 579)
		Me.chk_ShowDataGridViewNextToWaveeform.Name = "chk_ShowDataGridViewNextToWaveeform"
		Me.chk_ShowDataGridViewNextToWaveeform.Size = New System.Drawing.Size(145, 30)
		Me.chk_ShowDataGridViewNextToWaveeform.TabIndex = 61
		Me.chk_ShowDataGridViewNextToWaveeform.Text = "Show DataGridView next to Waveform"
		Me.chk_ShowDataGridViewNextToWaveeform.UseVisualStyleBackColor = true
		'
		'tbo_PCAImax
		'
		Me.tbo_PCAImax.Location = New System.Drawing.Point(89, 28)
		Me.tbo_PCAImax.Name = "tbo_PCAImax"
		Me.tbo_PCAImax.Size = New System.Drawing.Size(100, 20)
		Me.tbo_PCAImax.TabIndex = 72
		Me.tbo_PCAImax.Text = "10"
		Me.tbo_PCAImax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lbl_PCAImax_A
		'
		Me.lbl_PCAImax_A.AutoSize = true
		Me.lbl_PCAImax_A.Location = New System.Drawing.Point(192, 31)
		Me.lbl_PCAImax_A.Name = "lbl_PCAImax_A"
		Me.lbl_PCAImax_A.Size = New System.Drawing.Size(14, 13)
		Me.lbl_PCAImax_A.TabIndex = 70
		Me.lbl_PCAImax_A.Text = "A"
		'
		'lbl_PCAImax
		'
		Me.lbl_PCAImax.AutoSize = true
		Me.lbl_PCAImax.Location = New System.Drawing.Point(6, 31)
		Me.lbl_PCAImax.Name = "lbl_PCAImax"
		Me.lbl_PCAImax.Size = New System.Drawing.Size(32, 13)
		Me.lbl_PCAImax.TabIndex = 71
		Me.lbl_PCAImax.Text = "Imax:"
		'
		'lbl_PCAUmax
		'
		Me.lbl_PCAUmax.AutoSize = true
		Me.lbl_PCAUmax.Location = New System.Drawing.Point(6, 57)
		Me.lbl_PCAUmax.Name = "lbl_PCAUmax"
		Me.lbl_PCAUmax.Size = New System.Drawing.Size(37, 13)
		Me.lbl_PCAUmax.TabIndex = 71
		Me.lbl_PCAUmax.Text = "Umax:"
		'
		'lbl_PCAUmax_V
		'
		Me.lbl_PCAUmax_V.AutoSize = true
		Me.lbl_PCAUmax_V.Location = New System.Drawing.Point(192, 57)
		Me.lbl_PCAUmax_V.Name = "lbl_PCAUmax_V"
		Me.lbl_PCAUmax_V.Size = New System.Drawing.Size(14, 13)
		Me.lbl_PCAUmax_V.TabIndex = 70
		Me.lbl_PCAUmax_V.Text = "V"
		'
		'tbo_PCAUmax
		'
		Me.tbo_PCAUmax.Location = New System.Drawing.Point(89, 54)
		Me.tbo_PCAUmax.Name = "tbo_PCAUmax"
		Me.tbo_PCAUmax.Size = New System.Drawing.Size(100, 20)
		Me.tbo_PCAUmax.TabIndex = 72
		Me.tbo_PCAUmax.Text = "10"
		Me.tbo_PCAUmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'frm_FGEditor
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1184, 691)
		Me.Controls.Add(Me.btn_CalculateCompleteWaveform)
		Me.Controls.Add(Me.btn_RemoveTabPage)
		Me.Controls.Add(Me.btn_MoveTabPageLeft)
		Me.Controls.Add(Me.tc_Settings)
		Me.Controls.Add(Me.ts_ToolStrip)
		Me.Controls.Add(Me.ss_StatusStrip)
		Me.Controls.Add(Me.chk_ShowDataGridViewNextToWaveeform)
		Me.Controls.Add(Me.lbl_Settings_Headline)
		Me.Controls.Add(Me.btn_MoveTabPageRight)
		Me.Controls.Add(Me.btn_AddTabPage)
		Me.Controls.Add(Me.tc_WaveformSegments)
		Me.Controls.Add(Me.ms_MenuStrip)
		Me.Controls.Add(Me.lbl_Settings_Rect)
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.MainMenuStrip = Me.ms_MenuStrip
		Me.Name = "frm_FGEditor"
		Me.ms_MenuStrip.ResumeLayout(false)
		Me.ms_MenuStrip.PerformLayout
		Me.ss_StatusStrip.ResumeLayout(false)
		Me.ss_StatusStrip.PerformLayout
		Me.ts_ToolStrip.ResumeLayout(false)
		Me.ts_ToolStrip.PerformLayout
		CType(Me.dgv_L,System.ComponentModel.ISupportInitialize).EndInit
		Me.tc_Settings.ResumeLayout(false)
		Me.tp_PCASettings.ResumeLayout(false)
		Me.tp_PCASettings.PerformLayout
		CType(Me.pbx_TabPCA,System.ComponentModel.ISupportInitialize).EndInit
		Me.tp_SettingsU.ResumeLayout(false)
		Me.tp_SettingsU.PerformLayout
		CType(Me.pbx_TabGainFactors,System.ComponentModel.ISupportInitialize).EndInit
		Me.tp_InductanceL.ResumeLayout(false)
		Me.tp_InductanceL.PerformLayout
		Me.tp_Resolution.ResumeLayout(false)
		Me.tp_Resolution.PerformLayout
		CType(Me.pbx_TabResolution,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)
		Me.PerformLayout

	End Sub

End Class
