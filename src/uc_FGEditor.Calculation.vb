Imports ShowMessage

Partial Public Class uc_FGEditor
    Inherits UserControl

#Region "(Sub) for Calculation"
    Private Sub CheckAdmissibilityOfRoundingTime(tbo As TextBox)
        '===========================================================================================
        'Function: To take the user through an automatic value check when entering the rounding time
        '            when adjusting the value of the tbo_tRound field
        'Input   : tbo = The field from which the function is called back.
        'Output  : ----
        '===========================================================================================
        Dim StrMsgText, StrMsgAddText As String

        Dim dConvStep As Double

        'Prüfung: Darf die Rundungszeit überhaupt frei eingegeben werden?
        ' Wenn ja, hier gibt es keine Prüfung vorzunehmen
        ' Wenn die Kurve aufs Gitter springen muss, ist folgendes der Fall:
        ' Die Rundungszeit darf nur ein Vielfaches des OutputBlock sein,
        ' weil wenn ich z.B. eine Rundungszeitfrist von 29ms, aber eine SR von 3ms habe, komme ich aufs Gitter
        ' und verursache Sprünge in der Kurve.
        ' Wenn 29ms als Rundungsfrist eingegeben wird, muss der Wert automatisch auf das nächste zulässige Vielfache korrigiert werden.
        ' Im Beispielfall also auf 30, da die nächsten beiden Outputs bei 27 und 30 (Frequenz 3 ms) liegen.
        ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        If cbo_WaveformSegmentType.SelectedIndex > 1 And bUserControlLoaded And chk_StayWithinTheGrid.Checked = True Then
            ' Als nächstes muss ich alle möglichen Einstellungen prüfen auf ganzzahligkeit modulo, ob Fehler passieren bei der Rundungszeitumerchnung
            ' z. B. Die Frequenz ist 2,4 ms.
            ' Also sind alle vielfaches von 2,4 als Rundungszeit zulässig.
            ' Wenn ich 7000/2,4 durchrechne, bekomme ich ---> 2916,6666666666666666666666667 und modulo bleibt -5,3290705182007513583594146849288E-14
            ' was bedeutet, dass ich zwar nicht exakt auf ein Gitter komme, aber bei sehr kleinen Schrittweiten kann ich mich wegen der Rechengenauigkeit auf ein falsches Gitternetz(Output)
            ' rechnen, obwohl es nach Berechnung vielfache von 2.4 sein müssen.
            ' Ich teste also, ob modulo ein Ergebnis von 0 liefert und wenn nicht, muss ich das nächste zulässige Vielfache finden.

            Dim dRoundingTimeInms As Double = Convert.ToDouble(tbo_tround.Text)
            ' Both sides are in milliseconds. Any nonzero remainder counts as off the grid and
            ' triggers the message and the correction, including floating residue from a step such
            ' as 2.4 ms.
            If dRoundingTimeInms Mod (dStepWidthDependingOnTimeIntervalForSimulationInSeconds * 1000) <> 0 Then
                StrMsgText = "The value [" & tbo.Text & "ms] cannot be used as rounding time." & vbNewLine & _
                    "Your StepWidth (Resolution -> Frequency) is [" & (dStepWidthDependingOnTimeIntervalForSimulationInSeconds * 1000) & "ms]." & vbNewLine & _
                    "The rounding time must be a multiple of this." & vbNewLine & _
                    "Please change the rounding time or output frequency." & vbNewLine & _
                    "This value is automatically corrected to the next permitted one."
                StrMsgAddText = "Alternatively, you can deactivate the requirement to stay within the grid." + vbNewLine + _
                    "To do this, please tick [Stay in the grid during the simulation] on [Resolution]." + vbNewLine + _
                    "Please note, however, that this can lead to messy transitions in the curve segments (at least within the simulation)."
                Call ShowMessage.ShowMessage.ShowMsg(StrMsgText, StrMsgAddText, ShowMsgImage.mbError, ShowMsgButtons.mbOK, ShowMsgDefaultButton.mbButton1, "Input value not acceptable, auto corrected", "Microsoft Sans Serif", 8)

                ' Gives the number of grid steps in the rounding time: milliseconds to seconds,
                ' then divided by the step width in seconds.
                dConvStep = dRoundingTimeInms / 1000 / dStepWidthDependingOnTimeIntervalForSimulationInSeconds
                ' Math.Round without a mode rounds halves to even. Example: a 2 ms step and 5 ms
                ' give 2.5 steps, which round to 2, so the result is 4 ms, not 6 ms.
                dConvStep = Math.Round(dConvStep, 0)  'Zahlen Modulo festhalten, da es sonst wieder Rundungsfehler gibt!
                ' Rounding to 6 decimals strips the floating residue of step count times step
                ' width before the value is written back.
                tbo.Text = Math.Round(dConvStep * dStepWidthDependingOnTimeIntervalForSimulationInSeconds * 1000, 6).ToString
            End If  'Total ganzzahlig muss gerundet werden
        End If
    End Sub

    ''' <summary>
    ''' Clears the rows but adds the columns only the first time, since adding an existing column
    ''' name to a DataTable throws DuplicateNameException. The grid is also unbound from any data
    ''' source.
    ''' </summary>
    Private Sub InitDataTableForReturnValuesOfThisWaveformSegment()
        dt_ReturnValues.Rows.Clear()
        If dt_ReturnValues.Columns.Count = 0 Then
            dt_ReturnValues.Columns.Add("Nr.", GetType(Integer))
            dt_ReturnValues.Columns.Add("Xn", GetType(Double))
            dt_ReturnValues.Columns.Add("Y(A)", GetType(Double))
            dt_ReturnValues.Columns.Add("Y(V)", GetType(Double))
        End If
        dgv_DataGridView.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Lists one line per piece: the a, b and c of a·u² + b·u + c with three decimals, then the
    ''' piece range split by csPleaseSelect. Setting SelectedIndex to 0 throws
    ''' ArgumentOutOfRangeException on an empty list, so at least one piece is required.
    ''' </summary>
    Private Sub ShowPolynomialTerms_I(lstStrct As List(Of strct_lstOfEntries))
        Dim iCounter As Integer = 0
        cbo_Ipolynominal.Items.Clear()
        For Each StrctEntry In lstStrct
            cbo_Ipolynominal.Items.Add("I(" + iCounter.ToString + ") : a=" + StrctEntry.da.ToString("F3") + " b=" + StrctEntry.db.ToString("F3") + " c=" + StrctEntry.dc.ToString("F3") + " [" + StrctEntry.dXnStart.ToString("F3") + csPleaseSelect + StrctEntry.dXnEnd.ToString("F3") + "]")
            iCounter += 1
        Next
        cbo_Ipolynominal.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Same listing for the voltage pieces, with the same need for at least one entry.
    ''' </summary>
    Private Sub ShowPolynomialTerms_U(lstStrct As List(Of strct_lstOfEntries))
        Dim iCounter As Integer = 0
        cbo_Upolynominal.Items.Clear()
        For Each StrctEntry In lstStrct
            cbo_Upolynominal.Items.Add("U(" + iCounter.ToString + ") : a=" + StrctEntry.da.ToString("F3") + " b=" + StrctEntry.db.ToString("F3") + " c=" + StrctEntry.dc.ToString("F3") + " [" + StrctEntry.dXnStart.ToString("F3") + csPleaseSelect + StrctEntry.dXnEnd.ToString("F3") + "]")
            iCounter += 1
        Next
        cbo_Upolynominal.SelectedIndex = 0
    End Sub

    'Beim Rampen nach oben und unten wird die Anzahl der Rundungen ausgewertet und
    'Anzahl n = Entweder Entry + 1 (wenn Grid Return ausgewählt) oder Entry + 2 (wenn Grid bleibenselectieen)
    Private Function GetParentTabPageIndex() As Integer
        ' The control must sit directly on a TabPage inside a TabControl. Parent.Parent is
        ' converted implicitly, so any other parent fails with an invalid cast, and a missing
        ' parent fails with a null reference.
        Dim pctlTabControl As TabControl = Parent.Parent  'tabcontrol findet sich als Parent über das tabpage
        Return pctlTabControl.TabPages.IndexOf(Parent)
    End Function
    ''' <summary>
    ''' Counts the direct neighbour tabs, left and right, whose segment type index is odd, so the
    ''' result is 0, 1 or 2. The first and last tabs check only one side. Without a parent the
    ''' result is 0.
    ''' </summary>
    Private Function CalcNmbOfRoundings() As Integer
        ' Wenn bereits in den tabs die richtige, prüfe nach links und rechts und schaue, welche das richtige ist.
        ' Dabei aber an der Kante nicht vergessen, dass wir auf dem Bild weniger Polynominale haben als total.
        '  Waveformsegmenttype = 2 --> Unten Rundung, 4--> Oben Rundung.
        ' Steht nach Links eine 2 oder 4 geht das Bild nicht bei Pk anfangen;
        ' Ist nach Rechts eine 2 oder 4 muss das Bild für Pk enden.

        Dim iNmbOfRounding As Integer = 0

        'In welchem Tab bin ich in der Eingabe eins?
        If Parent IsNot Nothing Then
            Dim pctlTabControl As TabControl = Parent.Parent  'tabcontrol findet sich als Parent über das tabpage
            Dim iNmbOfTab As Integer = pctlTabControl.TabPages.IndexOf(Parent)
            lbl_Debug.Text = iNmbOfTab.ToString

            'Rechts von mir?
            If iNmbOfTab < pctlTabControl.TabPages.Count - 1 Then
                Dim puserControl As uc_FGEditor
                ' Single throws when the neighbouring tab page holds no uc_FGEditor or more than
                ' one.
                puserControl = pctlTabControl.TabPages(iNmbOfTab + 1).Controls.OfType(Of uc_FGEditor).Single
                If puserControl.pcbo_WaveformSegmentType_SelectedIndex Mod 2 <> 0 Then
                    iNmbOfRounding += 1
                End If  ' Die anschließende Box ist vom Type runden
            End If  'Es gibt ein Element rechts von mir

            'Links von mir?
            If iNmbOfTab > 0 Then
                Dim puserControl As uc_FGEditor
                puserControl = pctlTabControl.TabPages(iNmbOfTab - 1).Controls.OfType(Of uc_FGEditor).Single
                If puserControl.pcbo_WaveformSegmentType_SelectedIndex Mod 2 <> 0 Then
                    iNmbOfRounding += 1
                End If  ' Die vorangehende Box ist vom Type runden
            End If  'Es gibt ein Element links von mir

            lbl_Debug.Text = iNmbOfRounding.ToString + "- " + iNmbOfTab.ToString + " "
        End If

        Return iNmbOfRounding
    End Function
#End Region

#Region "(Sub) for Calculation I and U section"
    ''' <summary>
    ''' Gives the number of pieces one range needs when each piece holds at most 2047 steps.
    ''' dInterval is in milliseconds, while dXStart and dXEnd are in seconds. Example: 0 to 0.5 s at
    ''' 0.1 ms is 5000 steps, and 5000 / 2047 = 2.44, so 3 pieces. A zero-length range gives 0, and
    ''' the caller then adds no piece for it.
    ''' </summary>
    Public Function NumberOfPolynomialsPerSegment(dXStart As Double, dXEnd As Double, dInterval As Double) As Integer
        Return Convert.ToInt32(Math.Ceiling((dXEnd - dXStart) / (dInterval / 1000) / 2047))  'Mit Segmentunterteilung (2048 Steps 0..2047)
    End Function

    Private Function Calc_LowerRisingRounding() As Boolean
        '===========================================================================================
        'Function: Based on the quadratic equations, all X and Y values are calculated in the context of this
        '          function and stored in a table.
        'Output  : True if the function run through, False if an error occurs
        'Systemstate: Ok -> Wenn Funktionstüchtichkeit bzw., nach Reengineering
        '===========================================================================================
        'Parameter for quadratic equation I
        Dim dXn As Double
        Dim dt_ZeitIn_sec As Double

        Try
            'First, the settings of Lead and FTFB are checked as well as the rounding time and the Y values
            If CheckWhetherAllRequiredParametersAreSet() Then
                ' k is read back from lbl_k_Result a few lines below, after this call.
                Call Calculate_k()

                'Determine X end for the rounding
                dXn = dXnFromPreviousWaveformSegment 'Start there, where the end of the previous waveformsegment is.
                Dim dX_End As Double
                dX_End = dXn + Convert.ToDouble(tbo_tround.Text) * 0.001  'X-Wert der oberen Kante(rundung) bestimmen
                Dim dXnStart = dXn
                ' The step width is used in seconds here, since dX_End adds the rounding time
                ' times 0.001.
                Dim dInterval = Convert.ToDouble(lbl_StepWidthDependingOnTheFGOutputFrequency.Text)
                ' Convert.ToInt32 rounds to the nearest whole step, halves to even: 7.3 steps give
                ' 7 and 6.5 give 6. The loop takes ix + 1 samples, both ends included.
                Dim ix As Integer = Convert.ToInt32((dX_End - dXn) / dInterval)  ' number of steps

                ' Off the grid, the step is stretched so that ix steps end exactly at dX_End.
                ' Example: 7.3 ms on a 1 ms grid gives ix = 7 and a step of about 1.042857 ms. On
                ' the grid the step stays as it is, and the last sample sits at 7 ms, not at
                ' dX_End. An ix of 0 makes this a double division by zero, which yields Infinity
                ' or NaN rather than an exception.
                If chk_StayWithinTheGrid.Checked = False Then
                    dInterval = (dX_End - dXn) / ix   ' x = Zeitspanne/Rounding    x.9876 will be for example 3.1234
                End If

                'Determine A to B
                'Calculate parameter A-C
                Dim Par_k = Convert.ToDouble(lbl_k_Result.Text)
                Dim dI_B As Double
                ' The first tab starts at the lower limit. Later tabs continue from the previous
                ' segment's current, so the curve has no jump.
                If GetParentTabPageIndex() = 0 Then  'First entry so calculate I from lower current value
                    dI_B = Convert.ToDouble(tbo_I_LowerLimit.Text)
                Else  'Not the first entry so the value from the previous entry is used
                    dI_B = dYAFromPreviousWaveformSegment
                End If
                Dim dI As Double
                Dim dU As Double
                Dim dL As Double

                Dim lstdL_FromOptGrid As List(Of clsLentries) = New List(Of clsLentries) 'Defines a list of triple values

                Dim _AI As Double
                Dim _BI As Double
                Dim _CI As Double
                'I(t) = k(t-tb)^2 + Ib
                _AI = Par_k 'mit t^2
                _BI = -2 * Par_k * dXnFromPreviousWaveformSegment  'mit t
                _CI = dI_B + Par_k * dXnFromPreviousWaveformSegment ^ 2

                ' Inside the loop, U = dKpp·dR·I + dKdd·L·dI/dt with dI/dt = 2·k·(t − tb), written
                ' out in powers of t.
                lstdL_FromOptGrid.Clear()
                For iStep As Integer = 0 To ix
                    dI = _AI * dXnStart ^ 2 + _BI * dXnStart + _CI
                    dL = DetermineAssociated_L_of_I(Math.Round(dI, 3, MidpointRounding.AwayFromZero))
                    If dL < 0 Then Return False
                    ' This builds ranges of constant L. A new entry opens whenever L changes, the
                    ' open entry is closed at the first sample of the new one, and −1 marks an end
                    ' that is still open.
                    If lstdL_FromOptGrid.Count = 0 Then
                        lstdL_FromOptGrid.Add(New clsLentries With {.dXStart = dXnStart, .dXEnd = -1, .dL = dL})
                    ElseIf dL <> lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dL Then
                        lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dXEnd = dXnStart
                        lstdL_FromOptGrid.Add(New clsLentries With {.dXStart = dXnStart, .dXEnd = -1, .dL = dL})
                        Call CorrectTableValues(lstdL_FromOptGrid, lstdL_FromOptGrid.Count, dInterval, False)
                    End If

                    'Determine voltage U
                    dU = dKpp * dR * _AI * dXnStart ^ 2 + (dKpp * dR * _BI + dKdd * dL * 2 * Par_k) * dXnStart + _
                         (dKpp * dR * _CI - dKdd * dL * 2 * Par_k * dXnFromPreviousWaveformSegment)

                    ' The column order matches InitDataTableForReturnValuesOfThisWaveformSegment:
                    ' step number, time, current, voltage.
                    dt_ReturnValues.Rows.Add(New Object() {iStep, dXnStart, dI, dU})
                    'Increase X by the current interval
                    dXnStart = dXnStart + dInterval
                Next

                ' After the loop, dXnStart is one step past the last sample. Stepping back closes
                ' the last range at that sample.
                lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dXEnd = dXnStart - dInterval 'last value before end of the segment
                Call CorrectTableValues(lstdL_FromOptGrid, lstdL_FromOptGrid.Count, dInterval, True)

                'Determine B to C
                lstdUx.Clear()
                lstdIx.Clear()
                Dim dXB As Double
                Dim dXC As Double

                For i = 0 To lstdL_FromOptGrid.Count - 1 Step +1
                    dXB = lstdL_FromOptGrid(i).dXStart
                    dXC = lstdL_FromOptGrid(i).dXEnd
                    'Berechnung von Ix Nummeric
                    Dim Numberofsegments As Integer = NumberOfPolynomialsPerSegment(dXB, dXC, dMaxIntervalLengthInMilliSeconds)

                    ' When a range needs several pieces, each one is
                    ' dMaximumPolynomialTimeDurationInSeconds long and the last is clipped at the
                    ' range end. With a single piece the whole range is kept. The piece count
                    ' comes from dMaxIntervalLengthInMilliSeconds·2047 and the piece length from
                    ' dMaximumPolynomialTimeDurationInSeconds, so both fields must describe the
                    ' same span.
                    For j = 0 To Numberofsegments - 1
                        If Numberofsegments > 1 Then
                            dXC = dXB + dMaximumPolynomialTimeDurationInSeconds
                            If dXC > lstdL_FromOptGrid(i).dXEnd Then
                                dXC = lstdL_FromOptGrid(i).dXEnd
                            End If
                        End If
                        dt_ZeitIn_sec = (dXB - dXnFromPreviousWaveformSegment)
                        ' Piece coefficients use u, the time since the piece start dXB, not
                        ' absolute time. With dt = dXB minus the segment start, k·(dt + u)² + Ib
                        ' expands to a = k, b = 2·k·dt, c = Ib + k·dt². Example: k = 100, dt =
                        ' 0.01 s and Ib = 5 A give a = 100, b = 2, c = 5.01.
                        lstdIx.Add(New strct_lstOfEntries With {.dXnStart = dXB, .dXnEnd = dXC, _
                                                    .da = Par_k, _
                                                    .db = 2 * Par_k * dt_ZeitIn_sec, _
                                                    .dc = dI_B + Par_k * dt_ZeitIn_sec ^ 2})

                        ' The voltage piece scales the current coefficients by dKpp·dR. Its b also
                        ' adds 2·k·dKdd·L, because dI/du = 2·k·u + 2·k·dt. L is the value of range
                        ' i, the range this piece was cut from.
                        lstdUx.Add(New strct_lstOfEntries With {.dXnStart = dXB, .dXnEnd = dXC, _
                                                                .da = dKpp * dR * lstdIx(lstdIx.Count - 1).da, _
                                                                .db = dKpp * dR * lstdIx(lstdIx.Count - 1).db + 2 * Par_k * dKdd * lstdL_FromOptGrid(i).dL, _
                                                                .dc = dKpp * dR * lstdIx(lstdIx.Count - 1).dc + 2 * Par_k * dKdd * lstdL_FromOptGrid(i).dL * dt_ZeitIn_sec})

                        dXB = dXC 'C bedeutet Start von B
                    Next
                Next

                ShowPolynomialTerms_I(lstdIx)
                ShowPolynomialTerms_U(lstdUx)
            End If

        Catch ex As Exception
            Call ShowMessage.ShowMessage.ShowMsg(ex, "Calc_LowerRisingRounding - Failed", ShowMessage.ShowMsgImage.mbError)
            Return False
        End Try

        Return True
    End Function

    Private Function Calc_LinearRising() As Boolean
        '===========================================================================================
        'Function: Based on the quadratic equations, all X and Y values are calculated in the context of this
        '          function and stored in a table.
        'Output  : True if the function run through, False if an error occurs
        'Systemstate: Ok -> Wenn Funktionstüchtichkeit bzw., nach Reengineering
        '===========================================================================================
        'Parameter for quadratic equation I
        Dim dXn As Double
        Dim dt_ZeitIn_sec As Double

        Try
            'Prüfen, ob alle Parameter gesetzt sind.
            If CheckWhetherAllRequiredParametersAreSet() Then

                Call Calculate_k()
                Call Calculate_B()
                ' Exit Function in a Boolean function returns False, so a failed ramp-time
                ' calculation reports failure before any row is added.
                If Calculate_tramp(False) = False Then Exit Function 'This variable decides whether the delta table should be deleted

                dXn = dXnFromPreviousWaveformSegment

                Dim dXnStart = dXn
                ' lbl_tramp_Result is added without scaling, so it is read as seconds, unlike
                ' tbo_tround, which is converted from milliseconds.
                Dim dX_End As Double = dXn + Convert.ToDouble(lbl_tramp_Result.Text) ' Calculated earlier
                Dim dInterval = Convert.ToDouble(lbl_StepWidthDependingOnTheFGOutputFrequency.Text)
                Dim ix As Integer = Convert.ToInt32((dX_End - dXn) / dInterval)  ' number of steps ( 7 Steps for 1ms interval with 7.3 Steps value for tramp )

                If chk_StayWithinTheGrid.Checked = False Then
                    dInterval = (dX_End - dXn) / ix   ' x = Zeitspanne/Rounding    x.9876 will be for example 3.1234
                End If

                Dim Par_di_dt = Convert.ToDouble(tbo_di_dt.Text)
                Dim Par_B = Convert.ToDouble(lbl_B_Result.Text)
                Dim dI_B = Convert.ToDouble(tbo_I_LowerLimit.Text)
                Dim dI As Double
                Dim dU As Double
                Dim dL As Double

                Dim lstdL_FromOptGrid As List(Of clsLentries) = New List(Of clsLentries) 'Defines a list of triple values

                Dim _AI As Double
                Dim _BI As Double
                Dim _CI As Double
                _AI = 0
                _BI = Par_di_dt
                _CI = 0

                ' The first tab starts at the lower limit. Later tabs choose the intercept so that
                ' the line equals Par_B plus the lower limit at dXn. Example: 100 A/s, dXn = 0.02
                ' s, B = 1 A and 5 A give C = 6 − 2 = 4, so I(0.02) = 6 A. On a later tab with dXn
                ' = 0, C stays 0.
                If GetParentTabPageIndex() = 0 Then  'First entry so calculate I from the lower limit
                    _CI = Convert.ToDouble(tbo_I_LowerLimit.Text)
                Else  'Not the first entry so the value from the previous entry is used
                    If dXn <> 0 Then
                        _CI = Par_B + dI_B - Par_di_dt * dXn  'y-Achsenabschneider berechnen
                    End If
                End If

                lstdL_FromOptGrid.Clear()
                For iStep As Integer = 0 To ix
                    dI = _AI * dXnStart ^ 2 + _BI * dXnStart + _CI
                    dL = DetermineAssociated_L_of_I(Math.Round(dI, 3, MidpointRounding.AwayFromZero))
                    If dL < 0 Then Return False
                    If lstdL_FromOptGrid.Count = 0 Then
                        lstdL_FromOptGrid.Add(New clsLentries With {.dXStart = dXnStart, .dXEnd = -1, .dL = dL})
                    ElseIf dL <> lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dL Then
                        lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dXEnd = dXnStart
                        lstdL_FromOptGrid.Add(New clsLentries With {.dXStart = dXnStart, .dXEnd = -1, .dL = dL})
                        Call CorrectTableValues(lstdL_FromOptGrid, lstdL_FromOptGrid.Count, dInterval, False)
                    End If

                    ' Resistive share plus inductive share, where dI/dt is the constant slope
                    ' Par_di_dt.
                    dU = dKpp * dR * dI + dKdd * dL * Par_di_dt

                    dt_ReturnValues.Rows.Add(New Object() {iStep, dXnStart, dI, dU})
                    'Increase X by the current interval
                    dXnStart = dXnStart + dInterval
                Next
                lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dXEnd = dXnStart - dInterval 'last value before end of the segment
                Call CorrectTableValues(lstdL_FromOptGrid, lstdL_FromOptGrid.Count, dInterval, True)

                'Determine B to C
                lstdUx.Clear()
                lstdIx.Clear()
                Dim dXB As Double
                Dim dXC As Double

                For i = 0 To lstdL_FromOptGrid.Count - 1 Step +1
                    dXB = lstdL_FromOptGrid(i).dXStart
                    dXC = lstdL_FromOptGrid(i).dXEnd
                    Dim Numberofsegments As Integer = NumberOfPolynomialsPerSegment(dXB, dXC, dMaxIntervalLengthInMilliSeconds)
                    For j = 0 To Numberofsegments - 1
                        If Numberofsegments > 1 Then
                            dXC = dXB + dMaximumPolynomialTimeDurationInSeconds
                            If dXC > lstdL_FromOptGrid(i).dXEnd Then
                                dXC = lstdL_FromOptGrid(i).dXEnd
                            End If
                        End If
                        dt_ZeitIn_sec = (dXB - dXnFromPreviousWaveformSegment)
                        ' With u counted from dXB, the piece starts at
                        ' dYAFromPreviousWaveformSegment plus the rise over dt. The slope is
                        ' constant, so a stays 0. Example: 5 A, dt = 0.002 s and 100 A/s give c =
                        ' 5.2.
                        lstdIx.Add(New strct_lstOfEntries With {.dXnStart = dXB, .dXnEnd = dXC, _
                                                    .da = 0.0, _
                                                    .db = Par_di_dt, _
                                                    .dc = dYAFromPreviousWaveformSegment + dt_ZeitIn_sec * Par_di_dt})
                        lstdUx.Add(New strct_lstOfEntries With {.dXnStart = dXB, .dXnEnd = dXC, _
                                                                .da = dKpp * dR * lstdIx(lstdIx.Count - 1).da, _
                                                                .db = dKpp * dR * lstdIx(lstdIx.Count - 1).db, _
                                                                .dc = dKpp * dR * lstdIx(lstdIx.Count - 1).dc + dKdd * lstdL_FromOptGrid(i).dL * Par_di_dt})
                        dXB = dXC 'C bedeutet Start von B
                    Next
                Next

                ShowPolynomialTerms_I(lstdIx)
                ShowPolynomialTerms_U(lstdUx)
            End If

        Catch ex As Exception
            Call ShowMessage.ShowMessage.ShowMsg(ex, "Calc_LinearRising - Failed", ShowMessage.ShowMsgImage.mbError)
            Return False
        End Try

        Return True
    End Function

    Private Function Calc_UpperRisingRounding() As Boolean
        '===========================================================================================
        'Function: Based on the quadratic equations, all X and Y values are calculated in the context of this
        '          function and stored in a table.
        'Output  : True if the function run through, False if an error occurs
        'Systemstate: Ok -> Wenn Funktionstüchtichkeit bzw., nach Reengineering
        '===========================================================================================
        'Parameter for quadratic equation I
        Dim dXn As Double
        Dim dt_ZeitIn_sec As Double

        Try
            'First, the settings of Lead and FTFB are checked as well as the rounding time and the Y values
            If CheckWhetherAllRequiredParametersAreSet() Then
                Call Calculate_k()

                'Determine X end for the rounding
                dXn = dXnFromPreviousWaveformSegment 'Start there, where the end of the previous waveformsegment is.
                Dim dX_End As Double
                dX_End = dXn + Convert.ToDouble(tbo_tround.Text) * 0.001  'X-Wert der oberen Kante(rundung) bestimmen
                Dim dXnStart = dXn
                Dim dInterval = Convert.ToDouble(lbl_StepWidthDependingOnTheFGOutputFrequency.Text)
                Dim ix As Integer = Convert.ToInt32((dX_End - dXn) / dInterval)  ' number of steps

                If chk_StayWithinTheGrid.Checked = False Then
                    dInterval = (dX_End - dXn) / ix   ' x = Zeitspanne/Rounding    x.9876 will be for example 3.1234
                End If

                'Determine A to B
                'Berechnung der Parameter A-C
                Dim Par_k = Convert.ToDouble(lbl_k_Result.Text)
                Dim Par_I_UpperLimit = Convert.ToDouble(tbo_I_UpperLimit.Text)
                Dim Par_di_dt = Convert.ToDouble(tbo_di_dt.Text)
                Dim tRound_InSec = (Convert.ToDouble(tbo_tround.Text) / 1000)

                Dim dI As Double
                Dim dU As Double
                Dim dL As Double

                Dim lstdL_FromOptGrid As List(Of clsLentries) = New List(Of clsLentries) 'Defines a list of triple values

                Dim _AI As Double
                Dim _BI As Double
                Dim _CI As Double
                ' The curve is anchored at the end: Par_I_UpperLimit − k·(dX_End − t)² reaches the
                ' upper limit at dX_End with zero slope. The start value follows from k and the
                ' rounding time, not from the previous segment. b = di_dt·dX_End/tRound equals
                ' 2·k·dX_End when k = di_dt/(2·tRound).
                _AI = -Par_k
                _BI = Par_di_dt * dX_End / tRound_InSec
                _CI = Par_I_UpperLimit - Par_k * dX_End ^ 2

                ' Inside the loop, U = dKpp·dR·I + dKdd·L·dI/dt with dI/dt = 2·k·(dX_End − t),
                ' written out in powers of t.
                lstdL_FromOptGrid.Clear()
                For iStep As Integer = 0 To ix
                    dI = _AI * dXnStart ^ 2 + _BI * dXnStart + _CI
                    dL = DetermineAssociated_L_of_I(Math.Round(dI, 3, MidpointRounding.AwayFromZero))
                    If dL < 0 Then Return False
                    If lstdL_FromOptGrid.Count = 0 Then
                        lstdL_FromOptGrid.Add(New clsLentries With {.dXStart = dXnStart, .dXEnd = -1, .dL = dL})
                    ElseIf dL <> lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dL Then
                        lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dXEnd = dXnStart
                        lstdL_FromOptGrid.Add(New clsLentries With {.dXStart = dXnStart, .dXEnd = -1, .dL = dL})
                        Call CorrectTableValues(lstdL_FromOptGrid, lstdL_FromOptGrid.Count, dInterval, False)
                    End If

                    'Determine voltage U
                    dU = dKpp * dR * _AI * dXnStart ^ 2 + (dKpp * dR * _BI - dKdd * dL * 2 * Par_k) * dXnStart + _
                         dKpp * dR * _CI + dKdd * dL * 2 * Par_k * dX_End

                    dt_ReturnValues.Rows.Add(New Object() {iStep, dXnStart, dI, dU})
                    'Increase X by the current interval
                    dXnStart = dXnStart + dInterval
                Next
                lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dXEnd = dXnStart - dInterval 'last value before end of the segment
                Call CorrectTableValues(lstdL_FromOptGrid, lstdL_FromOptGrid.Count, dInterval, True)

                'Determine B to C
                lstdUx.Clear()
                lstdIx.Clear()
                Dim dXB As Double
                Dim dXC As Double
                For i = 0 To lstdL_FromOptGrid.Count - 1 Step +1
                    dXB = lstdL_FromOptGrid(i).dXStart
                    dXC = lstdL_FromOptGrid(i).dXEnd
                    Dim Numberofsegments As Integer = NumberOfPolynomialsPerSegment(dXB, dXC, dMaxIntervalLengthInMilliSeconds)
                    For j = 0 To Numberofsegments - 1
                        If Numberofsegments > 1 Then
                            dXC = dXB + dMaximumPolynomialTimeDurationInSeconds
                            If dXC > lstdL_FromOptGrid(i).dXEnd Then
                                dXC = lstdL_FromOptGrid(i).dXEnd
                            End If
                        End If
                        dt_ZeitIn_sec = (dXB - dXnFromPreviousWaveformSegment)
                        ' With u counted from dXB, Par_I_UpperLimit − k·(tRound − dt − u)² expands
                        ' to a = −k, b = 2·k·(tRound − dt), c = Par_I_UpperLimit − k·(tRound −
                        ' dt)². Each piece therefore reaches the upper limit with zero slope at
                        ' the segment end.
                        lstdIx.Add(New strct_lstOfEntries With {.dXnStart = dXB, .dXnEnd = dXC, _
                                                    .da = -Par_k, _
                                                    .db = 2 * Par_k * (tRound_InSec - dt_ZeitIn_sec), _
                                                    .dc = Par_I_UpperLimit - Par_k * (tRound_InSec - dt_ZeitIn_sec) ^ 2})

                        ' Here b subtracts 2·k·dKdd·L, because dI/du = −2·k·u + 2·k·(tRound − dt)
                        ' falls to zero at the segment end.
                        lstdUx.Add(New strct_lstOfEntries With {.dXnStart = dXB, .dXnEnd = dXC, .da = dKpp * dR * lstdIx(lstdIx.Count - 1).da, _
                                                                .db = dKpp * dR * lstdIx(lstdIx.Count - 1).db - 2 * Par_k * dKdd * lstdL_FromOptGrid(i).dL, _
                                                                .dc = dKpp * dR * lstdIx(lstdIx.Count - 1).dc + 2 * Par_k * dKdd * lstdL_FromOptGrid(i).dL * (tRound_InSec - dt_ZeitIn_sec)})
                        dXB = dXC 'C bedeutet Start von B
                    Next
                Next

                ShowPolynomialTerms_I(lstdIx)
                ShowPolynomialTerms_U(lstdUx)
            End If

        Catch ex As Exception
            Call ShowMessage.ShowMessage.ShowMsg(ex, "Calc_UpperRisingRounding - Failed", ShowMessage.ShowMsgImage.mbError)
            Return False
        End Try
        Return True
    End Function

    Private Function Calc_LinearFlat() As Boolean
        '===========================================================================================
        'Function: Based on the quadratic equations, all X and Y values are calculated in the context of this
        '          function and stored in a table.
        'Output  : True if the function run through, False if an error occurs
        'Systemstate: Ok -> Wenn Funktionstüchtichkeit bzw., nach Reengineering
        '===========================================================================================
        'Parameter for quadratic equation I
        Dim dXn As Double

        Try
            'Calculation
            If CheckWhetherAllRequiredParametersAreSet() Then

                dXn = dXnFromPreviousWaveformSegment
                Dim dXnStart = dXn

                ' tbo_tFTFB is added without scaling, so it is read as seconds.
                Dim dX_End As Double = dXn + Convert.ToDouble(tbo_tFTFB.Text)
                Dim dInterval = Convert.ToDouble(lbl_StepWidthDependingOnTheFGOutputFrequency.Text)
                Dim ix As Integer = Convert.ToInt32((dX_End - dXn) / dInterval)  ' number of steps

                If chk_StayWithinTheGrid.Checked = False Then
                    dInterval = (dX_End - dXn) / ix   ' x = Zeitspanne/Rounding    x.9876 will be for example 3.1234
                End If

                'Determine
                'Calculate parameter
                Dim Par_I_FlatValue = Convert.ToDouble(tbo_I_FlatValue.Text)
                Dim dI As Double
                Dim dU As Double
                Dim dL As Double

                Dim lstdL_FromOptGrid As List(Of clsLentries) = New List(Of clsLentries) 'Defines a list of triple values

                Dim _AI As Double
                Dim _BI As Double
                Dim _CI As Double
                _AI = 0
                _BI = 0
                _CI = Par_I_FlatValue

                lstdL_FromOptGrid.Clear()

                'kurvenabschnitt von I und U wird eingeteilt: Ableitung muss also gleich 0 sein. Müssen nun überprüfen, ob I zwischen oberem und unterem I-Wert liegen

                For iStep As Integer = 0 To ix
                    dI = _AI * dXnStart ^ 2 + _BI * dXnStart + _CI
                    dL = DetermineAssociated_L_of_I(Math.Round(dI, 3, MidpointRounding.AwayFromZero))     'gerundet durch abbruchbedingung die etwa bei 4,800001 gerne stattfindet
                    If dL < 0 Then Return False
                    If lstdL_FromOptGrid.Count = 0 Then
                        lstdL_FromOptGrid.Add(New clsLentries With {.dXStart = dXnStart, .dXEnd = -1, .dL = dL})
                    ElseIf dL <> lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dL Then
                        lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dXEnd = dXnStart
                        lstdL_FromOptGrid.Add(New clsLentries With {.dXStart = dXnStart, .dXEnd = -1, .dL = dL})
                        Call CorrectTableValues(lstdL_FromOptGrid, lstdL_FromOptGrid.Count, dInterval, False)
                    End If

                    dU = dKpp * dR * _AI * dXnStart ^ 2 + dKpp * dR * _BI * dXnStart + _
                         dKpp * dR * _CI
                    dt_ReturnValues.Rows.Add(New Object() {iStep, dXnStart, dI, dU})

                    dXnStart = dXnStart + dInterval 'Increase X by the current interval
                Next

                lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dXEnd = dXnStart - dInterval 'last value before end of the segment
                Call CorrectTableValues(lstdL_FromOptGrid, lstdL_FromOptGrid.Count, dInterval, True)

                'Determine B to C
                lstdUx.Clear()
                lstdIx.Clear()
                Dim dXB As Double
                Dim dXC As Double
                For i = 0 To lstdL_FromOptGrid.Count - 1 Step +1
                    dXB = lstdL_FromOptGrid(i).dXStart
                    dXC = lstdL_FromOptGrid(i).dXEnd
                    Dim Numberofsegments As Integer = NumberOfPolynomialsPerSegment(dXB, dXC, dMaxIntervalLengthInMilliSeconds)
                    For j = 0 To Numberofsegments - 1
                        If Numberofsegments > 1 Then
                            dXC = dXB + dMaximumPolynomialTimeDurationInSeconds
                            If dXC > lstdL_FromOptGrid(i).dXEnd Then
                                dXC = lstdL_FromOptGrid(i).dXEnd
                            End If
                        End If
                        lstdIx.Add(New strct_lstOfEntries With {.dXnStart = dXB, .dXnEnd = dXC, _
                                                    .da = 0.0, _
                                                    .db = 0.0, _
                                                    .dc = Par_I_FlatValue})
                        ' The current piece has a and b both zero, so only c carries voltage:
                        ' dKpp·dR·Par_I_FlatValue. A flat current has no inductive share.
                        lstdUx.Add(New strct_lstOfEntries With {.dXnStart = dXB, .dXnEnd = dXC, _
                                                                .da = -lstdIx(lstdIx.Count - 1).da, _
                                                                .db = lstdIx(lstdIx.Count - 1).db, _
                                                                .dc = dKpp * dR * lstdIx(lstdIx.Count - 1).dc})
                        dXB = dXC 'C bedeutet Start von B
                    Next
                Next

                ShowPolynomialTerms_I(lstdIx)
                ShowPolynomialTerms_U(lstdUx)
            End If

        Catch ex As Exception
            Call ShowMessage.ShowMessage.ShowMsg(ex, "Calc_LinearFlat - Failed", ShowMessage.ShowMsgImage.mbError)
            Return False
        End Try

        Return True
    End Function

    Private Function Calc_UpperDownwardRounding() As Boolean
        '===========================================================================================
        'Function: Based on the quadratic equations, all X and Y values are calculated in the context of this
        '          function and stored in a table.
        'Output  : True if the function run through, False if an error occurs
        'Systemstate: Ok -> Wenn Funktionstüchtichkeit bzw., nach Reengineering
        '===========================================================================================
        'Parameter for quadratic equation I
        Dim dXn As Double
        Dim dYA As Double
        Dim dt_ZeitIn_sec As Double

        Try
            If CheckWhetherAllRequiredParametersAreSet() Then

                Call Calculate_k()

                dXn = dXnFromPreviousWaveformSegment 'Start there, where the end of the previous waveformsegment is.
                Dim dX_End As Double
                dX_End = dXn + Convert.ToDouble(tbo_tround.Text) * 0.001  'X-Wert der oberen Kante(rundung) bestimmen
                Dim dXnStart = dXn
                Dim dInterval = Convert.ToDouble(lbl_StepWidthDependingOnTheFGOutputFrequency.Text)
                Dim ix As Integer = Convert.ToInt32((dX_End - dXn) / dInterval)  ' number of steps

                If chk_StayWithinTheGrid.Checked = False Then
                    dInterval = (dX_End - dXn) / ix   ' x = Zeitspanne/Rounding    x.9876 will be for example 3.1234
                End If

                'Determine A to B
                'Calculate parameter A-C
                Dim Par_k = Convert.ToDouble(lbl_k_Result.Text)

                Dim dI As Double
                Dim dU As Double
                Dim dL As Double

                ' The first tab starts at the upper limit. Later tabs continue from the previous
                ' segment's current, so the curve has no jump.
                If GetParentTabPageIndex() = 0 Then  'First entry so calculate I from upper current value
                    dYA = Convert.ToDouble(tbo_I_UpperLimit.Text)
                Else  'Not the first entry so the value from the previous entry is used
                    dYA = dYAFromPreviousWaveformSegment
                End If

                Dim lstdL_FromOptGrid As List(Of clsLentries) = New List(Of clsLentries) 'Defines a list of triple values

                Dim _AI As Double
                Dim _BI As Double
                Dim _CI As Double
                ' I = dYA − k·(t − dXn)², which starts at dYA with zero slope and bends downward.
                _AI = -Par_k
                _BI = 2 * Par_k * dXn
                _CI = dYA - Par_k * dXn ^ 2

                ' Inside the loop, U = dKpp·dR·I + dKdd·L·dI/dt with dI/dt = −2·k·(t − dXn),
                ' written out in powers of t.
                lstdL_FromOptGrid.Clear()
                For iStep As Integer = 0 To ix
                    dI = _AI * dXnStart ^ 2 + _BI * dXnStart + _CI
                    dL = DetermineAssociated_L_of_I(Math.Round(dI, 3, MidpointRounding.AwayFromZero))
                    If dL < 0 Then Return False
                    If lstdL_FromOptGrid.Count = 0 Then
                        lstdL_FromOptGrid.Add(New clsLentries With {.dXStart = dXnStart, .dXEnd = -1, .dL = dL})
                    ElseIf dL <> lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dL Then
                        lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dXEnd = dXnStart
                        lstdL_FromOptGrid.Add(New clsLentries With {.dXStart = dXnStart, .dXEnd = -1, .dL = dL})
                        Call CorrectTableValues(lstdL_FromOptGrid, lstdL_FromOptGrid.Count, dInterval, False)
                    End If

                    'Determine voltage U
                    dU = dKpp * dR * _AI * dXnStart ^ 2 + (dKpp * dR * _BI - dKdd * dL * 2 * Par_k) * dXnStart + _
                      dKpp * dR * _CI + dKdd * 2 * Par_k * dL * dXn

                    dt_ReturnValues.Rows.Add(New Object() {iStep, dXnStart, dI, dU})
                    'Increase X by the current interval
                    dXnStart = dXnStart + dInterval
                Next

                lstdL_FromOptGrid(lstdL_FromOptGrid.Count - 1).dXEnd = dXnStart - dInterval 'last value before end of the segment
                Call CorrectTableValues(lstdL_FromOptGrid, lstdL_FromOptGrid.Count, dInterval, True)

                lstdUx.Clear()
                lstdIx.Clear()
                Dim dXB As Double
                Dim dXC As Double
                For i = 0 To lstdL_FromOptGrid.Count - 1 Step +1
                    dXB = lstdL_FromOptGrid(i).dXStart
                    dXC = lstdL_FromOptGrid(i).dXEnd
                    Dim Numberofsegments As Integer = NumberOfPolynomialsPerSegment(dXB, dXC, dMaxIntervalLengthInMilliSeconds)
                    For j = 0 To Numberofsegments - 1
                        If Numberofsegments > 1 Then
                            dXC = dXB + dMaximumPolynomialTimeDurationInSeconds
                            If dXC > lstdL_FromOptGrid(i).dXEnd Then
                                dXC = lstdL_FromOptGrid(i).dXEnd
                            End If
                        End If
                        dt_ZeitIn_sec = (dXB - dXnFromPreviousWaveformSegment)
                        ' With u counted from dXB, dYA − k·(dt + u)² expands to a = −k, b =
                        ' −2·k·dt, c = dYA − k·dt². The first piece (dt = 0) starts at dYA with
                        ' zero slope.
                        lstdIx.Add(New strct_lstOfEntries With {.dXnStart = dXB, .dXnEnd = dXC, _
                                                    .da = -Par_k, _
                                                    .db = -2 * Par_k * dt_ZeitIn_sec, _
                                                    .dc = dYA - Par_k * dt_ZeitIn_sec ^ 2})
                        ' Here b subtracts 2·k·dKdd·L, because dI/du = −2·k·u − 2·k·dt.
                        lstdUx.Add(New strct_lstOfEntries With {.dXnStart = dXB, .dXnEnd = dXC, _
                                    .da = dKpp * dR * lstdIx(lstdIx.Count - 1).da, _
                                    .db = dKpp * dR * lstdIx(lstdIx.Count - 1).db - 2 * Par_k * dKdd * lstdL_FromOptGrid(i).dL, _
                                    .dc = dKpp * dR * lstdIx(lstdIx.Count - 1).dc - 2 * Par_k * dKdd * lstdL_FromOptGrid(i).dL * dt_ZeitIn_sec})

                        dXB = dXC 'C bedeutet Start von B
                    Next
                Next

                ShowPolynomialTerms_I(lstdIx)
                ShowPolynomialTerms_U(lstdUx)
            End If

        Catch ex As Exception
            Call ShowMessage.ShowMessage.ShowMsg(ex, "Calc_UpperDownwardRounding - Failed", ShowMessage.ShowMsgImage.mbError)
            Return False
        End Try
        Return True
    End Function
#End Region

End Class
