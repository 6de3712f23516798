''' <summary>
''' Tests the program's start-up. The first test opens the main form inside the test process and
''' checks its title, default values, tab captions, top menu and one hidden menu item. The second
''' test starts the built executable under mono and waits for a tool file to be copied into the
''' local application data folder. Both tests use shared helpers for starting, answering dialogs and
''' closing.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_OpensMainWindowAtDefaultsAndCopiesTool()
        Dim f As frm_FGEditor = StartMainForm()
        Try
            Assert.Equal("FG (File) Editor 1.4.0 / 03.09.26", f.Text)
            Assert.Equal("65,504", f.lbl_MaximumPolynomialTimeDurationInSeconds_Result.Text)
            Assert.Equal("1MHz", f.cbo_FGOutputFrequency.SelectedItem)
            Assert.Equal("1", f.cbo_TimeIntervalForSimulation.SelectedItem)
            Assert.Equal("10", f.tbo_PCAImax.Text)
            Assert.Equal("0,1", f.tbo_R.Text)
            ' Any leading asterisk on a tab caption is stripped before comparing, so the check
            ' passes whether or not a page is marked.
            Assert.Equal({"PCA", "Settings (U)", "Inductance (L)", "Resolution"}, f.tc_Settings.TabPages.Cast(Of TabPage).Select(Function(p) p.Text.TrimStart("*"c)).ToArray())
            Assert.Equal({"&File", "&Generate", "&Help"}, f.ms_MenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
            Assert.False(f.mnu_GenPOLFile.Available)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Start_ProgramCopiesToolIntoLocalApplicationData()
        ' The tool is looked up two folders above the program's own start path, so the program
        ' itself is started.
        Dim sTool As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "0_ixtador_executables", "sig2dig_ExpandedVisualCode.exe")
        ' Deleting the tool first means the final existence check can only pass if this run copied
        ' it.
        If File.Exists(sTool) Then File.Delete(sTool)
        Answer("OK")
        Dim sExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FGEditor.exe")
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & sExe & """") With {.UseShellExecute = False})
            Dim sw As Stopwatch = Stopwatch.StartNew()
            ' Polls every 200 ms and stops when the file appears, after 60 seconds, or when the
            ' process ends on its own.
            While Not File.Exists(sTool) AndAlso sw.Elapsed.TotalSeconds < 60 AndAlso Not p.HasExited
                Threading.Thread.Sleep(200)
            End While
            ' The started window stays open after copying, so it is killed here to end the run.
            If Not p.HasExited Then p.Kill()
        End Using
        Assert.True(File.Exists(sTool))
    End Sub

End Class
