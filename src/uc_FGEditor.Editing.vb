Option Infer Off


Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Reflection
Imports ShowMessage
Imports ShowMessage.ShowMessage
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting.ChartArea

Partial Public Class uc_FGEditor

    Inherits UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Handlers are detached before the designer components are disposed.
        RemoveCommonHandlers()

        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If

        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    Friend Sub ShowAsterisk(bShowIt As Boolean)

        'During loading the fields are populated, but should not be marked as modified.
        If bUserControlLoaded And bCurrentlyLoadingFile = False Then
            ' Only an asterisk at position 0 is treated as the modified marker.
            Dim iPosAstData As Integer
            'The current TabPage is read from the calling form. 
            Dim tp_Current As TabPage = Me.Parent
            Dim tc As TabControl = tp_Current.Parent
            'The index of the current TabPage is determined.
            Dim iIndexTabPageCurrent As Integer = tc.TabPages.IndexOf(tp_Current)
            'Control properties are made available.
            Dim sTabPageText As String = tc.TabPages(iIndexTabPageCurrent).Text
            'The index of the '*' is determined.
            iPosAstData = sTabPageText.IndexOf("*")
            ' A marker sets the recalculation flag; only a calculation clears it.
            If bShowIt Then bCurrentTabPageMustBeReCalculated = True
            'The asterisk is removed if it is displayed, but should not be.
            If iPosAstData = 0 And bShowIt = False Then sTabPageText = sTabPageText.Remove(0, 1)
            'If no '*' is in the Text, then it is prepended and the calling form is informed that it has changed (evt_UserChangedControlSettings). 
            If iPosAstData < 0 And bShowIt = True Then sTabPageText = "*" + sTabPageText : RaiseEvent evt_UserChangedControlSettings(Me, New MyGenericEventArgs(bShowIt))
            ' The event is raised whenever bShowIt is True, even if the asterisk was already
            ' there.
            If iPosAstData = 0 And bShowIt = True Then RaiseEvent evt_UserChangedControlSettings(Me, New MyGenericEventArgs(bShowIt))
            'The resulting Text is written back to the TabPage.
            tc.TabPages(iIndexTabPageCurrent).Text = sTabPageText
        End If
    End Sub


    Private Sub AddCommonHandlers()
        ' Only direct children of the control are wired. Controls nested inside containers get no
        ' common handler.
        For Each cc As Control In Me.Controls

            If TypeOf cc Is TextBox And Not cc.Name Is "TextBox1" Then
                AddHandler CType(cc, TextBox).TextChanged, handler
            End If

            ' These excluded controls do not mark the tab as modified.
            If TypeOf cc Is ComboBox AndAlso Not cc.Name Is "cbo_Upolynominal" And Not cc.Name Is "cbo_Ipolynominal" Then
                AddHandler CType(cc, ComboBox).SelectedIndexChanged, handler
            End If

            If TypeOf cc Is CheckBox AndAlso Not cc.Name Is "chk_StayWithinTheGrid" And Not cc.Name Is "chk_LDeterminationInTheMiddle" Then
                AddHandler CType(cc, CheckBox).CheckedChanged, handler
            End If

        Next

    End Sub


    Private Sub RemoveCommonHandlers()

        ' Removing a handler that was never added does nothing, so text boxes and check boxes can
        ' be unwired without the exclusions.
        For Each cc As Control In Me.Controls

            If TypeOf cc Is TextBox Then
                RemoveHandler CType(cc, TextBox).TextChanged, handler
            End If

            If TypeOf cc Is ComboBox AndAlso Not cc.Name Is "cbo_Upolynominal" And Not cc.Name Is "cbo_Ipolynominal" Then
                RemoveHandler CType(cc, ComboBox).SelectedIndexChanged, handler
            End If

            If TypeOf cc Is CheckBox Then
                RemoveHandler CType(cc, CheckBox).CheckedChanged, handler
            End If

        Next

    End Sub


    Private Sub ControlContentOrIndexChanged(sender As System.Object, e As System.EventArgs)

        'Following changes would be made unevoked by loading data into the form and would therefore trigger unintended events.
        'Because we should notice here, which control is making the event, if it does, we add its event to the one control we have here in the source code,
        'loop through all the controls to add these common events from the designer and not heed the loading stage.

        Dim ctrl As Control

        If TypeOf (sender) Is Control Then
            ctrl = CType(sender, Control)

            ' Check boxes keep their colour. Only the tab asterisk shows that they changed.
            If (TypeOf (ctrl) Is CheckBox) = False Then ctrl.BackColor = cColorBackChanged
            ShowAsterisk(True)
        End If

    End Sub


    Private Sub cbo_WaveformSegementType_SelectedIndexChanged( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles cbo_WaveformSegmentType.SelectedIndexChanged
        Dim iIndexTabPageCurrent As Integer
        Dim tc As TabControl

        ' Refreshes the derived labels first, because tramp depends on which segment type is
        ' selected.
        tbo_x_TextChanged(Me, EventArgs.Empty)

        'The current TabPage is read from the calling form. 
        tc = ( CType(CType(Me.Parent, TabPage).Parent, TabControl))
        iIndexTabPageCurrent = tc.TabPages.IndexOf(CType(Me.Parent, TabPage))

        Select Case cbo_WaveformSegmentType.SelectedIndex
            Case 0 'Please select ...
                tbo_I_UpperLimit.Enabled = False
                tbo_I_FlatValue.Enabled = False
                tbo_I_LowerLimit.Enabled = False
                tbo_di_dt.Enabled = False
                tbo_tround.Enabled = False
                tbo_tFTFB.Enabled = False
                btn_All_TakeoverFromPreviousTabPage.Enabled = False
                btn_CalculateThisWaveformSegment.Enabled = False
                tc.TabPages(iIndexTabPageCurrent).Text = csPleaseSelect
            Case 1 'Lower rising rounding
                tbo_I_UpperLimit.Enabled = False
                tbo_I_FlatValue.Enabled = False
                tbo_I_LowerLimit.Enabled = True
                tbo_di_dt.Enabled = True
                tbo_tround.Enabled = True
                tbo_tFTFB.Enabled = False
                btn_All_TakeoverFromPreviousTabPage.Enabled = True
                btn_CalculateThisWaveformSegment.Enabled = True
                tc.TabPages(iIndexTabPageCurrent).Text = csLowerRisingRounding
            Case 2 'Linear rising 
                tbo_I_UpperLimit.Enabled = True
                tbo_I_FlatValue.Enabled = False
                tbo_I_LowerLimit.Enabled = True
                tbo_di_dt.Enabled = True
                tbo_tround.Enabled = True
                tbo_tFTFB.Enabled = False
                btn_All_TakeoverFromPreviousTabPage.Enabled = True
                btn_CalculateThisWaveformSegment.Enabled = True
                tc.TabPages(iIndexTabPageCurrent).Text = csLinearRising
            Case 3 'Upper rising rounding
                tbo_I_UpperLimit.Enabled = True
                tbo_I_FlatValue.Enabled = False
                tbo_I_LowerLimit.Enabled = False
                tbo_di_dt.Enabled = True
                tbo_tround.Enabled = True
                tbo_tFTFB.Enabled = False
                btn_All_TakeoverFromPreviousTabPage.Enabled = True
                btn_CalculateThisWaveformSegment.Enabled = True
                tc.TabPages(iIndexTabPageCurrent).Text = csUpperRisingRounding
            Case 4 'Linear flat
                tbo_I_UpperLimit.Enabled = False
                tbo_I_FlatValue.Enabled = True
                tbo_I_LowerLimit.Enabled = False
                tbo_di_dt.Enabled = False
                tbo_tround.Enabled = False
                tbo_tFTFB.Enabled = True
                btn_All_TakeoverFromPreviousTabPage.Enabled = True
                btn_CalculateThisWaveformSegment.Enabled = True
                tc.TabPages(iIndexTabPageCurrent).Text = csLinearFlat
            Case 5 'Upper downward rounding
                ' On the first tab the upper start value must be typed. On later tabs the start
                ' comes from the previous segment, so the field stays locked.
                If iIndexTabPageCurrent = 0 Then
                    tbo_I_UpperLimit.Enabled = True
                Else
                    tbo_I_UpperLimit.Enabled = False
                End If
                tbo_I_FlatValue.Enabled = False
                tbo_I_LowerLimit.Enabled = False
                tbo_di_dt.Enabled = True
                tbo_tround.Enabled = True
                tbo_tFTFB.Enabled = False
                btn_All_TakeoverFromPreviousTabPage.Enabled = True
                btn_CalculateThisWaveformSegment.Enabled = True
                tc.TabPages(iIndexTabPageCurrent).Text = csUpperDownwardRounding
            Case 6 'Linear downward
                tbo_I_UpperLimit.Enabled = True
                tbo_I_FlatValue.Enabled = False
                tbo_I_LowerLimit.Enabled = True
                tbo_di_dt.Enabled = True
                tbo_tround.Enabled = True
                tbo_tFTFB.Enabled = False
                btn_All_TakeoverFromPreviousTabPage.Enabled = True
                btn_CalculateThisWaveformSegment.Enabled = True
                tc.TabPages(iIndexTabPageCurrent).Text = csLinearDownward
            Case 7 'Lower downward rounding
                tbo_I_UpperLimit.Enabled = False
                tbo_I_FlatValue.Enabled = False
                tbo_I_LowerLimit.Enabled = True
                tbo_di_dt.Enabled = True
                tbo_tround.Enabled = True
                tbo_tFTFB.Enabled = False
                btn_All_TakeoverFromPreviousTabPage.Enabled = True
                btn_CalculateThisWaveformSegment.Enabled = True
                tc.TabPages(iIndexTabPageCurrent).Text = csLowerDownwardRounding
        End Select

        ' Each takeover button follows the enabled state of its own text box, so values can only
        ' be copied into editable fields.
        btn_I_UpperLimit_TakeoverFromPreviousTabPage.Enabled = tbo_I_UpperLimit.Enabled
        btn_I_FlatValue_TakeoverFromPreviousTabPage.Enabled = tbo_I_FlatValue.Enabled
        btn_I_LowerLimit_TakeoverFromPreviousTabPage.Enabled = tbo_I_LowerLimit.Enabled
        btn_di_dt_TakeoverFromPreviousTabPage.Enabled = tbo_di_dt.Enabled
        btn_tround_TakeoverFromPreviousTabPage.Enabled = tbo_tround.Enabled
        btn_tFTFB_TakeoverFromPreviousTabPage.Enabled = tbo_tFTFB.Enabled

        ' Writing the tab text above drops any leading asterisk. This call puts it back and raises
        ' the change event, but only once the control is loaded and no file is loading.
        ShowAsterisk(True)
    End Sub


    Private Sub tbo_x_TextChanged( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles tbo_tFTFB.TextChanged, tbo_I_FlatValue.TextChanged, tbo_I_LowerLimit.TextChanged, tbo_I_UpperLimit.TextChanged, tbo_di_dt.TextChanged, tbo_tround.TextChanged
        ' Order matters: Calculate_B parses the k label, so k must be refreshed first. If k shows
        ' its placeholder "k", B falls back to "B".
        Calculate_k()
        Calculate_B()
        Calculate_tramp(True)
    End Sub


    Private Sub Calculate_k()
        Dim dtround As Double
        Dim d As Double = 0
        Dim bTryParse As Boolean

        If (bCurrentlyLoadingFile = False) Then
            bTryParse = Double.TryParse(tbo_di_dt.Text, d)
            bTryParse = bTryParse And Double.TryParse(tbo_tround.Text, dtround)
            If bTryParse Then
                If dtround <> 0 Then 
                   ' tround is entered in milliseconds. The example di_dt = 100 and tround = 10 ms
                   ' gives k = 100 / (2 * 0.01) = 5000.
                   lbl_k_Result.Text = (CDbl(tbo_di_dt.Text) / (2 * (CDbl(tbo_tround.Text) * 0.001))).ToString
                Else
                   lbl_k_Result.Text = "0"
                End If
            Else
                lbl_k_Result.Text = "k"
            End If
        End If

    End Sub


    Private Sub Calculate_B()
        Dim dtround As Double
        Dim d As Double = 0
        Dim bTryParse As Boolean

        If (bCurrentlyLoadingFile = False) Then
            bTryParse = Double.TryParse(lbl_k_Result.Text, d)
            bTryParse = bTryParse And Double.TryParse(tbo_tround.Text, dtround)
            If bTryParse Then
                If dtround <> 0 Then
                    ' B = k * tround², with tround in seconds. With k = 5000 and tround = 10 ms, B
                    ' = 5000 * 0.0001 = 0.5, which is di_dt * tround / 2.
                    lbl_B_Result.Text = (CDbl(lbl_k_Result.Text) * (CDbl(tbo_tround.text) * 0.001) ^ 2).ToString
                Else
                    lbl_B_Result.Text = "0"
                End If
            Else
                lbl_B_Result.Text = "B"
            End If
        End If

    End Sub


    Private Function Calculate_tramp( bSuppressMsg As Boolean ) As Boolean
        Dim dtramp As Double
        Dim s As String
        Dim bRetVal As Boolean = True

        ' While a file is loading nothing is checked and the result stays True.
        If (bCurrentlyLoadingFile = False) Then
            Try
                ' tramp is derived only for the linear types 2 and 6. Every other type shows the
                ' "tramp" placeholder, so the function then returns False.
                If (Double.TryParse(tbo_I_UpperLimit.Text, 0) And Double.TryParse(tbo_di_dt.Text, 0) And Double.TryParse(tbo_I_LowerLimit.Text, 0) And Double.TryParse(tbo_tround.Text, 0)) And (cbo_WaveformSegmentType.SelectedIndex = 2 Or cbo_WaveformSegmentType.SelectedIndex = 6) Then
                    Dim dDeltaI As Double
                    Dim ddi_dt As Double
                    Dim dTr As Double
                    Dim tRound_InSec As Double

                    dDeltaI = Abs(CDbl(tbo_I_UpperLimit.Text) - CDbl(tbo_I_LowerLimit.Text))
                    ddi_dt = CDbl(tbo_di_dt.Text)

                    'First the rising time of the linear rising is determined.
                    dTr = dDeltaI / ddi_dt
                    tRound_InSec = CDbl(tbo_tround.Text) / 1000
                    If double.IsNaN(dTr) Then
                        lbl_tramp_Result.Text = "tramp"
                    Else
                        Select Case CalcNmbOfRoundings()
                            Case 0 : lbl_tramp_Result.Text = dTr.ToString
                            ' Each rounding shortens the ramp by half of tround. The example upper
                            ' 10, lower 0 and di_dt 100 gives dTr = 0.1 s. With tround = 20 ms,
                            ' one rounding gives 0.09 s and two give 0.08 s.
                            Case 1 : lbl_tramp_Result.Text = (dTr - tRound_InSec / 2).ToString
                            Case 2 : lbl_tramp_Result.Text = (dTr - tRound_InSec).ToString
                            Case Else : lbl_tramp_Result.Text = "tramp"
                        End Select
                    End If
                Else
                    lbl_tramp_Result.Text = "tramp"
                End If
            Catch ex As Exception
                ShowMsg(ex, "Calculate_tramp - Failed")
            End Try

            dTramp = 0
            'Test the result of the rise time calculation.
            If Double.TryParse(lbl_tramp_Result.Text, dTramp) = False Then bRetVal = False : GoTo FunctionEnd

            If dTramp <= 0 Then
                If (bSuppressMsg = False) Then
                    s = "On TabPage {" & CType(Me.Parent, TabPage).Name & "}: tramp is too small with " & dTramp.ToString & "s."
                    ShowMsg(s, ShowMessage.ShowMsgButtons.OK, "No calculation possible", ShowMsgImage.STOP)
                End If
                bRetVal = False
                GoTo FunctionEnd
            End If
        End If

        FunctionEnd:
        Return (bRetVal)
    End Function


    Private Sub btn_xxx_TakeoverFromPreviousTabPage_Click( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles btn_All_TakeoverFromPreviousTabPage.Click, btn_I_UpperLimit_TakeoverFromPreviousTabPage.Click, btn_I_LowerLimit_TakeoverFromPreviousTabPage.Click, btn_tround_TakeoverFromPreviousTabPage.Click, btn_tFTFB_TakeoverFromPreviousTabPage.Click, btn_di_dt_TakeoverFromPreviousTabPage.Click, btn_I_FlatValue_TakeoverFromPreviousTabPage.Click
        Dim btn As Button = CType(sender, Button)
        Dim tc As TabControl = CType(CType(Me.Parent, TabPage).Parent, TabControl)
        Dim iSelectedIndexOld As Integer
        Dim sList() As String = {"0", "0", "0", "0", "0", "0", "0"}

        iSelectedIndexOld = tc.SelectedIndex

        ' Tab 0 has no earlier tab to copy from. The index is taken from the selected tab, so the
        ' clicked control's tab is assumed to be the one selected.
        If iSelectedIndexOld <= 0 Then Exit Sub

        GetDataFromFormerTabPage(tc, iSelectedIndexOld, 1, sList)

        Select Case btn.Name

            Case btn_I_UpperLimit_TakeoverFromPreviousTabPage.Name
                tbo_I_UpperLimit.Text = sList(0)
            Case btn_I_FlatValue_TakeoverFromPreviousTabPage.Name
                tbo_I_FlatValue.Text = sList(1)
            Case btn_I_LowerLimit_TakeoverFromPreviousTabPage.Name
                tbo_I_LowerLimit.Text = sList(2)
            Case btn_di_dt_TakeoverFromPreviousTabPage.Name
                tbo_di_dt.Text = sList(3)
            Case btn_tround_TakeoverFromPreviousTabPage.Name
                tbo_tround.Text = sList(4)
            Case btn_tFTFB_TakeoverFromPreviousTabPage.Name
                tbo_tFTFB.Text = sList(5)
            ' Reached by btn_All_TakeoverFromPreviousTabPage, which copies all six fields at once.
            Case Else
                tbo_I_UpperLimit.Text = sList(0)
                tbo_I_FlatValue.Text = sList(1)
                tbo_I_LowerLimit.Text = sList(2)
                tbo_di_dt.Text = sList(3)
                tbo_tround.Text = sList(4)
                tbo_tFTFB.Text = sList(5)

        End Select
    End Sub


    Private Sub GetDataFromFormerTabPage( ByVal tc As TabControl, ByVal iSelectedIndex As Integer, ByVal iPreviewTabPage As Integer, ByRef sList() As String )
        Dim tp As TabPage
        Dim ucFGEditorOther As uc_FGEditor

        ' Stops once the look-back distance exceeds the current index, meaning tab 0 has already
        ' been read.
        If iSelectedIndex <= (iPreviewTabPage - 1) Then Exit Sub
        tp = tc.TabPages(iSelectedIndex - iPreviewTabPage)
        For Each ucFGEditorOther In tp.Controls.OfType(Of uc_FGEditor)()
            With ucFGEditorOther
                If sList(0) = "0" And .psI_UpperLimit <> "0" Then sList(0) = .psI_UpperLimit
                If sList(1) = "0" And .psI_FlatValue <> "0" Then sList(1) = .psI_FlatValue
                If sList(2) = "0" And .psI_LowerLimit <> "0" Then sList(2) = .psI_LowerLimit
                If sList(3) = "0" And .psdi_dt <> "0" Then sList(3) = .psdi_dt
                If sList(4) = "0" And .pstround <> "0" Then sList(4) = .pstround
                If sList(5) = "0" And .pstFTFB <> "0" Then sList(5) = .pstFTFB
            End With
        Next
        ' The walk goes back one tab per call until it passes tab 0, so the recursion depth equals
        ' the tab index. Nearer tabs win because a slot is only filled while it still holds "0". A
        ' value of "0" counts as empty, so a real 0 on the nearest tab is passed over for an older
        ' nonzero value, and the slot stays "0" if no tab has one.
        GetDataFromFormerTabPage(tc, iSelectedIndex, iPreviewTabPage + 1, sList)
    End Sub


    Private Sub btn_CalculateThisWaveformSegment_Click( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles btn_CalculateThisWaveformSegment.Click
        Cursor.Current = Cursors.WaitCursor

        ' The wait cursor set here is reset at the end of CalculateThisWaveformSegment.
        RaiseEvent evt_GetImportantDataFromMainForm(Me, EventArgs.Empty)

    End Sub


    Friend Function CalculateThisWaveformSegment() As Boolean
        Dim bRetVal As Boolean = False

        ' Order: start values are checked against the previous segment, then the calculation runs,
        ' and only a successful calculation passes end values on to the next tab.
        bRetVal = CompareXnYnToPreviousTabPage()

        If bRetVal Then
            bRetVal = PerformCalculation(Me, EventArgs.Empty)
            If bRetVal Then TransferXnYnToNextTabPage()
        End If
        
        Cursor.Current = Cursors.Default

        Return (bRetVal)
    End Function


    Private Function CompareXnYnToPreviousTabPage() As Boolean
        Dim bRetVal As Boolean = True
        Dim dFromCurrentToPrevious As Double
        Dim s As String
        Dim tc As TabControl = CType(CType(Me.Parent, TabPage).Parent, TabControl)
        Dim tp As TabPage
        Dim dYnFromPrevious As Double
        Dim ucFGEditorPrevious As uc_FGEditor
        Dim iSelectedIndexOld As Integer

        iSelectedIndexOld = tc.SelectedIndex

        'The essential criterion for the check is whether the page designator is 0 or >0. 
        'A check only takes place if the page number >0.
        If iSelectedIndexOld > 0 Then
            'First the previous TabPage is determined.
            tp = tc.TabPages(iSelectedIndexOld - 1)
            'Second, the uc_FGEditor control is determined on this TabPage.
            ucFGEditorPrevious = tp.Controls.OfType(Of uc_FGEditor)().Single()

    'These two smaller blocks are almost identical (Xn+ and Yn+). 
    '---------------------------------------------------------------------------
            'Now Xn+ is loaded from the UserControl of the previous tab page into a variable.
            dFromCurrentToPrevious = ucFGEditorPrevious.pdXnAfterCalculation
            'The Xn with which calculations are to be made for the current TabPage 
            'is compared with the Xn+ calculated for the previous one.
            If dFromCurrentToPrevious <> dXnFromPreviousWaveformSegment Then
                s = "{XnAfterCalculation} of the previous TabPage does not correspond to the {XnFromPreviousWaveformSegment} of this TabPage." & vbCr
                s = s & dFromCurrentToPrevious.ToString & " <> " & lbl_XnFromPreviousWaveformSegment_Result.Text
                ShowMsg(s, "{XnAfterCalculation} of the previous TabPage must be reloaded before calculating.", , , , "XnFromPreviousWaveformSegment update")
                dXnFromPreviousWaveformSegment = dFromCurrentToPrevious
                'The new {XnAfterCalculation} value is written to the control.
                lbl_XnFromPreviousWaveformSegment_Result.Text = dFromCurrentToPrevious.ToString
                bRetVal = False
            End If

            dYnFromPrevious = ucFGEditorPrevious.pdYnAfterCalculation
            'Now Yn+ is compared with the one from the current tab page.
            If dYnFromPrevious <> dYAFromPreviousWaveformSegment Then
                s = "{YnAfterCalculation} of the previous TabPage does not correspond to the {YnFromPreviousWaveformSegment} of this TabPage." & vbCr
                s = s & dYnFromPrevious.ToString & " <> " & lbl_YnFromPreviousWaveformSegment_Result.Text
                ShowMsg(s, "{YnAfterCalculation} of the previous TabPage must be reloaded before calculating.", , , , "YnFromPreviousWaveformSegment update")
                dYAFromPreviousWaveformSegment = dYnFromPrevious
                'The new {YnAfterCalculation} value is written to the control.
                lbl_YnFromPreviousWaveformSegment_Result.Text = dYnFromPrevious.ToString
                bRetVal = False
            End If
        Else
            Dim tpCurrent As TabPage

    '---------------------------------------------- Here is Page TabPage 0 -----------------------------
            tpCurrent = tc.TabPages(iSelectedIndexOld)

            ' The first segment always starts at Xn = 0.
            lbl_XnFromPreviousWaveformSegment_Result.Text = "0"
            dXnFromPreviousWaveformSegment = 0

            ' The start Yn is chosen by the tab text, which may carry the leading "*" added by
            ' ShowAsterisk. Flat segments take their start from the flat value, and all others
            ' take it from the lower limit.
            If tpCurrent.Text <> csLinearFlat And tpCurrent.Text <> "*" & csLinearFlat Then
                ' A non-numeric field only gets marked here. bRetVal stays True, so the
                ' calculation still goes ahead.
                If Double.TryParse(tbo_I_LowerLimit.Text, 0) = False Then
                    'If a field does not contain a number, it will be marked in red.
                    TextBoxDoesNotContainNumericValue(tbo_I_LowerLimit)
                Else
                    'If an existing decimal number is in the box, then it is transferred to the lbl.
                    lbl_YnFromPreviousWaveformSegment_Result.Text = tbo_I_LowerLimit.Text
                    dYAFromPreviousWaveformSegment = CDbl(tbo_I_LowerLimit.Text)
                End If
            Else
                If Double.TryParse(tbo_I_FlatValue.Text, 0) = False Then
                    'If a field does not contain a number, it will be marked in red.
                    TextBoxDoesNotContainNumericValue(tbo_I_FlatValue)
                Else
                    'If an existing decimal number is in the box, then it is transferred to the lbl.
                    lbl_YnFromPreviousWaveformSegment_Result.Text = tbo_I_FlatValue.Text
                    dYAFromPreviousWaveformSegment = CDbl(tbo_I_FlatValue.Text)
                End If
            End If
    '---------------------------------------------------------------------------------------------------
        End If

        Return (bRetVal)
    End Function


    Private Sub TransferXnYnToNextTabPage()
        Dim tp As TabPage
        Dim tc As TabControl = CType(CType(Me.Parent, TabPage).Parent, TabControl)
        Dim ucFGEditorNext As uc_FGEditor
        Dim iSelectedIndexOld As Integer

        iSelectedIndexOld = GetParentTabPageIndex( )

        'Set Xn+ and Yn+ to the uc of the next tab page.
        If iSelectedIndexOld < tc.TabPages.Count - 1 Then
            'First the next TabPage is determined.
            tp = tc.TabPages(iSelectedIndexOld + 1)
            'Second, the uc_FGEditor control is determined on this TabPage.
            ucFGEditorNext = tp.Controls.OfType(Of uc_FGEditor)().Single()

            ucFGEditorNext.pdXnFromPreviousWaveformSegment = dXnAfterCalculation
            ucFGEditorNext.pdYAFromPreviousWaveformSegement = dYnAfterCalculation
        End If
    End Sub


    Friend Function StartCalculation( ByVal sender As System.Object, ByVal e As System.EventArgs ) As DataTable

        ' The Boolean result is dropped. The caller gets whatever dt_ReturnValues holds
        ' afterwards.
        PerformCalculation(Me, EventArgs.Empty)

        Return (dt_ReturnValues)
    End Function


    Private Function PerformCalculation( ByVal sender As System.Object, ByVal e As System.EventArgs ) As Boolean
        Dim bRetval As Boolean = False
        Dim dk As Double = 0.0
        Dim dtround As Double = 0.0
        Dim dLower As Double = 0.0
        Dim bTryParse As Boolean


        ' Index 0 is the "Please select" entry, so no formula applies.
        If cbo_WaveformSegmentType.SelectedIndex = 0 Then ShowMsg("On TabPage {" & CType(Me.Parent, TabPage).Name & "}: No calculation formula is selected.", ShowMessage.ShowMsgButtons.OK, "No calculation possible", ShowMsgImage.STOP) : GoTo FunctionEnd

        ' All three values must parse for every segment type, the flat type included.
        bTryParse = Double.TryParse(tbo_tround.Text, dtround)
        bTryParse = bTryParse And Double.TryParse(lbl_k_Result.Text, dk)
        bTryParse = bTryParse And Double.TryParse(tbo_I_LowerLimit.Text, dLower)
        If bTryParse Then
            ' The return table is reset before the segment routine fills it, so the row count
            ' below reflects only this run.
            InitDataTableForReturnValuesOfThisWaveformSegment()
            Select Case cbo_WaveformSegmentType.SelectedIndex
                Case 1 : bRetVal = Calc_LowerRisingRounding()          'Calculation for lower rising rounding
                Case 2 : bRetVal = Calc_LinearRising()                 'Calculation for linear rising
                Case 3 : bRetVal = Calc_UpperRisingRounding()          'Calculation for upper rising rounding
                Case 4 : bRetVal = Calc_LinearFlat()                   'Calculation for linear flat
                Case 5 : bRetVal = Calc_UpperDownwardRounding()        'Calculation for upper downward rounding
                Case 6 : bRetVal = Calc_LinearDownward()               'Calculation for linear downward
                Case 7 : bRetVal = Calc_LowerDownwardRounding()        'Calculation for lower downward rounding
            End Select
            If dt_ReturnValues.Rows.count <= 0 Then
                'An error message is generated if no results are available.
                ShowMsg("There was an error. No values ​​could be calculated.", "", , , ShowMessage.ShowMsgDefaultButton.Button3)
                GoTo FunctionEnd
            Else
                ' The last row holds the segment end point: column 1 is Xn and column 2 is Yn. The
                ' next tab uses these as its start values.
                dXnAfterCalculation = CDbl(dt_ReturnValues.Rows(dt_ReturnValues.Rows.Count - 1).Item(1))
                lbl_XnAfterCalculation_Result.Text = dXnAfterCalculation.ToString
                dYnAfterCalculation = CDbl(dt_ReturnValues.Rows(dt_ReturnValues.Rows.Count - 1).Item(2))
                lbl_YnAfterCalculation_Result.Text = dYnAfterCalculation.ToString

                PopulateDataGridView()
                FillChart()
            End If
        Else
            ShowMsg("On TabPage {" & CType(Me.Parent, TabPage).Name & " ("& CType(Me.Parent, TabPage).Text & ")}: {tround}, {k} and/or {Iin} are not calculated. Insert missing calculation base(s) first.", ShowMessage.ShowMsgButtons.OK, "Calculation bases are missing", ShowMsgImage.STOP)
            GoTo FunctionEnd
        End If


        bCurrentTabPageMustBeReCalculated = False

    FunctionEnd:
        Return (bRetVal)
    End Function


    Private Sub tbo_x_Leave( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles tbo_I_FlatValue.Leave, tbo_tFTFB.Leave
        Dim tb As TextBox = CType(sender, TextBox)

        ' Commas replace periods, so the entered numbers are read with a decimal comma.
        tb.Text = tb.Text.Replace( ".", "," )
    End Sub


    Private Sub tbo_I_UpperLimit_Leave( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles tbo_I_UpperLimit.Leave
        Dim tb As TextBox = CType(sender, TextBox)

        'This line is necessary because some users like to use a period instead of a comma.
        tb.Text = tb.Text.Replace( ".", "," )
    End Sub


    Private Sub tbo_I_LowerLimit_Leave( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles tbo_I_LowerLimit.Leave
        Dim tb As TextBox = CType(sender, TextBox)

        'This line is necessary because some users like to use a period instead of a comma.
        tb.Text = tb.Text.Replace( ".", "," )
    End Sub

    
    Private Sub tbo_di_dt_Leave( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles tbo_di_dt.Leave
        Dim tb As TextBox = CType(sender, TextBox)

        'This line is necessary because some users like to use a period instead of a comma.
        tb.Text = tb.Text.Replace( ".", "," )

    End Sub


    Private Sub tbo_tround_Leave( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles tbo_tround.Leave
        Dim tb As TextBox = CType(sender, TextBox)

        'This line is necessary because some users like to use a period instead of a comma.
        tb.Text = tb.Text.Replace( ".", "," )

        ' Runs after the period is replaced, so the check sees the normalised text.
        CheckAdmissibilityOfRoundingTime(tb)

    End Sub


    Private Sub chk_StayWithinTheGrid_CheckedChanged( ByVal sender As System.Object, ByVal e As System.EventArgs ) Handles chk_StayWithinTheGrid.CheckedChanged
        ' The grid option changes what counts as an admissible rounding time, so the current
        ' tround is checked again.
        CheckAdmissibilityOfRoundingTime(tbo_tround)
    End Sub
End Class
