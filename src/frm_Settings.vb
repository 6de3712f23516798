''' <summary>
''' Settings dialog that passes three checkbox states to whichever form subscribes to its events.
''' The constructor sets two of the checkboxes, and each CheckedChanged handler raises the matching
''' event with the new Checked value. The form keeps no setting state of its own, so owners must
''' attach handlers after construction to receive changes.
''' </summary>
Public Class frm_Settings

    ''' <summary>
    ''' Setting Checked here raises CheckedChanged only if the value differs from the designer
    ''' default, but no handler can be attached before New returns, so those events reach no one.
    ''' </summary>
    Friend Sub New(bconstructorActivateMoreConversionOptions As Boolean, bconstructorVerboseWhileRunningSig2Dig As Boolean)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        chk_ActivateMoreConversionOptions.Checked = bconstructorActivateMoreConversionOptions
        chk_VerboseWhileRunningSig2Dig.Checked = bconstructorVerboseWhileRunningSig2Dig

    End Sub

#Region "EVENTS"

    Friend Event evt_frmSettings_To_frmFGEditor_ActivateMoreConversionOptions(sender As Object, e As MyGenericEventArgs)
    Friend Event evt_frmSettings_To_frmFGEditor_LDeterminationInTheMiddle(sender As Object, e As MyGenericEventArgs)
    Friend Event evt_frmSettings_To_frmFGEditor_VerboseWhileRunningSig2Dig(sender As Object, e As MyGenericEventArgs)

#End Region ' EVENTS

#Region "EVENTHANDLERS"

    ''' <summary>
    ''' Every handler passes its checkbox's Checked value as the first argument and fills the other
    ''' MyGenericEventArgs slots with 0, 0.0, String.Empty and Nothing.
    ''' </summary>
    Private Sub chk_ActivateMoreConversionOptions_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ActivateMoreConversionOptions.CheckedChanged

        ' "event that chk_ActivateMoreConversionOptions.Checked in frmFGEditor is changed"
        RaiseEvent evt_frmSettings_To_frmFGEditor_ActivateMoreConversionOptions(Me, New MyGenericEventArgs(chk_ActivateMoreConversionOptions.Checked, 0, 0.0, String.Empty, Nothing))

    End Sub

    Private Sub chk_LDeterminationInTheMiddle_CheckedChanged(sender As Object, e As EventArgs) Handles chk_LDeterminationInTheMiddle.CheckedChanged
        ' "event that chk_LDeterminationInTheMiddle.Checked in frmFGEditor is changed"
        RaiseEvent evt_frmSettings_To_frmFGEditor_LDeterminationInTheMiddle(Me, New MyGenericEventArgs(chk_LDeterminationInTheMiddle.Checked, 0, 0.0, String.Empty, Nothing))

    End Sub

    Private Sub chk_VerboseWhileRunningSig2Dig_CheckedChanged(sender As Object, e As EventArgs) Handles chk_VerboseWhileRunningSig2Dig.CheckedChanged
        ' "event that chk_VerboseWhileRunningSig2Dig.Checked in frmFGEditor is changed"
        RaiseEvent evt_frmSettings_To_frmFGEditor_VerboseWhileRunningSig2Dig(Me, New MyGenericEventArgs(chk_VerboseWhileRunningSig2Dig.Checked, 0, 0.0, String.Empty, Nothing))
    End Sub
#End Region

End Class
