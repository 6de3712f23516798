Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class frm_FGEditor
    Inherits System.Windows.Forms.Form

    Private Sub btn_CalculateCompleteWaveform_Click(sender As Object, e As EventArgs) Handles btn_CalculateCompleteWaveform.Click
        Dim dpXn As Double = 0.0  'the time for inialization of the first waveform segment must be zero
        ' The starting amplitude comes from the first segment, which requires at least one entry
        ' in lstTabPages.
        Dim dpYA As Double = lstTabPages.Item(0).pdYAFromPreviousWaveformSegement 'initialize by default the y axis for inialization of the first waveform segment by I/A = current iA_max
        Dim dtSingleCalculationOuput_Trace As New DataTable

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        InitDataTableCalculatedResults() 'reint the global datatable dtCalculatedResults
        ' One results window is reused across calculations. A new one is created only after the
        ' previous one has been closed.
        If frm_ZGraphResults_evts Is Nothing Then
            frm_ZGraphResults_evts = New frm_ZGraphResults With {
                .Text = "Calculation results",
                .Name = "frm_ZGraphResults"
            }
            frm_ZGraphResults_evts.Show()
        End If

        For i As Integer = 0 To lstTabPages.Count - 1
            ' The page number is the text after "TabPage" in the control's Name, e.g. a Name
            ' ending in "TabPage12" gives 12. That text must be digits only or Convert.ToInt32
            ' throws. It can differ from the list position i, and both are passed on below.
            Dim iTabPageIndex As Integer = Convert.ToInt32((lstTabPages(i).Name).Substring((lstTabPages(i).Name).IndexOf("TabPage") + 7))
            frm_ZGraphResults_evts.UnbindDataGridViewFromDataTable(iTabPageIndex)
            'update the calculated time and amplitude to dpXn and dpYA
            lstTabPages(i).pdXnFromPreviousWaveformSegment = dpXn
            ' Each segment starts at the end time and amplitude of the previous one. For i = 0
            ' these are time 0 and the first segment's own starting amplitude.
            lstTabPages(i).pdYAFromPreviousWaveformSegement = dpYA
            ' Text that does not parse leaves pdR at 0. Parsing uses the current culture, the same
            ' one CStr uses for the defaults in AllControls_Init.
            Double.TryParse(tbo_R.Text, lstTabPages(i).pdR)
            'update the dtL datatable containing the data points of the I/L ratio table 
            If dtL.Rows.Count > 1 Then
                ' With one row or none, the segment keeps whatever pdt_L it already had. Otherwise
                ' every segment refers to the same dtL instance.
                lstTabPages(i).pdt_L = dtL
            End If

            If tplCoefficientsAndExponents IsNot Nothing AndAlso tplCoefficientsAndExponents.Item1.Count > 0 Then
                lstTabPages(i).plstPolynomialCoefficients = tplCoefficientsAndExponents
            End If
            ' tbo_kdd feeds pdKdd and tbo_kpp feeds pdKpp. Unparsable text gives 0.
            Double.TryParse(tbo_kdd.Text, lstTabPages(i).pdKdd)
            Double.TryParse(tbo_kpp.Text, lstTabPages(i).pdKpp)

            dtSingleCalculationOuput_Trace = lstTabPages(i).StartCalculation(Me, EventArgs.Empty)

            'if for the iterated waveform segment no output trace is available e.g. an empty waveform segment with no input parameters, then stop the calculation
            If dtSingleCalculationOuput_Trace.Rows.Count = 0 Then
                ' Leaving here skips everything after the loop: the graph is not refilled, the
                ' cycle time is not set and the calculate button stays enabled. The rows of
                ' earlier segments remain in dtCalculatedResults.
                Exit Sub
            End If
            If chk_ShowDataGridViewNextToWaveeform.Checked Then
                'pouplate the corresponding datagridview to the same datatable instance i.e. dtSingleCalculationOuput_Trace
                frm_ZGraphResults_evts.PopulateDataGridView(i, iTabPageIndex, dtSingleCalculationOuput_Trace, "No data")
            End If
            ' Segment rows accumulate in segment order in dtCalculatedResults, which
            ' InitDataTableCalculatedResults emptied above.
            dtCalculatedResults.Merge(dtSingleCalculationOuput_Trace)
            'override both parameters because sequential calculation support
            dpXn = lstTabPages(i).pdXnAfterCalculation
            ' The end values of this segment become the start values of the next one.
            dpYA = lstTabPages(i).pdYnAfterCalculation
        Next
        frm_ZGraphResults_evts.Show()
        frm_ZGraphResults_evts.BringToFront()

        'populate the zgc with the traces from the global datatable dtCalculatedResults
        frm_ZGraphResults_evts.ZGC_FillMeasurementTraces(dtCalculatedResults)

        'set the value for the complete cycle time property
        frm_ZGraphResults_evts.ps_CompleteCycleTime = dpXn.ToString()

        ' The button stays disabled until the results window is closed. Its FormClosed handler
        ' enables it again.
        EnableDisable_btn_CalculateCompleteWaveform(False)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub frm_ZGraphResults_evts_FormClosed(sender As Object, e As EventArgs) Handles frm_ZGraphResults_evts.FormClosed
        ' Clearing the reference makes the next calculation create a new results window instead of
        ' reusing the closed one.
        frm_ZGraphResults_evts = Nothing
        EnableDisable_btn_CalculateCompleteWaveform(True)
    End Sub
    Private Sub mnu_FileNewXFGEFile_Click(sender As Object, e As EventArgs) Handles mnu_FileNewXFGEFile.Click, tsb_FileNewXFGEFile.Click
        Dim bContinue As Boolean = True
        'save current changes before...only if the file was already read before e.g. by a prevoius click on "Open XML file"
        If Me.Text.Contains("*") Then
            Dim dlgResults As DialogResult = ShowMessage.ShowMessage.ShowMsg("Save changes before?", "", ShowMessage.ShowMsgImage.Question, ShowMessage.ShowMsgButtons.YesNoCancel, ShowMessage.ShowMsgDefaultButton.Button2, "Save changes", "Microsoft Sans Serif", 8)
            If dlgResults = DialogResult.Yes Then
                'if the previous calculation config was saved successfully then continue else cancel
                bContinue = Me.Save
            ElseIf dlgResults = DialogResult.Cancel Then
                Exit Sub
            End If
        End If

        If bContinue Then
            AllControls_Init()
            'unset the  file path and name variable
            sXFGEFilePathAndName = String.Empty
            'ask to keep or remove the currently opened I/L table if it was already open
            If dtL.Rows.Count > 1 Then
                If ShowMessage.ShowMessage.ShowMsg("Should the currently opened [Inductance (L)] table be retained?", "Click YES to retain," & vbCrLf & "Click NO to remove it.", ShowMessage.ShowMsgImage.Question, ShowMessage.ShowMsgButtons.YesNo, ShowMessage.ShowMsgDefaultButton.Button3, "Retain table", "Microsoft Sans Serif", 8) = DialogResult.No Then
                    'clear dtl table containing the current from of the iL table
                    dtL.Rows.Clear()
                    ' The path is cleared together with the rows so no stale table file stays
                    ' attached.
                    sCSVFilePathAndName = String.Empty
                End If
            End If
        End If
    End Sub
    Private Sub mnu_FileOpenXFGEFile_Click(sender As Object, e As EventArgs) Handles mnu_FileOpenXFGEFile.Click, tsb_FileOpenXFGEFile.Click
        'save current changes before
        Dim dgOpenXFGEFile As OpenFileDialog = New OpenFileDialog
        Dim bContinue As Boolean = True
        bOpeningXFGE_File = True
        If Me.Text.Contains("*") Then
            Dim dlgResults As DialogResult = ShowMessage.ShowMessage.ShowMsg("Save changes before?", "", ShowMessage.ShowMsgImage.Question, ShowMessage.ShowMsgButtons.YesNoCancel, ShowMessage.ShowMsgDefaultButton.Button2, "Save changes", "Microsoft Sans Serif", 8)
            If dlgResults = DialogResult.Yes Then
                'if the previous calculation config was saved successfully then continue else cancel
                bContinue = Me.Save
            ElseIf dlgResults = DialogResult.Cancel Then
                bOpeningXFGE_File = False
                Exit Sub
            End If
        End If
        If bContinue Then
            dgOpenXFGEFile.InitialDirectory = SetGetXFGEFilePathMaybeGenerateFolder()
            dgOpenXFGEFile.Filter = "XML FG editor files (*.xfge)|*.xfge|(*.XFGE)|*.XFGE|all files (*.*)|*.*"
            dgOpenXFGEFile.FileName = ".XFGE"
            If dgOpenXFGEFile.ShowDialog(Me) = DialogResult.OK Then
                sXFGEFilePathAndName = dgOpenXFGEFile.FileName
                ' Only the last four characters are compared, case-insensitively. A file picked
                ' through "all files" with another extension is ignored without a message.
                If "XFGE" = sXFGEFilePathAndName.Substring(sXFGEFilePathAndName.Length - 4).ToUpper Then
                    ' Controls are reset before loading, so a load that fails part-way leaves the
                    ' partly read file in the editor.
                    AllControls_Init()
                    If Open_XFGEFile() Then
                        ' The new title has no asterisk, so a freshly loaded file counts as
                        ' unchanged.
                        Me.Text = Path.GetFileName(sXFGEFilePathAndName)
                        'display the currently open XFGE file in the toolstrip
                        lbl_CurrentlyOpenedXFGEFile.Text = "(XFGE): " & sXFGEFilePathAndName
                    End If
                End If
            End If
        End If
        bOpeningXFGE_File = False
    End Sub
    Private Function SetGetXFGEFilePathMaybeGenerateFolder() As String
        Dim sFolder As String
        If sXFGEFilePathAndName = String.Empty Then
            ' With no path set, the field itself is overwritten with the default folder under My
            ' Documents. Later calls return that folder because it has no .xfge ending, and
            ' Open_XFGEFile finds no file there.
            sXFGEFilePathAndName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            sXFGEFilePathAndName = System.IO.Path.Combine(sXFGEFilePathAndName, "PowerConfigAdvanced\FGEditor\XFGEFiles")
            'VB.Net only: create the PowerConfig folder if does not exist in the Windows My Documents folder 
            If Not System.IO.Directory.Exists(sXFGEFilePathAndName) Then
                ' CreateDirectory also creates the missing PowerConfigAdvanced and FGEditor
                ' parents.
                System.IO.Directory.CreateDirectory(sXFGEFilePathAndName)
            End If
            sFolder = sXFGEFilePathAndName
            'if sXFGEFilePathAndName is a file then extract only the path else return the folder   
        ElseIf sXFGEFilePathAndName.ToLower.EndsWith(".xfge") Then
            ' For a file path such as C:\x\y.xfge, the dialog starts in C:\x.
            sFolder = Path.GetDirectoryName(sXFGEFilePathAndName)
        Else
            sFolder = sXFGEFilePathAndName
        End If
        Return sFolder
    End Function
    Private Function SetGetPOLFilePathMaybeGenerateFolder() As String
        Dim sFolder As String
        If sPOLFilePathAndName = String.Empty Then
            ' Same rules as SetGetXFGEFilePathMaybeGenerateFolder, applied to sPOLFilePathAndName,
            ' the POLFiles folder and the .pol ending.
            sPOLFilePathAndName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            sPOLFilePathAndName = System.IO.Path.Combine(sPOLFilePathAndName, "PowerConfigAdvanced\FGEditor\POLFiles")
            'VB.Net only: create the PowerConfig folder if does not exist in the Windows My Documents folder 
            If Not System.IO.Directory.Exists(sPOLFilePathAndName) Then
                System.IO.Directory.CreateDirectory(sPOLFilePathAndName)
            End If
            sFolder = sPOLFilePathAndName
            'if sPOLFilePathAndName is a file then extract only the path else return the folder   
        ElseIf sPOLFilePathAndName.ToLower.EndsWith(".pol") Then
            sFolder = Path.GetDirectoryName(sPOLFilePathAndName)
        Else
            sFolder = sPOLFilePathAndName
        End If
        Return sFolder
    End Function
    Private Function SetGetHEXFilePathMaybeGenerateFolder() As String
        Dim sFolder As String
        If sHEXFilePathAndName = String.Empty Then
            ' Same rules as SetGetXFGEFilePathMaybeGenerateFolder, applied to sHEXFilePathAndName,
            ' the HEXFiles folder and the .hex ending.
            sHEXFilePathAndName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            sHEXFilePathAndName = System.IO.Path.Combine(sHEXFilePathAndName, "PowerConfigAdvanced\FGEditor\HEXFiles")
            'VB.Net only: create the PowerConfig folder if does not exist in the Windows My Documents folder 
            If Not System.IO.Directory.Exists(sHEXFilePathAndName) Then
                System.IO.Directory.CreateDirectory(sHEXFilePathAndName)
            End If
            sFolder = sHEXFilePathAndName
            'if sHEXFilePathAndName is a file then extract only the path else return the folder   
        ElseIf sHEXFilePathAndName.ToLower.EndsWith(".hex") Then
            sFolder = Path.GetDirectoryName(sHEXFilePathAndName)
        Else
            sFolder = sHEXFilePathAndName
        End If
        Return sFolder
    End Function
    Private Function SetGetPARFilePathMaybeGenerateFolder() As String
        Dim sFolder As String
        If sPARFilePathAndName = String.Empty Then
            ' Same rules as SetGetXFGEFilePathMaybeGenerateFolder, applied to sPARFilePathAndName,
            ' the PARFiles folder and the .par ending.
            sPARFilePathAndName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            sPARFilePathAndName = System.IO.Path.Combine(sPARFilePathAndName, "PowerConfigAdvanced\FGEditor\PARFiles")
            'VB.Net only: create the PowerConfig folder if does not exist in the Windows My Documents folder 
            If Not System.IO.Directory.Exists(sPARFilePathAndName) Then
                System.IO.Directory.CreateDirectory(sPARFilePathAndName)
            End If
            sFolder = sPARFilePathAndName
            'if sPARFilePathAndName is a file then extract only the path else return the folder   
        ElseIf sPARFilePathAndName.ToLower.EndsWith(".par") Then
            sFolder = Path.GetDirectoryName(sPARFilePathAndName)
        Else
            sFolder = sPARFilePathAndName
        End If
        Return sFolder
    End Function
    Private Sub mnu_FileSaveXFGEFile_Click(sender As Object, e As EventArgs) Handles mnu_FileSaveXFGEFile.Click, tsb_FileSaveXFGEFile.Click
        Save()
    End Sub
    Private Sub mnu_FileSaveAsXFGEFile_Click(sender As Object, e As EventArgs) Handles mnu_FileSaveAsXFGEFile.Click, tsb_FileSaveAsXFGEFile.Click
        SaveAs()
    End Sub
    Private Sub AllControls_Init()
        ' Raised for the whole reset and lowered at its end.
        bInitAllControls = True
        Cursor.Current = Cursors.WaitCursor
        If Not frm_ZGraphResults_evts Is Nothing Then
            ' Closing raises FormClosed, which sets frm_ZGraphResults_evts to Nothing and enables
            ' the calculate button again.
            frm_ZGraphResults_evts.Close()
        End If
        ' Only direct children of the form are reset. Controls inside containers such as the tab
        ' pages are not reached by this loop.
        For Each ctrl As Control In Me.Controls
            If TypeOf (ctrl) Is TextBox Then
                ctrl.Text = String.Empty
                ctrl.BackColor = Color.White
            End If
            If TypeOf (ctrl) Is ComboBox Then
                ctrl.BackColor = Color.White
            End If
        Next
        'remove all tabpages except one
        For i As Integer = 0 To tc_WaveformSegments.TabCount - 1
            btn_RemoveTabPage_Click(Me, EventArgs.Empty)
        Next
        dtCalculatedResults.Clear()

        Me.Text = "FG (File) Editor " & sVersion
        lbl_CurrentlyOpenedXFGEFile.Text = "(XFGE): None"
        lbl_CurrentlyOpenedCSVFile.Text = "(CSV): None"

        tbo_kpp.Text = CStr(1)
        tbo_kpp.BackColor = Color.White
        tbo_kdd.Text = CStr(1)
        tbo_kdd.BackColor = Color.White
        ' CStr formats with the current culture, e.g. "0,1" under a German culture, and the
        ' Double.TryParse calls in the calculation read it back the same way.
        tbo_R.Text = CStr(0.1)
        tbo_R.BackColor = Color.White
        tbo_PCAImax.Text = CStr(10)
        tbo_PCAImax.BackColor = Color.White
        tbo_PCAUmax.Text = CStr(10)
        tbo_PCAUmax.BackColor = Color.White
        chk_PCAPSUBipolar.Checked = True
        chk_StayInGridDuringSimulation.Checked = False

        For Each ctrlTabPage As TabPage In tc_Settings.Controls
            SetRemoveAsteriskInTabPageTitel(ctrlTabPage, New MyGenericEventArgs(False, 0, 0.0, String.Empty, Nothing))
        Next
        Cursor.Current = Cursors.Default
        bInitAllControls = False
    End Sub
    Private Function Open_XFGEFile() As Boolean
        Dim xmlDoc As XmlReader
        Dim strXMLReaderCurrentElementValue As String = String.Empty
        Dim myIXmlLineInfo As IXmlLineInfo = Nothing
        Dim strCurrentTabPageName As String = String.Empty
        Dim strCurrentUCFGEditorName As String = String.Empty
        Dim strCurrentSubControlTabPageName As String = String.Empty
        Dim iXmlElementCounter As Integer = 0
        Dim bFileRefToRatioTableGiven As Boolean = False
        Dim bLoadFileOK As Boolean = False  'returns True if the file could be opened and read until it ends

        ' When the field holds only a folder path, this test is False and the missing-file message
        ' is shown.
        If File.Exists(sXFGEFilePathAndName) Then
            Cursor.Current = Cursors.WaitCursor
            bCurrentlyLoadingFile = True
            xmlDoc = XmlReader.Create(sXFGEFilePathAndName)
            Try
                With xmlDoc
                    Do While (Not .EOF)

                        'read elemnt wise
                        .Read()
                        myIXmlLineInfo = CType(xmlDoc, IXmlLineInfo)
                        'Read returns False when there are no more nodes
                        strXMLReaderCurrentElementValue = .Name
                        If .NodeType = XmlNodeType.Element Then
                            'count the read XML elements
                            iXmlElementCounter += 1
                            If (strXMLReaderCurrentElementValue.Length > 0) Then
                                'with is usefull for reading elements of different types: integer, double, ... string is default
                                With xmlDoc
                                    If (strXMLReaderCurrentElementValue.StartsWith("TabPage_TabPage")) Then
                                        ' All non-digits are removed, so "TabPage_TabPage12"
                                        ' yields "12". Digits anywhere in the name are joined, and
                                        ' this string is the page number handed to AddTabPage.
                                        strCurrentTabPageName = System.Text.RegularExpressions.Regex.Replace(strXMLReaderCurrentElementValue, "[^\d]+", String.Empty)
                                        AddTabPage(strCurrentTabPageName)
                                    ElseIf (strXMLReaderCurrentElementValue.StartsWith("uc_FGEditor")) Then
                                        'First check whether the added tab page contains already a usercontrol. If yes keep using the existing i.e. add all its values to the control, else perform the following lines for the current read element in xml 
                                        If (lstTabPages.Item(tc_WaveformSegments.TabCount - 1).Name) = strXMLReaderCurrentElementValue Then
                                            lstTabPages.Item(tc_WaveformSegments.TabCount - 1).pbCurrentlyLoadingFile = True
                                            'add all parameters to the control until the end element of the FGEditor control has been reached
                                            strCurrentUCFGEditorName = System.Text.RegularExpressions.Regex.Replace(strXMLReaderCurrentElementValue, "[^\d]+", String.Empty)
                                        End If
                                    ElseIf (strXMLReaderCurrentElementValue.StartsWith("Control")) Then
                                        'extract the control (textbox, combobox, checkbox...) which element should be populated with the element's value e.g. cbo_PAStartingPointDelay etc
                                        strCurrentSubControlTabPageName = (strXMLReaderCurrentElementValue).Substring((strXMLReaderCurrentElementValue).IndexOf("_") + 1)
                                    ElseIf (strCurrentSubControlTabPageName <> String.Empty) Then
                                        'read all parameters for all tab pages
                                        'if a tab pages was already opened i.e. strCurrentTabPageName <> String.Empty
                                        'AND a uc_FGEditor was already read before without any errors i.e. strCurrentUCFGEditorName <> String.Empty ...
                                        'THEN start reading the subcontrols: textboxes, comboboxes,radiobuttons, checkbox according to the cases below
                                        'the current tabpage is the last one in the TabControl tc_WaveformSegments
                                        If Not (strCurrentTabPageName = String.Empty) And Not (strCurrentUCFGEditorName = String.Empty) And strCurrentTabPageName = strCurrentUCFGEditorName Then
                                            Select Case strXMLReaderCurrentElementValue
                                                Case "chk_ShowDataGridView"
                                                    ' ReadElementContentAsBoolean accepts only the XML
                                                    ' boolean forms true, false, 1 and 0.
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).chk_ShowDataGridView.Checked = .ReadElementContentAsBoolean
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).chk_ShowDataGridView.BackColor = Color.White
                                                Case "tbo_I_UpperLimit"
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_I_UpperLimit.Text = .ReadElementContentAsString
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_I_UpperLimit.BackColor = Color.White
                                                Case "tbo_I_LowerLimit"
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_I_LowerLimit.Text = .ReadElementContentAsString
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_I_LowerLimit.BackColor = Color.White
                                                Case "tbo_I_Linear", "tbo_I_FlatValue"
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_I_FlatValue.Text = .ReadElementContentAsString
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_I_FlatValue.BackColor = Color.White
                                                Case "tbo_di_dt"
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_di_dt.Text = .ReadElementContentAsString
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_di_dt.BackColor = Color.White
                                                Case "tbo_tround"
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_tround.Text = .ReadElementContentAsString
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_tround.BackColor = Color.White
                                                Case "tbo_tFTFB"
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_tFTFB.Text = .ReadElementContentAsString
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).tbo_tFTFB.BackColor = Color.White
                                                Case "cbo_WaveformSegmentType"
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).cbo_WaveformSegmentType.SelectedIndex = .ReadElementContentAsInt
                                                    lstTabPages.Item(tc_WaveformSegments.TabCount - 1).cbo_WaveformSegmentType.BackColor = Color.White

                                            End Select
                                        Else
                                            'read all parameters for all settings
                                            Select Case strXMLReaderCurrentElementValue
                                                Case "tbo_PCAImax"
                                                    tbo_PCAImax.Text = .ReadElementContentAsString
                                                    tbo_PCAImax.BackColor = Color.White
                                                Case "tbo_PCAUmax"
                                                    tbo_PCAUmax.Text = .ReadElementContentAsString
                                                    tbo_PCAUmax.BackColor = Color.White
                                                Case "chk_PCAPSUBipolar"
                                                    chk_PCAPSUBipolar.Checked = .ReadElementContentAsBoolean
                                                Case "tbo_kpp"
                                                    tbo_kpp.Text = .ReadElementContentAsString
                                                    tbo_kpp.BackColor = Color.White
                                                Case "tbo_kdd"
                                                    tbo_kdd.Text = .ReadElementContentAsString
                                                    tbo_kdd.BackColor = Color.White
                                                Case "tbo_R"
                                                    tbo_R.Text = .ReadElementContentAsString
                                                    tbo_R.BackColor = Color.White
                                                Case "cbo_FGOutputFrequencyOfTheFG"
                                                    Dim iFGOutputFrequency As Integer = .ReadElementContentAsInt
                                                    ' The stored value is clamped to 3..6 and shifted to
                                                    ' a list index 0..3: 2 gives 0, 5 gives 2, 9 gives
                                                    ' 3.
                                                    iFGOutputFrequency = Math.Min(Math.Max(iFGOutputFrequency, 3), 6)
                                                    iFGOutputFrequency -= 3
                                                    cbo_FGOutputFrequency.SelectedIndex = iFGOutputFrequency
                                                    cbo_FGOutputFrequency.BackColor = Color.White
                                                Case "cbo_FGOutputFrequency"
                                                    cbo_FGOutputFrequency.SelectedIndex = .ReadElementContentAsInt
                                                    cbo_FGOutputFrequency.BackColor = Color.White
                                                Case "cbo_FGMaxIntervalLengthInMilliSeconds"
                                                    'revert the -2 offset added to read this parameter ... see the WriteXML functions of the settings control
                                                    Dim iFGMaximumIntervalLengthInMilliSeconds As Integer = .ReadElementContentAsInt
                                                    ' A stored value v selects index v + 2, e.g. 1
                                                    ' selects index 3. Content that is not an integer,
                                                    ' or an index outside the list, throws and ends the
                                                    ' load through the Catch below.
                                                    iFGMaximumIntervalLengthInMilliSeconds += 2
                                                    cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndex = iFGMaximumIntervalLengthInMilliSeconds
                                                    cbo_FGMaximumIntervalLengthInMilliSeconds.BackColor = Color.White
                                                Case "cbo_FGMaximumIntervalLengthInMilliSeconds"
                                                    cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndex = .ReadElementContentAsInt
                                                    cbo_FGMaximumIntervalLengthInMilliSeconds.BackColor = Color.White
                                                Case "cbo_TimeIntervalForSimulation"
                                                    cbo_TimeIntervalForSimulation.SelectedIndex = .ReadElementContentAsInt
                                                    cbo_TimeIntervalForSimulation.BackColor = Color.White
                                                    ' Setting the index in code raises no SelectionChangeCommitted.
                                                    cbo_TimeIntervalForSimulation_SelectionChangeCommitted(cbo_TimeIntervalForSimulation, EventArgs.Empty)
                                                Case "chk_StayInGridDuringSimulation"
                                                    chk_StayInGridDuringSimulation.Checked = .ReadElementContentAsBoolean
                                            End Select
                                        End If
                                    ElseIf strXMLReaderCurrentElementValue.StartsWith("RatioTableReference") Then
                                        ' The flag is never reset while reading, so every later
                                        ' FileNameAndPath element is taken as a table reference.
                                        bFileRefToRatioTableGiven = True
                                    ElseIf strXMLReaderCurrentElementValue.StartsWith("FileNameAndPath") And bFileRefToRatioTableGiven Then
                                        Dim sFNTableCSVFile As String = .ReadElementContentAsString
                                        Dim sInputString = "The XFGE configuration file contains a reference to an I/L ratio table:" & vbCrLf & sFNTableCSVFile & vbCrLf & "Should this be opened additionally?"
                                        If ShowMessage.ShowMessage.ShowMsg(sInputString, ShowMessage.ShowMsgButtons.YesNo, "Open referenced I/L ratio table?", ShowMessage.ShowMsgImage.Question) = DialogResult.Yes Then
                                            'the referenced file name is relative to the folder of the current XFGE file: join the XFGE folder with the file name read from the file
                                            sFNTableCSVFile = Path.GetFullPath(Path.Combine(System.IO.Path.GetDirectoryName(sXFGEFilePathAndName), sFNTableCSVFile))

                                            Open_CSVFile(sFNTableCSVFile)
                                        End If
                                    End If
                                End With
                            End If
                        ElseIf .NodeType = XmlNodeType.EndElement Then
                            If strXMLReaderCurrentElementValue.StartsWith("TabPage") Then
                                ' StartsWith("TabPage") also matches the TabPage_TabPage end tags,
                                ' which closes the current segment block.
                                strCurrentTabPageName = String.Empty
                            ElseIf strXMLReaderCurrentElementValue.StartsWith("uc_FGEditor") Then
                                strCurrentUCFGEditorName = String.Empty
                                ' Ends the loading state of the last page, which was set when its
                                ' uc_FGEditor element was matched.
                                lstTabPages.Item(tc_WaveformSegments.TabCount - 1).pbCurrentlyLoadingFile = False
                            ElseIf strXMLReaderCurrentElementValue.StartsWith("Control") Then
                                strCurrentSubControlTabPageName = String.Empty
                            End If
                        End If
                    Loop
                    .Close()
                End With
                ' Reached only when the whole file was read without an exception.
                bLoadFileOK = True
            Catch ex As Exception
                Dim sExMessage As String
                ' The line info is still Nothing when the very first Read throws.
                If myIXmlLineInfo Is Nothing Then
                    sExMessage = "File line number {unknown}" & vbCrLf &
                        "File line position {unknown}"
                Else
                    sExMessage = "File line number {" & myIXmlLineInfo.LineNumber & "}" & vbCrLf &
                        "File line position {" & myIXmlLineInfo.LinePosition & "}"
                End If
                ShowMessage.ShowMessage.ShowMsg(ex, "TabPage {" & strCurrentTabPageName &
                                                "}" & vbCrLf &
                                                "UserControl {" & strCurrentUCFGEditorName &
                                                "}" & vbCrLf &
                                                "Control {" & strCurrentSubControlTabPageName &
                                               "}" & vbCrLf & "Number of currently read XML elements {" & iXmlElementCounter &
                                               "}" & vbCrLf & "Element Name {" & strXMLReaderCurrentElementValue &
                                               "}" & vbCrLf & sExMessage, ShowMessage.ShowMsgImage.[Error])
                ' After a failure, the tab pages and values read so far stay in the controls. The
                ' method returns False and the caller leaves the window title unchanged.
                xmlDoc.Close()
            End Try
        Else
            'Inform the user of the missing file
            ShowMessage.ShowMessage.ShowMsg("The XFGE file (" & Path.GetFileName(sXFGEFilePathAndName) & ") is not available.", "", ShowMessage.ShowMsgImage.None, ShowMessage.ShowMsgButtons.OK, ShowMessage.ShowMsgDefaultButton.Button2, "", "Microsoft Sans Serif", 8)
        End If
        'always select the first tbpage after loading XFGE file
        If tc_WaveformSegments.TabCount > 0 Then tc_WaveformSegments.SelectedIndex = 0

        Cursor.Current = Cursors.Default
        ' Both resets run on every path, since no branch above returns early.
        bCurrentlyLoadingFile = False
        Return bLoadFileOK
    End Function
End Class
