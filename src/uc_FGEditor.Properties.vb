' Exposes the editor control's state to the rest of the program through properties. The read-only
' extreme-value properties scan dt_ReturnValues, while most read-write properties store a backing
' field and also push the value onto a check box, label or text box, so setting a value updates
' the screen as well. A few setters filter or reshape their input: the gain setters ignore zero,
' and the DataTable setter sorts the table and measures decimal places. The Load handler fills the
' waveform combo box and text boxes once, guarded by a flag, and only then attaches the common
' handlers.
Imports ShowMessage.ShowMessage
Imports ZedGraph
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms


Partial Public Class uc_FGEditor
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Takes the largest non-null Y(V) value. When no row has one, it returns 1e9 instead of
    ''' calling Max on an empty sequence, which would throw InvalidOperationException. The query
    ''' runs twice, once for Any and once for Max.
    ''' </summary>
    Friend ReadOnly Property pdHighestUmaxValue As Double
        Get
            If dt_ReturnValues.AsEnumerable().Where(Function(r) Not r.IsNull("Y(V)")).Any Then
                Return dt_ReturnValues.AsEnumerable().Where(Function(r) Not r.IsNull("Y(V)")).Max(Function(r) r.Field(Of Double)("Y(V)"))
            Else
                Return 1000000000.0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same scan as the Y(V) maximum but with Min, and -1e9 when the Y(V) column holds no non-null
    ''' value.
    ''' </summary>
    Friend ReadOnly Property pdLowestUminValue As Double
        Get
            If dt_ReturnValues.AsEnumerable().Where(Function(r) Not r.IsNull("Y(V)")).Any Then
                Return dt_ReturnValues.AsEnumerable().Where(Function(r) Not r.IsNull("Y(V)")).Min(Function(r) r.Field(Of Double)("Y(V)"))
            Else
                Return -1000000000.0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same pattern on the Y(A) column: the largest non-null value, or 1e9 when there is none.
    ''' </summary>
    Friend ReadOnly Property pdHighestImaxValue As Double
        Get
            If dt_ReturnValues.AsEnumerable().Where(Function(r) Not r.IsNull("Y(A)")).Any Then
                Return dt_ReturnValues.AsEnumerable().Where(Function(r) Not r.IsNull("Y(A)")).Max(Function(r) r.Field(Of Double)("Y(A)"))
            Else
                Return 1000000000.0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Smallest non-null Y(A) value, or -1e9 when the column holds no non-null value.
    ''' </summary>
    Friend ReadOnly Property pdLowestIminValue As Double
        Get
            If dt_ReturnValues.AsEnumerable().Where(Function(r) Not r.IsNull("Y(A)")).Any Then
                Return dt_ReturnValues.AsEnumerable().Where(Function(r) Not r.IsNull("Y(A)")).Min(Function(r) r.Field(Of Double)("Y(A)"))
            Else
                Return -1000000000.0
            End If
        End Get
    End Property

    ''' <summary>
    ''' The setter writes the field first and then the check box. Assigning Checked raises
    ''' CheckedChanged when the state actually changes, so any handler on that box runs with the
    ''' field already updated.
    ''' </summary>
    Friend Property pbLDeterminationInTheMiddle() As Boolean
        Get
            Return bLDeterminationInTheMiddle
        End Get
        Set(value As Boolean)
            bLDeterminationInTheMiddle = value
            chk_LDeterminationInTheMiddle.Checked = value
        End Set
    End Property

    Friend Property pbStayInGridDuringSimulation() As Boolean
        Get
            Return bStayInGridDuringSimulation
        End Get
        Set(value As Boolean)
            bStayInGridDuringSimulation = value
            chk_StayWithinTheGrid.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Setters of this kind show the value with ToString, which formats by the current culture, so
    ''' the label may show a comma as the decimal separator.
    ''' </summary>
    Friend Property pdMaxIntervalLengthInMilliSeconds As Double
        Get
            Return dMaxIntervalLengthInMilliSeconds
        End Get
        Set(value As Double)
            dMaxIntervalLengthInMilliSeconds = value
            lbl_MaxIntervalLengthInMilliSeconds.Text = value.ToString
        End Set
    End Property

    Friend Property pdMaximumPolynomialTimeDurationInSeconds As Double
        Get
            Return dMaximumPolynomialTimeDurationInSeconds
        End Get
        Set(value As Double)
            dMaximumPolynomialTimeDurationInSeconds = value
            lbl_MaximumPolynomialTimeDurationInSeconds.Text = value.ToString
        End Set
    End Property

    ''' <summary>
    ''' The index follows the item order added in the Load handler: 0 is "Please select", 1 to 3 are
    ''' upward shapes, 4 is flat, and 5 to 7 are downward shapes.
    ''' </summary>
    Friend ReadOnly Property pcbo_WaveformSegmentType_SelectedIndex() As Integer
        Get
            Return cbo_WaveformSegmentType.SelectedIndex
        End Get
    End Property

    ''' <summary>
    ''' These text-box properties pass raw text in both directions with no validation. Parsing
    ''' happens later, in the YA getter and in CheckWhetherAllRequiredParametersAreSet.
    ''' </summary>
    Friend Property psI_UpperLimit As String
        Get
            Return tbo_I_UpperLimit.Text
        End Get
        Set(value As String)
            tbo_I_UpperLimit.Text = value
        End Set
    End Property

    Friend Property psI_FlatValue As String
        Get
            Return tbo_I_FlatValue.Text
        End Get
        Set(value As String)
            tbo_I_FlatValue.Text = value
        End Set
    End Property
    Friend Property psI_LowerLimit As String
        Get
            Return tbo_I_LowerLimit.Text
        End Get
        Set(value As String)
            tbo_I_LowerLimit.Text = value
        End Set
    End Property
    Friend Property psdi_dt As String
        Get
            Return tbo_di_dt.Text
        End Get
        Set(value As String)
            tbo_di_dt.Text = value
        End Set
    End Property
    Friend Property pstround As String
        Get
            Return tbo_tround.Text
        End Get
        Set(value As String)
            tbo_tround.Text = value
        End Set
    End Property
    Friend Property pstFTFB As String
        Get
            Return tbo_tFTFB.Text
        End Get
        Set(value As String)
            tbo_tFTFB.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike its neighbours, pdR only stores the field and touches no control.
    ''' </summary>
    Friend Property pdR As Double
        Get
            Return dR
        End Get
        Set(value As Double)
            dR = value
        End Set
    End Property
    Friend Property pdStepWidthDependingOnTimeIntervalForSimulationInSeconds As Double
        Get
            Return dStepWidthDependingOnTimeIntervalForSimulationInSeconds
        End Get
        Set(value As Double)
            dStepWidthDependingOnTimeIntervalForSimulationInSeconds = value
            lbl_StepWidthDependingOnTheFGOutputFrequency.Text = value.ToString
        End Set
    End Property
    Friend Property pdXnFromPreviousWaveformSegment As Double
        Get
            Return dXnFromPreviousWaveformSegment
        End Get
        Set(value As Double)
            dXnFromPreviousWaveformSegment = value
            lbl_XnFromPreviousWaveformSegment_Result.Text = value.ToString
        End Set
    End Property
    Friend Property pdXnAfterCalculation As Double
        Get
            Return dXnAfterCalculation
        End Get
        Set(value As Double)
            dXnAfterCalculation = value
            lbl_XnAfterCalculation_Result.Text = value.ToString
        End Set
    End Property

    ''' <summary>
    ''' The getter only reads the limit boxes on tab page 0, and only when exactly one of the two
    ''' boxes is enabled. If both or neither are enabled, or on any other tab page, it returns the
    ''' stored field. So the value read back can differ from the value last set.
    ''' </summary>
    Friend Property pdYAFromPreviousWaveformSegement As Double
        Get

            Dim iTabPageIndex As Integer = GetParentTabPageIndex()

            Dim dYA As Double = 0.0

            If iTabPageIndex = 0 Then
                If tbo_I_UpperLimit.Enabled = True And tbo_I_LowerLimit.Enabled = False Then
                    If Double.TryParse(tbo_I_UpperLimit.Text, 0.0) = False Then
                        TextBoxDoesNotContainNumericValue(tbo_I_UpperLimit)
                    Else
                        dYA = Convert.ToDouble(tbo_I_UpperLimit.Text)
                    End If
                ElseIf tbo_I_UpperLimit.Enabled = False And tbo_I_LowerLimit.Enabled = True Then
                    If Double.TryParse(tbo_I_LowerLimit.Text, 0.0) = False Then
                        TextBoxDoesNotContainNumericValue(tbo_I_LowerLimit)
                    Else
                        dYA = Convert.ToDouble(tbo_I_LowerLimit.Text)
                    End If
                Else
                    dYA = dYAFromPreviousWaveformSegment
                End If
            Else
                dYA = dYAFromPreviousWaveformSegment
            End If

            Return dYA

        End Get
        Set(value As Double)
            dYAFromPreviousWaveformSegment = value
            lbl_YnFromPreviousWaveformSegment_Result.Text = value.ToString
        End Set
    End Property


    ''' <summary>
    ''' The warning names the control by its Name property, wrapped in braces.
    ''' </summary>
    Private Sub TextBoxDoesNotContainNumericValue(ByVal tbo As TextBox)
        ShowMsg("{" & tbo.Name & "} does not contain a numeric value. Please fix this.", ShowMessage.ShowMsgButtons.OK, "No numeric value in TextBox", ShowMessage.ShowMsgImage.Warning)
    End Sub
    ''' <summary>
    ''' Only TextBoxes that are direct children of this control are checked, not those inside nested
    ''' containers. Disabled boxes are skipped. An empty text fails TryParse, and the loop stops at
    ''' the first failure, so only one warning is shown per call.
    ''' </summary>
    Private Function CheckWhetherAllRequiredParametersAreSet() As Boolean

        Dim pdWork As Double = 0.0
        For Each TB As TextBox In Me.Controls.OfType(Of TextBox)()
            If TB.Enabled = True Then
                If Double.TryParse(TB.Text, pdWork) = False Then
                    TextBoxDoesNotContainNumericValue(TB)
                    Return False
                End If
            End If
        Next
        Return True

    End Function

    Friend Property pdYnAfterCalculation As Double
        Get
            Return dYnAfterCalculation
        End Get
        Set(value As Double)
            dYnAfterCalculation = value
            lbl_YnAfterCalculation_Result.Text = value.ToString
        End Set
    End Property

    ''' <summary>
    ''' The setter sorts by the first column through the incoming table's DefaultView, which also
    ''' changes that table's view sort. ToTable then stores a sorted copy in dt_L. The loop
    ''' afterwards records the longest fractional part found in column 0.
    ''' </summary>
    Friend Property pdt_L As DataTable
        Get
            Return dt_L
        End Get
        Set(value As DataTable)

            Dim dv_L As DataView = value.DefaultView
            dv_L.Sort = value.Columns(0).ColumnName
            dt_L = dv_L.ToTable

            iNumberOfDecimalPlacesInDGV_LFirstColumn = 0
            Dim pdValue As Double
            For Each row As DataRow In dt_L.Rows
                If row(0) IsNot Nothing And row(0).ToString IsNot String.Empty Then
                    ' Cells that do not parse are skipped and leave the count unchanged.
                    If Double.TryParse(row(0).ToString, pdValue) = True Then
                        Dim sTmp As String = pdValue.ToString
                        ' Only a comma is searched for. For example, 1.25 formatted as "1,25"
                        ' gives "25" and two places, while a culture that writes "1.25" counts
                        ' zero places.
                        If sTmp.Contains(",") Then
                            sTmp = sTmp.Substring(sTmp.IndexOf(",") + 1)
                        Else
                            sTmp = String.Empty
                        End If
                        If sTmp.Length > iNumberOfDecimalPlacesInDGV_LFirstColumn Then
                            iNumberOfDecimalPlacesInDGV_LFirstColumn = sTmp.Length
                        End If
                    End If
                End If
            Next

        End Set
    End Property


    Friend Property plstPolynomialCoefficients As Tuple(Of List(Of Double), List(Of Integer))
        Get
            Return tplCoefficientsAndExponents

        End Get
        Set(value As Tuple(Of List(Of Double), List(Of Integer)))
            ' Tuple.Create makes a new tuple, but it holds the same list objects, so later changes
            ' to the caller's lists show through this property.
            tplCoefficientsAndExponents = Tuple.Create(value.Item1, value.Item2)
        End Set
    End Property

    ''' <summary>
    ''' Besides setting the box, the setter shows the box only when the value is True. It also
    ''' switches the shared label's caption between the middle-determination text and the polynomial
    ''' text.
    ''' </summary>
    Friend Property pbUsePolynomialInstead As Boolean
        Get
            Return bUsePolynomialInstead
        End Get
        Set(value As Boolean)
            bUsePolynomialInstead = value
            chk_UsePolynomialInstead.Checked = value
            chk_UsePolynomialInstead.Visible = value
            If Not value Then
                lbl_LDeterminationInTheMiddle.Text = "L det. in mid."
            Else
                lbl_LDeterminationInTheMiddle.Text = "Use poly. inst."
            End If
        End Set
    End Property

    Friend Property pdKdd As Double
        Get
            Return dKdd
        End Get
        Set(value As Double)
            ' A zero assignment is ignored and the previous gain is kept. pdKpp below follows the
            ' same rule.
            If value <> 0.0 Then
                dKdd = value
            End If
        End Set
    End Property

    Friend Property pdKpp As Double
        Get
            Return dKpp
        End Get
        Set(value As Double)
            If value <> 0.0 Then
                dKpp = value
            End If
        End Set
    End Property

    Friend Property pbCurrentlyLoadingFile As Boolean
        Get
            Return bCurrentlyLoadingFile
        End Get
        Set(value As Boolean)
            bCurrentlyLoadingFile = value
        End Set
    End Property

    ''' <summary>
    ''' A new struct is built on every read. The recalculation flag is encoded as -1.0 when set and
    ''' 0.0 otherwise. The Ix and Ux lists are passed as the same list objects, not copies.
    ''' </summary>
    Friend ReadOnly Property plstPolynomeADV() As strct_lstPolynome
        Get

            Dim pdRecalculateTabPage As Double
            If bCurrentTabPageMustBeReCalculated Then
                pdRecalculateTabPage = -1.0
            Else
                pdRecalculateTabPage = 0.0
            End If

            Return New strct_lstPolynome With {
                .RecalculateTabPage = pdRecalculateTabPage,
                .iCalculationFormulaWaveformSegmentType = cbo_WaveformSegmentType.SelectedIndex,
                .lstdIx = lstdIx, .lstdUx = lstdUx
            }

        End Get
    End Property


    ''' <summary>
    ''' The bUserControlLoaded guard keeps a second Load, or a direct call to this Friend method,
    ''' from adding the combo items again or attaching the common handlers twice.
    ''' </summary>
    Friend Sub LoadThisUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If bUserControlLoaded = False Then

            cbo_WaveformSegmentType.Items.Clear()
            cbo_WaveformSegmentType.Items.Add("Please select")
            cbo_WaveformSegmentType.Items.Add("__/ lower rounding UPward")
            cbo_WaveformSegmentType.Items.Add("/ linear UPward")
            cbo_WaveformSegmentType.Items.Add("/¯¯ upper rounding UPward")
            cbo_WaveformSegmentType.Items.Add("── linear")
            cbo_WaveformSegmentType.Items.Add("¯¯\ upper rounding DOWNward")
            cbo_WaveformSegmentType.Items.Add("\ linear DOWNward")
            cbo_WaveformSegmentType.Items.Add("\__ lower rounding DOWNward")
            cbo_WaveformSegmentType.SelectedIndex = 0

            ' The boxes start at "0" so they parse as numbers. Because this happens before
            ' AddCommonHandlers, any TextChanged handlers it attaches do not fire for these
            ' starting values.
            tbo_I_UpperLimit.Text = "0"
            tbo_I_FlatValue.Text = "0"
            tbo_I_LowerLimit.Text = "0"
            tbo_di_dt.Text = "0"
            tbo_tround.Text = "0"
            tbo_tFTFB.Text = "0"

            AddCommonHandlers()

            bUserControlLoaded = True

        End If

    End Sub

End Class
