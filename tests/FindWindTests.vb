''' <summary>
''' Each test seeds rows through OpenTable, answers a lookup with Answer, then checks the listed
''' first columns through Codes and the value returned.
''' </summary>
Public Class FindWindTests
    Public Sub New()
        NewSession()
    End Sub

    <Fact>
    Public Sub ReferenceListsLiveRowsAndReturnsThePick()
        OpenTable("insert into glref values ('R1','Rent',0),('R2','Bank charges',null),('R3','Old',1)")
        Assert.Equal("R1", Answer("reference", "R9", "", Nothing, "R1"))
        Assert.Equal("Find : References", sCapt)
        ' R3 is cancelled; R2 comes before R1 because rows go by description, Bank charges before
        ' Rent.
        Assert.Equal({"R2", "R1"}, Codes())
        ' A cancelled REFERENCE lookup gives back the value passed in.
        Assert.Equal("R9", Answer("REFERENCE", "R9", "", Nothing, Nothing))
        ' An empty pick matches no row, so the row preselected for being equal to the value, R1,
        ' is returned.
        Assert.Equal("R1", Answer("REFERENCE", "R1", "", Nothing, ""))
    End Sub

    <Fact>
    Public Sub SearchNarrowsAndRetuColPicksTheColumn()
        OpenTable("insert into glref values ('R1','Rent',0),('R2','Bank charges',null)")
        ' Typing en leaves only Rent, and refdesc makes the answer the description instead of the
        ' code.
        Assert.Equal("Rent", Answer("REFERENCE", "", "refdesc", "en", "R1"))
        Assert.Equal({"R1"}, Codes())
    End Sub

    <Fact>
    Public Sub BranchesOfTheUserUnlessTypeS()
        OpenTable("insert into adbranches values (1,'Main',0),(2,'North',null),(3,'Closed',1); insert into aduserbrans values ('U1',2),('U2',1)")
        Assert.Equal("1", Answer("BRANCODE", "", "", Nothing, "1"))
        ' Type S lists every live branch; branch 3 is cancelled.
        Assert.Equal({"1", "2"}, Codes())
        sUserType = "U"
        sUserId = "U1"
        Assert.Equal("2", Answer("BRANCODE", "", "", Nothing, "2"))
        ' Other users see only the branches aduserbrans grants them.
        Assert.Equal({"2"}, Codes())
    End Sub

    <Fact>
    Public Sub CustomersOfTheBranchOnly()
        OpenTable("insert into glaccts2026 values (1,'C1','Cust','CUSTOMERS',2,0,0),(1,'V1','Vend','VENDORS',2,0,0),(2,'C2','Elsewhere','CUSTOMERS',2,0,0),(1,'C3','Idle','CUSTOMERS',2,0,1),(1,'C4','Control','CUSTOMERS',1,0,0)")
        Assert.Equal("C1", Answer("CUSTCODE", "", "", Nothing, "C1"))
        ' V1 is a vendor, C2 is in another branch, C3 is cancelled, and C4 differs from C1 only in
        ' its fifth value.
        Assert.Equal({"C1"}, Codes())
    End Sub

    <Fact>
    Public Sub OrdersNewestFirstWithTheirAmount()
        OpenTable("insert into glmast2026 values (1,'POR','PO1','2026-01-02','V1','',0),(1,'POR','PO2','2026-01-03','V1','',null),(1,'SOR','SO1','2026-01-03','V1','',0); insert into ictran2026 values (1,'POR','PO2',10),(1,'POR','PO2',5.5),(1,'SOR','PO1',7)")
        ' SO1 is not a POR order, and a cancelled PORDNO lookup returns empty.
        Assert.Equal("", Answer("PORDNO", "PO1", "", Nothing, Nothing))
        Assert.Equal({"PO2", "PO1"}, Codes())
        ' PO2's two POR lines sum to 15.5; PO1's only line is SOR, so its amount is null.
        Assert.Equal(15.5D, CDec(oRows.Rows(0)("invamount")))
        Assert.Equal(DBNull.Value, oRows.Rows(1)("invamount"))
        Assert.Equal("PO1", Answer("PORDNO", "", "", "O1", "PO1"))
        Assert.Equal({"PO1"}, Codes())
    End Sub

    <Fact>
    Public Sub SalesDocumentsAsTypeNumberOfTheParty()
        OpenTable("insert into glmast2026 values (1,'SLS','1001','2026-01-02','P1','',0),(1,'CSL','1002','2026-01-03','P2','',0)")
        Assert.Equal("SLS-1001", Answer("SALES_REFNO", "P1", "", Nothing, "SLS-1001"))
        Assert.Equal({"SLS-1001"}, Codes())
        Answer("SALES_REFNO", "", "", Nothing, Nothing)
        ' Without a party value, both sales types are listed.
        Assert.Equal({"CSL-1002", "SLS-1001"}, Codes())
    End Sub

    <Fact>
    Public Sub ControlsOrderedByDescription()
        OpenTable("insert into glcontrols2026 values ('K1','Zeta',0,0),('K2','Alpha',null,null)")
        Assert.Equal("K1", Answer("CTRLCODE", "", "", Nothing, "K1"))
        Assert.Equal({"K2", "K1"}, Codes())
    End Sub
End Class
