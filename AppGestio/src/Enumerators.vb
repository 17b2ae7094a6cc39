''' <summary>
''' Declares a four-way state whose first member, Res, is the zero default, and codes for
''' account-operation errors.
''' </summary>
Public Enum EnumEstat
    Res
    Clients
    Proveidors
    Estadistiques
End Enum

Public Enum EnumMessageTypes
    err_DuplicateUserName
    err_DuplicateEmail
    err_InvalidPassword
    err_InvalidEmail
    err_InvalidAnswer
    err_InvalidQuestion
    err_InvalidUserName
    err_ProviderError
    err_UserRejected
    err_MemberGeneric
End Enum
