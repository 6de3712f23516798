' Sets up the function-generator editor form when it loads, tracks unsaved changes with an
' asterisk in the window title, and derives timing values from three combo boxes, then pushes them
' into every entry of lstTabPages. Load runs a fixed order: hide the extra conversion tools, copy
' the sig2dig helper into a per-user folder, force German culture, initialise data table, grid,
' controls and combos, then attach one shared change handler. That handler colours the changed
' control and marks the tab page and form title. FormClosing reads the title asterisk to offer
' saving. Changes to interval length, output frequency, the stay-in-grid checkbox or the settings
' event recompute the maximum polynomial duration and step width.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports ShowMessage

Partial Public Class frm_FGEditor
    Inherits System.Windows.Forms.Form

#Region "frmFGEditor Events which are raised in other Forms"
#Region "frm_ZGraphResults"
#End Region
#Region "frm_Settings"
    ''' <summary>
    ''' Raised by the settings form; shows or hides the extra generate buttons and menu items, then
    ''' stores the choice.
    ''' </summary>
    Private Sub evt_frmSettings_To_frmFGEditor_ActivateMoreConversionOptions(ByVal sender As Object, ByVal e As MyGenericEventArgs) Handles frm_Settings_evts.evt_frmSettings_To_frmFGEditor_ActivateMoreConversionOptions
        ActivateOrDeactivateMoreConversionOptions(e.bBooleanArg)
        bActivateMoreConversionOptions = e.bBooleanArg
    End Sub
    ''' <summary>
    ''' The flag is stored first because the recomputation copies it into every tab page as
    ''' pbLDeterminationInTheMiddle.
    ''' </summary>
    Private Sub evt_frmSettings_To_frmFGEditor_LDeterminationInTheMiddle(ByVal sender As Object, ByVal e As MyGenericEventArgs) Handles frm_Settings_evts.evt_frmSettings_To_frmFGEditor_LDeterminationInTheMiddle
        bLDeterminationInTheMiddle = e.bBooleanArg
        cbo_FGx_SelectedIndexChanged(sender, e) ' Variable bLDeterminationInTheMiddle has been changed
    End Sub
    ''' <summary>
    ''' Only stores the flag; nothing in this code reads it.
    ''' </summary>
    Private Sub evt_frmSettings_To_frmFGEditor_VerboseWhileRunningSig2Dig(ByVal sender As Object, ByVal e As MyGenericEventArgs) Handles frm_Settings_evts.evt_frmSettings_To_frmFGEditor_VerboseWhileRunningSig2Dig
        bVerboseWhileRunningSig2Dig = e.bBooleanArg
    End Sub
#End Region
#Region "frm_ILPolynomial"
#End Region
#End Region


    ' #####################################################################################
    ' ######################### LoadThisForm.
    ' #####################################################################################
    Private Sub LoadThisForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The extra conversion tools start hidden here without consulting
        ' bActivateMoreConversionOptions; only the settings event shows them.
        ActivateOrDeactivateMoreConversionOptions(False)
        CopySig2DigIntoSpecialFolder()
        Culture_Init()
        DataTable_L_Init()
        DataGridView_L_Init()
        AllControls_Init()
        ' Runs before AddCommonHandlers, so picking the default entries does not colour the combos
        ' or mark the form as changed.
        ComboBoxes_Init()
        AddCommonHandlers()
        ' The calculate button starts disabled and is enabled only when a change adds the title
        ' asterisk.
        EnableDisable_btn_CalculateCompleteWaveform(False)
        EnableDisable_btn_xxTabPagexx()
    End Sub
    Private Sub Init_ToolTip()
        tt_ToolTip.SetToolTip(cbo_FGMaximumIntervalLengthInMilliSeconds, "")
    End Sub
    Private Sub ActivateOrDeactivateMoreConversionOptions(b As Boolean)
        tsb_GenHEXFileDirect.Visible = b
        ts_Separator2.Visible = b
        tsb_GenPOLFile.Visible = b
        tsb_GenPARFileFromPOLFIle.Visible = b
        tsb_GenHEXFileFromPARFile.Visible = b

        mnu_GenHEXFileDirect.Visible = b
        ts_GenerateMenuSeparator1.Visible = b
        mnu_GenPOLFile.Visible = b
        mnu_GenPARFileFromPOLFile.Visible = b
        mnu_GenHEXFileFromPARFile.Visible = b
    End Sub
    ''' <summary>
    ''' Deletes any earlier copy of the helper in the per-user folder, then copies it from a Tools
    ''' folder two levels above the startup path. For example, StartupPath C:\App\bin\Debug gives
    ''' the source C:\App\Tools\sig2dig_ExpandedVisualCode.exe. The field sSig2DigFilePathAndName is
    ''' set only when the copy succeeds.
    ''' </summary>
    Private Sub CopySig2DigIntoSpecialFolder()
        ' create a special folder in %LocalAppData%\0_ixtador_executables, delete sig2dig_ExpandedVisualCode.exe if it already exists there and copy the new file from the
        ' Tools folder to the special folder in %LocalAppData%\0_ixtador_executables
        If Not Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\0_ixtador_executables") Then
            My.Computer.FileSystem.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\0_ixtador_executables")
        End If
        Dim sSig2DigFilePathAndName As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\0_ixtador_executables\sig2dig_ExpandedVisualCode.exe"
        ' The old file is removed first because CopyFile without the overwrite argument throws if
        ' the target already exists.
        If File.Exists(sSig2DigFilePathAndName) Then
            My.Computer.FileSystem.DeleteFile(sSig2DigFilePathAndName) ' deleting the existing .exe file in special folder
        End If
        Dim sSig2DigFilePathAndNameSource As String = Application.StartupPath
        ' Each GetDirectoryName call climbs one folder, so these two steps move from the startup
        ' folder to its grandparent.
        sSig2DigFilePathAndNameSource = Path.GetDirectoryName(sSig2DigFilePathAndNameSource)
        sSig2DigFilePathAndNameSource = Path.GetDirectoryName(sSig2DigFilePathAndNameSource)
        sSig2DigFilePathAndNameSource = Path.Combine(sSig2DigFilePathAndNameSource, "Tools")
        sSig2DigFilePathAndNameSource = Path.Combine(sSig2DigFilePathAndNameSource, "sig2dig_ExpandedVisualCode.exe")
        If File.Exists(sSig2DigFilePathAndNameSource) Then
            My.Computer.FileSystem.CopyFile(sSig2DigFilePathAndNameSource, sSig2DigFilePathAndName)
            Me.sSig2DigFilePathAndName = sSig2DigFilePathAndName
        Else
            ' By this point any earlier copy has already been deleted, so no helper remains in the
            ' per-user folder.
            ShowMsg(
                "Unfortunately, the auxiliary file [sig2dig_ExpandedVisualCode.exe] cannot be found in the" & vbCrLf &
                "[" & sSig2DigFilePathAndNameSource & "] directory." & vbCrLf &
                "The FGEditor will not be able to create stimulus files for function generators.",
                    "Missing file",
                    ShowMsgImage.Err, ShowMsgButtons.OK, ShowMsgDefaultButton.Button3, "",
                    "Microsoft Sans Serif", 8)
        End If
    End Sub

    Private Sub Culture_Init()
        ' Switches to German culture unless it is already de-DE; because of this, the combo values
        ' below are parsed with InvariantCulture, otherwise "0.25" would not be read with a
        ' decimal point.
        If Not CultureInfo.CurrentCulture.Name.Equals("de-DE") Then
            My.Application.ChangeCulture("de")
        End If
    End Sub
    Private Sub FGEditor_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Set only once the form is shown, so change events fired during Load never add the title
        ' asterisk.
        bFormCompletelyLoaded = True
    End Sub
    Private Sub CloseThisForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim dlgResult As DialogResult
        ' Only a user-initiated close asks about saving; every other close reason passes through
        ' without a prompt.
        Select Case e.CloseReason
            Case CloseReason.WindowsShutDown

            Case CloseReason.MdiFormClosing

            Case CloseReason.UserClosing
                ' NOTIFY USER THAT THERE ARE CHANGES IN .XFGE FILE THAT ARE NOT SAVED
                If Me.Text.IndexOf("*") >= 0 Then
                    dlgResult = ShowMsg("Save changes in .xfge file before closing?", "Click YES to continue saving," & vbCrLf &
                        "Click NO to continue without saving. " & vbCrLf &
                        "Click CANCEL to abort", ShowMsgImage.Question, ShowMsgButtons.YesNoCancel, ShowMsgDefaultButton.Button3, "Save before closing",
                            "Microsoft Sans Serif", 8)
                    If dlgResult = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    Else
                        If dlgResult = Windows.Forms.DialogResult.Yes Then
                            ' A failed or aborted Save keeps the form open so the changes are not
                            ' lost.
                            If Not Save() Then
                                e.Cancel = True
                            End If
                        End If
                    End If
                End If
                If Not e.Cancel Then
                    ' Handlers are detached only when the close goes ahead, so a cancelled close
                    ' keeps change tracking active.
                    RemoveCommonHandlers()
                End If
            Case CloseReason.TaskManagerClosing

            Case CloseReason.FormOwnerClosing

            Case CloseReason.ApplicationExitCall

        End Select
    End Sub
    ''' <summary>
    ''' Both interval lists hold the same eight values in milliseconds. The defaults are 1 ms for
    ''' the simulation interval (index 2), 32 ms for the maximum interval (index 7) and 1MHz for the
    ''' output frequency.
    ''' </summary>
    Private Sub ComboBoxes_Init()
        cbo_TimeIntervalForSimulation.Items.Clear()
        cbo_TimeIntervalForSimulation.Items.Add("0.25")
        cbo_TimeIntervalForSimulation.Items.Add("0.5")
        cbo_TimeIntervalForSimulation.Items.Add("1")
        cbo_TimeIntervalForSimulation.Items.Add("2")
        cbo_TimeIntervalForSimulation.Items.Add("4")
        cbo_TimeIntervalForSimulation.Items.Add("8")
        cbo_TimeIntervalForSimulation.Items.Add("16")
        cbo_TimeIntervalForSimulation.Items.Add("32")
        cbo_TimeIntervalForSimulation.SelectedIndex = 2
        cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Clear()
        cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Add("0.25")
        cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Add("0.5")
        cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Add("1")
        cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Add("2")
        cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Add("4")
        cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Add("8")
        cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Add("16")
        cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Add("32")
        ' This fires cbo_FGx_SelectedIndexChanged, which returns at once because the frequency
        ' list is still empty.
        cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndex = 7
        cbo_FGOutputFrequency.Items.Add("125kHz")
        cbo_FGOutputFrequency.Items.Add("250kHz")
        cbo_FGOutputFrequency.Items.Add("500kHz")
        cbo_FGOutputFrequency.Items.Add("1MHz")
        ' Now both lists are filled, so the recomputation runs: with maximum index 7 the
        ' simulation list is rebuilt with all eight entries and keeps index 2.
        cbo_FGOutputFrequency.SelectedIndex = 3
    End Sub
    ''' <summary>
    ''' Covers only controls placed directly on the form and those placed directly on a tab page of
    ''' a TabControl that sits directly on the form; controls nested in other containers get no
    ''' handler.
    ''' </summary>
    Private Sub AddCommonHandlers()
        ' assigns a common handler to each control which can be found on the form
        For Each c As Control In Me.Controls
            If TypeOf c Is TextBox Then
                AddHandler c.TextChanged, AddressOf ControlContentOrIndexChanged
            End If
            If TypeOf c Is ComboBox Then
                AddHandler CType(c, ComboBox).SelectedIndexChanged, AddressOf ControlContentOrIndexChanged
            End If
            If TypeOf c Is CheckBox Then
                AddHandler CType(c, CheckBox).CheckedChanged, AddressOf ControlContentOrIndexChanged
            End If
            If TypeOf c Is TabControl Then
                For Each c1 As Control In c.Controls
                    If TypeOf c1 Is TabPage Then
                        ' Items are typed as Object, so each TypeOf test decides which event gets
                        ' the handler.
                        For Each cTabPage As Object In c1.Controls
                            If TypeOf cTabPage Is TextBox Then
                                AddHandler CType(cTabPage, TextBox).TextChanged, AddressOf ControlContentOrIndexChanged
                            End If
                            If TypeOf cTabPage Is ComboBox Then
                                AddHandler CType(cTabPage, ComboBox).SelectedIndexChanged, AddressOf ControlContentOrIndexChanged
                            End If
                            If TypeOf cTabPage Is CheckBox Then
                                AddHandler CType(cTabPage, CheckBox).CheckedChanged, AddressOf ControlContentOrIndexChanged
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Walks the same control set as AddCommonHandlers, so every handler added there is removed
    ''' here.
    ''' </summary>
    Private Sub RemoveCommonHandlers()
        ' removes a common handler from each control that can be found on the form for e.g. TextChanged and SelectedIndexChanged
        For Each c As Control In Me.Controls
            If TypeOf c Is TextBox Then
                RemoveHandler c.TextChanged, AddressOf ControlContentOrIndexChanged
            End If
            If TypeOf c Is ComboBox Then
                RemoveHandler CType(c, ComboBox).SelectedIndexChanged, AddressOf ControlContentOrIndexChanged
            End If
            If TypeOf c Is CheckBox Then
                RemoveHandler CType(c, CheckBox).CheckedChanged, AddressOf ControlContentOrIndexChanged
            End If
            If TypeOf c Is TabControl Then
                For Each c1 As Control In c.Controls
                    If TypeOf c1 Is TabPage Then
                        For Each cTabPage As Object In c1.Controls
                            If TypeOf cTabPage Is TextBox Then
                                RemoveHandler CType(cTabPage, TextBox).TextChanged, AddressOf ControlContentOrIndexChanged
                            End If
                            If TypeOf cTabPage Is ComboBox Then
                                RemoveHandler CType(cTabPage, ComboBox).SelectedIndexChanged, AddressOf ControlContentOrIndexChanged
                            End If
                            If TypeOf cTabPage Is CheckBox Then
                                RemoveHandler CType(cTabPage, CheckBox).CheckedChanged, AddressOf ControlContentOrIndexChanged
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shared change handler: tints text and combo boxes (checkboxes keep their colour), marks the
    ''' parent tab page if there is one, then marks the form title.
    ''' </summary>
    Private Sub ControlContentOrIndexChanged(sender As Object, e As EventArgs)
        If TypeOf sender Is Control Then ' The color of a textbox or combobox withOut a tabpage
            Dim ctrlChanged As Control
            ctrlChanged = CType(sender, Control)
            If Not TypeOf ctrlChanged Is CheckBox Then
                ctrlChanged.BackColor = Color.LightSalmon
            End If

            If TypeOf ctrlChanged.Parent Is TabPage Then ' The color of a textbox or combobox in a tabpage
                SetRemoveAsteriskInTabPageTitel(ctrlChanged.Parent, New MyGenericEventArgs(True, 0, 0, "", Nothing))
            End If

            ' The title is changed only when SetRemoveAsteriskInFormTitel's loading flags allow
            ' it.
            SetRemoveAsteriskInFormTitel(ctrlChanged, New MyGenericEventArgs(True, 0, 0, "", Nothing))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the simulation interval list, derives the maximum polynomial duration and step
    ''' width, and copies them with the two flags into every tab page entry.
    ''' </summary>
    Private Sub cbo_FGx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndexChanged,
        cbo_FGOutputFrequency.SelectedIndexChanged
        ' wenn man den Wert, der mit dem Parameter 6.10. Interval nicht kleiner als 6.9. Sampling Rate ist,
        ' dann soll der Parameter 6.9 automatisch auf den Wert des Parameters 6.10 gesetzt werden.
        If Not (cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Count > 0 And cbo_FGOutputFrequency.Items.Count > 0) Then Return
        Dim iFGMaximumIntervalLengthInMilliSeconds As Integer
        Dim iTimeIntervalForSimulation As Integer
        iFGMaximumIntervalLengthInMilliSeconds = cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndex
        iTimeIntervalForSimulation = cbo_TimeIntervalForSimulation.SelectedIndex
        cbo_TimeIntervalForSimulation.Items.Clear()
        ' The simulation list is cut to the entries up to the selected maximum, so the simulation
        ' interval can never exceed it. For example, with maximum index 4 ("4") and a previous
        ' simulation index 6, the list becomes 0.25 to 4 and the selection is clamped to index 4.
        For i As Integer = 0 To iFGMaximumIntervalLengthInMilliSeconds
            cbo_TimeIntervalForSimulation.Items.Add(cbo_FGMaximumIntervalLengthInMilliSeconds.Items.Item(i))
        Next
        If iTimeIntervalForSimulation > iFGMaximumIntervalLengthInMilliSeconds Then
            cbo_TimeIntervalForSimulation.SelectedIndex = iFGMaximumIntervalLengthInMilliSeconds
        Else
            cbo_TimeIntervalForSimulation.SelectedIndex = iTimeIntervalForSimulation ' legt fest, wie lange der Strom für die Simulation dauert  
        End If


        Dim szFGOutputFrequency As String
        ' Keeps only the digits: "125kHz" gives "125", "1MHz" gives "1". A multi-digit result is
        ' treated as kHz and gets "000" (125000), a single digit as MHz and gets "000000"
        ' (1000000).
        szFGOutputFrequency = Regex.Replace(cbo_FGOutputFrequency.SelectedItem.ToString(), "[^\d]+", "")
        If szFGOutputFrequency.Length > 1 Then
            szFGOutputFrequency &= "000"
        Else
            szFGOutputFrequency &= "000000"
        End If

        Dim dMaxIntervalLengthInMilliSeconds As Double
        dMaxIntervalLengthInMilliSeconds = Double.Parse(cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedItem.ToString(), CultureInfo.InvariantCulture)
        ' For 32 ms at 1MHz: 2047 * 32 * 1000 / 1000000 = 65.504; at 125kHz the same interval
        ' gives 524.032.
        dMaximumPolynomialTimeDurationInSeconds = 2047 * dMaxIntervalLengthInMilliSeconds * 1000 / Convert.ToInt64(szFGOutputFrequency)

        ' Converts the selected milliseconds to seconds, for example "1" becomes 0.001.
        dStepWidthDependingOnTimeIntervalForSimulationInSeconds =
            Double.Parse(cbo_TimeIntervalForSimulation.SelectedItem.ToString(), CultureInfo.InvariantCulture) / 1000
        dFGMaxIntervalLengthInMilliSeconds =
            Double.Parse(cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedItem.ToString(), CultureInfo.InvariantCulture)
        ' Every tab page entry receives the same values, so all segments use one set of timing
        ' parameters.
        For iIndexOf_lstTabPages As Integer = 0 To lstTabPages.Count - 1
            lstTabPages(iIndexOf_lstTabPages).pdMaximumPolynomialTimeDurationInSeconds = dMaximumPolynomialTimeDurationInSeconds
            lstTabPages(iIndexOf_lstTabPages).pdStepWidthDependingOnTimeIntervalForSimulationInSeconds = dStepWidthDependingOnTimeIntervalForSimulationInSeconds
            lstTabPages(iIndexOf_lstTabPages).pdMaxIntervalLengthInMilliSeconds = dFGMaxIntervalLengthInMilliSeconds
            lstTabPages(iIndexOf_lstTabPages).pbStayInGridDuringSimulation = chk_StayInGridDuringSimulation.Checked
            lstTabPages(iIndexOf_lstTabPages).pbLDeterminationInTheMiddle = bLDeterminationInTheMiddle
        Next
        ' ToString uses the current German culture, so the label shows a decimal comma, for
        ' example 65,504.
        lbl_MaximumPolynomialTimeDurationInSeconds_Result.Text = dMaximumPolynomialTimeDurationInSeconds.ToString
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires only for user selections, not for the programmatic changes
    ''' made during the rebuild.
    ''' </summary>
    Private Sub cbo_TimeIntervalForSimulation_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbo_TimeIntervalForSimulation.SelectionChangeCommitted
        Dim iFGMaximumIntervalLengthInMilliSeconds As Integer
        iFGMaximumIntervalLengthInMilliSeconds = cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndex
        ' The list is already limited by the rebuild; this clamp keeps the index within the
        ' selected maximum as well.
        If cbo_TimeIntervalForSimulation.SelectedIndex > iFGMaximumIntervalLengthInMilliSeconds Then
            cbo_TimeIntervalForSimulation.SelectedIndex = iFGMaximumIntervalLengthInMilliSeconds
        End If
        ' Only the step width is recomputed here; the maximum duration does not depend on the
        ' simulation interval.
        dStepWidthDependingOnTimeIntervalForSimulationInSeconds =
            Double.Parse(cbo_TimeIntervalForSimulation.SelectedItem.ToString(), CultureInfo.InvariantCulture) / 1000
        For iIndexOf_lstTabPages As Integer = 0 To lstTabPages.Count - 1
            lstTabPages(iIndexOf_lstTabPages).pdStepWidthDependingOnTimeIntervalForSimulationInSeconds =
                dStepWidthDependingOnTimeIntervalForSimulationInSeconds
        Next
    End Sub
    Private Sub chk_StayInGridDuringSimulation_CheckedChanged(ByVal sender As Object, e As EventArgs) Handles chk_StayInGridDuringSimulation.CheckedChanged
        ' Reruns the full recomputation so the new checkbox state reaches every tab page as
        ' pbStayInGridDuringSimulation.
        cbo_FGx_SelectedIndexChanged(sender, e)
    End Sub
    Private Sub EnableDisable_btn_CalculateCompleteWaveform(bEnable As Boolean)
        ' With no tab pages the button stays disabled whatever is requested; green or salmon then
        ' mirrors the final enabled state.
        If Me.tc_WaveformSegments.TabPages.Count = 0 Then
            btn_CalculateCompleteWaveform.Enabled = False
        Else
            btn_CalculateCompleteWaveform.Enabled = bEnable
        End If
        If btn_CalculateCompleteWaveform.Enabled Then
            btn_CalculateCompleteWaveform.BackColor = Color.LightGreen
        Else
            btn_CalculateCompleteWaveform.BackColor = Color.Salmon
        End If
    End Sub
    Private Sub EnableDisable_btn_xxTabPagexx()
        ' Removing or moving a tab page makes sense only when at least one exists.
        If Me.tc_WaveformSegments.TabPages.Count > 0 Then
            btn_RemoveTabPage.Enabled = True
            btn_MoveTabPageLeft.Enabled = True
            btn_MoveTabPageRight.Enabled = True
        Else
            btn_RemoveTabPage.Enabled = False
            btn_MoveTabPageLeft.Enabled = False
            btn_MoveTabPageRight.Enabled = False
        End If
    End Sub
    ' #####################################################################################

    Private Sub SetRemoveAsteriskInFormTitel(sender As Object, e As MyGenericEventArgs)
        ' Acts only after the form is shown, while no file is loading and no control
        ' initialisation is running. Adding the asterisk also enables the calculate button;
        ' removing it only strips a leading asterisk and leaves the button as it is.
        If bFormCompletelyLoaded = True And bCurrentlyLoadingFile = False And bInitAllControls = False Then
            If e.bBooleanArg Then
                If Text.IndexOf("*") < 0 Then
                    Text = "*" & Text
                End If
                EnableDisable_btn_CalculateCompleteWaveform(True)
            Else
                If Text.IndexOf("*") = 0 Then
                    Text = Text.Remove(0, 1)
                End If
            End If
        End If
    End Sub
    ' #####################################################################################
End Class
