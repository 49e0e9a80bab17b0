''' <summary>
''' Items are seeded across two branches, one cancelled; the ITEMCODE lookup with value B lists only
''' branch 1's live items holding B in code or description, A300 first.
''' </summary>
Public Class FindItemsTests
    Public Sub New()
        NewSession()
    End Sub

    <Fact>
    Public Sub ItemsOfTheBranchHoldingTheText()
        OpenTable("insert into icitems2026 values (1,'B100','RB1','Bolt',null,null,null,null,0),(1,'N200','RN2','Nut','x','y','z','w',null),(1,'A300','RA3','Big Nut',null,null,null,null,0),(2,'B400','RB4','Bolt',null,null,null,null,0),(1,'B500','RB5','Bolt',null,null,null,null,1)")
        Assert.Equal("B100", Answer("ITEMCODE", "B", "", Nothing, "B100"))
        Assert.Equal({"A300", "B100"}, Codes())
        Assert.Equal("Bolt -  -  -  - ", oRows.Rows(1)("itemdesc"))
    End Sub
End Class
