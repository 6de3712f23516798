Imports System.Xml

''' <summary>Jobs 2, 7, 9 and 10: resolution, the inductance table, .xfge files and the settings window.</summary>
Public Class FileTests

    <Fact>
    Public Sub Resolution_GivesDurationAndStepToEveryPage()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim pages = {AddSegment(f, 4), AddSegment(f, 4)}
            ' The expected texts are written with a decimal comma, as the editor shows them.
            f.cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndex = 6
            f.cbo_FGOutputFrequency.SelectedIndex = 1
            Assert.Equal("131,008", f.lbl_MaximumPolynomialTimeDurationInSeconds_Result.Text)
            Assert.Equal(7, f.cbo_TimeIntervalForSimulation.Items.Count)
            Assert.All(pages, Sub(uc) Assert.Equal(131.008, uc.pdMaximumPolynomialTimeDurationInSeconds, 9))
            ' Index 6 is expected to stand for a 16 ms maximum interval on every page.
            Assert.All(pages, Sub(uc) Assert.Equal(16.0, uc.pdMaxIntervalLengthInMilliSeconds))

            f.cbo_TimeIntervalForSimulation.SelectedIndex = 4
            ' Setting SelectedIndex in code does not raise SelectionChangeCommitted in WinForms,
            ' so the handler is called by hand.
            CallPrivate(f, "cbo_TimeIntervalForSimulation_SelectionChangeCommitted", f, EventArgs.Empty)
            Assert.All(pages, Sub(uc) Assert.Equal("0,004", uc.lbl_StepWidthDependingOnTheFGOutputFrequency.Text))

            ' A shorter maximum interval cuts the simulation list and its selection.
            f.cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndex = 1
            Assert.Equal({"0.25", "0.5"}, f.cbo_TimeIntervalForSimulation.Items.Cast(Of String))
            ' The earlier selection, index 4, no longer exists. The last remaining entry, 0.5 ms,
            ' is expected to be selected, and each page takes it as a 0.0005 s step.
            Assert.Equal(1, f.cbo_TimeIntervalForSimulation.SelectedIndex)
            Assert.All(pages, Sub(uc) Assert.Equal(0.0005, uc.pdStepWidthDependingOnTimeIntervalForSimulationInSeconds))

            f.chk_StayInGridDuringSimulation.Checked = True
            ' The main form's checkbox is expected to set the checkbox on every existing page.
            Assert.All(pages, Sub(uc) Assert.True(uc.chk_StayWithinTheGrid.Checked))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub InductanceTable_OpenEditSaveNew()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim dtL As DataTable = GetPrivate(f, "dtL")
            ' One row uses a decimal point and one a decimal comma; both must be read, as the next
            ' assert and the saved file show.
            Dim sCsv As String = WriteLTable("0;0.01", "5;0,008")
            Assert.True(CallPrivate(f, "Open_CSVFile", sCsv))
            Assert.Equal({0.0, 0.01}, dtL.Rows(0).ItemArray)
            Assert.Equal("(CSV): " & sCsv, f.lbl_CurrentlyOpenedCSVFile.Text)
            ' Opening a table is expected to bring the inductance tab to the front.
            Assert.Equal("Inductance (L)", f.tc_Settings.SelectedTab.Text)

            ' A cell that is not a number is refused and set to 0; a number marks the table changed.
            Dim e As DataGridViewCellValidatingEventArgs = Validating("abc")
            Assert.Contains("must be numeric", Messages(Sub() CallPrivate(f, "dgv_L_CellValidating", f.dgv_L, e)))
            ' Cancel keeps the cell in edit until a number is entered.
            Assert.True(e.Cancel)
            Assert.Equal("*Inductance (L)", f.tp_InductanceL.Text)
            ' A valid number passes validation; its value is not checked here.
            CallPrivate(f, "dgv_L_CellValidating", f.dgv_L, Validating("0.02"))

            ' Save writes the same format back; New asks first and empties the table.
            Dim sSaved As String = Path.Combine(TempDir(), "saved.csv")
            AnswerFileDialogs(sSaved)
            Assert.True(CallPrivate(f, "Save_CSVFile"))
            ' The first line is the header, and 0.01, read from "0.01", is written back with a
            ' decimal comma.
            Assert.Equal({"I[A];L[H]", "0;0,01", "5;0,008"}, File.ReadAllLines(sSaved))
            ' A successful save removes the asterisk from the tab title.
            Assert.Equal("Inductance (L)", f.tp_InductanceL.Text)
            Assert.True(CallPrivate(f, "Open_CSVFile", sSaved))
            Assert.Equal(2, dtL.Rows.Count)

            ' The changed flag is set directly so that New has to ask before emptying the table.
            SetPrivate(f, "bdgv_L_Changed", True)
            Answer("Cancel")
            Assert.Contains("Save changes before?", Messages(Sub() f.btn_New_L.PerformClick()))
            Assert.Equal(2, dtL.Rows.Count)
            Answer("No")
            f.btn_New_L.PerformClick()
            ' On No the table is emptied without being saved.
            Assert.Equal(0, dtL.Rows.Count)

            ' A file that cannot be read reports the error and loads nothing.
            Dim bOK As Boolean = True
            ' The expected message includes the exception's type name, and Open_CSVFile returns
            ' False.
            Assert.Contains("FileNotFoundException", Messages(Sub() bOK = CallPrivate(f, "Open_CSVFile", sCsv & ".missing")))
            Assert.False(bOK)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Xfge_SaveAsAndOpen_RebuildPagesValuesAndTheTableReference()
        Dim sDir As String = TempDir()
        ' The .xfge folder and the csv folder are siblings under one directory, so the stored
        ' table reference must become ..\csv\L.csv.
        Dim sXfge As String = Path.Combine(sDir, "xfge", "wave.xfge")
        Directory.CreateDirectory(Path.GetDirectoryName(sXfge))
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim sCsv As String = Path.Combine(sDir, "csv", "L.csv")
            Directory.CreateDirectory(Path.GetDirectoryName(sCsv))
            File.Copy(WriteLTable(LTable), sCsv)
            AddSegment(f, 4, "0", "5", "0", "0", "0", "0,1")
            AddSegment(f, 6, "5", "0", "1", "100", "10")
            f.tbo_R.Text = "0,2"
            f.cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndex = 6
            f.cbo_TimeIntervalForSimulation.SelectedIndex = 1
            f.chk_StayInGridDuringSimulation.Checked = True
            Assert.True(CallPrivate(f, "Open_CSVFile", sCsv))
            ' Opening the table already marks the form title as changed.
            Assert.StartsWith("*", f.Text)

            Answer("Yes")
            AnswerFileDialogs(sXfge)
            f.mnu_FileSaveAsXFGEFile.PerformClick()
            Assert.Equal("wave.xfge", f.Text)
            ' After Save As, no page title may keep its asterisk.
            Assert.DoesNotContain(f.tc_WaveformSegments.TabPages.Cast(Of TabPage), Function(p) p.Text.StartsWith("*"))
            Dim doc As New XmlDocument
            doc.Load(sXfge)
            Assert.Equal(Path.Combine("..", "csv", "L.csv"), doc.SelectSingleNode("//RatioTableReference/FileNameAndPath").InnerText)

            ' A change marks the title; File > Save writes in place.
            f.tbo_R.Text = "0,3"
            Assert.Equal("*wave.xfge", f.Text)
            Assert.Contains("successfully saved", Messages(Sub() f.mnu_FileSaveXFGEFile.PerformClick()))
            ' Saving in place clears the title asterisk again.
            Assert.Equal("wave.xfge", f.Text)

            ' A save that fails part-way releases the file for the next one.
            f.cbo_TimeIntervalForSimulation.SelectedIndex = -1
            Assert.Contains("[Save_XFGEFile()]", Messages(Sub() f.mnu_FileSaveXFGEFile.PerformClick()))
            f.cbo_TimeIntervalForSimulation.SelectedIndex = 1
            ' The path is set again before the retry instead of relying on whatever the failed
            ' save left behind.
            SetPrivate(f, "sXFGEFilePathAndName", sXfge)
            Assert.Contains("successfully saved", Messages(Sub() f.mnu_FileSaveXFGEFile.PerformClick()))
        Finally
            CloseForm(f)
        End Try

        ' A fresh form proves that everything shown next comes from the file and not from leftover
        ' state.
        Dim g As frm_FGEditor = StartMainForm()
        Try
            Answer("Yes")
            AnswerFileDialogs(sXfge)
            CType(GetPrivate(g, "mnu_FileOpenXFGEFile"), ToolStripMenuItem).PerformClick()
            Assert.Equal("wave.xfge", g.Text)
            Assert.Equal(2, g.tc_WaveformSegments.TabCount)
            ' The tab titles are expected to draw each page's type, flat for type 4 and falling
            ' for type 6.
            Assert.Equal({"──", "\"}, g.tc_WaveformSegments.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            Dim uc As uc_FGEditor = Page(g, 1)
            Assert.Equal({"5", "1", "100", "10"}, {uc.tbo_I_UpperLimit.Text, uc.tbo_I_LowerLimit.Text, uc.tbo_di_dt.Text, uc.tbo_tround.Text})
            Assert.Equal("0,3", g.tbo_R.Text)
            Assert.Equal(6, g.cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndex)
            ' The pages take the stored simulation step and stay in the grid.
            Assert.Equal("0,0005", uc.lbl_StepWidthDependingOnTheFGOutputFrequency.Text)
            Assert.True(uc.chk_StayWithinTheGrid.Checked)
            ' Row 3 of the reloaded table holding 15 A shows that the table was found again
            ' through its relative reference.
            Assert.Equal(15.0, CDbl(CType(GetPrivate(g, "dtL"), DataTable).Rows(3)(0)))

            ' New resets the editor and, on No, drops the table.
            Answer("No")
            CType(GetPrivate(g, "mnu_FileNewXFGEFile"), ToolStripMenuItem).PerformClick()
            Assert.Equal(0, g.tc_WaveformSegments.TabCount)
            ' New restores the default title, which carries no asterisk.
            Assert.Equal("FG (File) Editor 1.4.0 / 03.09.26", g.Text)
            Assert.Equal(0, CType(GetPrivate(g, "dtL"), DataTable).Rows.Count)
        Finally
            CloseForm(g)
        End Try
    End Sub

    Private Shared Function Validating(sValue As String) As DataGridViewCellValidatingEventArgs
        ' The event args type has no public constructor, so reflection calls the non-public one
        ' with column 1, row 0 and the value to validate.
        Return Activator.CreateInstance(GetType(DataGridViewCellValidatingEventArgs), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {1, 0, sValue}, Nothing)
    End Function

    Private Shared Function GetRelativePathOf(f As frm_FGEditor, sFrom As String, sTo As String) As String
        Return CallPrivate(f, "GetRelativePath", sFrom, sTo)
    End Function

    <Fact>
    Public Sub GetRelativePath_SameFolderSubfolderSiblingFolderOtherRoot()
        ' The form is created without being shown; GetRelativePath only needs an instance to be
        ' called on.
        Dim f As New frm_FGEditor
        Dim sA As String = Path.Combine(Path.GetTempPath(), "A")
        Dim sXfge As String = Path.Combine(sA, "B", "x.xfge")
        Assert.Equal("t.csv", GetRelativePathOf(f, sXfge, Path.Combine(sA, "B", "t.csv")))
        ' A target below the .xfge folder gives a path down into it, and a sibling folder gives a
        ' path through "..".
        Assert.Equal(Path.Combine("D", "t.csv"), GetRelativePathOf(f, sXfge, Path.Combine(sA, "B", "D", "t.csv")))
        Assert.Equal(Path.Combine("..", "C", "t.csv"), GetRelativePathOf(f, sXfge, Path.Combine(sA, "C", "t.csv")))
        ' A target not under the temp folder is returned as it was given.
        Assert.Equal(Path.Combine("C", "t.csv"), GetRelativePathOf(f, sXfge, Path.Combine("C", "t.csv")))
        ' An empty source path gives Nothing instead of a path.
        Assert.Null(GetRelativePathOf(f, "", "t.csv"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Open_ReadsTheStoredIndexOffsetsOfOlderFiles()
        Dim sXfge As String = Path.Combine(TempDir(), "old.xfge")
        ' The old file stores 9 as the output frequency and 1 as the maximum interval, under
        ' element names that differ from the current controls.
        File.WriteAllText(sXfge, "<?xml version=""1.0""?><FG_Editor_File_XFGE><TabPage_tp_Resolution>" &
            "<Control_cbo_FGOutputFrequencyOfTheFG><cbo_FGOutputFrequencyOfTheFG>9</cbo_FGOutputFrequencyOfTheFG></Control_cbo_FGOutputFrequencyOfTheFG>" &
            "<Control_cbo_FGMaxIntervalLengthInMilliSeconds><cbo_FGMaxIntervalLengthInMilliSeconds>1</cbo_FGMaxIntervalLengthInMilliSeconds></Control_cbo_FGMaxIntervalLengthInMilliSeconds>" &
            "</TabPage_tp_Resolution></FG_Editor_File_XFGE>")
        Dim f As frm_FGEditor = StartMainForm()
        Try
            SetPrivate(f, "sXFGEFilePathAndName", sXfge)
            Assert.True(CallPrivate(f, "Open_XFGEFile"))
            Assert.Equal(3, f.cbo_FGOutputFrequency.SelectedIndex)
            ' Both stored numbers are expected to be read as index 3, so Open_XFGEFile translates
            ' them instead of using them unchanged.
            Assert.Equal(3, f.cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedIndex)
            ' A missing file and a broken file are reported.
            SetPrivate(f, "sXFGEFilePathAndName", sXfge & ".missing")
            Assert.Contains("is not available", Messages(Sub() CallPrivate(f, "Open_XFGEFile")))
            ' The cut-off XML makes the parser fail; the message must give the file line number,
            ' and the open returns False.
            File.WriteAllText(sXfge, "<FG_Editor_File_XFGE><Control_tbo_R>")
            SetPrivate(f, "sXFGEFilePathAndName", sXfge)
            Dim bOK As Boolean = True
            Assert.Contains("File line number", Messages(Sub() bOK = CallPrivate(f, "Open_XFGEFile")))
            Assert.False(bOK)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Closing_AsksToSaveOnlyWithAnAsterisk()
        Dim f As frm_FGEditor = StartMainForm()
        Answer("Cancel")
        ' Without an asterisk in the title, closing asks nothing, so the Cancel answer is never
        ' used and the form is disposed.
        Assert.Equal("", Messages(Sub() f.mnu_FileCloseFGEditor.PerformClick()))
        Assert.True(f.IsDisposed)

        f = StartMainForm()
        f.tbo_R.Text = "0,5"
        Assert.Equal("*FG (File) Editor 1.4.0 / 03.09.26", f.Text)
        Answer("Cancel")
        Assert.Contains("Save changes in .xfge file before closing?", Messages(Sub() f.mnu_FileCloseFGEditor.PerformClick()))
        ' Cancel at the save question keeps the form open.
        Assert.False(f.IsDisposed)
        ' Clearing the mark removes only a leading asterisk.
        CallPrivate(f, "SetRemoveAsteriskInFormTitel", f, New MyGenericEventArgs(False))
        Assert.Equal("FG (File) Editor 1.4.0 / 03.09.26", f.Text)
        CloseForm(f)
    End Sub

    <Fact>
    Public Sub Settings_ShowTheExtraGenerateEntriesAndReachTheEditor()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim uc As uc_FGEditor = AddSegment(f, 4)
            f.mnu_FileSettings.PerformClick()
            Dim s As frm_Settings = GetPrivate(f, "frm_Settings_evts")
            Assert.True(s.Visible)
            ' Each checkbox is expected to act at once while the settings window is open, without
            ' waiting for it to close.
            s.chk_ActivateMoreConversionOptions.Checked = True
            Assert.True(f.mnu_GenPOLFile.Available)
            Assert.True(f.tsb_GenHEXFileFromPARFile.Available)
            s.chk_LDeterminationInTheMiddle.Checked = True
            Assert.True(uc.pbLDeterminationInTheMiddle)
            s.chk_VerboseWhileRunningSig2Dig.Checked = True
            Assert.True(GetPrivate(f, "bVerboseWhileRunningSig2Dig"))
            s.Close()
            ' Opened again, the window shows the options as they are.
            f.mnu_FileSettings.PerformClick()
            s = GetPrivate(f, "frm_Settings_evts")
            ' The reopened window is expected to show the options as they are now, not its
            ' defaults.
            Assert.True(s.chk_ActivateMoreConversionOptions.Checked)
            Assert.True(s.chk_VerboseWhileRunningSig2Dig.Checked)
            s.chk_ActivateMoreConversionOptions.Checked = False
            ' Unchecking the option hides the extra generate entries again.
            Assert.False(f.mnu_GenPOLFile.Available)
            s.Close()
        Finally
            CloseForm(f)
        End Try
    End Sub

End Class
