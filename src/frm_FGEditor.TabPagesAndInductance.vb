' Manages the waveform-segment tabs of the editor, where each tab hosts exactly one uc_FGEditor
' and lstTabPages holds those controls at the same index as their tabs, so every add, remove and
' move changes both collections together. Segments pull form-wide values (R, kdd, kpp, step
' widths, the L table, the polynomial) through their evt_GetImportantDataFromMainForm event and
' then calculate themselves, and a newly added segment starts from the end values of its left
' neighbour. The inductance table dtL is edited in dgv_L, checked cell by cell, and written to or
' read from semicolon-separated CSV files. An asterisk at the front of a tab's text marks unsaved
' changes; bCurrentlyLoadingFile suppresses that marking while a file is read. Coefficients coming
' back from the polynomial window are stored and pushed to every segment.
Partial Public Class frm_FGEditor
    Inherits System.Windows.Forms.Form

#Region "Private Class Variables and Properties"

    'Class variables and properties for TabPages

    'Class variables for simulation

    'Class variables and properties for file dialogs

    'Class Variables for states





    'Class variables and properties for SaveStates


    'Class variables and properties for CSV files

    'Class variables and properties for polynomy generation

    'Class variables and properties for simulation
    'Just for making it faster to find the end of a the waveform

    'Result window

#End Region


#Region "TabPage"

    ''' <summary>
    ''' Adds or removes the leading "*" that marks a TabPage as changed; e.bBooleanArg True marks
    ''' it, False clears it.
    ''' </summary>
    Private Sub SetRemoveAsteriskInTabPageTitel(sender As Object, e As MyGenericEventArgs)
        Dim tb_TabPage As TabPage = CType(sender, TabPage)

        ' Nothing is marked before the form has finished loading or while a file is being read, so
        ' loaded data does not show up as a user change.
        If bFormCompletelyLoaded And Not bCurrentlyLoadingFile Then
            If e.bBooleanArg Then
                ' The asterisk is added only when none is present, so repeated change events do
                ' not stack up "**".
                If tb_TabPage.Text.IndexOf("*") < 0 Then
                    tb_TabPage.Text = "*" & tb_TabPage.Text
                End If
                ' Any change makes the whole waveform worth recalculating again, so the calculate
                ' button is enabled only on the marking branch.
                EnableDisable_btn_CalculateCompleteWaveform(True)
            Else
                ' Only an asterisk at position 0 is stripped, which matches where the marking
                ' branch puts it.
                If tb_TabPage.Text.IndexOf("*") = 0 Then
                    tb_TabPage.Text = tb_TabPage.Text.Remove(0, 1)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Handler for a segment's evt_GetImportantDataFromMainForm: copies the form-wide inputs into
    ''' the requesting uc_FGEditor and then makes it calculate, so every segment works from the same
    ''' R, kdd, kpp and L data.
    ''' </summary>
    Private Sub SendImportantDataFromMainFormToUserControl(sender As Object, e As EventArgs)
        'In this sub we make sure that important values, like Kdd, Kpp, L, R etc.
        'can be set from here in the main form. The value is then passed to the corresponding
        'uc_FGEditor instance.
        Dim uc As uc_FGEditor = TryCast(sender, uc_FGEditor)
        ' When the text does not parse, TryParse writes 0, so the segment receives R = 0 rather
        ' than keeping an older value.
        Double.TryParse(tbo_R.Text, uc.pdR)
        ' The L table is handed over only when it has at least two rows; with fewer the segment
        ' keeps whatever table it already had.
        If dtL.Rows.Count > 1 Then uc.pdt_L = dtL
        'Pass the polynomial
        If tplCoefficientsAndExponents IsNot Nothing Then
            ' An empty coefficient list is never pushed, so a segment is not given a polynomial
            ' with no terms.
            If tplCoefficientsAndExponents.Item1.Count > 0 Then
                uc.plstPolynomialCoefficients = tplCoefficientsAndExponents
            End If
        End If
        Double.TryParse(tbo_kdd.Text, uc.pdKdd)
        Double.TryParse(tbo_kpp.Text, uc.pdKpp)
        ' These timing limits come from the form's simulation settings and are also set when the
        ' segment is created.
        uc.pdStepWidthDependingOnTimeIntervalForSimulationInSeconds = dStepWidthDependingOnTimeIntervalForSimulationInSeconds
        uc.pdMaxIntervalLengthInMilliSeconds = dFGMaxIntervalLengthInMilliSeconds
        uc.pdMaximumPolynomialTimeDurationInSeconds = dMaximumPolynomialTimeDurationInSeconds
        ' Must stay last: the calculation reads the values assigned above.
        uc.CalculateThisWaveformSegment()
    End Sub

    ''' <summary>
    ''' Shared Leave handler for the numeric text boxes whose values are passed to the segments.
    ''' </summary>
    Private Sub tbo_x_Leave(sender As Object, e As EventArgs) Handles tbo_kdd.Leave, tbo_kpp.Leave, tbo_R.Leave, tbo_PCAUmax.Leave, tbo_PCAImax.Leave
        Dim tbo_Sender As TextBox = CType(sender, TextBox)
        ' Dots become commas, the same normalisation applied to grid cells and loaded CSV fields,
        ' so "0.5" is stored as "0,5" before it is parsed elsewhere.
        tbo_Sender.Text = tbo_Sender.Text.Replace(".", ",")
    End Sub

    Private Sub btn_AddTabPage_Click(sender As Object, e As EventArgs) Handles btn_AddTabPage.Click
        Me.AddTabPage(String.Empty)
    End Sub
    ''' <summary>
    ''' Creates a tab plus its uc_FGEditor; a given name is appended at the end, an empty one gets a
    ''' generated name and is placed right after the selected tab.
    ''' </summary>
    Private Sub AddTabPage(ByVal sTabPageName As String)
        Dim tp As New TabPage

        ' Named path: the last tab is selected before the add, so Add_UserControl_ToTabPage reads
        ' that index and appends the control at the end of lstTabPages too.
        If sTabPageName <> String.Empty Then
            tp.Name = "TabPage" & sTabPageName
            tc_WaveformSegments.SelectedIndex = tc_WaveformSegments.TabCount - 1
            tc_WaveformSegments.TabPages.Add(tp)
        Else
            'Check if there is at least one TabPage
            If tc_WaveformSegments.TabPages.Count = 0 Then
                ' The first tab always receives number 0, which FindGap then counts as taken.
                tp.Name = "TabPage0"
                tc_WaveformSegments.TabPages.Add(tp)
            Else
                'find out the selected list
                Dim selectedIndex As Integer = tc_WaveformSegments.TabPages.IndexOf(tc_WaveformSegments.SelectedTab)
                ' With no gap the numbers 0 to Count-1 are in use, so Count is the next free
                ' number; for three tabs named 0, 1, 2 the new one becomes "TabPage3".
                Dim strIndex As String = tc_WaveformSegments.TabPages.Count.ToString 'Mybe too much...

                'Find out if there is any gap, because a TabPage was deleted.
                Dim k As Integer = Me.FindGap()
                'And if so...
                If k >= 0 Then strIndex = k.ToString

                ' The number in this name is what FindGap and lbl_Debug_Update later extract with
                ' a regular expression, so the name must keep a digit suffix.
                tp.Name = "TabPage" & strIndex

                ' Inserting after the selected tab leaves the selection on the old tab, whose
                ' index Add_UserControl_ToTabPage uses to place the control in lstTabPages.
                tc_WaveformSegments.TabPages.Insert(selectedIndex + 1, tp)
            End If
        End If

        ' Must run after the tab is in the collection, because the control's list position is
        ' taken from the tab control's current selection.
        Me.Add_UserControl_ToTabPage(tp)
        Me.EnableDisable_btn_CalculateCompleteWaveform(True)
        Me.EnableDisable_btn_xxTabPagexx()
    End Sub


    ''' <summary>
    ''' Fires once per enabling: the tick switches the timer off again.
    ''' </summary>
    Private Sub tmr_DeadManTimeOut_Tick(ByVal sender As Object,
                           ByVal e As System.EventArgs) Handles tmr_DeadManTimeOut.Tick
        Me.tmr_DeadManTimeOut.Enabled = False
    End Sub

    ''' <summary>
    ''' Creates the segment control, files it in lstTabPages at the position matching its tab, wires
    ''' its events and seeds it from the form and from its left neighbour.
    ''' </summary>
    Private Sub Add_UserControl_ToTabPage(tp As TabPage)
        Dim uc As New uc_FGEditor
        ' The control name contains the tab name, so its digits match the tab's number as shown by
        ' lbl_Debug_Update.
        uc.Name = "uc_FGEditor_" & tp.Name

        'Add the UserControl to the TabPage 
        tp.Controls.Add(uc)


        ' Read before the new tab is selected further down; it is still the index of the tab the
        ' new one was inserted after.
        Dim iNewIndex As Integer = tc_WaveformSegments.SelectedIndex
        'and to the list of UserControls
        If tc_WaveformSegments.TabPages.Count = 1 Then
            ' For the very first tab the list is empty, so a plain Add keeps it parallel to the
            ' single tab.
            Me.lstTabPages.Add(uc)
        Else
            ' Mirrors TabPages.Insert(selectedIndex + 1) in AddTabPage, keeping list index and tab
            ' index equal.
            Me.lstTabPages.Insert(iNewIndex + 1, uc)
        End If


        ' These two handlers are removed again in btn_RemoveTabPage_Click before the control is
        ' disposed; both places must name the same methods.
        AddHandler uc.evt_UserChangedControlSettings, AddressOf Me.SetRemoveAsteriskInFormTitel
        'In this event we get important values from the mainform, and pass them to the usercontrol
        AddHandler uc.evt_GetImportantDataFromMainForm, AddressOf Me.SendImportantDataFromMainFormToUserControl

        'Select the TabPage and the Control
        Me.tc_WaveformSegments.SelectedTab = tp

        ' With only one tab there is no predecessor, so the new segment sits at iNewIndex and
        ' starts at Xn = 0 and Y = 0.
        If tc_WaveformSegments.TabPages.Count = 1 Then
            lstTabPages(iNewIndex).pbStayInGridDuringSimulation = chk_StayInGridDuringSimulation.Checked
            lstTabPages(iNewIndex).pbLDeterminationInTheMiddle = bLDeterminationInTheMiddle
            lstTabPages(iNewIndex).pdStepWidthDependingOnTimeIntervalForSimulationInSeconds = dStepWidthDependingOnTimeIntervalForSimulationInSeconds
            lstTabPages(iNewIndex).pdMaxIntervalLengthInMilliSeconds = dFGMaxIntervalLengthInMilliSeconds
            lstTabPages(iNewIndex).pdMaximumPolynomialTimeDurationInSeconds = dMaximumPolynomialTimeDurationInSeconds
            lstTabPages(iNewIndex).pdXnFromPreviousWaveformSegment = 0
            lstTabPages(iNewIndex).pdYAFromPreviousWaveformSegement = 0
            lstTabPages(iNewIndex).pbUsePolynomialInstead = chk_UsePolynomialInstead.Checked
        Else
            ' Otherwise the new control sits at iNewIndex + 1 and continues from its left
            ' neighbour.
            lstTabPages(iNewIndex + 1).pbStayInGridDuringSimulation = chk_StayInGridDuringSimulation.Checked
            lstTabPages(iNewIndex + 1).pbLDeterminationInTheMiddle = bLDeterminationInTheMiddle
            lstTabPages(iNewIndex + 1).pdStepWidthDependingOnTimeIntervalForSimulationInSeconds = dStepWidthDependingOnTimeIntervalForSimulationInSeconds
            lstTabPages(iNewIndex + 1).pdMaxIntervalLengthInMilliSeconds = dFGMaxIntervalLengthInMilliSeconds
            lstTabPages(iNewIndex + 1).pdMaximumPolynomialTimeDurationInSeconds = dMaximumPolynomialTimeDurationInSeconds
            ' Chains the segments: if the left segment ended at Xn 2,5 and Y 10, the new one
            ' starts at Xn 2,5 and Y 10, so the waveform has no jump at the seam.
            lstTabPages(iNewIndex + 1).pdXnFromPreviousWaveformSegment = lstTabPages(iNewIndex).pdXnAfterCalculation
            lstTabPages(iNewIndex + 1).pdYAFromPreviousWaveformSegement = lstTabPages(iNewIndex).pdYnAfterCalculation
            lstTabPages(iNewIndex + 1).pbUsePolynomialInstead = chk_UsePolynomialInstead.Checked
        End If

        ' Adding a segment changes the configuration, so the form is flagged as changed.
        SetRemoveAsteriskInFormTitel(Me, New MyGenericEventArgs(True))

        ' Refreshes the debug label so the list order of the controls can be compared with the tab
        ' order.
        lbl_Debug_Update()
    End Sub

    ''' <summary>
    ''' Removes the selected tab after an optional save prompt, keeping lstTabPages and the result
    ''' window in step with the tab control.
    ''' </summary>
    Private Sub btn_RemoveTabPage_Click(sender As Object, e As EventArgs) Handles btn_RemoveTabPage.Click
        Dim sRemoved As String
        Dim k As Integer

        If tc_WaveformSegments.TabPages.Count > 0 Then
            'Find out the Index of the gid to remove
            k = tc_WaveformSegments.TabPages.IndexOf(tc_WaveformSegments.SelectedTab)
            'Save the Namen, because we then then have to call the clean-up function of the DataGridViews
            sRemoved = tc_WaveformSegments.TabPages(k).Name
            ' Single relies on each tab holding exactly one uc_FGEditor, as
            ' Add_UserControl_ToTabPage sets it up; any other count throws.
            Dim uc As uc_FGEditor = tc_WaveformSegments.SelectedTab.Controls.OfType(Of uc_FGEditor).Single()

            'Check if this is in changed-State and can be saved !
            If tc_WaveformSegments.TabPages(k).Text.IndexOf("*") >= 0 Then
                ' Default button is Button2, so pressing Enter answers No and removes the tab
                ' without saving.
                Dim dr As DialogResult = ShowMessage.ShowMessage.ShowMsg(
                    "The content of this TabPage has been changed and not yet saved." &
                    ControlChars.Cr &
                    "Do you want to save the configuration file before removing this TabPage?",
                    "Click YES to continue saving," &
                    vbCrLf & "Click NO to continue without saving. " &
                    vbCrLf & "Click CANCEL to abort",
                    ShowMessage.ShowMsgImage.Question, ShowMessage.ShowMsgButtons.YesNoCancel, ShowMessage.ShowMsgDefaultButton.Button2,
                    "Save before removing", "Microsoft Sans Serif")
                ' Cancel, or Yes followed by a failed save, keeps the tab; No, or Yes with a
                ' successful save, goes on to remove it.
                If dr = Windows.Forms.DialogResult.Cancel OrElse
                   (dr = Windows.Forms.DialogResult.Yes AndAlso
                    Me.Save() = False) Then
                    Exit Sub
                End If
            End If


            'Unbind Events
            RemoveHandler uc.evt_UserChangedControlSettings, AddressOf Me.SetRemoveAsteriskInFormTitel
            ' Handlers are detached before Dispose so the form no longer holds references to the
            ' disposed control.
            RemoveHandler uc.evt_GetImportantDataFromMainForm, AddressOf Me.SendImportantDataFromMainFormToUserControl
            uc.Dispose()

            'Remove the userControl from the TabPage                
            tc_WaveformSegments.TabPages.RemoveAt(k)
            ' Same index as the tab just removed, which keeps the two collections parallel.
            Me.lstTabPages.RemoveAt(k)

            ' The result window is told the removed tab's name, saved before the removal, since
            ' the tab itself is gone by now.
            If Me.frm_ZGraphResults_evts IsNot Nothing Then Me.frm_ZGraphResults_evts.DataGridView_RemoveTabPage(sRemoved)

            'Don't ask why it is done this way - it required a complete afternoon to figure out
            'where the possible issue is.
            If k > 0 Then
                ' Selection moves to the left neighbour; when the first tab was removed it stays
                ' at index 0, the old right neighbour.
                tc_WaveformSegments.SelectedIndex = k - 1
            Else
                tc_WaveformSegments.SelectedIndex = k
            End If


            ' Removing a segment changes the configuration, so the form is flagged as changed and
            ' the calculate button enabled.
            SetRemoveAsteriskInFormTitel(Me, New MyGenericEventArgs(True))
            EnableDisable_btn_CalculateCompleteWaveform(True)
            EnableDisable_btn_xxTabPagexx()

            lbl_Debug_Update()
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected tab with its left neighbour; index 0 has none, hence the guard.
    ''' </summary>
    Private Sub btn_MoveTabPageLeft_Click(sender As Object, e As EventArgs) Handles btn_MoveTabPageLeft.Click
        If tc_WaveformSegments.SelectedIndex > 0 Then
            Dim tp As TabPage = tc_WaveformSegments.SelectedTab
            Dim k As Integer = tc_WaveformSegments.TabPages.IndexOf(tc_WaveformSegments.SelectedTab)
            Dim uc As uc_FGEditor = lstTabPages(k)
            ' Tab and control are removed and reinserted at the same index, so tab k-1 and
            ' lstTabPages(k-1) still belong together afterwards.
            tc_WaveformSegments.TabPages.RemoveAt(k) : tc_WaveformSegments.TabPages.Insert(k - 1, tp)
            lstTabPages.RemoveAt(k) : lstTabPages.Insert(k - 1, uc)
            ' Selection follows the moved tab so a repeated click keeps moving the same segment.
            tc_WaveformSegments.SelectedIndex = k - 1

            SetRemoveAsteriskInFormTitel(Me, New MyGenericEventArgs(True))
            lbl_Debug_Update()
        End If
    End Sub
    ''' <summary>
    ''' Swaps the selected tab with its right neighbour; the last tab has none, hence the guard.
    ''' </summary>
    Private Sub btn_MoveTabPageRight_Click(sender As Object, e As EventArgs) Handles btn_MoveTabPageRight.Click
        If tc_WaveformSegments.SelectedIndex < tc_WaveformSegments.TabPages.Count - 1 Then
            Dim tp As TabPage = tc_WaveformSegments.SelectedTab
            Dim k As Integer = tc_WaveformSegments.TabPages.IndexOf(tc_WaveformSegments.SelectedTab)
            Dim uc As uc_FGEditor = lstTabPages(k)
            ' Removing first shifts later tabs left by one, so inserting at k + 1 places the tab
            ' after its former right neighbour; the list below is moved the same way.
            tc_WaveformSegments.TabPages.Remove(tc_WaveformSegments.SelectedTab) : tc_WaveformSegments.TabPages.Insert(k + 1, tp)
            lstTabPages.RemoveAt(k) : lstTabPages.Insert(k + 1, uc)
            tc_WaveformSegments.SelectedIndex = k + 1

            SetRemoveAsteriskInFormTitel(Me, New MyGenericEventArgs(True))
            lbl_Debug_Update()
        End If
    End Sub
    ''' <summary>
    ''' Returns the lowest tab number not in use below the highest one, or -1 when the numbers run
    ''' 0, 1, 2 without a hole.
    ''' </summary>
    Private Function FindGap() As Integer
        Dim sTabPageName As String = String.Empty
        Dim lstIndexes As New List(Of Integer)
        Dim ctr As Integer = 0

        For i As Integer = 0 To tc_WaveformSegments.TabPages.Count - 1
            sTabPageName = tc_WaveformSegments.TabPages(i).Name
            'Erase all non digits
            sTabPageName = System.Text.RegularExpressions.Regex.Replace(sTabPageName, "[^\d]+", String.Empty)
            ' Convert.ToInt32 needs at least one digit in every tab name, which AddTabPage always
            ' supplies.
            lstIndexes.Add(Convert.ToInt32(sTabPageName))
        Next
        ' Sorting lets one pass compare each number with the expected next value.
        lstIndexes.Sort()
        For i As Integer = 0 To tc_WaveformSegments.TabPages.Count - 1
            ' Trace for numbers 0, 1, 3: ctr 0 matches, becomes 1; 1 matches, becomes 2; 3 differs
            ' from 2, so 2 is returned and the next tab is named "TabPage2".
            If ctr <> lstIndexes(i) Then Return ctr
            ctr = lstIndexes(i) + 1
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Writes the digit part of each control name in lstTabPages order into a debug label.
    ''' </summary>
    Private Sub lbl_Debug_Update()
        Dim sTabPageName As String = String.Empty
        Dim sResult As String = String.Empty

        For i As Integer = 0 To lstTabPages.Count - 1
            sTabPageName = lstTabPages(i).Name
            'Erase all non digits
            sTabPageName = System.Text.RegularExpressions.Regex.Replace(sTabPageName, "[^\d]+", String.Empty)
            ' Controls "uc_FGEditor_TabPage0", "uc_FGEditor_TabPage2", "uc_FGEditor_TabPage1" show
            ' as "0 2 1 ", the order the segments are held in.
            sResult &= sTabPageName & " "
        Next

        lbl_Debug_Result1.Text = sResult
    End Sub
#End Region


#Region "DataGridView"


#Region "Definition of the calculation DataTable"

    ''' <summary>
    ''' Rebuilds the calculated-results table empty with its four columns; columns and rows are
    ''' cleared first so repeated calls do not add the columns twice.
    ''' </summary>
    Private Sub InitDataTableCalculatedResults()
        dtCalculatedResults.Columns.Clear()
        dtCalculatedResults.Rows.Clear()

        dtCalculatedResults.Columns.Add("Nr.", GetType(Integer))
        dtCalculatedResults.Columns.Add("Xn", GetType(Double))
        dtCalculatedResults.Columns.Add("Y(A)", GetType(Double))
        dtCalculatedResults.Columns.Add("Y(V)", GetType(Double))
    End Sub


#End Region


#Region "DataTable and DataGridView L"
    ''' <summary>
    ''' Empties dtL and gives it its two Double columns, with headers "I[A]" and "L[H]".
    ''' </summary>
    Private Sub DataTable_L_Init()
        dtL.Rows.Clear()
        dtL.Columns.Clear()
        If dtL.Columns.Count() = 0 Then
            dtL.Columns.Add("I[A]", GetType(Double))
            dtL.Columns.Add("L[H]", GetType(Double))
        End If

    End Sub
    ''' <summary>
    ''' Binds dgv_L to dtL through bsL and sets up its context menu and column look.
    ''' </summary>
    Private Sub DataGridView_L_Init()
        bsL.DataSource = dtL
        dgv_L.DataSource = bsL

        ' The item texts matter: cms_DataGridView_ItemClicked picks its action by looking for
        ' "Add" and "Remove" in the clicked text.
        Me.cms_DataGridView.Items.Clear()
        Me.cms_DataGridView.Items.Add("Add line above")
        Me.cms_DataGridView.Items.Add("Remove this line")

        With Me.dgv_L
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .ContextMenuStrip = Me.cms_DataGridView

            ' Columns are addressed by position, which relies on DataTable_L_Init having created
            ' exactly the two columns first.
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns(0).DefaultCellStyle.BackColor = SystemColors.GradientActiveCaption
            .Columns(1).DefaultCellStyle.BackColor = SystemColors.GradientActiveCaption

            .RowHeadersWidth = 40
            Me.I.Width = 192
            Me.L.Width = 22
        End With

    End Sub
#End Region

    ''' <summary>
    ''' Carries out the context-menu actions on dtL and refreshes the binding so the grid shows the
    ''' change.
    ''' </summary>
    Private Sub cms_DataGridView_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cms_DataGridView.ItemClicked
        Try
            If dgv_L.CurrentCell IsNot Nothing Then
                If e.ClickedItem.Text.Contains("Remove") Then
                    ' The table row is taken from the grid row's bound item, so a grid sorted by a
                    ' column header removes the row it shows.
                    Dim iRowIndex As Integer = Me.dtL.Rows.IndexOf(CType(Me.dgv_L.CurrentRow.DataBoundItem, DataRowView).Row)
                    ' Rows are removed from dtL, not from the grid; ResetBindings then redraws the
                    ' grid from the table.
                    Me.dtL.Rows.RemoveAt(iRowIndex)
                    Me.bsL.ResetBindings(False)
                End If

                If e.ClickedItem.Text.Contains("Add") Then
                    ' The new blank row goes into dtL at the grid row index of the current cell,
                    ' pushing that row down one place.
                    Dim iRowIndex As Integer = Me.dgv_L.CurrentCell.RowIndex
                    Dim drNew As DataRow = Me.dtL.NewRow
                    Me.dtL.Rows.InsertAt(drNew, iRowIndex)
                    Me.bsL.ResetBindings(False)
                End If
            End If
        Catch ex As Exception
            ' Any failure is reported with the clicked item's text as the caption instead of
            ' escaping the event handler.
            ShowMessage.ShowMessage.ShowMsg(ex, e.ClickedItem.Text, ShowMessage.ShowMsgImage.None)
        End Try
    End Sub


    REM When the user leaves the cell it gets trapped until it contains a valid value
    Private Sub dgv_L_CellValidating(ByVal sender As System.Object,
                                     ByVal e As DataGridViewCellValidatingEventArgs) Handles dgv_L.CellValidating
        ' The grid's parent is used as the TabPage whose title gets the asterisk.
        Dim tp_parent As Control = Me.dgv_L.Parent
        ' The new-row placeholder and empty cells are skipped, so leaving a blank cell never
        ' triggers the numeric check.
        If Not Me.dgv_L.Rows(e.RowIndex).IsNewRow AndAlso e.FormattedValue.ToString <> String.Empty Then
            If Me.bFormCompletelyLoaded Then
                If TypeOf tp_parent Is TabPage Then
                    Dim d As Double
                    ' Dots are turned into commas before parsing, so "1.5" is read the same as
                    ' "1,5".
                    If Not Double.TryParse(e.FormattedValue.ToString.Replace(".", ","), d) Then
                        ShowMessage.ShowMessage.ShowMsg("The value must be numeric.", ShowMessage.ShowMsgButtons.OK,
                                  "Value is not numeric", ShowMessage.ShowMsgImage.Warning)
                        ' The editor text is replaced by "0" so the user has a valid value to
                        ' start from.
                        dgv_L.EditingControl.Text = "0"
                        Me.bdgv_L_Changed = True
                        Me.SetRemoveAsteriskInTabPageTitel(tp_parent, New MyGenericEventArgs(True))
                        ' Cancelling the validation keeps the focus in the cell until it holds a
                        ' number, as the REM above describes.
                        e.Cancel = True
                    Else
                        Me.bdgv_L_Changed = True
                        Me.SetRemoveAsteriskInTabPageTitel(tp_parent, New MyGenericEventArgs(True))
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears the L table and forgets its file after offering to save unsaved data.
    ''' </summary>
    Private Sub btn_New_L_Click(sender As Object, e As EventArgs) Handles btn_New_L.Click
        Dim bResultFromMessageBoxAndSaveFunction As Boolean = True

        ' Data counts as unsaved when it was never saved to a file (and has more than one grid
        ' row) or when a cell was edited since the last save or load.
        If (Me.sCSVFilePathAndName = String.Empty And Me.dgv_L.Rows.Count > 1) Or Me.bdgv_L_Changed = True Then
            Dim dr As DialogResult = ShowMessage.ShowMessage.ShowMsg("Save changes before?", "", ShowMessage.ShowMsgImage.Warning_Yellow,
                ShowMessage.ShowMsgButtons.YesNoCancel, ShowMessage.ShowMsgDefaultButton.Button2, "Save changes", "Microsoft Sans Serif")

            ' If the user picks Yes but the save fails or is cancelled, the flag stays False and
            ' the table below is left untouched.
            If dr = Windows.Forms.DialogResult.Yes Then
                bResultFromMessageBoxAndSaveFunction = Me.Save_CSVFile
            ElseIf dr = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                ' No discards the changes, so the changed flag is cleared before the table is
                ' emptied.
                Me.bdgv_L_Changed = False
            End If
        End If

        ' Reached after a successful save, after No, or when there was nothing to save.
        If bResultFromMessageBoxAndSaveFunction = True Then
            Me.dtL.Rows.Clear()
            Dim tp_parent As Control = Me.dgv_L.Parent
            If TypeOf tp_parent Is TabPage Then
                Me.bdgv_L_Changed = False
                Me.SetRemoveAsteriskInTabPageTitel(tp_parent, New MyGenericEventArgs(False))
            End If
            ' An empty path makes SetGetCSVFilePathMaybeGenerateFolder fall back to the default
            ' folder next time.
            Me.sCSVFilePathAndName = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Saving is only offered when dtL has more than one row.
    ''' </summary>
    Private Sub btn_Save_L_Click(sender As Object, e As EventArgs) Handles btn_Save_L.Click
        If Me.dtL.Rows.Count > 1 Then Me.Save_CSVFile()
    End Sub
    ''' <summary>
    ''' Writes dtL as a semicolon-separated file chosen by the user; returns True only when the file
    ''' was written, False when the dialog is cancelled or writing fails.
    ''' </summary>
    Private Function Save_CSVFile() As Boolean
        Cursor.Current = Cursors.WaitCursor

        'Exports the DataTable as CVS to a file      
        Dim saveFileDialog1 As New SaveFileDialog
        saveFileDialog1.InitialDirectory = Me.SetGetCSVFilePathMaybeGenerateFolder
        ' The default name carries the current time, e.g. "Inductance_05-03-2024_14_07_09.CSV", so
        ' repeated saves do not propose the same file.
        saveFileDialog1.FileName = "Inductance_" & DateTime.Now.ToString("dd-MM-yyyy_HH_mm_ss") & ".CSV"
        saveFileDialog1.Filter = "CSV inductance files (*.CSV)|*.csv"

        If saveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            Try
                Using writer As New IO.StreamWriter(saveFileDialog1.FileName, False, System.Text.Encoding.Default)
                    'Write Header
                    Dim sHeader As String = String.Join(";", dtL.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
                    writer.WriteLine(sHeader)

                    'Writes the complete line line for line
                    For Each drRow As DataRow In dtL.Rows
                        ' Semicolons inside a value are replaced by spaces so each line keeps
                        ' exactly one field per column; numbers are written through ToString in
                        ' the current culture.
                        Dim strRowOutput As String = String.Join(";", drRow.ItemArray.Select(Function(feld) feld.ToString.Replace(";", " ")))
                        writer.WriteLine(strRowOutput)
                    Next
                End Using

                'Set varibles for tranversal of teh application
                Me.sCSVFilePathAndName = saveFileDialog1.FileName
                ' Remembering the path makes the next dialog open in the same folder and lets
                ' btn_New_L_Click treat the data as saved.
                lbl_CurrentlyOpenedCSVFile.Text = "(CSV): " & Me.sCSVFilePathAndName
                Dim tp_parent As Control = Me.dgv_L.Parent
                If TypeOf tp_parent Is TabPage Then
                    Me.bdgv_L_Changed = False
                    Me.SetRemoveAsteriskInTabPageTitel(tp_parent, New MyGenericEventArgs(False))
                End If
                Cursor.Current = Cursors.Default
                Return True
            Catch ex As IO.IOException
                ShowMessage.ShowMessage.ShowMsg(
                  "The file could not be written to. It may already be open." & vbCrLf,
                  "Error: " & ex.Message,
                  ShowMessage.ShowMsgImage.Error,
                  ShowMessage.ShowMsgButtons.OK,
                  ShowMessage.ShowMsgDefaultButton.Button3,
                  "File access error",
                  "Microsoft Sans Serif")

            Catch ex As Exception
                ShowMessage.ShowMessage.ShowMsg(
                  "An unexpected error occurred." & vbCrLf,
                  "Error: " & ex.Message,
                  ShowMessage.ShowMsgImage.Error,
                  ShowMessage.ShowMsgButtons.OK,
                  ShowMessage.ShowMsgDefaultButton.Button3,
                  "Unexpected error",
                  "Microsoft Sans Serif")
            End Try
        End If

        ' Reached when the dialog is cancelled or an exception was reported.
        Cursor.Current = Cursors.Default
        Return False
    End Function

    ''' <summary>
    ''' Returns the folder to start file dialogs in: the default CSV folder under My Documents,
    ''' created if missing, when no file is known; otherwise the known file's folder.
    ''' </summary>
    Private Function SetGetCSVFilePathMaybeGenerateFolder() As String
        Dim sCSVFolderPath As String = String.Empty

        If Me.sCSVFilePathAndName = String.Empty Then
            sCSVFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            sCSVFolderPath = IO.Path.Combine(sCSVFolderPath, "PowerConfigAdvanced\FGEditor\CSVFiles")
            If Not IO.Directory.Exists(sCSVFolderPath) Then IO.Directory.CreateDirectory(sCSVFolderPath)
            Return sCSVFolderPath
        Else
            ' The check ignores case, so "x.CSV" and "x.csv" both yield their folder; a stored
            ' value without a .csv ending is returned as it is.
            If Me.sCSVFilePathAndName.ToLower().EndsWith(".csv") = True Then
                Return IO.Path.GetDirectoryName(Me.sCSVFilePathAndName)
            Else
                Return Me.sCSVFilePathAndName
            End If
        End If
    End Function
    ''' <summary>
    ''' Lets the user pick a CSV file and loads it into dtL; a selection whose name does not end in
    ''' "csv" (any case) is silently ignored.
    ''' </summary>
    Private Sub btn_Open_L_Click(sender As Object, e As EventArgs) Handles btn_Open_L.Click
        Dim openFileDialog1 As New OpenFileDialog
        openFileDialog1.InitialDirectory = Me.SetGetCSVFilePathMaybeGenerateFolder
        openFileDialog1.Filter = "CSV inductance files (*.csv)|*.csv|(*.CSV)|*.CSV|all files (*.*)|*.*"
        openFileDialog1.FileName = ".CSV"
        If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            If openFileDialog1.FileName.Substring(openFileDialog1.FileName.Length - 3).ToUpper <> "CSV" Then
                Return
            End If
            ' The calculate button is enabled only when the load succeeded.
            If Me.Open_CSVFile(openFileDialog1.FileName) Then Me.EnableDisable_btn_CalculateCompleteWaveform(True)
        End If
    End Sub
    ''' <summary>
    ''' Replaces dtL with the rows of a semicolon-separated file, skipping its first line as a
    ''' header; returns True when the whole file was read.
    ''' </summary>
    Private Function Open_CSVFile(ByVal sSelectedCSVFilePathAndName As String) As Boolean
        Cursor.Current = Cursors.WaitCursor

        ' The table is emptied before reading, so a failed load leaves it holding only the rows
        ' read up to the failing line.
        Me.dtL.Rows.Clear()
        Dim sLine As String = ""
        Dim sArrResult() As String
        ' Despite its name this flag marks the first line: it starts True and is cleared after
        ' that line, so exactly one header line is skipped.
        Dim bEndOfFile As Boolean = True
        Dim bFileLoaded As Boolean = False
        'Disable Event onChanged temporarily
        Dim tp_parent As Control = Me.dgv_L.Parent
        Dim objReader As IO.StreamReader = Nothing
        Try
            objReader = New IO.StreamReader(sSelectedCSVFilePathAndName, System.Text.Encoding.Default)
            If TypeOf tp_parent Is TabPage Then
                Me.bdgv_L_Changed = False
                Me.SetRemoveAsteriskInTabPageTitel(tp_parent, New MyGenericEventArgs(False))
            End If
            ' Set before any row is added, so edits made by the load do not mark the tab as
            ' changed; it is reset after the Try on success and on failure alike.
            Me.bCurrentlyLoadingFile = True
            Do While objReader.Peek() <> -1
                'get next line
                sLine = objReader.ReadLine()

                'skipp header
                If bEndOfFile = True Then
                    bEndOfFile = False
                Else
                    ' Each field is a string; adding the array lets the DataTable convert the
                    ' texts into its Double columns, and a text it cannot convert throws.
                    sArrResult = sLine.Split(";"c)

                    For i As Integer = 0 To sArrResult.Count - 1
                        'Changes every "." to "," just for security when loading a config file
                        'made with a different installing system
                        sArrResult(i) = sArrResult(i).Replace(".", ",")
                    Next
                    'copy the split line into the Datatable
                    Me.dtL.Rows.Add(sArrResult)
                End If
            Loop
            ' The reader is closed here on success and in the Catch on failure.
            objReader.Close()
            'Set varibles for tranversal of teh application
            Me.sCSVFilePathAndName = sSelectedCSVFilePathAndName
            lbl_CurrentlyOpenedCSVFile.Text = "(CSV): " & Me.sCSVFilePathAndName

            REM Why that? Open a CSV file will make no difference 
            REM for the user whether the the polynomial should be used or not.
            REM So this check box shoult not be checked by jumping automatically
            REM to the config tab and there an the dgv_L.
            REM NEW: It should.
            Me.tc_Settings.SelectedIndex = Me.tc_Settings.TabPages.IndexOfKey(Me.tp_InductanceL.Name)
            'Uncheck the button, because a new data set L should also lead to the use of polynomals in any case
            Me.chk_UsePolynomialInstead.Checked = False

            ' Set only after every line, the tab switch and the checkbox change succeeded, so a
            ' failure anywhere above returns False.
            bFileLoaded = True

        Catch ex As Exception
            ' A line that cannot be added ends the load; the file is released all the same.
            If objReader IsNot Nothing Then objReader.Close()
            ShowMessage.ShowMessage.ShowMsg(ex)
        End Try
        ' Runs after both paths, so later user edits mark the tab as changed again.
        Me.bCurrentlyLoadingFile = False

        Cursor.Current = Cursors.Default
        Return bFileLoaded
    End Function
#End Region

    REM Events for the CheckBox for using a polynomial
    Private Sub chk_UsePolynomialInstead_CheckedChanged(sender As Object, e As EventArgs) Handles chk_UsePolynomialInstead.CheckedChanged
        ' Opens the polynomial window on the first check and then passes the checkbox state to
        ' every segment.
        Dim ctrl As CheckBox = CType(sender, CheckBox)
        If ctrl.Checked = True Then
            ' A non-null field means the window is already open, so a second check does not open
            ' another; frm_ILPolynomial_evts_Closed resets it.
            If Me.frm_ILPolynomial_evts Is Nothing Then
                Me.frm_ILPolynomial_evts = New frm_ILPolynomial With {
                    .Text = "IL polynomial",
                    .Name = "frm_ILPolynomial"
                }
                ' The window gets dtL itself, the same table the L grid edits.
                Me.frm_ILPolynomial_evts.pdt = dtL
                Me.frm_ILPolynomial_evts.Show()
                If tplCoefficientsAndExponents IsNot Nothing Then
                    If tplCoefficientsAndExponents.Item1.Count > 0 Then
                        ' A new tuple is created, but it wraps the same two lists that
                        ' tplCoefficientsAndExponents holds.
                        Me.frm_ILPolynomial_evts.plstPolynimialCoefficients = Tuple.Create(Of List(Of Double), List(Of Integer))(
                            tplCoefficientsAndExponents.Item1, tplCoefficientsAndExponents.Item2)
                    End If
                End If
            End If
        End If
        ' Runs whether the box was checked or unchecked, so every segment always follows the
        ' checkbox, including when Open_CSVFile unchecks it.
        For i As Integer = 0 To lstTabPages.Count - 1
            lstTabPages(i).pbUsePolynomialInstead = Me.chk_UsePolynomialInstead.Checked
        Next
    End Sub
    ''' <summary>
    ''' Stores the coefficients and exponents sent by the polynomial window and hands the same tuple
    ''' to every existing segment; new segments get it later via
    ''' SendImportantDataFromMainFormToUserControl.
    ''' </summary>
    Private Sub frm_ILPolynomial_evts_evt_frm_ILPolynomial_To_frmFGEditor_lstCoefficients(sender As Object, e As Tuple(Of List(Of Double), List(Of Integer))) Handles frm_ILPolynomial_evts.evt_frm_ILPolynomial_To_frmFGEditor_lstCoefficients
        tplCoefficientsAndExponents = e
        For i As Integer = 0 To lstTabPages.Count - 1
            lstTabPages(i).plstPolynomialCoefficients = e
        Next
    End Sub

    ''' <summary>
    ''' Clearing the reference lets the next check of chk_UsePolynomialInstead open a fresh window.
    ''' </summary>
    Private Sub frm_ILPolynomial_evts_Closed(sender As Object, e As EventArgs) Handles frm_ILPolynomial_evts.Closed
        Me.frm_ILPolynomial_evts = Nothing
    End Sub

End Class
