''' <summary>
''' Builds a lookup query for a named field and opens a modal find window so the user can pick a
''' value for it. HelpShow first resets the shared public fields. A Select Case on the upper-cased
''' field key then fills in the caption, column indexes, query parts and the finished SQL text in
''' sHelpRSet. When the chosen case sets sHelpExst, a FindWind dialog is shown, while the ITEMCODE
''' case opens a FindItems dialog instead; the public fields must be filled before either ShowDialog
''' call. Afterwards the function returns sHelpText if sHelpSele is True, and currValu otherwise.
''' </summary>
Module HelpModule
    ''' <summary>
    ''' Result flag read at the end of HelpShow. It is reset to False on every call and never set
    ''' True by this module, so a True value can only come from code that runs while a dialog is
    ''' open.
    ''' </summary>
    Public sHelpSele As Boolean
    ''' <summary>
    ''' Gate for the FindWind dialog. Cases that should open it set this to True; a key left at
    ''' False, including one that matches no case, skips the window and returns currValu.
    ''' </summary>
    Public sHelpExst As Boolean
    ''' <summary>
    ''' sHelpText is the text returned when sHelpSele is True. sHelpCapt and sHelpRSet are typed
    ''' Object but are only given strings here, and sHelpRSet ends up holding the complete SQL
    ''' statement. sHelpColWidth is a comma-separated list with a trailing comma, such as "20,60,".
    ''' </summary>
    Public sHelpText As String, sHelpCapt As Object, sHelpRSet As Object, sshelptext As Object, sHelpColWidth As String
    ''' <summary>
    ''' In VB.NET one As clause covers every name before it, so both fields are Integer. The cases
    ''' that fill them always use 0 and 1.
    ''' </summary>
    Public sHelpCol, sHelpDescCol As Integer
    ''' <summary>
    ''' All five are String by the same rule. A finished query is assembled from them as query text,
    ''' where conditions, optional group-by text and the order-by column, in that order.
    ''' </summary>
    Public sHelpQuery, sHelpCond1, sHelpCond2, sHelpQuery2, sHelpOrder As String
    ''' <summary>
    ''' sHelpCurrValu keeps currValu exactly as passed, before any case clears the local copy.
    ''' sHelpColName and sHelpRetuCol are only stored here and are not read in this module.
    ''' </summary>
    Public sHelpCurrValu As Object, sHelpColName As String, sHelpRetuCol As String
    ''' <summary>
    ''' Returns either the picked text or currValu. Several document cases blank the local currValu,
    ''' so for them a find that ends without a selection yields an empty string rather than the
    ''' value passed in.
    ''' </summary>
    Public Function HelpShow(ByVal memVar As String, ByVal progName As String, ByVal currValu As String, ByVal retuCol As String, ByVal currBranCode As Integer, Optional ByVal oCol As String = "") As String
        'memVar - the variable name / Column name   further change for picklist
        'progName - The Program Name
        'currValu - Currently selected value so that the radio button can be set on show
        'retuCol - Col name in find window from where value should be returned
        memVar = UCase(memVar)
        progName = UCase(progName)
        ' Each shared field that a case may leave unassigned is reset first, so settings from an
        ' earlier lookup cannot carry into this one.
        sHelpSele = False
        sHelpText = ""
        sHelpExst = False
        ' The key itself is the fallback caption; every case that opens a window replaces it with
        ' its own text.
        sHelpCapt = memVar
        sHelpRSet = ""
        sHelpCurrValu = currValu
        sHelpCol = 0
        sHelpRetuCol = retuCol
        sHelpCond1 = ""
        ' CASHCODE, BANKCODE and PETTYCASH never assign sHelpCond2 and rely on this reset to keep
        ' stale conditions out of their where text.
        sHelpCond2 = ""
        ' Only the grouped document cases give sHelpQuery2 a value; the simple cases neither set
        ' nor use it.
        sHelpQuery2 = ""
        ' A blank or all-space oCol falls back to sBranCode, so oCol "  " becomes sBranCode.
        ' ITEMCODE is the only case that reads oCol.
        If Len(Trim(oCol)) <= 0 Then
            oCol = sBranCode
        End If

        ' memVar was upper-cased above, so a key such as "vendcode" still matches VENDCODE. A key
        ' with no case shows nothing and returns currValu as given.
        Select Case memVar
            Case "REFERENCE"
                sHelpCapt = "Find : References"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select refcode,refdesc from glref "
                sHelpCond1 = "(iscancel is null or iscancel<=0) "
                sHelpCond2 = ""
                sHelpOrder = "refdesc"
                sHelpColName = "refdesc"
                ' This is the simple form: query, where, sHelpCond1, a space, sHelpCond2 and order
                ' by. It yields "select refcode,refdesc from glref where (iscancel is null or
                ' iscancel<=0)   order by refdesc", and the extra spaces are harmless. The where
                ' is added without a test because sHelpCond1 is never empty in these cases.
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "PROJCODE"
                sHelpCapt = "Find : Projects"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                ' The description comes first in the select list while sHelpCol stays 0, so column
                ' 0 of this list is projdesc rather than projcode.
                sHelpQuery = "select projdesc,projcode from glprojects "
                sHelpCond1 = "(iscancel is null or iscancel<=0) "
                sHelpCond2 = ""
                sHelpOrder = "projdesc"
                sHelpColName = "projdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder
            ' This lists PUR documents for the given branch, showing the account joined on
            ' corrcode as Vendor. sYearTag is appended to each table name, so the tables read
            ' depend on its current value.
            Case "WMS_GRNNO"
                sHelpCapt = "Find : GRN Number"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select a.vochno as RefNo,a.vochdate as RefDate,c.acctdesc as Vendor "
                sHelpQuery = sHelpQuery & "from (glmast" & sYearTag & " a "
                sHelpQuery = sHelpQuery & "left join glaccts" & sYearTag & " c on c.acctcode=a.corrcode and c.brancode=a.brancode) "
                sHelpQuery2 = ""
                ' currBranCode is an Integer, so it is concatenated as a bare number; a branch of
                ' 3 gives a.brancode=3.
                sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and a.vochtype in('PUR') "
                sHelpCond2 = ""
                sHelpOrder = "a.vochno"
                sHelpColName = "a.vochno"
                sHelpRSet = sHelpQuery
                ' sHelpCond1 was just set non-empty, so where is always added here. The guard only
                ' matters if both conditions are emptied, which would otherwise leave a dangling
                ' where.
                If Len(Trim(sHelpCond1)) <> 0 Or Len(Trim(sHelpCond2)) <> 0 Then
                    sHelpRSet = sHelpRSet & " where " & sHelpCond1 & " " & sHelpCond2
                End If
                ' Group-by text, empty in this case, must sit between the where conditions and
                ' order by. Descending order puts the highest document numbers first.
                sHelpRSet = sHelpRSet & " " & sHelpQuery2 & " order by " & sHelpOrder & " desc "
                ' Because the local copy is cleared, a find that ends with nothing selected
                ' returns an empty string instead of the caller's value.
                currValu = ""
            Case "WMS_INVNO"
                sHelpCapt = "Find : Inv Number"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select a.vochno as RefNo,a.vochdate as RefDate,c.acctdesc as Customer "
                sHelpQuery = sHelpQuery & "from (glmast" & sYearTag & " a "
                sHelpQuery = sHelpQuery & "left join glaccts" & sYearTag & " c on c.acctcode=a.corrcode and c.brancode=a.brancode) "
                sHelpQuery2 = ""
                ' This is the same pattern as WMS_GRNNO, limited to CSL documents and labelling
                ' the joined account as Customer.
                sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and a.vochtype in('CSL') "
                sHelpCond2 = ""
                sHelpOrder = "a.vochno"
                sHelpColName = "a.vochno"
                sHelpRSet = sHelpQuery
                If Len(Trim(sHelpCond1)) <> 0 Or Len(Trim(sHelpCond2)) <> 0 Then
                    sHelpRSet = sHelpRSet & " where " & sHelpCond1 & " " & sHelpCond2
                End If
                sHelpRSet = sHelpRSet & " " & sHelpQuery2 & " order by " & sHelpOrder & " desc "
                currValu = ""
            Case "UNITCODE"
                sHelpCapt = "Find : Units"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                ' Here too the description comes first, so column 0 holds unitdesc.
                sHelpQuery = "select unitdesc,unitcode from icunits "
                sHelpCond1 = "(iscancel is null or iscancel<=0) "
                sHelpCond2 = ""
                sHelpOrder = "unitdesc"
                sHelpColName = "unitdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder


            Case "PCTRCODE"
                sHelpCapt = "Find : Profit Centers"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select pctrcode,pctrdesc from glprofctrs "
                sHelpCond1 = "(iscancel is null or iscancel<=0) "
                sHelpCond2 = ""
                sHelpOrder = "pctrdesc"
                sHelpColName = "pctrdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "VOCHNO"
                sHelpCapt = "Find : Document"
                sHelpExst = False
                sHelpColWidth = "20,60,"
                sHelpCol = 0 ' Document No is Required 
                sHelpDescCol = 1 ' For the Descriptions
                If Not (InStr("CR,CP,BR,BP,JV,RV,PV,PC,RVC,PVV", sHelpCurrValu) = 0) Then
                ElseIf sHelpCurrValu = "WMSINW" Then
                End If
            Case "BRANCODE"
                sHelpCapt = "Find : Branches"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                ' Users of type S or A see every non-cancelled branch. Any other user sees only
                ' the branches joined to its user id through aduserbrans.
                If sUserType = "S" Or sUserType = "A" Then
                    sHelpQuery = "select brancode,brandesc from adbranches "
                    sHelpCond1 = "(iscancel is null or iscancel<=0) "
                Else
                    sHelpQuery = "select a.brancode,a.brandesc from adbranches a inner join aduserbrans b on b.brancode=a.brancode "
                    sHelpCond1 = "b.userid='" & sUserId & "' "
                End If
                sHelpCond2 = ""
                ' The list is ordered by code while sHelpColName names the description. The two
                ' also differ in USERID and SALES_REFNO.
                sHelpOrder = "brancode"
                sHelpColName = "brandesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "USERID"
                sHelpCapt = "Find : Users"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select userid,username from adusers "
                ' Both cancelled and inactive users are excluded; a null in either flag counts as
                ' not set.
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) "
                sHelpCond2 = ""
                sHelpOrder = "userid"
                sHelpColName = "username"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder
            Case "REFNO"
                sHelpCapt = "Find : Reference Documents"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select vochno,vochdate,remarks from glmast" & sYearTag & " "
                ' Here currValu carries a voucher type, not a selected value, and embedded quotes
                ' are doubled, so AB'C becomes vochtype='AB''C'. The local copy is not cleared, so
                ' a find that ends without a selection returns that voucher type.
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " and vochtype='" & Replace(currValu, "'", "''") & "' "
                sHelpCond2 = ""
                sHelpOrder = "vochno"
                sHelpColName = "vochno"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder


            Case "HDSKCODE"
                sHelpCapt = "Find : Helpdesk Team "
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                ' HDSKCODE, EMPCODE, PRTYCODE, CUSTCODE, VENDCODE and SPERCODE read the same
                ' year-tagged account table and differ only in the accttype list. The branch,
                ' inactive and ctrldetl=2 tests are common to all of them.
                sHelpCond1 = sHelpCond1 & "and (inactive is null or inactive<=0) and ctrldetl=2 and accttype in('HELPDESK TEAM') "
                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder
            Case "EMPCODE"
                sHelpCapt = "Find : Employees "
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and (inactive is null or inactive<=0) and ctrldetl=2 and accttype in('EMPLOYEES') "
                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder
            ' G/L controls are year-tagged but, unlike accounts, they are not filtered by branch.
            Case "CTRLCODE"
                sHelpCapt = "Find : G/L Controls "
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select ctrlcode,ctrldesc from glcontrols" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) "
                sHelpCond2 = ""
                sHelpOrder = "ctrldesc"
                sHelpColName = "ctrldesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "CLASSCODE"
                sHelpCapt = "Find : Assets Classes "
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                ' Asset classes, like references, units and item brands, come from a table without
                ' a year tag or branch filter.
                sHelpQuery = "select classcode,classdesc from amclasses "
                sHelpCond1 = "(iscancel is null or iscancel<=0) "
                sHelpCond2 = ""
                sHelpOrder = "classdesc"
                sHelpColName = "classdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "PRTYCODE"
                sHelpCapt = "Find : Parties"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                ' An account whose accttype is either CUSTOMERS or VENDORS qualifies, and the list
                ' is sorted by name.
                sHelpCond1 = sHelpCond1 & "and (inactive is null or inactive<=0) and ctrldetl=2 and accttype in('CUSTOMERS','VENDORS') "
                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder
            Case "CUSTCODE"
                sHelpCapt = "Find : Customers"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and (inactive is null or inactive<=0) and ctrldetl=2 and accttype in('CUSTOMERS') "
                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "VENDCODE"
                sHelpCapt = "Find : Vendors"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and (inactive is null or inactive<=0) and ctrldetl=2 and accttype in('VENDORS') "
                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder
            Case "SPERCODE"
                sHelpCapt = "Find : Sales Persons"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and (inactive is null or inactive<=0) and ctrldetl=2 and accttype in('SALES PERSONS') "
                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "ACCTCODE"
                sHelpCapt = "Find : Accounts"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                ' ACCTCODE has no accttype filter, so it lists every active, non-cancelled branch
                ' account with ctrldetl=2.
                sHelpCond1 = sHelpCond1 & "and (inactive is null or inactive<=0) and ctrldetl=2 "
                sHelpCond2 = ""
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "CASHCODE"
                sHelpCapt = "Find : Cash Accounts"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and (inactive is null or inactive<=0) and ctrldetl=2 "
                ' LIKE with % on both sides matches the word anywhere in accttype, so a type
                ' containing CASH also matches PETTYCASH.
                sHelpCond1 = sHelpCond1 & "and (accttype like '%CASH%' or accttype like '%BANK%' or accttype like '%PETTYCASH%') "
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "BANKCODE"
                sHelpCapt = "Find : Bank Accounts"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and (inactive is null or inactive<=0) and ctrldetl=2 "
                ' This condition is the same as in CASHCODE, so a bank lookup also lists cash and
                ' petty-cash accounts.
                sHelpCond1 = sHelpCond1 & "and (accttype like '%CASH%' or accttype like '%BANK%' or accttype like '%PETTYCASH%') "
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder
            Case "PETTYCASH"
                sHelpCapt = "Find : PETTYCASH Accounts"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select acctcode,acctdesc from glaccts" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and (inactive is null or inactive<=0) and ctrldetl=2 "
                ' Only accounts whose accttype contains PETTYCASH are listed.
                sHelpCond1 = sHelpCond1 & "and (accttype like '%PETTYCASH%') "
                sHelpOrder = "acctdesc"
                sHelpColName = "acctdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "DEPTCODE"
                sHelpCapt = "Find : Departments"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                ' Departments, like material locations below, come from a year-tagged table
                ' filtered by branch.
                sHelpQuery = "select deptcode,deptdesc from icdept" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                sHelpCond2 = ""
                sHelpOrder = "deptdesc"
                sHelpColName = "deptdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "LOCACODE"
                sHelpCapt = "Find : Material Locations"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select locacode,locadesc from icloca" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                sHelpCond2 = ""
                sHelpOrder = "locadesc"
                sHelpColName = "locadesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder
            Case "ITEMCODE"
                sHelpCapt = "Find : Items"
                ' sHelpExst stays False, so FindWind is not opened; the item lookup goes through
                ' the FindItems dialog below instead. The query text is still built into
                ' sHelpRSet.
                sHelpExst = False
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                ' isnull turns each missing part into an empty string before the + joins, so one
                ' null column does not make the whole description null. For example, itemdesc BOLT
                ' with aliasname1 M8 and the other aliases null gives "BOLT - M8 -  -  - ".
                sHelpQuery = "select itemcode,refitemcode,isnull(itemdesc,'') + ' - ' + isnull(aliasname1,'') + ' - ' + isnull(aliasname2,'') + ' - ' + isnull(aliasname3,'') + ' - ' + isnull(aliasname4,'') as itemdesc "
                sHelpQuery = sHelpQuery & "from icitems" & sYearTag & " "
                sHelpCond1 = "(iscancel is null or iscancel<=0) and brancode=" & currBranCode & " "
                sHelpCond2 = ""
                sHelpOrder = "itemdesc"
                sHelpColName = "itemdesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder
                ' The dialog is shown modally with the current value and branch filled in, then
                ' disposed. HelpShow returns sHelpText only if sHelpSele became True while the
                ' dialog was open.
                Dim frmfnditms As New FindItems
                With frmfnditms
                    .finditemcode.Text = sHelpCurrValu
                    ' oCol is the caller's value, or sBranCode when the caller gave a blank one.
                    .brancode.Text = oCol
                    .ShowDialog()
                    .Dispose()
                End With
            Case "REFITEMCODE"

            Case "ITEMBRAND"
                sHelpCapt = "Find : Item Brands"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select brandcode,branddesc from icitembrands "
                sHelpCond1 = "(iscancel is null or iscancel<=0) "
                sHelpCond2 = ""
                sHelpOrder = "branddesc"
                sHelpColName = "branddesc"
                sHelpRSet = sHelpQuery & "where " & sHelpCond1 & " " & sHelpCond2 & " order by " & sHelpOrder

            Case "PORDNO"
                sHelpCapt = "Find : Purchase Orders"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                ' This is the grouped document form: each POR document becomes one row, and
                ' InvAmount sums netamnt over its ictran lines. Two lines of 100 and 250 give 350,
                ' while a document with no lines gives NULL because the left join supplies only
                ' null amounts.
                sHelpQuery = "select a.vochno as RefNo,a.vochdate as RefDate,"
                sHelpQuery = sHelpQuery & "sum(b.netamnt) as InvAmount,c.acctdesc as Vendor "
                sHelpQuery = sHelpQuery & "from (glmast" & sYearTag & " a "
                sHelpQuery = sHelpQuery & "left join ictran" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
                sHelpQuery = sHelpQuery & "left join glaccts" & sYearTag & " c on c.acctcode=a.corrcode and c.brancode=a.brancode "
                ' Every select column that is not summed must appear here, and the assembly below
                ' places this text after the where conditions.
                sHelpQuery2 = "group by a.vochno,a.vochdate,c.acctdesc "
                sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and a.vochtype in('POR') "
                sHelpCond2 = ""
                sHelpOrder = "a.vochno"
                sHelpColName = "a.vochno"
                sHelpRSet = sHelpQuery
                If Len(Trim(sHelpCond1)) <> 0 Or Len(Trim(sHelpCond2)) <> 0 Then
                    sHelpRSet = sHelpRSet & " where " & sHelpCond1 & " " & sHelpCond2
                End If
                sHelpRSet = sHelpRSet & " " & sHelpQuery2 & " order by " & sHelpOrder & " desc "
                currValu = ""

            Case "SQUOTENO"
                sHelpCapt = "Find : Quotations"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select a.vochno as RefNo,a.vochdate as RefDate,"
                sHelpQuery = sHelpQuery & "sum(b.netamnt) as InvAmount,c.acctdesc as Customer "
                sHelpQuery = sHelpQuery & "from (glmast" & sYearTag & " a "
                sHelpQuery = sHelpQuery & "left join ictran" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
                sHelpQuery = sHelpQuery & "left join glaccts" & sYearTag & " c on c.acctcode=a.corrcode and c.brancode=a.brancode "
                sHelpQuery2 = "group by a.vochno,a.vochdate,c.acctdesc "
                sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.brancode=" & currBranCode & " "
                ' This is the same grouped form as PORDNO, applied to SQT documents with the
                ' account shown as Customer.
                sHelpCond1 = sHelpCond1 & "and a.vochtype in('SQT') "
                sHelpCond2 = ""
                sHelpOrder = "a.vochno"
                sHelpColName = "a.vochno"
                sHelpRSet = sHelpQuery
                If Len(Trim(sHelpCond1)) <> 0 Or Len(Trim(sHelpCond2)) <> 0 Then
                    sHelpRSet = sHelpRSet & " where " & sHelpCond1 & " " & sHelpCond2
                End If
                sHelpRSet = sHelpRSet & " " & sHelpQuery2 & " order by " & sHelpOrder & " desc "
                currValu = ""
            Case "SORDERNO"
                sHelpCapt = "Find : S/Orders"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select a.vochno as RefNo,a.vochdate as RefDate,"
                sHelpQuery = sHelpQuery & "sum(b.netamnt) as InvAmount,c.acctdesc as Customer "
                sHelpQuery = sHelpQuery & "from (glmast" & sYearTag & " a "
                sHelpQuery = sHelpQuery & "left join ictran" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
                sHelpQuery = sHelpQuery & "left join glaccts" & sYearTag & " c on c.acctcode=a.corrcode and c.brancode=a.brancode "
                sHelpQuery2 = "group by a.vochno,a.vochdate,c.acctdesc "
                sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.brancode=" & currBranCode & " "
                ' This is the same grouped form, applied to SOR documents.
                sHelpCond1 = sHelpCond1 & "and a.vochtype in('SOR') "
                sHelpCond2 = ""
                sHelpOrder = "a.vochno"
                sHelpColName = "a.vochno"
                sHelpRSet = sHelpQuery
                If Len(Trim(sHelpCond1)) <> 0 Or Len(Trim(sHelpCond2)) <> 0 Then
                    sHelpRSet = sHelpRSet & " where " & sHelpCond1 & " " & sHelpCond2
                End If
                sHelpRSet = sHelpRSet & " " & sHelpQuery2 & " order by " & sHelpOrder & " desc "
                currValu = ""
            Case "SLS_SINVNO"
                sHelpCapt = "Find : Invoices"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select a.vochno as RefNo,a.vochdate as RefDate,"
                sHelpQuery = sHelpQuery & "sum(b.netamnt) as InvAmount,c.acctdesc as Customer "
                sHelpQuery = sHelpQuery & "from (glmast" & sYearTag & " a "
                sHelpQuery = sHelpQuery & "left join ictran" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
                sHelpQuery = sHelpQuery & "left join glaccts" & sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.corrcode "
                sHelpQuery2 = "group by a.vochno,a.vochdate,c.acctdesc "
                sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.brancode=" & currBranCode & " "
                ' SLS_SINVNO and CSL_SINVNO differ only in the voucher type they select.
                sHelpCond1 = sHelpCond1 & "and a.vochtype in('SLS') "
                sHelpCond2 = ""
                sHelpOrder = "a.vochno"
                sHelpColName = "a.vochno"
                sHelpRSet = sHelpQuery
                If Len(Trim(sHelpCond1)) <> 0 Or Len(Trim(sHelpCond2)) <> 0 Then
                    sHelpRSet = sHelpRSet & " where " & sHelpCond1 & " " & sHelpCond2
                End If
                sHelpRSet = sHelpRSet & " " & sHelpQuery2 & " order by " & sHelpOrder & " desc "
                currValu = ""
            Case "CSL_SINVNO"
                sHelpCapt = "Find : Invoices"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select a.vochno as RefNo,a.vochdate as RefDate,"
                sHelpQuery = sHelpQuery & "sum(b.netamnt) as InvAmount,c.acctdesc as Customer "
                sHelpQuery = sHelpQuery & "from (glmast" & sYearTag & " a "
                sHelpQuery = sHelpQuery & "left join ictran" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
                sHelpQuery = sHelpQuery & "left join glaccts" & sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.corrcode "
                sHelpQuery2 = "group by a.vochno,a.vochdate,c.acctdesc "
                sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.brancode=" & currBranCode & " "
                sHelpCond1 = sHelpCond1 & "and a.vochtype in('CSL') "
                sHelpCond2 = ""
                sHelpOrder = "a.vochno"
                sHelpColName = "a.vochno"
                sHelpRSet = sHelpQuery
                If Len(Trim(sHelpCond1)) <> 0 Or Len(Trim(sHelpCond2)) <> 0 Then
                    sHelpRSet = sHelpRSet & " where " & sHelpCond1 & " " & sHelpCond2
                End If
                sHelpRSet = sHelpRSet & " " & sHelpQuery2 & " order by " & sHelpOrder & " desc "
                currValu = ""
            Case "SALES_REFNO"
                sHelpCapt = "Find : Sales Invoices"
                sHelpExst = True
                sHelpColWidth = "20,20,20,100,"
                sHelpCol = 0
                sHelpDescCol = 1
                ' RefNo joins type and number, so SLS with 1001 gives SLS-1001. vochtype is in the
                ' group by, which keeps CSL and SLS documents with the same number as separate
                ' rows. Four widths are given here to match the four columns.
                sHelpQuery = "select a.vochtype+'-'+a.vochno as RefNo,a.vochdate as RefDate,sum(b.netamnt) as InvAmount,c.acctdesc as Customer "
                sHelpQuery = sHelpQuery & "from (glmast" & sYearTag & " a left join ictran" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
                sHelpQuery = sHelpQuery & "left join glaccts" & sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.corrcode "
                sHelpQuery2 = "group by a.vochtype,a.vochno,a.vochdate,c.acctdesc "
                sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.vochtype in('CSL','SLS') and a.brancode=" & currBranCode & " "
                ' A non-blank currValu is taken as an account code and limits the list to that
                ' account's documents, with quotes doubled so AB'C is sent as 'AB''C'. A blank
                ' value lists all CSL and SLS documents for the branch.
                If Not (Len(Trim(currValu)) = 0) Then
                    sHelpCond1 = sHelpCond1 & "and a.corrcode='" & Replace(currValu, "'", "''") & "' "
                End If
                sHelpCond2 = ""
                sHelpOrder = "a.vochno"
                sHelpColName = "c.acctdesc"
                sHelpRSet = sHelpQuery
                If Len(Trim(sHelpCond1)) <> 0 Or Len(Trim(sHelpCond2)) <> 0 Then
                    sHelpRSet = sHelpRSet & " where " & sHelpCond1 & " " & sHelpCond2
                End If
                sHelpRSet = sHelpRSet & " " & sHelpQuery2 & " order by " & sHelpOrder & " desc "
                currValu = "" 'When using help return we do not need currvalu in the find
            Case "PURCHASE_REFNO"
                sHelpCapt = "Find : Purchase Invoices"
                sHelpExst = True
                sHelpColWidth = "20,60,"
                sHelpCol = 0
                sHelpDescCol = 1
                sHelpQuery = "select a.vochtype+'-'+a.vochno as RefNo,a.vochdate as RefDate,sum(b.netamnt) as InvAmount,c.acctdesc as Customer "
                sHelpQuery = sHelpQuery & "from (glmast" & sYearTag & " a left join ictran" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
                sHelpQuery = sHelpQuery & "left join glaccts" & sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.corrcode "
                sHelpQuery2 = "group by a.vochtype,a.vochno,a.vochdate,c.acctdesc "
                ' This works like SALES_REFNO but for PUR documents only, with the same optional
                ' corrcode filter.
                sHelpCond1 = "(a.iscancel is null or a.iscancel<=0) and a.vochtype='PUR' and a.brancode=" & currBranCode & " "
                If Not (Len(Trim(currValu)) = 0) Then
                    sHelpCond1 = sHelpCond1 & "and a.corrcode='" & Replace(currValu, "'", "''") & "' "
                End If
                sHelpCond2 = ""
                sHelpOrder = "a.vochno"
                sHelpColName = "a.vochno"
                sHelpRSet = sHelpQuery
                If Len(Trim(sHelpCond1)) <> 0 Or Len(Trim(sHelpCond2)) <> 0 Then
                    sHelpRSet = sHelpRSet & " where " & sHelpCond1 & " " & sHelpCond2
                End If
                sHelpRSet = sHelpRSet & " " & sHelpQuery2 & " order by " & sHelpOrder & " desc "
                currValu = "" 'When using help return we do not need currvalu in the find
        End Select

        ' Only cases that set sHelpExst reach FindWind. ShowDialog blocks until the window closes,
        ' and the form is disposed straight after.
        If sHelpExst = True Then
            Dim frmcodefll As New FindWind
            frmcodefll.ShowDialog()
            frmcodefll.Dispose()
        End If
        ' sHelpSele was reset to False at the top, so unless a dialog set it, the caller gets
        ' currValu back. That value may already have been cleared by the chosen case.
        If sHelpSele Then
            HelpShow = sHelpText
        Else
            HelpShow = currValu
        End If
    End Function
End Module
