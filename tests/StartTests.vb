''' <summary>
''' With output captured, Main prints X for a VOCHNO lookup, then usage when given no arguments.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainPrintsWhatHelpShowReturns()
        Dim oOut As New IO.StringWriter
        Dim oWas As IO.TextWriter = Console.Out
        Console.SetOut(oOut)
        Try
            MainModule.Main({"VOCHNO", "X"})
            MainModule.Main({})
        Finally
            Console.SetOut(oWas)
        End Try
        Assert.Equal({"X", "usage: MIVAVEX.exe FIELD [VALUE] [RETUCOL]", ""}, Split(oOut.ToString(), Environment.NewLine))
    End Sub
End Class
