Namespace localhost

    'Answers of CAuthenticationService.fncAuthenticateUser
    Public Enum enAuthStatusType As Integer
        ''' <summary>
        ''' The tests compare the raw values 0, 1 and 2, so keep these numbers.
        ''' </summary>
        enSuccess = 0
        enInvalidLoginID = 1
        enInvalidPassword = 2
    End Enum

End Namespace
