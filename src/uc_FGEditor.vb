<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class uc_FGEditor
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btn_I_FlatValue_TakeoverFromPreviousTabPage As System.Windows.Forms.Button
    Friend WithEvents chrt_Chart_V As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents lbl_ValuesForYACalculationBackground As Label
    Friend WithEvents cbo_Upolynominal As ComboBox
    Friend WithEvents btn_Debug1 As Button
    Friend WithEvents lbl_Debug As Label
    Friend WithEvents btn_Debug2 As Button
    Friend WithEvents chk_StayWithinTheGrid As CheckBox
    Friend WithEvents lbl_StayWithinGrid As Label
    Friend WithEvents lbl_StepWidthDependingOnTheFGOutputFrequency_Unit As Label
    Friend WithEvents lbl_MaxIntervalLengthInMilliSeconds As Label
    Friend WithEvents lbl_MaxIntervalLengthInMilliSeconds_Desc As Label
    Friend WithEvents lbl_MaxIntervalLengthInMilliSeconds_Unit As Label
    Friend WithEvents lbl_SepeartorLine3 As Label
    Friend WithEvents cbo_Ipolynominal As ComboBox
    Friend WithEvents chk_LDeterminationInTheMiddle As CheckBox
    Friend WithEvents lbl_LDeterminationInTheMiddle As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents chk_UsePolynomialInstead As CheckBox
    Friend WithEvents lbl_MaximumPolynomialTimeDurationInSeconds As Label

    ''' <summary>
    ''' These seven strings are text sketches of the segment shapes: rise, fall and flat, with
    ''' rounded lower and upper corners. Any code that matches selections against them must use the
    ''' exact characters. The curved quote marks and box-drawing characters are part of the value.
    ''' </summary>
    Private Const csPleaseSelect As String = "..."
    Private Const csLowerRisingRounding As String = "__/"
    Private Const csLinearRising As String = "/"
    Private Const csUpperRisingRounding As String = "/¯¯"
    Private Const csLinearFlat As String = "──"
    Private Const csUpperDownwardRounding As String = "¯¯\"
    Private Const csLinearDownward As String = "\"
    Private Const csLowerDownwardRounding As String = "\__"
    ''' <summary>
    ''' This field is Shared and not ReadOnly. Reassigning it from anywhere in the assembly changes
    ''' the highlight color for every instance of this panel.
    ''' </summary>
    Friend Shared cColorBackChanged As Color = System.Drawing.Color.LightSalmon

    Public Delegate Sub evt_UserChangedControlSettingsEventHandler(sender As Object, e As MyGenericEventArgs)
    Public Delegate Sub evt_GetImportantDataFromMainFormEventHandler(sender As Object, e As EventArgs)
    Public Event evt_UserChangedControlSettings As evt_UserChangedControlSettingsEventHandler
    Public Event evt_GetImportantDataFromMainForm As evt_GetImportantDataFromMainFormEventHandler
    ''' <summary>
    ''' Field initializers run before the constructor body, so this delegate already exists while
    ''' InitializeComponent runs. One delegate instance can be passed to both AddHandler and
    ''' RemoveHandler.
    ''' </summary>
    Dim handler As EventHandler = AddressOf ControlContentOrIndexChanged

    Dim bLDeterminationInTheMiddle As Boolean = False
    Dim bStayInGridDuringSimulation As Boolean = False
    Dim dMaxIntervalLengthInMilliSeconds As Double = 0.0
    Dim dMaximumPolynomialTimeDurationInSeconds As Double = 0.0
    Dim iNumberOfDecimalPlacesInDGV_LFirstColumn As Integer = 0

    '===============================================================================================
    Dim tplCoefficientsAndExponents As Tuple(Of List(Of Double), List(Of Integer))

    '===============================================================================================
    'Caution, in the UserControl the German way of writing decimal point as comma is applied
    Dim bUsePolynomialInstead As Boolean = False
    Dim lstdIx As New List(Of strct_lstOfEntries) 'This list contains all data fix entries, here ix instead of ixn or ix+1, which I only then can say if I have calculated the current UserControl, if I know the ix in actual calculated UserControl is the ixn up- or down in time of next calculated UserControl, that is why in second list, the ixn of second list is the ix of this list here.
    ''' <summary>
    ''' This list uses the same entry structure as lstdIx, but is kept as a separate list.
    ''' </summary>
    Dim lstdUx As New List(Of strct_lstOfEntries)
    Dim lstPolynome As strct_lstPolynome
    '===============================================================================================
    Dim bPreviousTabPageMustBeReCalculated As Boolean = False
    ''' <summary>
    ''' The two flags start opposite. A freshly created panel counts as needing its own calculation,
    ''' but not as needing the previous segment recalculated.
    ''' </summary>
    Dim bCurrentTabPageMustBeReCalculated As Boolean = True
    ''' <summary>
    ''' Both tables are created with the instance, so they are never Nothing unless code reassigns
    ''' them.
    ''' </summary>
    Dim dt_ReturnValues As New DataTable
    Dim dt_L As New DataTable


    Dim dXnFromPreviousWaveformSegment As Double = 0.0
    Dim dXnAfterCalculation As Double = 0.0

    Dim dYAFromPreviousWaveformSegment As Double = 0.0
    Dim dYnAfterCalculation As Double = 0.0

    Dim dStepWidthDependingOnTimeIntervalForSimulationInSeconds As Double = 0.0

    Dim bUserControlLoaded As Boolean = False
    Dim bCurrentlyLoadingFile As Boolean = False
    Dim dKdd As Double = 1.0
    Dim dKpp As Double = 1.0
    Dim dR As Double = 0.0

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent assigns it. Touching
    ''' a control before this call fails, and so does an override that runs earlier.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
