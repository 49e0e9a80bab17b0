Module MainModule
    ' MIVAVEX.exe FIELD [VALUE] [RETUCOL]: shows the lookup for FIELD and prints what it returns.
    Sub Main(ByVal args() As String)
        If args.Length = 0 Then
            Console.WriteLine("usage: MIVAVEX.exe FIELD [VALUE] [RETUCOL]")
            Exit Sub
        End If
        sBranCode = Val(ConfigurationManager.AppSettings("sBranCode"))
        sYearTag = ConfigurationManager.AppSettings("sYearTag")
        sUserId = ConfigurationManager.AppSettings("sUserId")
        sUserType = ConfigurationManager.AppSettings("sUserType")
        ReDim Preserve args(2)
        Console.WriteLine(HelpShow(args(0), "MIVAVEX", args(1) & "", args(2) & "", sBranCode))
    End Sub
End Module
