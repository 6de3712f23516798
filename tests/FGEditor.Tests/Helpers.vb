Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the main form as the program does, answers every message unattended and reaches the
''' forms' private members.
''' </summary>
Friend Module Helpers

    ''' <summary>
    ''' The variable stays in the process environment until it is set again, so one call covers the
    ''' messages that follow. Tests set it again before each question whose answer matters. Test
    ''' parallelization is disabled because this variable and Console.Error are shared by the whole
    ''' process.
    ''' </summary>
    Friend Function Answer(sDialogResult As String) As String
        Environment.SetEnvironmentVariable("SHOWMESSAGE_ANSWER", sDialogResult)
        Return sDialogResult
    End Function

    Friend Function StartMainForm() As frm_FGEditor
        ' OK is set before the form is created, so any message raised during construction or Show
        ' is accepted.
        Answer("OK")
        Dim f As New frm_FGEditor
        f.Show()
        ' DoEvents lets pending window messages run before the test touches the form.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Runs the action and returns what the message boxes said meanwhile.</summary>
    Friend Function Messages(action As Action) As String
        Dim sw As New StringWriter
        Dim old As TextWriter = Console.Error
        ' Message texts are read from standard error. The old writer is restored in Finally, so a
        ' failing assertion inside the action leaves later tests unaffected.
        Console.SetError(sw)
        Try
            action()
        Finally
            Console.SetError(old)
        End Try
        Return sw.ToString()
    End Function

    Friend Function Page(f As frm_FGEditor, i As Integer) As uc_FGEditor
        ' Single throws unless the tab holds exactly one editor control.
        Return f.tc_WaveformSegments.TabPages(i).Controls.OfType(Of uc_FGEditor).Single()
    End Function

    ''' <summary>Adds a segment page and fills it: type, upper, flat, lower, di/dt, tround, tFTFB.</summary>
    Friend Function AddSegment(f As frm_FGEditor, iType As Integer, ParamArray sValues As String()) As uc_FGEditor
        ' The add button selects the new page, and the selected index is what finds it here.
        f.btn_AddTabPage.PerformClick()
        Dim uc As uc_FGEditor = Page(f, f.tc_WaveformSegments.SelectedIndex)
        uc.cbo_WaveformSegmentType.SelectedIndex = iType
        Dim boxes As TextBox() = {uc.tbo_I_UpperLimit, uc.tbo_I_FlatValue, uc.tbo_I_LowerLimit, uc.tbo_di_dt, uc.tbo_tround, uc.tbo_tFTFB}
        ' Fewer values than boxes leave the remaining boxes unchanged; the order is upper, flat,
        ' lower, di/dt, tround, tFTFB.
        For i As Integer = 0 To sValues.Length - 1
            boxes(i).Text = sValues(i)
        Next
        Return uc
    End Function

    Friend Function WriteLTable(ParamArray sRows As String()) As String
        Dim sCsv As String = Path.Combine(TempDir(), "L.csv")
        ' A header row comes first, then the rows in I;L form, in a new temp folder for each call.
        File.WriteAllLines(sCsv, {"I[A];L[H]"}.Concat(sRows).ToArray())
        Return sCsv
    End Function

    ''' <summary>
    ''' L falls 0,002 H per 5 A. That is an exact line with slope -0,0004 H/A and 0,01 H at 0 A,
    ''' which the polynomial tests fit.
    ''' </summary>
    Friend ReadOnly LTable As String() = {"0;0,01", "5;0,008", "10;0,006", "15;0,004"}

    Friend Function Rows(uc As uc_FGEditor) As DataTable
        Return GetPrivate(uc, "dt_ReturnValues")
    End Function

    Friend Function LastRow(uc As uc_FGEditor) As Object()
        Dim dt As DataTable = Rows(uc)
        ' The table must have at least one row; an empty one gives index -1 and throws.
        Return dt.Rows(dt.Rows.Count - 1).ItemArray
    End Function

    Friend Sub CloseForm(f As Form)
        ' "No" answers any question raised while the form closes.
        Answer("No")
        f.Close()
        f.Dispose()
        Application.DoEvents()
    End Sub

    Friend Function CallPrivate(target As Object, sName As String, ParamArray args As Object()) As Object
        ' GetMethod by name alone throws on overloads and returns Nothing for an unknown name.
        ' ByRef arguments come back in args, and exceptions from the method arrive wrapped in
        ' TargetInvocationException.
        Dim m As MethodInfo = target.GetType().GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Return m.Invoke(target, args)
    End Function

    ' A WithEvents field is a property over a field named with a leading underscore.
    Friend Function GetPrivate(target As Object, sName As String) As Object
        Dim fi As FieldInfo = target.GetType().GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic)
        If fi Is Nothing Then fi = target.GetType().GetField("_" & sName, BindingFlags.Instance Or BindingFlags.NonPublic)
        Return fi.GetValue(target)
    End Function

    Friend Sub SetPrivate(target As Object, sName As String, value As Object)
        ' There is no underscore fallback here, so only plain fields can be set.
        target.GetType().GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    Friend Function Ctl(Of T As Control)(parent As Control, sName As String) As T
        ' Searches all nested controls, and the name must match exactly one of them.
        Return CType(parent.Controls.Find(sName, True).Single(), T)
    End Function

    ''' <summary>
    ''' Answers the next file dialogs with these paths, in order: types the path into the dialog's
    ''' file name box and presses its Save / Open button.
    ''' </summary>
    Friend Sub AnswerFileDialogs(ParamArray sPaths As String())
        Dim queue As New Queue(Of String)(sPaths)
        ' A Forms timer ticks on the UI thread. The modal dialog's own message loop keeps it
        ' ticking while ShowDialog blocks the test.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim dlg As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "DialogForm")
                               ' If no dialog is open yet, the tick waits for the next one without
                               ' using a path.
                               If dlg Is Nothing Then Return
                               ' The file name box is taken to be the dialog's first editable
                               ' combo box.
                               dlg.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = queue.Dequeue()
                               dlg.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                               ' Each tick fills at most one dialog, and the timer stops once
                               ' every path is used.
                               If queue.Count = 0 Then t.Stop()
                           End Sub
        t.Start()
    End Sub

    Friend Function TempDir() As String
        ' A GUID in N format gives a fresh folder for each call, and nothing here deletes it.
        Dim s As String = Path.Combine(Path.GetTempPath(), "fge_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(s)
        Return s
    End Function

End Module
