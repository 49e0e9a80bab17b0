Module DataModule
    ''' <summary>
    ''' Runs a query on the connection that App.config names and returns its rows. sParams holds
    ''' name, value pairs, e.g. OpenTable("... like @find", "@find", "%A%").
    ''' </summary>
    Public Function OpenTable(ByVal sSql As String, ByVal ParamArray sParams() As Object) As DataTable
        Dim oSett As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("MIVAVEX")
        Dim oFact As DbProviderFactory = DbProviderFactories.GetFactory(oSett.ProviderName)
        OpenTable = New DataTable
        Using oConn As DbConnection = oFact.CreateConnection()
            oConn.ConnectionString = oSett.ConnectionString
            oConn.Open()
            Dim oComm As DbCommand = oConn.CreateCommand()
            oComm.CommandText = sSql
            For i = 0 To UBound(sParams) - 1 Step 2
                Dim oParm As DbParameter = oComm.CreateParameter()
                oParm.ParameterName = sParams(i)
                oParm.Value = sParams(i + 1)
                oComm.Parameters.Add(oParm)
            Next
            OpenTable.Load(oComm.ExecuteReader())
        End Using
    End Function
End Module
