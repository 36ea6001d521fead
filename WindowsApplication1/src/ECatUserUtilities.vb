Namespace Global.ECatUserUtilities

    ''' <summary>
    ''' The body of the user service's login answer, as in {"LogInResult": 0}.
    ''' </summary>
    Public Class LogInResponse
        Public Property LogInResult As LogInResponses
    End Class

    ''' <summary>
    ''' The user service's answers, by number: 0 for LoggedOk, up to 7 for InvalidAddress.
    ''' </summary>
    Public Enum LogInResponses
        LoggedOk
        BadUser
        NoRoles
        BadPassword
        PasswordRechange
        LimitExceeded
        Success
        InvalidAddress
    End Enum

    Public Class UserUtilities
        Public Const SupportPhoneNumber As String = "555-0142"
    End Class

End Namespace
