' Saves the editor's state to an XFGE file and produces POL files for current and voltage. Save
' writes straight to sXFGEFilePathAndName through Save_XFGEFile when that path is usable;
' otherwise it goes through SaveAs, which asks for a path and calls Save again. Save_XFGEFile
' walks the form's controls into XML and can add a link to the I/L ratio CSV, made relative by
' GetRelativePath. POL generation runs CollectRequiredDataForPOLFile, which first calls
' GetAndVerifyUpperLowerLimits, and then Write_POLFile_I and Write_POLFile_U; a second command
' passes a chosen POL file and a PAR target to ExecuteSig2Dig. The path fields
' sXFGEFilePathAndName, sCSVFilePathAndName and sPOLFilePathAndName carry state between these
' steps, and lstTabPages supplies the per-page values.
Imports System.Globalization
Imports System.Text
Imports System.Xml
Imports ShowMessage
Imports ShowMessage.ShowMessage

Partial Public Class frm_FGEditor
  Inherits System.Windows.Forms.Form

#Region "Load saved settings, save and save as"

  ''' <summary>
  ''' Returns True only when the XFGE file was written. A path that is set and ends in .xfge (any
  ''' letter case, since it is lowercased for the test) is saved directly. Anything else goes to
  ''' SaveAs, which sets the path and calls back here, so a name chosen there without that extension
  ''' opens the dialog again.
  ''' </summary>
  Private Function Save() As Boolean

    Dim bRetVal As Boolean = False

    If _
      sXFGEFilePathAndName <> String.Empty _
      And _
      sXFGEFilePathAndName.ToLower.EndsWith(".xfge") _
    Then

      ' The title, label and asterisk markers are refreshed only inside this branch, after
      ' Save_XFGEFile reports success, so they stay unchanged when writing fails.
      If Save_XFGEFile() Then

        'Alle Sterne entfernen
        SetRemoveAsteriskInFormTitel(Me, New MyGenericEventArgs(False, 0, 0.0, String.Empty, Nothing))

        For Each tp As TabPage In tc_Settings.Controls
          SetRemoveAsteriskInTabPageTitel(tp, New MyGenericEventArgs(False, 0, 0.0, String.Empty, Nothing))
        Next

        'Titel neu setzen
        Me.Text = System.IO.Path.GetFileName(sXFGEFilePathAndName)
        Me.lbl_CurrentlyOpenedXFGEFile.Text = "(XFGE): " & sXFGEFilePathAndName
        ShowMsg(
          """" & System.IO.Path.GetFileName(sXFGEFilePathAndName) & """ successfully saved",
          ShowMsgImage.SimpleInfo
        )

        bRetVal = True

      Else

        ' Clearing the path after a failed write makes the next Save fall through to SaveAs
        ' instead of retrying the same file.
        sXFGEFilePathAndName = String.Empty

      End If

    Else

      '1) Wurde neventry aufgerufen,

      '... oder
      '2) muss das Load-Command ignoriert werden, da XFGEFilePathAndName bereits gefüllt ist

      bRetVal = SaveAs()

    End If

    Return bRetVal

  End Function

  ''' <summary>
  ''' Writes the whole form state to sXFGEFilePathAndName as indented UTF-16 XML (UnicodeEncoding)
  ''' and returns True only if the writer closed without an exception. The first part only decides
  ''' whether a CSV reference is appended. That happens when the user accepts an open CSV, or when
  ''' an unsaved ratio grid was saved by Save_CSVFile on request.
  ''' </summary>
  Private Function Save_XFGEFile() As Boolean

    Dim bRetVal As Boolean = False

    Dim encoding As New UnicodeEncoding()
    Dim writer As XmlTextWriter
    Dim msgBoxResult As DialogResult = DialogResult.None

    If sCSVFilePathAndName <> String.Empty Then

      ' The path is computed relative to the XFGE file's folder, so the question shows the same
      ' text that is later stored in RatioTableReference.
      Dim sRelFilePathAndName As String = _
        GetRelativePath(Me.sXFGEFilePathAndName, Me.sCSVFilePathAndName)

      msgBoxResult = _
        ShowMsg( _
      "There is currently a CSV file open for the I/L ratio: " & vbCrLf & _
      sRelFilePathAndName & vbCrLf & _
      "Should this be added as a reference to the XFGE configuration file?", _
          ShowMsgButtons.YesNo, "Save reference in XFGE configuration file?", ShowMsgImage.Question
        )

    Else

      ' With no CSV open, the question is asked only for a grid with more than one row; declining
      ' leaves msgBoxResult at None, so no reference is written.
      If dgv_L.Rows.Count > 1 Then

        If _
          ShowMsg( _
            "An unsaved I/L ratio table is currently created." & vbCrLf & _
            "Should this be saved and added as a reference to the XFGE configuration file?", _
            ShowMsgButtons.YesNo, "Save reference in XFGE configuration file?", ShowMsgImage.Question
          ) = DialogResult.Yes _
        Then

          If Save_CSVFile() Then

            msgBoxResult = DialogResult.Yes

          Else

            ' A failed CSV save turns the answer into No, so the XFGE never references a file that
            ' was not written.
            msgBoxResult = DialogResult.No

          End If

        End If

      End If

    End If

    bRetVal = False

    Cursor.Current = Cursors.WaitCursor

    ' The XML file is created only inside this branch; the earlier questions only decide whether
    ' the CSV reference is added at the end.
    If msgBoxResult <> DialogResult.Cancel Then

      '... Neuen XmlTextWriter erzeugen:
      'Ausgabedatei, Encoding, Einstellungen
      writer = New XmlTextWriter(sXFGEFilePathAndName, encoding)

      Try

        With writer
          'XmlTextWriter vorbereiten
          .Formatting = Formatting.Indented
          .Indentation = 4

          '(1) GrundDokument öffnen
          .WriteStartDocument()
          ' Root element; every section below is its child, and it is closed by the final
          ' WriteEndElement just before Close.
          .WriteStartElement("FG_Editor_File_XFGE")

          '(2) Kommentar schreiben
          .WriteComment(">>> This file contains FGEditor settings.")

          '(2.1) Datum und Uhrzeit abspeichern
          .WriteElementString("FileDate", XmlConvert.ToString(DateTime.Now, "dd.MM.yyyy"))
          ' This time and the date above come from two separate reads of DateTime.Now, each
          ' formatted with a fixed custom pattern rather than the culture's format.
          .WriteElementString("FileTime", XmlConvert.ToString(DateTime.Now, "HH:mm:ss"))

          '(3) Die jeweiligen Controls außerhalb der TabPages sichern
          For Each ctrl As Control In Me.Controls

            ' Each saved control becomes a wrapper Control_<name> holding an element named after
            ' the control. A CheckBox stores its state through WriteValue, so a checked chk_X
            ' gives Control_chk_X containing chk_X with the value true.
            If TypeOf (ctrl) Is CheckBox Then

              'Neuen Abschnitt beginnen

              .WriteStartElement("Control_" & ctrl.Name)
              .WriteStartElement(ctrl.Name)

              .WriteValue(CType(ctrl, CheckBox).Checked)

              .WriteEndElement()
              .WriteEndElement()

            ElseIf TypeOf (ctrl) Is TextBox Then

              ' Empty TextBoxes are skipped entirely, so the file has no element at all for them.
              If CType(ctrl, TextBox).Text.Length < 1 Then Continue For

              'Neuen Abschnitt beginnen

              .WriteStartElement("Control_" & ctrl.Name)
              .WriteElementString(ctrl.Name, CType(ctrl, TextBox).Text)

              .WriteEndElement()

              ' Only TextBoxes that were actually written get the white background; skipped ones
              ' keep their colour.
              ctrl.BackColor = Color.White

            ElseIf TypeOf (ctrl) Is ComboBox Then

              'Neuen Abschnitt beginnen

              .WriteStartElement("Control_" & ctrl.Name)
              ' The selected item's text goes into an XML comment for readability, while the
              ' stored value is SelectedIndex. With nothing selected, SelectedItem is Nothing, so
              ' this call throws, the Catch runs and the save fails.
              .WriteComment(CType(ctrl, ComboBox).SelectedItem.ToString)
              .WriteStartElement(ctrl.Name)

              .WriteValue(CType(ctrl, ComboBox).SelectedIndex)

              .WriteEndElement()
              .WriteEndElement()

              ctrl.BackColor = Color.White

            ElseIf _
              TypeOf (ctrl) Is TabControl _
              And _
              (ctrl.Name = "tc_WaveformSegments" Or ctrl.Name = "tc_Settings") _
            Then

              'Beginn des jeweiligen TabPages
              For Each ctrlWithinTabControl As Control In ctrl.Controls

                ' Only the two named TabControls are descended into. Each TabPage becomes a
                ' TabPage_<name> element, preceded by a comment with its title.
                If TypeOf (ctrlWithinTabControl) Is TabPage Then

                  ' TrimStart removes every leading asterisk, so a title "**Segment 1" is recorded
                  ' as "Segment 1".
                  .WriteComment("TabPage: " & ctrlWithinTabControl.Text.TrimStart("*"c))
                  'Beginn des Abschnitts
                  .WriteStartElement("TabPage_" & ctrlWithinTabControl.Name)

                  For Each ctrlWithinTabPage As Control In ctrlWithinTabControl.Controls

                    ' Select Case on GetType compares exact types, unlike the TypeOf tests above.
                    ' Only controls whose type is exactly uc_FGEditor, CheckBox, TextBox or
                    ' ComboBox are written; any other control on the page is passed over.
                    Select Case ctrlWithinTabPage.GetType
                      ' A uc_FGEditor gets its own element named after it. Its child CheckBoxes,
                      ' TextBoxes and ComboBoxes are nested inside in the same Control_<name>
                      ' layout as at form level.
                      Case GetType(uc_FGEditor)

                        'Beginn des Abschnitts
                        .WriteStartElement(ctrlWithinTabPage.Name)

                        For Each ctrlWithinFGEditor As Control In ctrlWithinTabPage.Controls

                          If TypeOf (ctrlWithinFGEditor) Is CheckBox Then

                            'Neuen Abschnitt beginnen

                            .WriteStartElement("Control_" & ctrlWithinFGEditor.Name)

                            writer.WriteStartElement(ctrlWithinFGEditor.Name)
                            writer.WriteValue(CType(ctrlWithinFGEditor, CheckBox).Checked)
                            writer.WriteEndElement()

                            .WriteEndElement()

                          ElseIf TypeOf (ctrlWithinFGEditor) Is TextBox Then

                            ' Continue For here moves on to the next control inside the
                            ' uc_FGEditor.
                            If CType(ctrlWithinFGEditor, TextBox).Text.Length < 1 Then Continue For

                            'Neuen Abschnitt beginnen

                            .WriteStartElement("Control_" & ctrlWithinFGEditor.Name)
                            .WriteElementString(ctrlWithinFGEditor.Name, CType(ctrlWithinFGEditor, TextBox).Text)
                            .WriteEndElement()

                            ctrlWithinFGEditor.BackColor = Color.White

                          ElseIf TypeOf (ctrlWithinFGEditor) Is ComboBox Then

                            ' The two polynomial ComboBoxes are left out of the file, yet their
                            ' background is still reset below like that of the other ComboBoxes.
                            If _
                              ctrlWithinFGEditor.Name Is "cbo_Upolynominal" _
                              Or _
                              ctrlWithinFGEditor.Name Is "cbo_Ipolynominal" _
                            Then

                              'Wenn das Polynominal automatisch generiert wurde, 
                              'nicht abspeichern

                            Else

                              'Neuen Abschnitt beginnen

                              .WriteStartElement("Control_" & ctrlWithinFGEditor.Name)

                              writer.WriteComment(CType(ctrlWithinFGEditor, ComboBox).SelectedItem.ToString)
                              writer.WriteStartElement(ctrlWithinFGEditor.Name)

                              writer.WriteValue(CType(ctrlWithinFGEditor, ComboBox).SelectedIndex)

                              writer.WriteEndElement()
                              .WriteEndElement()

                            End If

                            ctrlWithinFGEditor.BackColor = Color.White
                          End If

                        Next

                        'Ende des Abschnitts
                        .WriteEndElement()
                      Case GetType(CheckBox)

                        'Neuen Abschnitt beginnen

                        .WriteStartElement("Control_" & ctrlWithinTabPage.Name)
                        writer.WriteStartElement(ctrlWithinTabPage.Name)
                        writer.WriteValue(CType(ctrlWithinTabPage, CheckBox).Checked)
                        writer.WriteEndElement()

                        .WriteEndElement()
                      Case GetType(TextBox)

                        ' Here Continue For advances the loop over the TabPage's own controls,
                        ' skipping the empty TextBox.
                        If CType(ctrlWithinTabPage, TextBox).Text.Length < 1 Then Continue For

                        'Neuen Abschnitt beginnen

                        .WriteStartElement("Control_" & ctrlWithinTabPage.Name)
                        .WriteElementString(ctrlWithinTabPage.Name, CType(ctrlWithinTabPage, TextBox).Text)
                        .WriteEndElement()

                        ctrlWithinTabPage.BackColor = Color.White
                      Case GetType(ComboBox)

                        'Neuen Abschnitt beginnen

                        .WriteStartElement("Control_" & ctrlWithinTabPage.Name)

                        writer.WriteComment(CType(ctrlWithinTabPage, ComboBox).SelectedItem.ToString)
                        writer.WriteStartElement(ctrlWithinTabPage.Name)

                        writer.WriteValue(CType(ctrlWithinTabPage, ComboBox).SelectedIndex)

                        writer.WriteEndElement()
                        .WriteEndElement()

                        ctrlWithinTabPage.BackColor = Color.White
                    End Select
                  Next

                  'Ende des Abschnitts
                  .WriteEndElement()

                  'Alle Sterne entfernen
                  For iCntTabPages As Int32 = 0 To lstTabPages.Count - 1
                    ' This loop covers every entry of lstTabPages and runs again after each
                    ' TabPage is written.
                    lstTabPages(iCntTabPages).ShowAsterisk(False)
                  Next

                End If

              Next

            End If

          Next

          ' The reference is the last child of the root and holds the CSV path relative to the
          ' XFGE file, as computed by GetRelativePath.
          If msgBoxResult = DialogResult.Yes Then

            .WriteStartElement("RatioTableReference")

            writer.WriteStartElement("FileNameAndPath")
            writer.WriteValue(GetRelativePath(Me.sXFGEFilePathAndName, Me.sCSVFilePathAndName))
            writer.WriteEndElement()

            .WriteEndElement()

          End If

          '(8) XmlTextWriter schließen und den Speicher freigeben
          ' und das Dokument speichern:
          .WriteEndElement()
          ' Close flushes and finishes the document; only after it returns does the method report
          ' success.
          .Close()

        End With

        bRetVal = True

      Catch ex As Exception

        ' Closing releases the file, so a later save can write it again.
        writer.Close()
        ' The exception is shown with the method name as context. The method then returns False,
        ' which makes Save clear the file path.
        ShowMsg(ex, "[Save_XFGEFile()]", ShowMsgImage.SimpleError)

      End Try

    End If

    ' The wait cursor set before writing is reset here on both the success and the failure path.
    Cursor.Current = Cursors.Default

    Return bRetVal
  End Function

  ''' <summary>
  ''' Builds the path of pcTo relative to the folder of pcFrom, using the platform separator. From
  ''' C:\a\b\x.xfge to C:\a\c\y.csv it gives ..\c\y.csv, and from C:\a\x.xfge to C:\a\y.csv it gives
  ''' y.csv. When the roots differ, the trimmed pcTo is returned unchanged.
  ''' </summary>
  Private Function GetRelativePath( _
    ByVal pcFrom As String, _
    ByVal pcTo As String _
  ) As String

    Dim cSeparator As Char = System.IO.Path.DirectorySeparatorChar

    'get the directories of both paths (from and output)
    Dim strFromDir As String = pcFrom
    Dim strToDir As String = pcTo
    ' Stays Nothing when either trimmed input is empty, and Nothing is then what the function
    ' returns.
    Dim strRelativePath As String = Nothing

    'Make sure we are beginning with known data
    strFromDir = If(pcFrom Is Nothing, "", pcFrom.Trim)
    strToDir = If(pcTo Is Nothing, "", pcTo.Trim)

    'First some safety checks
    'Do an early return if strFromDir or strToDir are empty
    If strFromDir.Length > 0 AndAlso strToDir.Length > 0 Then

      'Get rooted paths and compare if they use the same drive letter
      'First ensuring our strings are cased the same
      If _
        System.IO.Path.GetPathRoot(strFromDir.ToUpper).Equals( _
        System.IO.Path.GetPathRoot(strToDir.ToUpper) _
      ) Then

        'Now get a string array of each of the paths
        'path components
        Dim chrarSeparator() As Char = {cSeparator}

        'Make sure we have just directory info and strip off any file information
        Dim strFromDirOnly As String = _
          If( _
            System.IO.Path.GetDirectoryName(strFromDir) Is Nothing, _
            System.IO.Path.GetPathRoot(strFromDir.ToUpper), _
            System.IO.Path.GetDirectoryName(strFromDir) _
          )

        ' GetDirectoryName returns Nothing for a root such as C:\, so the uppercased root is used
        ' instead; splitting that root yields a trailing empty component, e.g. {"C:", ""}.
        Dim strToDirOnly As String = _
          If( _
            System.IO.Path.GetDirectoryName(strToDir) Is Nothing, _
            System.IO.Path.GetPathRoot(strToDir.ToUpper), _
            System.IO.Path.GetDirectoryName(strToDir) _
          )

        'Keep our file name handy
        Dim strToFileName As String = _
          If(System.IO.Path.GetFileName(strToDir) Is Nothing, "", System.IO.Path.GetFileName(strToDir))

        ' Splitting C:\a\b on the separator gives {"C:", "a", "b"}; the loops below work on these
        ' component arrays.
        Dim astrFromDirComponents() As String = strFromDirOnly.Split(chrarSeparator)
        Dim astrToDirComponents() As String = strToDirOnly.Split(chrarSeparator)

        'for our loops
        Dim intFromIdx As Integer
        Dim intToIdx As Integer

        'cache the lengths of our arrays
        Dim intFromArrayLen As Integer = astrFromDirComponents.Length
        Dim intToArrayLen As Integer = astrToDirComponents.Length

        'We already know that the first element are equal
        'because we already tested for the same drive letter
        '(If the from string had a letter as a drive reference)
        '(If the from string had a server and share reference then the first components are the same.)
        intFromIdx = 0
        intToIdx = 0

        ' Walks both component arrays in step while they match, ignoring case, so intFromIdx ends
        ' as the number of leading components both folders share. For C:\a\b against C:\a\c it
        ' stops at 2.
        While intToArrayLen > 0 AndAlso intFromIdx < intToArrayLen

          'Check to see if any folders yet need comparing
          If intToIdx >= intFromArrayLen _
          OrElse Not astrFromDirComponents(intToIdx).ToUpper.Equals(astrToDirComponents(intToIdx).ToUpper) _
          Then

            'no match, so we are done
            Exit While

          Else

            intFromIdx += 1
          End If

          intToIdx += 1
        End While

        'Put together our relative path
        Dim strRelativeToPath As String = ""

        ' The unshared rest of the target folder is appended, each part followed by a separator;
        ' an empty component, such as a root's trailing one, ends the loop. In the example this
        ' gives c\.
        For intCount = intFromIdx To intToArrayLen - 1 Step 1
          If astrToDirComponents(intCount).Length <= 0 Then Exit For
          strRelativeToPath += astrToDirComponents(intCount) & cSeparator
        Next

        ' One ".." is prefixed for each folder of pcFrom below the shared part: 3 components minus
        ' 2 shared gives one "..". The check on the last component keeps a root origin such as
        ' C:\, whose last component is empty, from getting a "..".
        Dim iRelativeToLength As Integer = Math.Abs(intFromArrayLen - intFromIdx)

        'Did we actually have any similarities between the to and from paths?
        If iRelativeToLength > 0 _
        AndAlso astrFromDirComponents((intFromArrayLen) - 1).Length > 0 _
        Then

          While iRelativeToLength > 0

            strRelativeToPath = ".." & cSeparator & strRelativeToPath
            iRelativeToLength -= 1

          End While

        End If

        ' The target's file name is appended last; a pcTo ending in a separator has an empty file
        ' name, so only the folder part remains.
        strRelativePath = strRelativeToPath & strToFileName

      Else

        ' On another drive no relative path exists, so the target path is kept as it is.
        strRelativePath = strToDir

      End If

    End If

    Return strRelativePath

  End Function

  ''' <summary>
  ''' Offers a time-stamped default name in the folder from SetGetXFGEFilePathMaybeGenerateFolder.
  ''' On OK the chosen path replaces sXFGEFilePathAndName and Save writes it; on Cancel nothing
  ''' changes and False is returned.
  ''' </summary>
  Private Function SaveAs() As Boolean

    Dim sfd As New SaveFileDialog
    Dim bRetVal As Boolean = False

    sfd.InitialDirectory = SetGetXFGEFilePathMaybeGenerateFolder()
    ' The default name ends in .XFGE in capitals; Save lowercases the path before its extension
    ' test, so this name is accepted.
    sfd.FileName = "FGEditor_" & Date.Now.ToString("dd-MM-yyyy_HH_mm_ss") & ".XFGE"
    sfd.Filter = "XML FG editor files (*.XFGE)|*.xfge"

    If sfd.ShowDialog(Me) = DialogResult.OK Then

      Me.sXFGEFilePathAndName = sfd.FileName

      bRetVal = Save()

    End If

    Return bRetVal

  End Function

  Private Sub mnu_FileCloseFGEditor_Click( _
    ByVal sender As Object, ByVal e As System.EventArgs _
  ) Handles mnu_FileCloseFGEditor.Click

    Me.Close()

  End Sub

#End Region

#Region "Settings..."

  ''' <summary>
  ''' Keeps at most one settings window. A new frm_Settings is created only when no open form has
  ''' exactly that name, and it receives the two option flags as they are at that moment.
  ''' </summary>
  Private Sub mnu_FileSettings_Click( _
    ByVal sender As System.Object, ByVal e As System.EventArgs _
  ) Handles mnu_FileSettings.Click

    If Not FormIsOpened("frm_Settings") Then

      Me.frm_Settings_evts = _
        New frm_Settings(Me.bActivateMoreConversionOptions, Me.bVerboseWhileRunningSig2Dig) With _
        {
          .Text = "Settings",
          .Name = "frm_Settings"
        }
      Me.frm_Settings_evts.Show()

    End If

    ' Runs whether the window was just created or was already open, so a second click only brings
    ' the existing window forward.
    Me.frm_Settings_evts.BringToFront()

  End Sub

  Private Sub frm_Settings_evts_FormClosed(sender As Object, e As EventArgs) _
    Handles frm_Settings_evts.FormClosed

    ' Dropping the reference lets the next menu click build a fresh window.
    Me.frm_Settings_evts = Nothing

  End Sub

  Friend Function FormIsOpened(sFormName As String) As Boolean

    Dim bRetVal = False

    For Each F As Form In Application.OpenForms

      ' Contains together with equal length amounts to an exact, case-sensitive name match, so a
      ' form named frm_Settings2 does not count.
      If F.Name.Contains(sFormName) AndAlso F.Name.Length = sFormName.Length Then

        bRetVal = True
        Exit For

      End If

    Next

    Return bRetVal

  End Function

#End Region


#Region "Generate POL and PAR files"

  Private Sub mnu_tsb_GenPOLFile_Click( _
    ByVal sender As Object, ByVal e As System.EventArgs _
  ) Handles mnu_GenPOLFile.Click, tsb_GenPOLFile.Click

    Dim lst_Polynominal_Factors_I As New List(Of strct_lstOfEntries)
    Dim lst_Polynominal_Factors_U As New List(Of strct_lstOfEntries)
    Dim dI_UpperLimit As Double
    Dim dI_LowerLimit As Double
    Dim dU_UpperLimit As Double
    Dim dU_LowerLimit As Double
    Dim culturInfo As New Globalization.CultureInfo("en-US", False)

    If CollectRequiredDataForPOLFile( _
      lst_Polynominal_Factors_I, lst_Polynominal_Factors_U, _
      dI_UpperLimit, dI_LowerLimit, dU_UpperLimit, dU_LowerLimit _
    ) Then

      Dim sfd As New SaveFileDialog

      sfd.InitialDirectory = SetGetPOLFilePathMaybeGenerateFolder()
      sfd.Filter = ".POL files (*.pol)|*.pol|All files (*.*)|*.*"
      sfd.FileName = System.IO.Path.GetFileNameWithoutExtension(sXFGEFilePathAndName)

      If sfd.ShowDialog(Me) = DialogResult.OK Then

        If _
          Write_POLFile_I( _
          sfd.FileName, lst_Polynominal_Factors_I, dI_UpperLimit, dI_LowerLimit _
        ) _
        AndAlso _
        Write_POLFile_U( _
          sfd.FileName, lst_Polynominal_Factors_U, dU_UpperLimit, dU_LowerLimit _
        ) _
        Then

          Me.sPOLFilePathAndName = sfd.FileName

          Dim sMessage1 As String
          Dim sMessage2 As String

          sMessage1 = _
            "Two polynomial files (.pol) have been created." & vbCrLf & "One fur current (_I)." & vbCrLf & _
            "The values " & ChrW(&H200B) & ChrW(&H200B) & "specified therein for [UpperLimit] And [LowerLimit] are:"

          sMessage2 = "I-UpperLimit: " & dI_UpperLimit.ToString("F3", culturInfo.NumberFormat) & vbCrLf & _
            "I-LowerLimit: " & dI_LowerLimit.ToString("F3", culturInfo.NumberFormat) & vbCrLf & _
            "One for voltages (_U)" & vbCrLf & _
            "The values " & ChrW(&H200B) & ChrW(&H200B) & "specified therein for [UpperLimit] And [LowerLimit] are:" & vbCrLf & _
            "U-UpperLimit: " & dU_UpperLimit.ToString("F3", culturInfo.NumberFormat) & vbCrLf & _
            "U-LowerLimit: " & dU_LowerLimit.ToString("F3", culturInfo.NumberFormat)

          ' The limits are shown with three decimals in en-US format, whereas the files hold five.
          ShowMsg( _
            sMessage1, sMessage2, ShowMsgImage.SimpleInfo, ShowMsgButtons.OK, _
            ShowMsgDefaultButton.Button3, _
            ".pol files for current (I) and voltages (U) file have been created", _
            "Microsoft Sans Serif", 8 _
          )

        End If

      End If

    End If

  End Sub

  Private Function GetAndVerifyUpperLowerLimits( _
    ByRef dI_UpperLimit As Double, ByRef dI_LowerLimit As Double, _
    ByRef dU_UpperLimit As Double, ByRef dU_LowerLimit As Double _
 ) As Boolean

    Dim bRetVal As Boolean

    '...Extremwerte ermitteln

    Dim dHighestImaxValue As Double = -1.0E+009
    ' The start values lie far outside normal ranges, so the first page always replaces them; with
    ' no pages they remain and pass all four checks.
    Dim dLowestIminValue As Double = 1.0E+009
    Dim dHighestUmaxValue As Double = -1.0E+009
    Dim dLowestUminValue As Double = 1.0E+009

    ' Imax and Umax on the PCA [TabPage] must be numbers before they can be compared.
    If Not Double.TryParse(tbo_PCAImax.Text, 0) Or Not Double.TryParse(tbo_PCAUmax.Text, 0) Then

      ShowMsg("Imax and Umax on the PCA [TabPage] must be numeric.", ShowMsgButtons.OK, "Value is not numeric", ShowMsgImage.SimpleError)
      Return False

    End If

    For iCntTabPages As Int32 = 0 To lstTabPages.Count - 1

      Dim dValue As Double

      dValue = lstTabPages(iCntTabPages).pdHighestImaxValue
      If dValue > dHighestImaxValue Then dHighestImaxValue = dValue

      dValue = lstTabPages(iCntTabPages).pdLowestIminValue
      If dValue < dLowestIminValue Then dLowestIminValue = dValue

      dValue = lstTabPages(iCntTabPages).pdHighestUmaxValue
      If dValue > dHighestUmaxValue Then dHighestUmaxValue = dValue

      dValue = lstTabPages(iCntTabPages).pdLowestUminValue
      If dValue < dLowestUminValue Then dLowestUminValue = dValue

    Next

    'Imax yet exceeded?
    If dHighestImaxValue > Convert.ToDouble(tbo_PCAImax.Text) Then

      ShowMsg( _
        "Warning: The simulation's Imax {" & dHighestImaxValue.ToString _
          & "A} exceeds the permissible Imax {" & Me.tbo_PCAImax.Text & "A} on the PCA [TabPage].", _
        ShowMsgButtons.OK, _
        "Violation of the Imax limit", _
        ShowMsgImage.SimpleError
      )
      bRetVal = False

      'Inverse Imax yet exceeded?
    ElseIf dLowestIminValue < -Convert.ToDouble(tbo_PCAImax.Text) Then

      ShowMsg( _
          "Warning: The simulation's Imin {" & dLowestIminValue.ToString _
            & "A} is smaller than the inverse Imax {" & Me.tbo_PCAImax.Text & "A} on the PCA [TabPage].", _
          ShowMsgButtons.OK, _
          "Violation of the Imin limit", _
          ShowMsgImage.SimpleError _
        )
      bRetVal = False

      'Umax yet exceeded?
    ElseIf dHighestUmaxValue > Convert.ToDouble(tbo_PCAUmax.Text) Then

      ShowMsg( _
        "Warning: The simulation's Umax {" & dHighestUmaxValue.ToString _
          & "V} exceeds the permissible Umax {" & Me.tbo_PCAUmax.Text & "V} on the PCA [TabPage].", _
        ShowMsgButtons.OK, _
        "Violation of the Umax limit", _
        ShowMsgImage.SimpleError
      )
      bRetVal = False

      'Inverse Umax yet exceeded?
    ElseIf dLowestUminValue < -Convert.ToDouble(tbo_PCAUmax.Text) Then

      ShowMsg( _
          "Warning: The simulation's Umin {" & dLowestUminValue.ToString _
            & "V} is smaller than the inverse Umax {" & Me.tbo_PCAUmax.Text & "V} on the PCA [TabPage].", _
          ShowMsgButtons.OK, _
          "Violation of the Umin limit", _
          ShowMsgImage.SimpleError
        )
      bRetVal = False

    Else

      dI_UpperLimit = dHighestImaxValue
      dI_LowerLimit = dLowestIminValue
      dU_UpperLimit = dHighestUmaxValue
      dU_LowerLimit = dLowestUminValue

      bRetVal = True

    End If

    Return bRetVal

  End Function

  ''' <summary>
  ''' Runs GetAndVerifyUpperLowerLimits first and stops if it fails. It then concatenates each
  ''' page's lstdIx and lstdUx segments in lstTabPages order. A page whose RecalculateTabPage is not
  ''' 0 aborts with a message and leaves the caller's lists untouched, because the lists are
  ''' assigned only at the very end.
  ''' </summary>
  Private Function CollectRequiredDataForPOLFile( _
    ByRef lst_Polynominal_Factors_I As List(Of strct_lstOfEntries), ByRef lst_Polynominal_Factors_U As List(Of strct_lstOfEntries), _
    ByRef dI_UpperLimit As Double, ByRef dI_LowerLimit As Double, ByRef dU_UpperLimit As Double, ByRef dU_LowerLimit As Double _
  ) As Boolean

    Dim bRetVal As Boolean
    Dim lst_Polynominal_Factors_ITemp As New List(Of strct_lstOfEntries)
    Dim lst_Polynominal_Factors_UTemp As New List(Of strct_lstOfEntries)

    If Not GetAndVerifyUpperLowerLimits(dI_UpperLimit, dI_LowerLimit, dU_UpperLimit, dU_LowerLimit) Then

      bRetVal = False

    Else

      '...Links des POL-Fgens zusammensuchen aus den einzelnen TabPages
      For iCntTabPages As Int32 = 0 To lstTabPages.Count - 1

        Dim plstPolynome As strct_lstPolynome = lstTabPages(iCntTabPages).plstPolynomeADV

        If plstPolynome.RecalculateTabPage = 0 Then

          For iCounter As Int32 = 0 To plstPolynome.lstdIx.Count - 1
            lst_Polynominal_Factors_ITemp.Add(plstPolynome.lstdIx.Item(iCounter))
          Next
          For iCounter As Int32 = 0 To plstPolynome.lstdUx.Count - 1
            lst_Polynominal_Factors_UTemp.Add(plstPolynome.lstdUx.Item(iCounter))
          Next

        Else

          ShowMsg( _
            "The polynomial on TabPage {" & Me.lstTabPages(iCntTabPages).Name & "} needs to be recalculated.", _
            ShowMsgImage.SimpleError, _
            "New calculation required", _
            "Microsoft Sans Serif", 8 _
          )
          bRetVal = False

          Return bRetVal

        End If

      Next

      'Refresh I/U Grenzwerte
      dI_UpperLimit = Convert.ToDouble(Me.tbo_PCAImax.Text) * 1.1 * 0.9901960784313726
      dU_UpperLimit = Convert.ToDouble(Me.tbo_PCAUmax.Text) * 1.1 * 0.9901960784313726

      ' A bipolar supply gets symmetric limits, so an upper limit of 5 gives a lower limit of -5;
      ' otherwise the lower limit is 0.
      If Me.chk_PCAPSUBipolar.Checked Then

        dI_LowerLimit = -dI_UpperLimit
        dU_LowerLimit = -dU_UpperLimit

      Else

        dI_LowerLimit = 0
        dU_LowerLimit = 0

      End If

      lst_Polynominal_Factors_I = lst_Polynominal_Factors_ITemp
      lst_Polynominal_Factors_U = lst_Polynominal_Factors_UTemp

      bRetVal = True

    End If

    Return bRetVal

  End Function

  ''' <summary>
  ''' Writes the segments as a text file: two limit lines, then a bracketed list with one
  ''' [start,end,c,b,a] row per segment, with commas between rows but not after the last. Numbers
  ''' use five decimals and an en-US point, so a segment from 0 to 1.5 with c=2, b=0.1, a=-3 reads
  ''' [0.00000,1.50000,2.00000,0.10000,-3.00000]. An empty list gives just "[" and "]".
  ''' </summary>
  Private Function Write_POLFile_I( _
    ByVal sOutput_POLFilePathAndName As String, _
    ByVal lst_Polynominal_Factors_I As List(Of strct_lstOfEntries), _
    ByVal dI_UpperLimit As Double, ByVal dI_LowerLimit As Double _
  ) As Boolean

    ' The extension is lowercased first, and the suffix goes before it, whatever it is. For
    ' example, Test.POL becomes Test_I.pol and wave.txt becomes wave_I.txt; a name already ending
    ' in _I is left as is.
    sOutput_POLFilePathAndName = System.IO.Path.ChangeExtension(sOutput_POLFilePathAndName, System.IO.Path.GetExtension(sOutput_POLFilePathAndName).ToLowerInvariant)

    If Not System.IO.Path.GetFileNameWithoutExtension(sOutput_POLFilePathAndName).EndsWith("_I") Then

      sOutput_POLFilePathAndName = System.IO.Path.ChangeExtension(sOutput_POLFilePathAndName, Nothing) & "_I" & System.IO.Path.GetExtension(sOutput_POLFilePathAndName)

    End If

    ' The StreamWriter creates the suffixed file, or overwrites it if it already exists.
    Dim outputfile As New System.IO.StreamWriter(sOutput_POLFilePathAndName)
    Dim culturInfo As New Globalization.CultureInfo("en-US", False)
    Dim sComma As String = String.Empty

    Try

      outputfile.WriteLine("Lower limit : " & dI_LowerLimit.ToString("F5", culturInfo.NumberFormat))
      outputfile.WriteLine("Upper limit : " & dI_UpperLimit.ToString("F5", culturInfo.NumberFormat))
      outputfile.WriteLine("[")

      For iCounter As Int32 = 0 To lst_Polynominal_Factors_I.Count - 1

        If iCounter <> lst_Polynominal_Factors_I.Count - 1 Then 'Tru, falls dies nicht die letzte Zeile ist
          sComma = ","
        Else
          sComma = String.Empty
        End If

        outputfile.WriteLine( _
                                        "[" & lst_Polynominal_Factors_I(iCounter).dXnStart.ToString("F5", culturInfo.NumberFormat) & "," & _
                                        lst_Polynominal_Factors_I.Item(iCounter).dXnEnd.ToString("F5", culturInfo.NumberFormat) & "," & _
                                        lst_Polynominal_Factors_I.Item(iCounter).dc.ToString("F5", culturInfo.NumberFormat) & "," & _
                                        lst_Polynominal_Factors_I.Item(iCounter).db.ToString("F5", culturInfo.NumberFormat) & "," & _
                                        lst_Polynominal_Factors_I.Item(iCounter).da.ToString("F5", culturInfo.NumberFormat) & "]" & sComma _
                                      )

      Next

      outputfile.WriteLine("]")

    Catch ex As Exception

      ShowMsg( _
        ex, _
        "[" & sOutput_POLFilePathAndName & "]" & _
          " - within " & "[Write_POLFile_I]" _
          & " could not be written.", _
        ShowMsgImage.SimpleError _
      )
      Return False

    End Try

    ' Close flushes the buffered lines to disk; True is returned only after all rows and the
    ' closing bracket were written.
    If Not outputfile Is Nothing Then outputfile.Close()
    Return True

  End Function

  ''' <summary>
  ''' Same layout and naming rules as Write_POLFile_I, but with _U as the suffix and with the U
  ''' limits and segments.
  ''' </summary>
  Private Function Write_POLFile_U( _
    ByVal sOutput_POLFilePathAndName As String, _
    ByVal lst_Polynominal_Factors_U As List(Of strct_lstOfEntries), _
    ByVal dU_UpperLimit As Double, ByVal dU_LowerLimit As Double _
  ) As Boolean

    sOutput_POLFilePathAndName = System.IO.Path.ChangeExtension(sOutput_POLFilePathAndName, System.IO.Path.GetExtension(sOutput_POLFilePathAndName).ToLowerInvariant)

    ' EndsWith is case-sensitive, so a base name ending in a lowercase _u still gets _U appended.
    If Not System.IO.Path.GetFileNameWithoutExtension(sOutput_POLFilePathAndName).EndsWith("_U") Then

      sOutput_POLFilePathAndName = System.IO.Path.ChangeExtension(sOutput_POLFilePathAndName, Nothing) & "_U" & System.IO.Path.GetExtension(sOutput_POLFilePathAndName)

    End If

    Dim outputfile As New System.IO.StreamWriter(sOutput_POLFilePathAndName)
    Dim culturInfo As New Globalization.CultureInfo("en-US", False)
    Dim sComma As String = String.Empty

    Try

      outputfile.WriteLine("Lower limit : " & dU_LowerLimit.ToString("F5", culturInfo.NumberFormat))
      outputfile.WriteLine("Upper limit : " & dU_UpperLimit.ToString("F5", culturInfo.NumberFormat))
      outputfile.WriteLine("[")

      For iCounter As Int32 = 0 To lst_Polynominal_Factors_U.Count - 1

        If iCounter <> lst_Polynominal_Factors_U.Count - 1 Then 'Tru, falls dies nicht die letzte Zeile ist
          sComma = ","
        Else
          sComma = String.Empty
        End If

        outputfile.WriteLine( _
                                        "[" & lst_Polynominal_Factors_U(iCounter).dXnStart.ToString("F5", culturInfo.NumberFormat) & "," & _
                                        lst_Polynominal_Factors_U.Item(iCounter).dXnEnd.ToString("F5", culturInfo.NumberFormat) & "," & _
                                        lst_Polynominal_Factors_U.Item(iCounter).dc.ToString("F5", culturInfo.NumberFormat) & "," & _
                                        lst_Polynominal_Factors_U.Item(iCounter).db.ToString("F5", culturInfo.NumberFormat) & "," & _
                                        lst_Polynominal_Factors_U.Item(iCounter).da.ToString("F5", culturInfo.NumberFormat) & "]" & sComma _
                                      )

      Next

      outputfile.WriteLine("]")

    Catch ex As Exception

      ShowMsg( _
        ex, _
        "[" & sOutput_POLFilePathAndName & "]" & _
          " - within " & "[Write_POLFile_U]" _
          & " could not be written.", _
        ShowMsgImage.SimpleError _
      )
      Return False

    End Try

    If Not outputfile Is Nothing Then outputfile.Close()
    Return True

  End Function

  ''' <summary>
  ''' Lets the user pick an existing POL file, then a PAR target in the PAR folder prefilled with
  ''' that file's base name, and hands both paths to ExecuteSig2Dig. Cancelling either dialog ends
  ''' the handler without doing anything.
  ''' </summary>
  Private Sub mnu_tsb_GenPARFileFromPOLFile(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mnu_GenPARFileFromPOLFile.Click, tsb_GenPARFileFromPOLFIle.Click

    Dim ofd As New OpenFileDialog
    Dim sSelectedPOLFilePath As String = String.Empty
    Dim sSelectedPARFilePath As String = String.Empty

    ofd.InitialDirectory = SetGetPOLFilePathMaybeGenerateFolder()
    ofd.Filter = ".POL files (*.pol)|*.pol|All files (*.*)|*.*"
    ofd.FileName = ".POL"

    If ofd.ShowDialog(Me) = DialogResult.OK Then

      sSelectedPOLFilePath = ofd.FileName

      Dim sfd As New SaveFileDialog

      sfd.InitialDirectory = SetGetPARFilePathMaybeGenerateFolder()
      sfd.Filter = ".PAR files (*.par)|*.par|All files (*.*)|*.*"
      sfd.FileName = System.IO.Path.GetFileNameWithoutExtension(sSelectedPOLFilePath)

      If sfd.ShowDialog(Me) = DialogResult.OK Then

        sSelectedPARFilePath = sfd.FileName

        ExecuteSig2Dig(sSelectedPOLFilePath, sSelectedPARFilePath)

      End If

    End If

  End Sub

#End Region

End Class
