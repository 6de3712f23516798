''' <summary>
''' Carries one value of each kind for the form's event delegates. Only the Boolean is required:
''' the others stay 0, 0.0, "" and Color.Empty when omitted.
''' </summary>
Public Class MyGenericEventArgs : Inherits EventArgs

    Friend Sub New(ByVal bBooleanArg As Boolean, Optional ByVal iIntegerArg As Integer = 0, Optional ByVal dDoubleArg As Double = 0.0, Optional ByVal sStringArg As String = "", Optional ByVal colColor As Color = Nothing)
        Me.bBooleanArg = bBooleanArg
        Me.iIntegerArg = iIntegerArg
        Me.dDoubleArg = dDoubleArg
        Me.sStringArg = sStringArg
        Me.colColor = colColor
    End Sub


    Public ReadOnly bBooleanArg As Boolean
    Public ReadOnly iIntegerArg As Integer
    Public ReadOnly dDoubleArg As Double
    Public ReadOnly sStringArg As String
    Public ReadOnly colColor As Color
End Class
