' Holds the state of a Windows Forms editor window and builds its designer controls in the
' constructor. It keeps file paths for several file kinds, flags for loading progress and unsaved
' changes, data tables with a binding source, child forms whose events it handles, and a timer.
' One shared EventHandler sends control changes to ControlContentOrIndexChanged.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_FGEditor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbl_Hint As Label
    Friend WithEvents tbo_PCAUmax As TextBox
    Friend WithEvents lbl_PCAUmax_V As Label
    Friend WithEvents tbo_PCAImax As TextBox
    Friend WithEvents lbl_PCAUmax As Label
    Friend WithEvents lbl_PCAImax_A As Label
    Friend WithEvents lbl_PCAImax As Label

    Public Event evt_frmFGEditor_StepWidth_To_uc_FGEditor As evt_frmFGEditor_StepWidth_To_uc_FGEditorEventHandler
    Public Event evt_frmFGEditor_CurrentXnYn_To_uc_FGEditor As evt_frmFGEditor_CurrentXnYn_To_uc_FGEditorEventHandler

    ' Global Project string
    Friend Const sVersion As String = "1.4.0 / 03.09.26"

#Region "Globals - Var_Global"
    '************************************************************************************************
    'Form specific global variables
    '************************************************************************************************
    Private lstTabPages As New List(Of uc_FGEditor)
    Private dStepWidthDependingOnTimeIntervalForSimulationInSeconds As Double = 0.0
    Private bInitAllControls As Boolean = False
    Private sXFGEFilePathAndName As String = String.Empty
    Private sPOLFilePathAndName As String = String.Empty
    Private sPARFilePathAndName As String = String.Empty
    Private sHEXFilePathAndName As String = String.Empty
    Private sCSVFilePathAndName As String = String.Empty
    Private sSig2DigFilePathAndName As String = String.Empty
    ''' <summary>
    ''' Loading and change flags all start False, so nothing counts as loading or modified until
    ''' code sets them.
    ''' </summary>
    Private bOpeningXFGE_File As Boolean = False
    Private bDoNotSetAsterisk As Boolean = False
    Private bCurrentlyLoadingFile As Boolean = False
    Private bFormCompletelyLoaded As Boolean = False
    Private bdgv_L_Changed As Boolean = False

    ''' <summary>
    ''' Dim at class level makes this field Private; it stays Nothing until a tuple is assigned.
    ''' </summary>
    Dim tplCoefficientsAndExponents As Tuple(Of List(Of Double), List(Of Integer))
    ''' <summary>
    ''' These tables start with no columns or rows.
    ''' </summary>
    Private dtCalculatedResults As New DataTable
    Private dtGraph As New DataTable
    Private dtL As New DataTable
    Private bsL As New BindingSource

    ''' <summary>
    ''' With WithEvents, any Handles clauses on this form attach to whichever child form instance is
    ''' assigned here, and detach when the field is reassigned or set to Nothing.
    ''' </summary>
    Private WithEvents frm_ZGraphResults_evts As frm_ZGraphResults
    Private WithEvents frm_Settings_evts As frm_Settings
    Private WithEvents frm_ILPolynomial_evts As frm_ILPolynomial
#End Region

#Region "Private Eventhandler in order to react to changes in every possible Control"
    ' bFormCompletelyLoaded prevents that the form gets the asterisk during LoadFromFile()
    ' Must be declared before AddHandlers! --> In loading form
    Private handler As New EventHandler(Sub(sender, e) ControlContentOrIndexChanged(sender, e))
#End Region

#Region "Menu Strip Commands"
    Private dMaximumPolynomialTimeDurationInSeconds As Double
    Private dFGMaxIntervalLengthInMilliSeconds As Double
#End Region

    Private WithEvents tmr_DeadManTimeOut As Timer = New Timer
    ''' <summary>
    ''' 5000 milliseconds gives the timer a five-second interval if this value is applied to it.
    ''' </summary>
    Private Const ciDeadManTimeOutInMilliSeconds As Int32 = 5000
    ''' <summary>
    ''' Created empty so the list is never Nothing before first use.
    ''' </summary>
    Private _ilst As List(Of Integer) = New List(Of Integer)
    Private bActivateMoreConversionOptions As Boolean = False
    Private bLDeterminationInTheMiddle As Boolean = False
    Private bVerboseWhileRunningSig2Dig As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist before any other code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
