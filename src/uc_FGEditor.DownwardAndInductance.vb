Option Strict On
Option Explicit On

Imports ShowMessage


Partial Public Class uc_FGEditor
    Inherits System.Windows.Forms.UserControl

#Region "Variable init"

#End Region


#Region "Calculate"

#Region "Linear downward"
    ''' <summary>
    ''' Returns True on success and also when the parameter check fails and nothing is computed. It
    ''' returns False when an exception is caught, when Calculate_tramp fails or when an L lookup
    ''' fails, because Return Nothing in a Boolean function yields False.
    ''' </summary>
    Private Function Calc_LinearDownward() As Boolean
        Try
            If CheckWhetherAllRequiredParametersAreSet Then
                Calculate_k()
                Calculate_B()

                ' Calculate_tramp fills lbl_tramp_Result, which is read on the next lines as the
                ' ramp duration in seconds.
                If False = Calculate_tramp(False) Then Return Nothing

                Dim dxN As Double = dXnFromPreviousWaveformSegment
                Dim dxEnd As Double = CDbl(lbl_tramp_Result.Text) + dXnFromPreviousWaveformSegment
                Dim dStepWidth As Double = CDbl(lbl_StepWidthDependingOnTheFGOutputFrequency.Text)   'dt

                ' CInt rounds to the nearest integer. Example: a 0.1 s ramp with dt = 0.001 s
                ' gives 100 steps, and the loop below computes 101 samples with both ends
                ' included.
                Dim iNumberOfSteps As Integer = CInt((dxEnd - dxN) / dStepWidth)    'To build Ux = Kpp * L(I) * I'(x) - Kdd * L(I) * di/dx ---> di/dx ▲I/▲t
                ' Outside the grid, dt is stretched so that the last sample lands exactly on
                ' dxEnd. Example: 0.10049 s / 0.001 s rounds to 100 steps, so dt becomes 0.0010049
                ' s. Inside the grid, dt is kept and the last sample may miss dxEnd slightly.
                If False = chk_StayWithinTheGrid.Checked Then
                    dStepWidth = (dxEnd - dxN) / iNumberOfSteps
                End If
                Dim dB As Double = CDbl(tbo_I_UpperLimit.Text)
                Dim dDIDt As Double = CDbl(tbo_di_dt.Text)
                Dim dC As Double = CDbl(lbl_B_Result.Text)
                Dim dIx As Double
                Dim dUx As Double = 0
                Dim dAx As Double
                Dim dLx As Double
                Dim lstL As New List(Of clsLentries)
                Dim dis As Double = 0.0
                ' With dis = 0 the quadratic term vanishes, so the samples follow I(x) = -dDIDt *
                ' x + dib, where x is absolute time and not time since the segment start.
                Dim dis_dt As Double = -dDIDt
                Dim dib As Double = 0.0


                ' On the first tab page the intercept is the upper limit itself. On later pages
                ' the intercept is chosen so that I(dxN) = dB - dC at the segment start. Example:
                ' dB = 10, dC = 2, dDIDt = 100, dxN = 0.5 give dib = 58 and I(0.5) = 8. When dxN
                ' is 0 on a later page, dib stays 0.
                If GetParentTabPageIndex() = 0 Then
                    dib = CDbl(tbo_I_UpperLimit.Text)
                ElseIf dxN <> 0 Then
                    dib = dB - dC + (dDIDt * dxN)
                End If

                lstL.Clear()
                For i = 0 To iNumberOfSteps
                    dIx = (dis * dxN ^ 2) + (dis_dt * dxN) + dib
                    ' The current is rounded to three decimals before the lookup. A negative L is
                    ' the lookup's failure value and ends the calculation with False.
                    dLx = DetermineAssociated_L_of_I(Math.Round(dIx, 3, MidpointRounding.AwayFromZero))
                    If dLx < 0 Then Return Nothing

                    ' A new range starts only when L changes. Here the old range is closed at the
                    ' current sample, so neighbouring ranges share that boundary time.
                    If lstL.Count = 0 Then
                        lstL.Add(New clsLentries With {.dXStart = dxN, .dXEnd = -1, .dL = dLx})
                    Else
                        If dLx <> lstL(lstL.Count - 1).dL Then
                            'Update XEnd of the row with the last dL
                            lstL(lstL.Count - 1).dXEnd = dxN

                            'Add row with new dL
                            lstL.Add(New clsLentries With {.dXStart = dxN,
                                                       .dXEnd = -1,
                                                       .dL = dLx})

                            ' Passing Count makes CorrectTableValues inspect the range that was
                            ' just closed. If that range has zero length, it is stretched by one
                            ' step and the new range start is moved to match.
                            CorrectTableValues(_lstL:=lstL,
                                             _iLineIndex:=lstL.Count,
                                             _dStepWidth:=dStepWidth,
                                             bFromTheEnd:=False)
                        End If
                    End If

                    dAx = ((dKpp * dR) * dis * dxN ^ 2) + ((dKpp * dR) * dis_dt * dxN) + (dKpp * dR * dib)
                    dUx = dAx - (dKdd * dLx * dDIDt)
                    ' Column order (index, time, current, voltage) is the order
                    ' PopulateDataGridView formats by position.
                    dt_ReturnValues.Rows.Add(i, dxN, dIx, dUx)
                    dxN = dxN + dStepWidth
                Next

                ' After the loop dxN is one step past the last sample, so the final range is
                ' closed at the last sampled time.
                lstL(lstL.Count - 1).dXEnd = dxN - dStepWidth
                ' The backward pass starts at the last range, which the forward checks inside the
                ' loop never reach.
                CorrectTableValues(_lstL:=lstL,
                                   _iLineIndex:=lstL.Count,
                                   _dStepWidth:=dStepWidth,
                                   bFromTheEnd:=True)

                'Determine how many polynomials to calculate
                lstdUx.Clear()
                lstdIx.Clear()
                Dim dxStart, dxEnd2 As Double
                For j = 0 To lstL.Count - 1
                    dxStart = lstL(j).dXStart
                    dxEnd2 = lstL(j).dXEnd
                    ' A range that needs several pieces is cut into lengths of
                    ' dMaximumPolynomialTimeDurationInSeconds, and the last piece is clipped at
                    ' the range end. With a single piece, dxEnd2 keeps the range end.
                    Dim iNumberOfPolynomials As Integer = NumberOfPolynomialsPerSegment(dxStart,
                                                                                        dxEnd2,
                                                                                        dMaxIntervalLengthInMilliSeconds)
                    For i = 0 To iNumberOfPolynomials - 1
                        If iNumberOfPolynomials > 1 Then
                            dxEnd2 = dxStart + dMaximumPolynomialTimeDurationInSeconds
                            If dxEnd2 > lstL(j).dXEnd Then dxEnd2 = lstL(j).dXEnd
                        End If

                        ' dTi is the time from the segment start to this piece. c is the current
                        ' at the piece start for a ramp that begins at the upper limit on the
                        ' first page and at dYAFromPreviousWaveformSegment on later ones, so each
                        ' polynomial runs in time measured from its own dXnStart. Example: 10 A
                        ' start, 100 A/s and dTi = 0.02 s give c = 8 A.
                        Dim dTi As Double = dxStart - dXnFromPreviousWaveformSegment
                        lstdIx.Add(New strct_lstOfEntries With {.dXnStart = dxStart,
                                                                .dXnEnd = dxEnd2,
                                                                .da = 0.0,
                                                                .db = -dDIDt,
                                                                .dc = If(GetParentTabPageIndex() = 0, dB, dYAFromPreviousWaveformSegment) - (dTi * dDIDt)})

                        ' The U coefficients scale the current polynomial by Kpp * R. Only c
                        ' carries the inductive term -Kdd * L * dDIDt, using the L of this range,
                        ' which is constant across the range.
                        lstdUx.Add(New strct_lstOfEntries With {.dXnStart = dxStart,
                                                                .dXnEnd = dxEnd2,
                                                                .da = dKpp * dR * lstdIx(lstdIx.Count - 1).da,      'a
                                                                .db = dKpp * dR * lstdIx(lstdIx.Count - 1).db,      'b
                                                                .dc = (dKpp * dR * lstdIx(lstdIx.Count - 1).dc) - (dKdd * lstL(j).dL * dDIDt)}) 'c

                        ' The next piece starts where this one ended, so the pieces tile the range
                        ' without gaps.
                        dxStart = dxEnd2
                    Next
                Next
                ShowPolynomialTerms_I(lstdIx)
                ShowPolynomialTerms_U(lstdUx)
            End If
        Catch ex As Exception
            ShowMsg(ex, "Calc_LinearDownward - Failed")
            Return False
        End Try
        Return True
    End Function
#End Region


#Region "Lower downward rounding"
    ''' <summary>
    ''' Samples the parabola I(x) = k * (x - dxEnd)^2 + dB, whose vertex sits at dxEnd on the lower
    ''' limit with zero slope. Example: k = 1000, dB = 2 and a 10 ms rounding give 2.1 A at the
    ''' start and 2 A at the end. The return value follows the same rules as Calc_LinearDownward.
    ''' </summary>
    Private Function Calc_LowerDownwardRounding() As Boolean
        Try
            If CheckWhetherAllRequiredParametersAreSet() Then
                Calculate_k()

                Dim dxN As Double = dXnFromPreviousWaveformSegment
                ' tbo_tround is in milliseconds, so it is scaled to seconds. Both dxEnd and
                ' dtRound rely on this.
                Dim dxEnd As Double = dXnFromPreviousWaveformSegment + CDbl(tbo_tround.Text) * (1 / 1000)

                Dim dStepWidth As Double = CDbl(lbl_StepWidthDependingOnTheFGOutputFrequency.Text)   'dt
                ' The step count and the optional stretching of dt follow the same rule as in the
                ' linear ramp.
                Dim iNumberOfSteps As Integer = CInt((dxEnd - dxN) / dStepWidth)    'To build Ux = Kpp * L(I) * I'(x) - Kdd * L(I) * di/dx ---> di/dx ▲I/▲t
                If False = chk_StayWithinTheGrid.Checked Then
                    dStepWidth = (dxEnd - dxN) / iNumberOfSteps
                End If
                Dim dk As Double = CDbl(lbl_k_Result.Text)
                Dim dB As Double = CDbl(tbo_I_LowerLimit.Text)
                Dim dtRound As Double = CDbl(tbo_tround.Text) * 1 / 1000

                Dim dIx As Double
                Dim dUx As Double = 0
                Dim dAx As Double
                Dim dLx As Double
                Dim lstL As New List(Of clsLentries)
                Dim dis As Double = dk
                ' dis, dis_dt and dib are the expanded coefficients of k * (x - dxEnd)^2 + dB in
                ' absolute time.
                Dim dis_dt As Double = -2 * dk * dxEnd
                Dim dib As Double = dB + (dk * (dxEnd ^ 2))

                lstL.Clear()
                For i = 0 To iNumberOfSteps
                    dIx = (dis * dxN ^ 2) + (dis_dt * dxN) + dib
                    dLx = DetermineAssociated_L_of_I(Math.Round(dIx, 3, MidpointRounding.AwayFromZero))
                    If dLx < 0 Then Return Nothing

                    If lstL.Count = 0 Then
                        lstL.Add(New clsLentries With {.dXStart = dxN, .dXEnd = -1, .dL = dLx})
                    Else
                        ' Unlike the linear ramp, the old range is closed one step earlier, at the
                        ' previous sample, and the new range starts there as well.
                        If dLx <> lstL(lstL.Count - 1).dL Then
                            'Update XEnd of the row with the last dL
                            lstL(lstL.Count - 1).dXEnd = dxN - dStepWidth

                            'Add row with new dL
                            lstL.Add(New clsLentries With {.dXStart = dxN - dStepWidth,
                                                           .dXEnd = -1,
                                                           .dL = dLx})

                            CorrectTableValues(_lstL:=lstL,
                                                 _iLineIndex:=lstL.Count,
                                                 _dStepWidth:=dStepWidth,
                                                 bFromTheEnd:=False)
                        End If
                    End If

                    'New calculation  - Anpassung 20250330
                    dAx = ((dKpp * dR) * dis * dxN ^ 2) + (((dKpp * dR) * dis_dt + (dKdd * dLx * 2 * dk)) * dxN) + (dKpp * dR * dib) - (dKdd * dLx * 2 * dk * dxEnd)
                    ' dAx already contains Kpp * R * I(x) plus Kdd * L * I'(x) with I'(x) = 2k *
                    ' (x - dxEnd), so no separate inductive term is subtracted here.
                    dUx = dAx
                    dt_ReturnValues.Rows.Add(i, dxN, dIx, dUx)
                    dxN = dxN + dStepWidth
                Next

                lstL(lstL.Count - 1).dXEnd = dxN - dStepWidth
                CorrectTableValues(_lstL:=lstL,
                                   _iLineIndex:=lstL.Count,
                                   _dStepWidth:=dStepWidth,
                                   bFromTheEnd:=True)

                'Determine how many polynomials to calculate
                lstdUx.Clear()
                lstdIx.Clear()
                Dim dxStart2, dxEnd2 As Double
                For j = 0 To lstL.Count - 1
                    dxStart2 = lstL(j).dXStart
                    dxEnd2 = lstL(j).dXEnd
                    Dim iNumberOfPolynomials As Integer = NumberOfPolynomialsPerSegment(dxStart2,
                                                                                        dxEnd2,
                                                                                        dMaxIntervalLengthInMilliSeconds)
                    For i = 0 To iNumberOfPolynomials - 1
                        If iNumberOfPolynomials > 1 Then
                            dxEnd2 = dxStart2 + dMaximumPolynomialTimeDurationInSeconds
                            If dxEnd2 > lstL(j).dXEnd Then dxEnd2 = lstL(j).dXEnd
                        End If

                        ' The piece polynomial uses time t measured from its own start, giving
                        ' I(t) = k * (t - (dtRound - dTi))^2 + dB. Example: k = 1000, dB = 2,
                        ' dtRound = 0.01 and dTi = 0 give a = 1000, b = -20 and c = 2.1, which
                        ' matches the first sample.
                        Dim dTi As Double = dxStart2 - dXnFromPreviousWaveformSegment
                        lstdIx.Add(New strct_lstOfEntries With {.dXnStart = dxStart2,
                                                                .dXnEnd = dxEnd2,
                                                                .da = dk,
                                                                .db = -2 * dk * (dtRound - dTi),
                                                                .dc = dB + dk * (dtRound - dTi) ^ 2})

                        ' The inductive part is Kdd * L * I'(t) = Kdd * L * (2k * t - 2k *
                        ' (dtRound - dTi)). Its t term is added to b and its constant is
                        ' subtracted from c, on top of the scaled current terms.
                        lstdUx.Add(New strct_lstOfEntries With {.dXnStart = dxStart2,
                                                                .dXnEnd = dxEnd2,
                                                                .da = dKpp * dR * lstdIx(lstdIx.Count - 1).da,       'a
                                                                .db = dKpp * dR * lstdIx(lstdIx.Count - 1).db + (2 * dk * dKdd * lstL(j).dL),        'b
                                                                .dc = (dKpp * dR * lstdIx(lstdIx.Count - 1).dc) - (2 * dk * dKdd * lstL(j).dL * (dtRound - dTi))}) 'c

                        dxStart2 = dxEnd2
                    Next
                Next
                ShowPolynomialTerms_I(lstdIx)
                ShowPolynomialTerms_U(lstdUx)
            End If
        Catch ex As Exception
            ShowMsg(ex, "Calc_LowerDownwardRounding - Failed")
            Return False
        End Try
        Return True
    End Function
#End Region

#End Region


#Region "DetermineAssociated_L_of_I"
    ''' <summary>
    ''' Returns L for the current dI, either from dt_L (column 0 holds current, column 1 holds L) or
    ''' from the coefficient and exponent tuple. Every failure path shows a message and returns -1,
    ''' and callers treat any negative result as failure.
    ''' </summary>
    Public Function DetermineAssociated_L_of_I(ByVal dI As Double) As Double
        Dim dLResultFromTable As Double = 0.0
        Dim dLResultFromPolynomial As Double = 0.0
        Dim dIFromTable As Double
        Dim dIFromPrevLine As Double

        ' Whether a lookup uses the table or the polynomial is selected by pbUsePolynomialInstead.
        If Not pbUsePolynomialInstead Then
            If dt_L.Rows.Count < 2 Then
                ShowMsg("It is not a valid inductance (L) table available." & vbNewLine &
                        "The table has exactly [" + dt_L.Rows.Count.ToString + "] entries." & vbNewLine &
                        "Minimum 2 entries are required that cover the entire area of ​​I(A).",
                        "Please check and complement the table.",
                        , , ,
                        "Valid inductance (L) table missing")
                Return -1

            ElseIf bLDeterminationInTheMiddle = False Then
                'Determine the nearest row
                For Each row As DataRow In dt_L.Rows
                    ' Only column 0 is examined, so rows are scanned in order for the first
                    ' current that is at least dI. Empty or non-numeric cells are skipped.
                    For Each column As DataColumn In dt_L.Columns
                        If column.ColumnName = dt_L.Columns(0).ColumnName Then
                            If row(column) IsNot Nothing And Not row(column).ToString Is String.Empty AndAlso
                                Double.TryParse(row(column).ToString, dIFromTable) AndAlso dIFromTable >= dI Then

                                Dim iIndex As Integer = row.Table.Rows.IndexOf(row)
                                ' In this mode the L of the row below dI is used. Example: rows (0
                                ' A, 0.05 H) and (10 A, 0.04 H) with dI = 6 return 0.05. When the
                                ' first row already reaches dI, its own L is returned.
                                If iIndex > 0 Then
                                    Double.TryParse(dt_L.Rows(iIndex - 1).Item(1).ToString, dLResultFromTable)
                                    Return dLResultFromTable
                                Else
                                    Double.TryParse(dt_L.Rows(iIndex).Item(1).ToString, dLResultFromTable)
                                    Return dLResultFromTable
                                End If
                            End If
                        End If
                    Next
                Next
            Else
                ' In this mode the nearer of the two bracketing rows is chosen, and a tie goes to
                ' the upper row. Example: with rows at 0 A and 10 A, dI = 4 takes the 0 A row and
                ' dI = 6 takes the 10 A row.
                For Each Row As DataRow In dt_L.Rows
                    For Each column As DataColumn In dt_L.Columns
                        If column.ColumnName = dt_L.Columns(0).ColumnName Then
                            If Row(column) IsNot Nothing And Not Row(column).ToString Is String.Empty AndAlso
                            Double.TryParse(Row(column).ToString, dIFromTable) AndAlso dIFromTable >= dI Then
                                Dim iLineIndex As Integer = Row.Table.Rows.IndexOf(Row)
                                Double.TryParse(dt_L.Rows(iLineIndex).Item(1).ToString, dLResultFromTable)
                                If iLineIndex > 0 Then
                                    dIFromPrevLine = CDbl(dt_L.Rows(iLineIndex - 1).Item(0))

                                    If dI - dIFromPrevLine < dIFromTable - dI Then
                                        If dt_L.Rows((iLineIndex - 1)).Item(1) IsNot Nothing And Not dt_L.Rows((iLineIndex - 1)).Item(1).ToString Is String.Empty Then
                                            Double.TryParse(dt_L.Rows(iLineIndex - 1).Item(1).ToString, dLResultFromTable)
                                        End If
                                    Else
                                        If dt_L.Rows(iLineIndex).Item(1) IsNot Nothing And Not dt_L.Rows(iLineIndex).Item(1).ToString Is String.Empty Then
                                            Double.TryParse(dt_L.Rows(iLineIndex).Item(1).ToString, dLResultFromTable)
                                        End If
                                    End If
                                End If
                                ' When the matching row is the first one, no lower neighbour
                                ' exists and that row's own L is returned.
                                Return dLResultFromTable
                            End If
                        End If
                    Next
                Next
            End If
            ' This is reached only when no row current reaches dI. The message quotes the last row
            ' as the highest current, so it assumes the table is in ascending order. Execution
            ' then falls through to Return -1.
            If dLResultFromTable = 0 Then
                ShowMsg("The biggest entry for I(A) within the inductance (L) table should be slightly larger or equal than the calculated Imax." & vbNewLine &
                        "Calculated Imax: [" & dI.ToString & "]." & vbNewLine &
                        "Highest I(A) value within the inductance (L) table: [" & dt_L.Rows(dt_L.Rows.Count - 1).Item(0).ToString & "].",
                        "Please check and complement the table.",
                        , , ,
                        "Update inductance (L) table")
            End If

        ElseIf tplCoefficientsAndExponents.Item1 Is Nothing Then
            ShowMsg("To calculate U(x), a description of the behavior of the inductance (L[H]) relative to the current (I[A]) is required." & vbNewLine &
                    "You want to use a polynomial for this, but haven't defined one.",
                    "Please correct this or uncheck the ""Use the polynomial instead"" checkbox on the [TabPage] {Inductance (L)}.",
                    , , ,
                    "Missing polynomial for U(x)")
        ElseIf tplCoefficientsAndExponents.Item1.Count = 0 Then
            ShowMsg("To calculate U(x), a description of the behavior of the inductance (L[H]) relative to the current (I[A]) is required." & vbNewLine &
                    "You want to use a polynomial for this, but haven't defined one.",
                    "Please correct this or uncheck the ""Use the polynomial instead"" checkbox on the [TabPage] {Inductance (L)}.",
                    , , ,
                    "Missing polynomial for U(x)")
        Else
            'li = [a4, a3, a2, a1, a0], 
            'L(i) = a4 * (i^4) + a3 * (i^3) + ... + a0 
            For iTerm = 0 To tplCoefficientsAndExponents.Item1.Count - 1
                ' Item2 holds the power of each coefficient. Example: [0.0005, 0.01] with powers
                ' [2, 0] at dI = 6 gives 0.018 + 0.01 = 0.028.
                Dim dExponent As Double = tplCoefficientsAndExponents.Item2(iTerm)
                ' Coefficients and exponents are paired by index, and ^ takes any Double exponent,
                ' so non-integer powers are evaluated too.
                Dim dValue As Double = dI ^ dExponent
                Dim dResult As Double = tplCoefficientsAndExponents.Item1(iTerm) * dValue
                dLResultFromPolynomial += dResult
            Next
            Return dLResultFromPolynomial
        End If
        ' -1 is the shared failure value for a short table, no matching row and a missing
        ' polynomial.
        Return -1
    End Function
#End Region


#Region "Data grid view"
    ''' <summary>
    ''' Unchecking the box detaches the grid. Checking it does not rebind; the grid is bound again
    ''' the next time PopulateDataGridView runs.
    ''' </summary>
    Private Sub chk_ShowDataGridView_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ShowDataGridView.CheckedChanged
        If chk_ShowDataGridView.Checked = False Then
            dgv_DataGridView.DataSource = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Column positions follow the row layout from the calculations: time is shown with six
    ''' decimals, and current and voltage with three.
    ''' </summary>
    Private Sub PopulateDataGridView()
        If chk_ShowDataGridView.Checked Then
            With dgv_DataGridView
                .DataSource = dt_ReturnValues
                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells

                .Columns(2).DefaultCellStyle.BackColor = Color.Moccasin
                .Columns(3).DefaultCellStyle.BackColor = SystemColors.GradientActiveCaption

                .Columns(1).DefaultCellStyle.Format = "F6"
                .Columns(2).DefaultCellStyle.Format = "F3"
                .Columns(3).DefaultCellStyle.Format = "F3"

            End With
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Exercises the forward correction: row 0 spans 1 to 1, so its end becomes 2 and row 1 then
    ''' starts at 2, with one step of 1.0.
    ''' </summary>
    Private Sub btn_Debug2_Click(sender As Object, e As EventArgs) Handles btn_Debug2.Click
        Dim lst As New List(Of clsLentries)
        lst.Add(New clsLentries With {.dXStart = 1.0, .dXEnd = 1.0, .dL = 0.0})
        lst.Add(New clsLentries With {.dXStart = 1.0, .dXEnd = 3.0, .dL = 0.0})

        CorrectTableValues(_lstL:=lst,
                           _iLineIndex:=lst.Count,
                           _dStepWidth:=1.0,
                           bFromTheEnd:=False)
    End Sub


    ''' <summary>
    ''' _iLineIndex is one-based, so the last relevant row is _iLineIndex - 1. The forward mode
    ''' inspects row _iLineIndex - 2 and therefore needs at least two rows; callers call it only
    ''' after adding a second range. Nothing is changed when the polynomial flag is set or the index
    ''' exceeds the list size.
    ''' </summary>
    Private Sub CorrectTableValues(ByRef _lstL As List(Of clsLentries),
                                   ByVal _iLineIndex As Integer,
                                   ByVal _dStepWidth As Double,
                                   ByVal bFromTheEnd As Boolean)
        If bUsePolynomialInstead = False AndAlso
            _lstL.Count > 0 AndAlso
            _iLineIndex <= _lstL.Count Then

            If bFromTheEnd = True Then
                ' From the end, the zero-length row's start and the previous row's end both move
                ' back one step. The previous row is then checked the same way, since it may now
                ' have zero length. The first row has no previous row and keeps its length.
                If _iLineIndex > 1 AndAlso _lstL(_iLineIndex - 1).dXEnd = _lstL(_iLineIndex - 1).dXStart Then
                    _lstL(_iLineIndex - 1).dXStart -= _dStepWidth
                    _lstL(_iLineIndex - 2).dXEnd -= _dStepWidth
                    CorrectTableValues(_lstL, _iLineIndex - 1, _dStepWidth, bFromTheEnd)
                End If

            Else
                ' A range whose start equals its end is widened by one step, and the following
                ' range is moved to start at the new end so the ranges stay contiguous.
                If _lstL(_iLineIndex - 2).dXStart = _lstL(_iLineIndex - 2).dXEnd Then
                    _lstL(_iLineIndex - 2).dXEnd = _lstL(_iLineIndex - 2).dXStart + _dStepWidth
                    _lstL(_iLineIndex - 1).dXStart = _lstL(_iLineIndex - 2).dXEnd
                End If
            End If
        End If
    End Sub

End Class
