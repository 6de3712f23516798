Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the main form as the program does, answers every message unattended and reaches the
''' forms' private members.
''' </summary>
Friend Module Helpers

    Friend Function Answer(sDialogResult As String) As String
        Environment.SetEnvironmentVariable("SHOWMESSAGE_ANSWER", sDialogResult)
        Return sDialogResult
    End Function

    Friend Function StartMainForm() As frm_FGEditor
        Answer("OK")
        Dim f As New frm_FGEditor
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Friend Sub CloseForm(f As Form)
        Answer("No")
        f.Close()
        f.Dispose()
        Application.DoEvents()
    End Sub

    Friend Function CallPrivate(target As Object, sName As String, ParamArray args As Object()) As Object
        Dim m As MethodInfo = target.GetType().GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Return m.Invoke(target, args)
    End Function

    Friend Function GetPrivate(target As Object, sName As String) As Object
        Return target.GetType().GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Friend Sub SetPrivate(target As Object, sName As String, value As Object)
        target.GetType().GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    Friend Function TempDir() As String
        Dim s As String = Path.Combine(Path.GetTempPath(), "fge_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(s)
        Return s
    End Function

End Module
