Module GlobalModule
    ' The session: in the full program a login sets these; here the start reads them from App.config.
    Public sBranCode As Integer
    Public sYearTag As String, sUserId As String, sUserType As String
End Module
