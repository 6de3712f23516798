' Stand-in for the maker's ShowMessage message box library, which no registry serves.
' ShowMsg shows a modal WinForms MessageBox and returns the user's answer. For runs nobody
' watches (tests, CI), the environment variable SHOWMESSAGE_ANSWER names the answer (Yes, No,
' Cancel, OK): the message is then written to standard error and no box is shown.
Imports System.Windows.Forms

Namespace ShowMessage

    Public Enum ShowMsgImage
        None = 0
        Warning = 1
        Warning_Yellow = 2
        [Error] = 3
        Error_Red = 4
        SimpleError = 5
        Information_Blue = 6
        Question = 7
        SimpleInfo = 8
        [STOP] = 9
        Err = [Error]
        mbError = [Error]
    End Enum

    ' The values are those of MessageBoxButtons.
    Public Enum ShowMsgButtons
        OK = 0
        YesNoCancel = 3
        YesNo = 4
        mbOK = OK
    End Enum

    Public Enum ShowMsgDefaultButton
        Button1 = 1
        Button2 = 2
        Button3 = 3
        Button4 = 4
        mbButton1 = Button1
    End Enum

    Public Module ShowMessage

        Public Const AnswerVariable As String = "SHOWMESSAGE_ANSWER"

        Public Function ShowMsg(sText As String, Optional sAddText As String = "", Optional image As ShowMsgImage = ShowMsgImage.None,
                                Optional buttons As ShowMsgButtons = ShowMsgButtons.OK, Optional defaultButton As ShowMsgDefaultButton = ShowMsgDefaultButton.Button1,
                                Optional sCaption As String = "", Optional sFontName As String = "", Optional sFontSize As Single = 0) As DialogResult
            Dim sMessage As String = sText
            If Not String.IsNullOrEmpty(sAddText) Then sMessage &= Environment.NewLine & Environment.NewLine & sAddText

            Dim sAnswer As String = Environment.GetEnvironmentVariable(AnswerVariable)
            If Not String.IsNullOrEmpty(sAnswer) Then
                Console.Error.WriteLine("[ShowMsg] " & sCaption & ": " & sMessage)
                Return CType([Enum].Parse(GetType(DialogResult), sAnswer, True), DialogResult)
            End If

            Dim icon As MessageBoxIcon
            Select Case image
                Case ShowMsgImage.Warning, ShowMsgImage.Warning_Yellow : icon = MessageBoxIcon.Warning
                Case ShowMsgImage.Error, ShowMsgImage.Error_Red, ShowMsgImage.SimpleError, ShowMsgImage.STOP : icon = MessageBoxIcon.Error
                Case ShowMsgImage.Information_Blue, ShowMsgImage.SimpleInfo : icon = MessageBoxIcon.Information
                Case ShowMsgImage.Question : icon = MessageBoxIcon.Question
                Case Else : icon = MessageBoxIcon.None
            End Select
            Dim iButtonCount As Integer = If(buttons = ShowMsgButtons.OK, 1, If(buttons = ShowMsgButtons.YesNo, 2, 3))
            Dim iDefault As Integer = Math.Max(1, Math.Min(CInt(defaultButton), iButtonCount))
            Return MessageBox.Show(sMessage, sCaption, CType(buttons, MessageBoxButtons), icon, CType((iDefault - 1) * 256, MessageBoxDefaultButton))
        End Function

        Public Function ShowMsg(sText As String, buttons As ShowMsgButtons, sCaption As String, image As ShowMsgImage) As DialogResult
            Return ShowMsg(sText, "", image, buttons, ShowMsgDefaultButton.Button1, sCaption)
        End Function

        Public Function ShowMsg(sText As String, image As ShowMsgImage, Optional sCaption As String = "",
                                Optional sFontName As String = "", Optional sFontSize As Single = 0) As DialogResult
            Return ShowMsg(sText, "", image, ShowMsgButtons.OK, ShowMsgDefaultButton.Button1, sCaption)
        End Function

        Public Function ShowMsg(ex As Exception, Optional sText As String = "", Optional image As ShowMsgImage = ShowMsgImage.Error) As DialogResult
            Return ShowMsg(ex.Message, sText, image, ShowMsgButtons.OK, ShowMsgDefaultButton.Button1, ex.GetType().Name)
        End Function

    End Module

End Namespace
