''' <summary>
''' Maps membership error codes to messages held in the Recursos resource file.
''' </summary>
Public Class LocalizationMessages

    ''' <summary>
    ''' The text comes from My.Resources, so it follows the resource culture in effect. Codes
    ''' without their own case share the unknown-error message.
    ''' </summary>
    Public Shared Function LocalizationMsgStrings(oTipus As EnumMessageTypes) As String
        Select Case oTipus
            Case EnumMessageTypes.ErrDuplicateUserName
                Return My.Resources.Recursos.err_DuplicateUserName
            Case EnumMessageTypes.ErrDuplicateEmail
                Return My.Resources.Recursos.err_DuplicateEmail
            Case EnumMessageTypes.ErrInvalidPassword
                Return My.Resources.Recursos.err_InvalidPassword
            Case EnumMessageTypes.ErrInvalidEmail
                Return My.Resources.Recursos.err_InvalidEmail
            Case EnumMessageTypes.ErrInvalidAnswer
                Return My.Resources.Recursos.err_InvalidAnswer
            Case EnumMessageTypes.ErrInvalidQuestion
                Return My.Resources.Recursos.err_InvalidQuestion
            Case EnumMessageTypes.ErrInvalidUsername
                Return My.Resources.Recursos.err_InvalidUserName
            Case EnumMessageTypes.ErrProviderError
                Return My.Resources.Recursos.err_ProviderError
            Case EnumMessageTypes.ErrUserRejected
                Return My.Resources.Recursos.err_UserRejected
            Case EnumMessageTypes.ErrMemberGeneric
                Return My.Resources.Recursos.err_MemberGeneric
            ' This covers any enum value not listed above.
            Case Else
                Return My.Resources.Recursos.err_desconocido
        End Select
    End Function

End Class
