''' <summary>Jobs 11 to 15: .pol, .par and .hex files, the auxiliary tool and Help.</summary>
Public Class GenerateTests

    ''' <summary>The tool as the build places it, two folders above the test output.</summary>
    Private Shared ReadOnly sTool As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "Tools", "sig2dig_ExpandedVisualCode.exe")

    ''' <summary>Two calculated pages: 5 A flat for 0,1 s, then down to 0 A at 100 A/s.</summary>
    Private Shared Function Calculated() As frm_FGEditor
        Dim f As frm_FGEditor = StartMainForm()
        ' Type index 4 is the flat segment: upper 0, flat 5 A, lower 0, di/dt 0, tround 0 and
        ' tFTFB 0,1 s, all written with the decimal comma the form reads.
        AddSegment(f, 4, "0", "5", "0", "0", "0", "0,1")
        ' Type index 6 falls from 5 A to 0 at 100 A/s with no rounding, which takes 5 / 100 = 0,05
        ' s; only five values are given, so tFTFB keeps whatever the page shows.
        AddSegment(f, 6, "5", "0", "0", "100", "0")
        ' Open_CSVFile returns True once the four-row L table is loaded, before any page is
        ' calculated.
        Assert.True(CallPrivate(f, "Open_CSVFile", WriteLTable(LTable)))
        ' Each page is calculated with its own tab selected, so the button pressed belongs to the
        ' current page and page 1 can take its start from page 0's end.
        For i As Integer = 0 To 1
            f.tc_WaveformSegments.SelectedIndex = i
            Page(f, i).btn_CalculateThisWaveformSegment.PerformClick()
        Next
        Return f
    End Function

    <Fact>
    Public Sub GenPOL_WritesTheCurrentAndVoltageFiles()
        Dim f As frm_FGEditor = Calculated()
        Try
            Dim sDir As String = TempDir()
            ' One dialog answer is enough; from wave.pol the program writes wave_I.pol and
            ' wave_U.pol into the same folder.
            AnswerFileDialogs(Path.Combine(sDir, "wave.pol"))
            Assert.Contains(".pol files for current (I) and voltages (U)", Messages(Sub() f.mnu_GenPOLFile.PerformClick()))
            Dim sI As String() = File.ReadAllLines(Path.Combine(sDir, "wave_I.pol"))
            ' With the bipolar setting the form starts with, the lower limit mirrors the upper
            ' one. Both are printed with five decimals and a decimal point, so 10,892156862745
            ' becomes 10.89216.
            Assert.Equal({"Lower limit : -10.89216", "Upper limit : 10.89216", "["}, sI.Take(3))
            ' Page 0's flat polynomial is the first bracketed row: start 0, end 0,1 s, the
            ' constant 5 A and two zero coefficients, followed by a comma.
            Assert.Equal("[0.00000,0.10000,5.00000,0.00000,0.00000],", sI(3))
            Assert.Equal("]", sI.Last())
            Assert.Equal(3 + Page(f, 0).cbo_Ipolynominal.Items.Count + Page(f, 1).cbo_Ipolynominal.Items.Count + 1, sI.Length)
            Dim sU As String() = File.ReadAllLines(Path.Combine(sDir, "wave_U.pol"))
            ' The same row in the voltage file carries the 0,5 V constant of the flat page's U
            ' polynomial.
            Assert.Equal("[0.00000,0.10000,0.50000,0.00000,0.00000],", sU(3))
            Assert.Equal(sI.Length, sU.Length)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub PolData_IsRefusedOnLimitViolationsAndStalePages_AndUnipolarStartsAtZero()
        Dim f As frm_FGEditor = Calculated()
        Try
            ' Reflection writes ByRef results back into args, so the lambda returns the Boolean
            ' followed by the filled lists and numbers. This shifts each argument one place to the
            ' right in the result.
            Dim Collect = Function() As Object()
                              Dim args As Object() = {New List(Of strct_lstOfEntries), New List(Of strct_lstOfEntries), 0.0, 0.0, 0.0, 0.0}
                              Dim bOK As Boolean = CallPrivate(f, "CollectRequiredDataForPOLFile", args)
                              Return New Object() {bOK}.Concat(args).ToArray()
                          End Function
            ' 4 A lies below the flat page's 5 A. Each limit is restored before the next case, so
            ' only one check can fail at a time.
            f.tbo_PCAImax.Text = "4"
            Assert.Contains("Violation of the Imax limit", Messages(Sub() Assert.False(Collect()(0))))
            f.tbo_PCAImax.Text = "10"
            ' 0,4 V lies below the 0,5 V of the flat page.
            f.tbo_PCAUmax.Text = "0,4"
            Assert.Contains("Violation of the Umax limit", Messages(Sub() Assert.False(Collect()(0))))
            f.tbo_PCAUmax.Text = "10"
            ' An empty limit box is refused as non-numeric rather than read as zero.
            f.tbo_PCAImax.Text = ""
            Assert.Contains("must be numeric", Messages(Sub() Assert.False(Collect()(0))))
            f.tbo_PCAImax.Text = "10"

            ' In unipolar mode r(4), the lower limit, becomes 0. r(5) keeps the upper value that
            ' the .pol header prints as 10.89216.
            f.chk_PCAPSUBipolar.Checked = False
            Dim r As Object() = Collect()
            Assert.True(r(0))
            Assert.Equal(Page(f, 0).cbo_Ipolynominal.Items.Count + Page(f, 1).cbo_Ipolynominal.Items.Count, CType(r(1), List(Of strct_lstOfEntries)).Count)
            Assert.Equal(0.0, r(4))
            Assert.Equal(10.892156862745, CDbl(r(5)), 9)

            ' Editing di/dt on the calculated ramp page makes its stored results stale, so
            ' collecting must refuse until that page is recalculated.
            Page(f, 1).tbo_di_dt.Text = "50"
            Assert.Contains("needs to be recalculated", Messages(Sub() Assert.False(Collect()(0))))
            ' Saving clears the page's mark, not its need to be calculated again.
            Answer("No")
            AnswerFileDialogs(Path.Combine(TempDir(), "wave.xfge"))
            f.mnu_FileSaveAsXFGEFile.PerformClick()
            Assert.Contains("needs to be recalculated", Messages(Sub() Assert.False(Collect()(0))))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub PolFileNames_GetTheirSuffixOnce()
        Dim f As New frm_FGEditor
        Dim sDir As String = TempDir()
        Dim lst As New List(Of strct_lstOfEntries)
        ' Expected names: a.POL gets _I before its extension, and b_I.pol is kept as it is for I.
        ' For U, b_I.pol gets _U after its _I, c_U.pol is kept, and d.txt keeps its own extension
        ' in both cases.
        CallPrivate(f, "Write_POLFile_I", Path.Combine(sDir, "a.POL"), lst, 1.0, 0.0)
        CallPrivate(f, "Write_POLFile_I", Path.Combine(sDir, "b_I.pol"), lst, 1.0, 0.0)
        CallPrivate(f, "Write_POLFile_U", Path.Combine(sDir, "b_I.pol"), lst, 1.0, 0.0)
        CallPrivate(f, "Write_POLFile_U", Path.Combine(sDir, "c_U.pol"), lst, 1.0, 0.0)
        CallPrivate(f, "Write_POLFile_I", Path.Combine(sDir, "d.txt"), lst, 1.0, 0.0)
        CallPrivate(f, "Write_POLFile_U", Path.Combine(sDir, "d.txt"), lst, 1.0, 0.0)
        ' The ordinal sort makes the order independent of the culture, so the names can be
        ' compared one by one.
        Assert.Equal({"a_I.pol", "b_I.pol", "b_I_U.pol", "c_U.pol", "d_I.txt", "d_U.txt"}, Directory.GetFiles(sDir).Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s, StringComparer.Ordinal))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub GenPARFromPOL_RunsTheToolThroughItsBatchFile()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim sDir As String = TempDir()
            Dim sPol As String = Path.Combine(sDir, "wave_I.pol")
            ' A minimal .pol file in the format checked above gives the entry real input.
            File.WriteAllLines(sPol, {"Lower limit : 0.00000", "Upper limit : 10.00000", "[", "[0.00000,0.10000,5.00000,0.00000,0.00000]", "]"})
            ' Points the form at the tool beside the test output instead of its own default path.
            SetPrivate(f, "sSig2DigFilePathAndName", sTool)
            ' The first dialog opens the .pol file and the second names the .par output.
            AnswerFileDialogs(sPol, Path.Combine(sDir, "wave_I.par"))
            ' Mono cannot shell-execute the batch file; the program reports that itself.
            Assert.Contains("within [ExecuteSig2Dig] could not be executed", Messages(Sub() f.mnu_GenPARFileFromPOLFile.PerformClick()))
            ' After the failed run no run.bat is left in the output folder, and the form's .par
            ' path stays unchanged.
            Assert.False(File.Exists(Path.Combine(sDir, "run.bat")))
            Assert.NotEqual(Path.Combine(sDir, "wave_I.par"), GetPrivate(f, "sPARFilePathAndName"))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub ExecuteSig2Dig_RefusesAMissingToolAndPathsWithSpaces()
        Dim f As New frm_FGEditor
        Dim bOK As Boolean = True
        ' With the form's default tool path the tool is not found, and the method returns False.
        Assert.Contains("cannot be found", Messages(Sub() bOK = CallPrivate(f, "ExecuteSig2Dig", "/a.pol", "/a.par")))
        Assert.False(bOK)
        ' Each following call changes one path only, so each message can be tied to that path: a
        ' space in the tool path, then in the input, then in the output.
        SetPrivate(f, "sSig2DigFilePathAndName", "/tools dir/sig2dig.exe")
        Assert.Contains("auxillary file [sig2dig.exe] contains spaces", Messages(Sub() bOK = CallPrivate(f, "ExecuteSig2Dig", "/a.pol", "/a.par")))
        SetPrivate(f, "sSig2DigFilePathAndName", "/tools/sig2dig.exe")
        Assert.Contains("input [.pol] file contains spaces", Messages(Sub() bOK = CallPrivate(f, "ExecuteSig2Dig", "/my a.pol", "/a.par")))
        Assert.Contains("output [.par] file contains spaces", Messages(Sub() bOK = CallPrivate(f, "ExecuteSig2Dig", "/a.pol", "/my a.par")))
        Assert.False(bOK)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub GenHEXFromPAR_WritesIntelHexRecords()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Dim sDir As String = TempDir()
            Dim sPar As String = Path.Combine(sDir, "wave.par")
            ' The blank line is skipped, leaving two tuples of seven whitespace-separated
            ' integers.
            File.WriteAllLines(sPar, {"0 0 3 6 5000 1 1", "", "1 1 3 6 5000 1 1"})
            AnswerFileDialogs(sPar, Path.Combine(sDir, "wave.hex"))
            Assert.Contains("contains 2 data tuples", Messages(Sub() f.mnu_GenHEXFileFromPARFile.PerformClick()))
            ' Each tuple becomes one data record whose address is its index (0000, then 0001), and
            ' the file ends with the end-of-file record. The Replace chain turns every line ending
            ' into CR LF, so the comparison does not depend on how the file was written.
            Assert.Equal(":0C0000000000000003060000138801014E" & vbCrLf & ":0C0001000001010003060000138801014B" & vbCrLf & ":00000001FF",
                         File.ReadAllText(Path.Combine(sDir, "wave.hex")).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub GenDirect_WritesTemporaryPolFilesRunsTheToolAndCleansUp()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Assert.Contains("you must define wave segments", Messages(Sub() f.mnu_GenPARFileDirect.PerformClick()))
        Finally
            CloseForm(f)
        End Try

        f = Calculated()
        Try
            SetPrivate(f, "sSig2DigFilePathAndName", sTool)
            Dim sDir As String = TempDir()
            ' One dialog names the .par file; the temporary .pol files are written as temp_I.pol
            ' and temp_U.pol in that same folder.
            AnswerFileDialogs(Path.Combine(sDir, "wave.par"))
            Dim s As String = Messages(Sub() f.mnu_GenPARFileDirect.PerformClick())
            ' A failed tool run stops the entry before the voltage run.
            Assert.Equal(1, s.Split({"could not be executed"}, StringSplitOptions.None).Length - 1)
            Assert.Contains("run.bat", s)
            ' After the failure the folder holds just the two temporary .pol files, with no .par
            ' and no run.bat.
            Assert.Equal({"temp_I.pol", "temp_U.pol"}, Directory.GetFiles(sDir).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x, StringComparer.Ordinal))

            ' The .hex entry converts the tool's .par output; here the tool could not run, so
            ' it stops without looking for temp.par.
            AnswerFileDialogs(Path.Combine(sDir, "wave.hex"))
            Dim ex As Exception = Nothing
            ' Record.Exception catches anything the click throws, so the test can assert that
            ' nothing escaped while the messages are still collected.
            s = Messages(Sub() ex = Record.Exception(Sub() f.mnu_GenHEXFileDirect.PerformClick()))
            Assert.Equal(1, s.Split({"could not be executed"}, StringSplitOptions.None).Length - 1)
            Assert.Null(ex)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Help_ShowsTheVersionAndReportsAMissingManual()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            ' The About box shows the program's version text.
            Assert.Contains("About: 1.4.0 / 03.09.26", Messages(Sub() f.mnu_HelpInfo.PerformClick()))
            ' The manuals are looked up in a Doc folder, and a missing file is reported with its
            ' path in brackets.
            Dim sMsg As String = Messages(Sub() f.UserManualENToolStripMenuItem.PerformClick())
            Assert.Contains("File does not exist", sMsg)
            Assert.Contains(Path.Combine("Doc", "FGEditor_E.pdf") & "]", sMsg)
            ' Each manual menu entry reports its own file name.
            Assert.Contains("FGEditor_D.pdf", Messages(Sub() f.UserManualDEToolStripMenuItem.PerformClick()))
            Assert.Contains("FGEditor_E.chm", Messages(Sub() f.UserManualENchmToolStripMenuItem.PerformClick()))
        Finally
            CloseForm(f)
        End Try
    End Sub

End Class
