' One window and one database: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module TestModule
    Public oRows As DataTable, sCapt As String

    ' Empties the tables and sets the session as App.config's start does.
    Sub NewSession()
        OpenTable("delete from glref; delete from adbranches; delete from aduserbrans; delete from glaccts2026; delete from glmast2026; delete from ictran2026; delete from glcontrols2026; delete from icitems2026")
        sBranCode = 1
        sYearTag = "2026"
        sUserId = "ADMIN"
        sUserType = "S"
    End Sub

    ' Calls HelpShow as an entry screen does and answers the window it opens: types sFind into
    ' the search box (when not Nothing), keeps the caption and rows in sCapt and oRows, then picks
    ' the row whose first column is sPick (else the row already selected), or cancels when sPick
    ' is Nothing.
    Function Answer(ByVal sField As String, ByVal sValu As String, ByVal sRetu As String, ByVal sFind As String, ByVal sPick As String) As String
        Dim oIdle As EventHandler = Nothing
        oRows = Nothing
        oIdle = Sub(s, e)
                    Dim oForm As FindWind = Application.OpenForms.OfType(Of FindWind)().FirstOrDefault(Function(f) f.Visible)
                    If oForm Is Nothing Then Exit Sub
                    RemoveHandler Application.Idle, oIdle
                    If sFind IsNot Nothing Then oForm.findtext.Text = sFind
                    sCapt = oForm.Text
                    oRows = CType(oForm.helpgrid.DataSource, DataTable).Copy()
                    If sPick Is Nothing Then
                        oForm.cancbutton.PerformClick()
                        Exit Sub
                    End If
                    For Each oRow As DataGridViewRow In oForm.helpgrid.Rows
                        If oRow.Cells(0).Value & "" = sPick Then oForm.helpgrid.CurrentCell = oRow.Cells(0)
                    Next
                    oForm.okbutton.PerformClick()
                End Sub
        AddHandler Application.Idle, oIdle
        Try
            Answer = HelpShow(sField, "MIVAVEX", sValu, sRetu, sBranCode)
        Finally
            RemoveHandler Application.Idle, oIdle
        End Try
    End Function

    ' The first column of the rows listed.
    Function Codes() As String()
        Return oRows.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray()
    End Function
End Module
