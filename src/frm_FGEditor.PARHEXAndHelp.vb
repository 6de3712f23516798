' Turns the form's wave segments into function-generator stimulus files and serves the help menu.
' Segment data is collected and written as two temporary POL files, one for current (I) and one
' for voltage (U), and each is passed to ExecuteSig2Dig. ExecuteSig2Dig runs the external
' sig2dig.exe through a generated batch file, which writes a PAR text file. Convert_PAR2HEXFile
' then turns PAR lines into Intel HEX records, either from the menu or straight after a converter
' run. The methods share form members: the tool path and verbose flag are read, and the POL, PAR
' and HEX path fields are set only after a step succeeds.
Option Explicit On
Option Strict On
Imports System.Drawing.Printing
Imports System.Math
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows

Partial Public Class frm_FGEditor
	Inherits System.Windows.Forms.Form

#Region "Forms handling"


    ''' <summary>
    ''' Both delegates follow the sender/e pattern of EventHandler but carry a MyGenericEventArgs.
    ''' </summary>
    Public Delegate Sub evt_frmFGEditor_CurrentXnYn_To_uc_FGEditorEventHandler(sender As Object, e As MyGenericEventArgs)
    Public Delegate Sub evt_frmFGEditor_StepWidth_To_uc_FGEditorEventHandler(sender As Object, e As MyGenericEventArgs)

    ''' <summary>
    ''' True means only that the space checks passed and the batch file ran to its end; neither the
    ''' tool's exit code nor the presence of the PAR file is checked.
    ''' </summary>
    Private Function ExecuteSig2Dig(sInput_POLFilePathAndName As String, sOutput_PARFilePathAndName As String) As Boolean
        ' Function executes "Sig2Dig.exe" but only if the aux file path is not empty
        ' If bVerbose = TRUE, the -v option is also added to the command line.

        ' sInput_POLFilePathAndName will receive path and file name to the input definition file
        ' sOutput_PARFilePathAndName will receive path and file name to the output stimulus binary file
        If sSig2DigFilePathAndName = String.Empty Then
            ' Returns False before any file is written, so callers stop before running the tool.
            ShowMessage.ShowMessage.ShowMsg("Unfortunately, the auxiliary file [sig2dig.exe] cannot be found." & vbNewLine &
                                            "The FGEditor will not be able to create stimulus files for function generators.",
                                            "Missing file",
                                            ShowMessage.ShowMsgImage.Error_Red,
                                            ShowMessage.ShowMsgButtons.OK,
                                            ShowMessage.ShowMsgDefaultButton.Button3,
                                            "")
            Return False
        End If

        ' The three space checks run in order (tool, input, output) and only the first failing
        ' path is reported.
        If sSig2DigFilePathAndName.Contains(" ") Then
            ShowMessage.ShowMessage.ShowMsg("The path to the auxillary file [sig2dig.exe] contains spaces." & vbNewLine & "[" & sSig2DigFilePathAndName & "]",
                                            "This is not permitted. ",
                                             ShowMessage.ShowMsgImage.Warning_Yellow,
                                             ShowMessage.ShowMsgButtons.OK,
                                             ShowMessage.ShowMsgDefaultButton.Button4,
                                            "Space(es) inside path [ExecuteSig2Dig]")
            Return False
        ElseIf sInput_POLFilePathAndName.Contains(" ") Then
            ShowMessage.ShowMessage.ShowMsg("The path to the input [.pol] file contains spaces." & vbNewLine & "[" & sInput_POLFilePathAndName & "]",
                                            "This is not permitted. Change the path name(s) and try again.",
                                            ShowMessage.ShowMsgImage.Warning_Yellow,
                                            ShowMessage.ShowMsgButtons.OK,
                                            ShowMessage.ShowMsgDefaultButton.Button4,
                                            "Space(es) inside path [ExecuteSig2Dig]")
            Return False
        ElseIf sOutput_PARFilePathAndName.Contains(" ") Then
            ShowMessage.ShowMessage.ShowMsg("The path to the output [.par] file contains spaces." & vbNewLine & "[" & sOutput_PARFilePathAndName & "]",
                                            "This is not permitted. Change the path name(s) and try again.",
                                            ShowMessage.ShowMsgImage.Warning_Yellow,
                                            ShowMessage.ShowMsgButtons.OK,
                                            ShowMessage.ShowMsgDefaultButton.Button4,
                                            "Space(es) inside path [ExecuteSig2Dig]")
            Return False
        End If


        ' The batch file goes into the output folder, e.g. output D:\Out\x_I.par gives
        ' D:\Out\run.bat; any run.bat already there is overwritten.
        Dim sCommandFilePathAndName As String = Path.GetDirectoryName(sOutput_PARFilePathAndName) & "\run.bat"
        Dim sVerbose As String = String.Empty
        ' With verbose off the empty string leaves two spaces between -d and -i, which the command
        ' line ignores.
        If bVerboseWhileRunningSig2Dig = True Then sVerbose = "-v"

        Dim sWriter_command As New StreamWriter(sCommandFilePathAndName)
        ' The interval is the combo box's item text and -F is the frequency combo index plus 3, so
        ' index 0 passes -F 3; the tool's standard output is redirected with > into the PAR file,
        ' so the PAR file is whatever the tool prints.
        sWriter_command.WriteLine("""" & sSig2DigFilePathAndName & """ -t SIGNED -d " & sVerbose & " -i " & cbo_FGMaximumIntervalLengthInMilliSeconds.SelectedItem.ToString & " -F " & (cbo_FGOutputFrequency.SelectedIndex + 3).ToString() & " -f """ & sInput_POLFilePathAndName & """ > """ & sOutput_PARFilePathAndName & """")
        ' Pause keeps the console window open until a key is pressed, so WaitForExit below also
        ' waits for the user.
        sWriter_command.WriteLine("Pause")
        sWriter_command.Close()

        Dim startInfo_run As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo
        startInfo_run.FileName = sCommandFilePathAndName
        ' UseShellExecute lets the .bat file open through the shell in its own console window.
        startInfo_run.UseShellExecute = True

        Try
            Dim processBat = System.Diagnostics.Process.Start(startInfo_run)
            ' Blocks the form's thread until the batch window closes, so the PAR file is complete
            ' before the caller reads or deletes anything.
            processBat.WaitForExit()
        Catch ex As Exception
            ShowMessage.ShowMessage.ShowMsg(ex, "[" & sCommandFilePathAndName & "] - within [ExecuteSig2Dig] could not be executed.", ShowMessage.ShowMsgImage.Error_Red)
            ' A failed start leaves no run.bat behind and no PAR file to go on with.
            My.Computer.FileSystem.DeleteFile(sCommandFilePathAndName)
            Return False
        End Try

        ' Deleted on success as well, so run.bat never outlives one call.
        My.Computer.FileSystem.DeleteFile(sCommandFilePathAndName)
        ' These fields are set only after the space checks have passed and the tool has run.
        sPOLFilePathAndName = sInput_POLFilePathAndName

        sPARFilePathAndName = sOutput_PARFilePathAndName


        Return True
    End Function

    ''' <summary>
    ''' Two dialogs in sequence: pick an existing PAR file, then a HEX target whose default name is
    ''' the PAR file's base name; cancelling either dialog writes nothing.
    ''' </summary>
    Private Sub mnu_tsb_GenHEXFileFromPARFile(sender As Object, e As EventArgs) Handles mnu_GenHEXFileFromPARFile.Click, tsb_GenHEXFileFromPARFile.Click
        ' Choose [*.par] file as input to convert it into [*.hex]
        Dim openFileDialog As New System.Windows.Forms.OpenFileDialog

        Dim sFGFPathAndName_PAR As String = String.Empty

        openFileDialog.InitialDirectory = SetGetPARFilePathMaybeGenerateFolder()
        openFileDialog.Filter = ".PAR files (*.par)|*.par|All files (*.*)|*.*"
        openFileDialog.FileName = ".PAR"

        If openFileDialog.ShowDialog(Me) = DialogResult.OK Then

            sFGFPathAndName_PAR = openFileDialog.FileName

            Dim saveFileDialog As New System.Windows.Forms.SaveFileDialog
            saveFileDialog.InitialDirectory = SetGetHEXFilePathMaybeGenerateFolder()
            saveFileDialog.Filter = "Intel HEX files (*.hex)|*.hex|All files (*.*)|*.*"
            saveFileDialog.FileName = IO.Path.GetFileNameWithoutExtension(sFGFPathAndName_PAR)

            If saveFileDialog.ShowDialog(Me) = DialogResult.OK Then
                ' All conversion work, field updates and the result message happen inside
                ' Convert_PAR2HEXFile.
                Convert_PAR2HEXFile(sInput_PARFilePathAndName:=sFGFPathAndName_PAR, sOutput_HEXFilePathAndName:=saveFileDialog.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each non-empty PAR line becomes one Intel HEX data record of 12 bytes, and an end-of-file
    ''' record closes the file.
    ''' </summary>
    Private Sub Convert_PAR2HEXFile(sInput_PARFilePathAndName As String, sOutput_HEXFilePathAndName As String)
        ' The whole PAR file is read before the HEX file is opened, so input and output may not be
        ' the same path without losing the input.
        Dim slPARfile As String() = File.ReadAllLines(sInput_PARFilePathAndName)

        ' False means an existing HEX file is overwritten, not appended to.
        Dim sWriter_HEX As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(sOutput_HEXFilePathAndName, False, New System.Text.UTF8Encoding())
        Dim iLineCounter As Integer = 0


        For Each sLine_PARfile As String In slPARfile

            ' Empty lines are skipped and do not advance the record counter.
            If sLine_PARfile <> String.Empty Then


                ' read from [*.par] file
                '______________________________________________________________________________________________________
                Dim sI As String

                ' Fields are split on single spaces and exactly the first seven tokens are used;
                ' fewer tokens, doubled spaces (empty tokens) or text that is not an integer in
                ' range make the Convert calls throw and end the conversion.
                Dim slLineContent() As String = sLine_PARfile.Split(" "c)


                '______ I
                Dim xI As New Int16
                xI = Convert.ToInt16(slLineContent(0))
                ' Int16 formatted as X4 gives the 16-bit two's-complement form, e.g. -2 gives
                ' FFFE, so negative values fit four digits.
                sI = xI.ToString("X4")

                '______ N
                Dim xN As New Int16
                xN = Convert.ToInt16(slLineContent(1))
                ' Substring(0, 2) below keeps the first two digits, so N is written as intended
                ' only for 0 to 255 (e.g. 300 gives 12C and becomes 12); the same holds for E, O1
                ' and O2.
                Dim sN As String = xN.ToString("X2")

                '______ R
                Dim xR As New Int16
                xR = Convert.ToInt16(slLineContent(2))
                Dim sR As String = xR.ToString("X4")

                '______ E
                Dim xE As New Int16
                xE = Convert.ToInt16(slLineContent(3))
                Dim sE As String = xE.ToString("X2")

                '______ V
                Dim xV As New Int32
                xV = Convert.ToInt32(slLineContent(4))
                ' V is Int32, so it takes eight digits (four bytes) in the record.
                Dim sV As String = xV.ToString("X8")

                '______ O1
                Dim xO1 As New Int16
                xO1 = Convert.ToInt16(slLineContent(5))
                Dim sO1 As String = xO1.ToString("X2")

                '______ O2
                Dim xO2 As New Int16
                xO2 = Convert.ToInt16(slLineContent(6))
                Dim sO2 As String = xO2.ToString("X2")


                '______________________________________________________________________________________________________

                Dim sReducedLine As String = sI.Substring(0, 4) &
                                            sN.Substring(0, 2) &
                                            sR.Substring(0, 4) &
                                            sE.Substring(0, 2) &
                                            sV.Substring(0, 8) &
                                            sO1.Substring(0, 2) &
                                            sO2.Substring(0, 2)

                '______________________________________________________________________________________________________
                Dim sFormattedLine As String = "0C" & iLineCounter.ToString("X4") & "00" & sReducedLine
                ' The counter serves as the record address before it is incremented, so records
                ' are addressed 0000, 0001 and so on, and after the loop it equals the number of
                ' records reported below; the four-digit address field holds counts up to FFFF.
                iLineCounter += 1

                ' The Intel HEX checksum is the two's complement of the byte sum, so the bytes are
                ' subtracted from zero.
                Dim iSum As Integer = 0
                For j = 0 To 15
                    ' j from 0 to 15 covers all 16 bytes (32 hex digits): byte count 0C, two
                    ' address bytes, record type 00 and the 12 data bytes.
                    iSum -= Convert.ToInt32(sFormattedLine.Substring(j * 2, 2), 16)
                Next

                ' The leading 0C byte makes the sum at least 12, so iSum is always negative and X2
                ' yields all eight two's-complement digits rather than two.
                Dim sChecksum As String = iSum.ToString("X2")

                ' Characters 6 and 7 are the low byte, e.g. a byte sum of 0x1A gives iSum -26,
                ' formatted FFFFFFE6, checksum E6.
                sFormattedLine = ":" & sFormattedLine & sChecksum.Substring(6, 2)


                '______________________________________________________________________________________________________
                sWriter_HEX.WriteLine(sFormattedLine)

            End If

        Next

        ' finishing file
        sWriter_HEX.Write(":00000001FF")

        ' The closing record :00000001FF is written with Write, so the file ends without a line
        ' break.
        sWriter_HEX.Close()

        ' The path fields change only after the HEX file has been closed, so a conversion that
        ' throws leaves them as they were.
        sPARFilePathAndName = sInput_PARFilePathAndName
        sHEXFilePathAndName = sOutput_HEXFilePathAndName
        ShowMessage.ShowMessage.ShowMsg("File was created and saved and contains " & iLineCounter.ToString & " data tuples.", ShowMessage.ShowMsgImage.Warning_Yellow, "File created")
    End Sub

    Private Sub tsbmnu_GenPARFileDirect_Click(sender As Object, e As EventArgs) Handles tsb_GenPARFileDirect.Click, mnu_GenPARFileDirect.Click
        ' Generate [*.par] file directly from [*.pol]
        ' ____________________________________________________________________________
        Dim dI_UpperLimit As Double
        Dim dI_LowerLimit As Double

        Dim dU_UpperLimit As Double
        Dim dU_LowerLimit As Double

        ' Check, if there is something to save
        ' ____________________________________________________________________________
        If lstTabPages.Count = 0 Then
            ' Exits before any dialog is shown or any file is written.
            ShowMessage.ShowMessage.ShowMsg("Before a [*.par] file can be created, you must define wave segments.", ShowMessage.ShowMsgButtons.OK, "No wave segments", ShowMessage.ShowMsgImage.Warning_Yellow)
            Exit Sub
        End If


        ' Define and set file save dialog
        ' ____________________________________________________________________________
        Dim saveFileDialog As New System.Windows.Forms.SaveFileDialog
        Dim sPOLFilePathAndName_I As String = String.Empty
        Dim sPOLFilePathAndName_U As String = String.Empty
        ' This local hides the form member of the same name; ExecuteSig2Dig still sets the form
        ' member when a run succeeds.
        Dim sPARFilePathAndName As String = String.Empty
        Dim sFileName As String = String.Empty
        Dim lstFGEDataOut_I As New List(Of strct_lstOfEntries)
        Dim lstFGEDataOut_U As New List(Of strct_lstOfEntries)


        ' Verify the global settings for voltage and offset from both Tabs: "Properties" and "Current and voltage limits"
        ' And write them to the variables [dI_UpperLimit], [dI_LowerLimit], [dU_UpperLimit] and [dU_LowerLimit]
        ' The current and voltage limits filled here feed both POL files. On False, no dialog is
        ' shown and nothing is written.
        ' ____________________________________________________________________________
        If GetAndVerifyUpperLowerLimits(dI_UpperLimit, dI_LowerLimit, dU_UpperLimit, dU_LowerLimit) = False Then Exit Sub

        ' ____________________________________________________________________________
        saveFileDialog.InitialDirectory = SetGetPARFilePathMaybeGenerateFolder()

        saveFileDialog.Filter = ".PAR files (*.par)|*.par|All files (*.*)|*.*"
        ' The suggested name is the base name of the current editor file.
        saveFileDialog.FileName = Path.GetFileNameWithoutExtension(sXFGEFilePathAndName)

        ' Cancelling here leaves the file system untouched.
        If saveFileDialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        ' Collect values for [*.pol] files
        '____________________________________________________________________________
        If CollectRequiredDataForPOLFile(lstFGEDataOut_I, lstFGEDataOut_U, dI_UpperLimit, dI_LowerLimit, dU_UpperLimit, dU_LowerLimit) = False Then Exit Sub


        ' Writes the [*.pol]file
        '____________________________________________________________________________
        sPOLFilePathAndName_I = Path.GetDirectoryName(saveFileDialog.FileName) & "\temp.pol"
        Dim bWrite_POLFile = Write_POLFile_I(sPOLFilePathAndName_I, _
                                            lstFGEDataOut_I, _
                                            dI_UpperLimit, _
                                            dI_LowerLimit)
        If bWrite_POLFile = True Then
            sPOLFilePathAndName_I = sPOLFilePathAndName_I.Replace(".pol", "_I.pol")

            sPOLFilePathAndName_U = Path.GetDirectoryName(saveFileDialog.FileName) & "\temp.pol"
            bWrite_POLFile = Write_POLFile_U(sPOLFilePathAndName_U, _
                                                lstFGEDataOut_U, _
                                                dU_UpperLimit, _
                                                dU_LowerLimit)

            If bWrite_POLFile = True Then
                ' Likewise the U file is addressed as temp_U.pol from here on.
                sPOLFilePathAndName_U = sPOLFilePathAndName_U.Replace(".pol", "_U.pol")

                ' Define Sig2Dig.exe file path name
                '____________________________________________________________________________
                sFileName = Path.GetFileNameWithoutExtension(saveFileDialog.FileName)

                If sFileName.EndsWith("_I") = False Then
                    sPARFilePathAndName = Path.Combine(Path.GetDirectoryName(saveFileDialog.FileName), sFileName & "_I.par")
                Else
                    sPARFilePathAndName = Path.Combine(Path.GetDirectoryName(saveFileDialog.FileName), sFileName & ".par")
                End If

                If ExecuteSig2Dig(sInput_POLFilePathAndName:=sPOLFilePathAndName_I,
                                   sOutput_PARFilePathAndName:=sPARFilePathAndName) = False Then Exit Sub

                ' The U name comes from swapping the suffix, e.g. wave_I.par becomes wave_U.par.
                sPARFilePathAndName = sPARFilePathAndName.Replace("_I.par", "_U.par")


                ' If that U file does not exist yet, the name is rebuilt from the chosen base
                ' name: for a chosen wave this is again wave_U.par, but for a chosen wave_I it
                ' becomes wave_I_U.par.
                If Not IO.File.Exists(sPARFilePathAndName) Then
                    sPARFilePathAndName = Path.Combine(Path.GetDirectoryName(saveFileDialog.FileName), sFileName & "_U.par")
                End If


                If ExecuteSig2Dig(sInput_POLFilePathAndName:=sPOLFilePathAndName_U,
                                  sOutput_PARFilePathAndName:=sPARFilePathAndName) = False Then Exit Sub
            End If
        End If


        ' Cleanup
        '____________________________________________________________________________

        ' Both POL files are deleted only after both converter runs have read them. A POL file
        ' that could not be written has no path of its own here and is passed over.
        If File.Exists(sPOLFilePathAndName_I) Then My.Computer.FileSystem.DeleteFile(sPOLFilePathAndName_I)
        ' Reached after both runs, or directly when a POL file could not be written.
        If File.Exists(sPOLFilePathAndName_U) Then My.Computer.FileSystem.DeleteFile(sPOLFilePathAndName_U)


    End Sub

    ''' <summary>
    ''' Like the PAR handler but ending in HEX files. There is no tab count check and no
    ''' GetAndVerifyUpperLowerLimits call, so the four limits reach CollectRequiredDataForPOLFile as
    ''' declared here.
    ''' </summary>
    Private Sub tsbmnu_GenHEXFileDirect_Click(sender As Object, e As EventArgs) Handles tsb_GenHEXFileDirect.Click, mnu_GenHEXFileDirect.Click
        ' Generate [*.hex] file directly from [*.pol]
        ' ____________________________________________________________________________
        Dim dI_UpperLimit As Double
        Dim dI_LowerLimit As Double
        Dim dU_UpperLimit As Double
        Dim dU_LowerLimit As Double

        ' Define and set file save dialog
        ' ____________________________________________________________________________
        Dim saveFileDialog As New System.Windows.Forms.SaveFileDialog
        Dim sPOLFilePathAndName_I As String = String.Empty
        Dim sPOLFilePathAndName_U As String = String.Empty
        Dim sPARFilePathAndName As String = String.Empty
        Dim lstFGEDataOut_I As New List(Of strct_lstOfEntries)
        Dim lstFGEDataOut_U As New List(Of strct_lstOfEntries)

        ' ____________________________________________________________________________
        saveFileDialog.InitialDirectory = SetGetHEXFilePathMaybeGenerateFolder()
        saveFileDialog.Filter = "Intel HEX files (*.hex)|*.hex|All files (*.*)|*.*"
        saveFileDialog.FileName = Path.GetFileNameWithoutExtension(sXFGEFilePathAndName)

        ' Cancelling exits before any file is written.
        If saveFileDialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        ' Collect values for [*.pol] files
        '____________________________________________________________________________
        If CollectRequiredDataForPOLFile(lstFGEDataOut_I, lstFGEDataOut_U, dI_UpperLimit, dI_LowerLimit, dU_UpperLimit, dU_LowerLimit) = False Then Exit Sub


        ' Writes the [*.pol]file
        '____________________________________________________________________________
        sPOLFilePathAndName_I = Path.GetDirectoryName(saveFileDialog.FileName) & "\temp.pol"
        Dim bWrite_POLFile = Write_POLFile_I(sPOLFilePathAndName_I, _
                                            lstFGEDataOut_I, _
                                            dI_UpperLimit, _
                                            dI_LowerLimit)
        If bWrite_POLFile = True Then
            sPOLFilePathAndName_I = sPOLFilePathAndName_I.Replace(".pol", "_I.pol")

            sPOLFilePathAndName_U = Path.GetDirectoryName(saveFileDialog.FileName) & "\temp.pol"
            bWrite_POLFile = Write_POLFile_U(sPOLFilePathAndName_U, _
                                                lstFGEDataOut_U, _
                                                dU_UpperLimit, _
                                                dU_LowerLimit)
            If bWrite_POLFile = True Then
                sPOLFilePathAndName_U = sPOLFilePathAndName_U.Replace(".pol", "_U.pol")

                ' Write 2 x [*.hex] file direct
                '____________________________________________________________________________
                sPARFilePathAndName = Path.GetDirectoryName(saveFileDialog.FileName) & "\temp.par"

                ' A single temp.par in the chosen folder serves both runs, so each converter
                ' output must be turned into HEX before the next run overwrites it.
                If ExecuteSig2Dig(sInput_POLFilePathAndName:=sPOLFilePathAndName_I,
                                   sOutput_PARFilePathAndName:=sPARFilePathAndName) = False Then Exit Sub

                ' Output names come from the chosen name, e.g. wave.hex gives wave_I.hex and
                ' wave_U.hex; the suffix goes before whatever extension the name has.
                Convert_PAR2HEXFile(sPARFilePathAndName, Path.ChangeExtension(saveFileDialog.FileName, Nothing) & "_I" & Path.GetExtension(saveFileDialog.FileName))

                ' This overwrites temp.par with the U output, which the I HEX file no longer
                ' needs.
                If ExecuteSig2Dig(sInput_POLFilePathAndName:=sPOLFilePathAndName_U,
                                   sOutput_PARFilePathAndName:=sPARFilePathAndName) = False Then Exit Sub

                Convert_PAR2HEXFile(sPARFilePathAndName, Path.ChangeExtension(saveFileDialog.FileName, Nothing) & "_U" & Path.GetExtension(saveFileDialog.FileName))
            End If
        End If

        ' Cleanup
        '____________________________________________________________________________
        If File.Exists(sPOLFilePathAndName_I) Then My.Computer.FileSystem.DeleteFile(sPOLFilePathAndName_I)
        If File.Exists(sPOLFilePathAndName_U) Then My.Computer.FileSystem.DeleteFile(sPOLFilePathAndName_U)
        ' temp.par is also removed, so only the two HEX files remain; each Convert_PAR2HEXFile
        ' call has already shown its own message.
        If File.Exists(sPARFilePathAndName) Then My.Computer.FileSystem.DeleteFile(sPARFilePathAndName)
    End Sub

    Private Sub mnu_HelpInfo_Click(sender As Object, e As EventArgs) Handles mnu_HelpInfo.Click
        ' The About box shows only the sVersion text.
        ShowMessage.ShowMessage.ShowMsg(sVersion, ShowMessage.ShowMsgButtons.OK, "About", ShowMessage.ShowMsgImage.Information_Blue)
    End Sub
#End Region

    ''' <summary>
    ''' One handler for all three manual items, told apart by the clicked item's Text.
    ''' </summary>
    Private Sub DocumentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserManualENToolStripMenuItem.Click, UserManualDEToolStripMenuItem.Click, UserManualENchmToolStripMenuItem.Click
        Dim mnu As ToolStripMenuItem
        Dim sDocumentFilePathName As String
        Dim sDocumentFileName As String

        ' Handles all manual menu items, regardless of caller
        mnu = CType(sender, ToolStripMenuItem)

        ' Text containing pdf and DE selects the German PDF, any other pdf item the English PDF,
        ' and text without pdf the English CHM; the match is case-sensitive.
        If mnu.Text.Contains("pdf") Then
            If mnu.Text.Contains("DE") Then
                sDocumentFileName = "FGEditor_D.pdf"
            Else
                sDocumentFileName = "FGEditor_E.pdf"
            End If
        Else
            sDocumentFileName = "FGEditor_E.chm"
        End If

        ' Directory.GetParent on a path ending in a separator returns that same folder, so a base
        ' of C:\App\bin\Release\ gives C:\App\bin\Release, then C:\App\bin, then C:\App, and the
        ' manual is looked for in C:\App\Doc.
        sDocumentFilePathName = Path.Combine(Path.Combine(Directory.GetParent(Directory.GetParent(Directory.GetParent(AppDomain.CurrentDomain.BaseDirectory).FullName).FullName).FullName, "Doc"), sDocumentFileName)

        If File.Exists(sDocumentFilePathName) Then
            Dim startInfo_Documentation As New System.Diagnostics.ProcessStartInfo With {
                .FileName = sDocumentFilePathName,
                .UseShellExecute = True
            }
            ' The file opens in the shell's associated viewer and is not waited for.
            System.Diagnostics.Process.Start(startInfo_Documentation)

        Else
            ' The full path is shown so the user can see where the manual was expected.
            ShowMessage.ShowMessage.ShowMsg("File does not exist." & vbNewLine & "Please check:" & vbNewLine & "[" & sDocumentFilePathName & "]", ShowMessage.ShowMsgButtons.OK, "File does not exist", ShowMessage.ShowMsgImage.Warning_Yellow)
        End If

    End Sub
End Class
