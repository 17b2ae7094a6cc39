''' <summary>
''' Turns a message type into its display text from the Recursos resource strings, through one
''' shared function with no state.
''' </summary>
Public Class LocalizationMessages

    ''' <summary>
    ''' Ten listed error types each return the Recursos entry with their own name, so adding a
    ''' message type needs both an enum member and a case here.
    ''' </summary>
    Public Shared Function LocalizationMsgStrings(oTipus As EnumMessageTypes) As String
        Select Case oTipus
            Case EnumMessageTypes.err_DuplicateUserName
                Return Recursos.err_DuplicateUserName
            Case EnumMessageTypes.err_DuplicateEmail
                Return Recursos.err_DuplicateEmail
            Case EnumMessageTypes.err_InvalidPassword
                Return Recursos.err_InvalidPassword
            Case EnumMessageTypes.err_InvalidEmail
                Return Recursos.err_InvalidEmail
            Case EnumMessageTypes.err_InvalidAnswer
                Return Recursos.err_InvalidAnswer
            Case EnumMessageTypes.err_InvalidQuestion
                Return Recursos.err_InvalidQuestion
            Case EnumMessageTypes.err_InvalidUserName
                Return Recursos.err_InvalidUserName
            Case EnumMessageTypes.err_ProviderError
                Return Recursos.err_ProviderError
            Case EnumMessageTypes.err_UserRejected
                Return Recursos.err_UserRejected
            Case EnumMessageTypes.err_MemberGeneric
                Return Recursos.err_MemberGeneric
            ' Any value with no case above, including a number outside the enum, gets
            ' err_desconocido instead of an exception.
            Case Else
                Return Recursos.err_desconocido
        End Select
    End Function

End Class
