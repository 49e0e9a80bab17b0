Public Class FindWind
    ' Shows the rows of HelpModule's sHelpRSet under the caption sHelpCapt; the pick goes back
    ' through sHelpSele and sHelpText.

    Protected Overridable Sub FindWind_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = sHelpCapt
        HelpFill(sHelpRSet)
        For Each oRow As DataGridViewRow In helpgrid.Rows
            If HelpValue(oRow) = sHelpCurrValu Then helpgrid.CurrentCell = oRow.Cells(0)
        Next
    End Sub

    Private Sub findtext_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles findtext.TextChanged
        If Len(findtext.Text) = 0 Then
            HelpFill(sHelpRSet)
        Else
            HelpFill(sHelpQuery & " where " & sHelpCond1 & " " & sHelpCond2 & " and " & sHelpColName & " like @find " & sHelpQuery2 & " order by " & sHelpOrder, "@find", "%" & findtext.Text & "%")
        End If
    End Sub

    Private Sub okbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles okbutton.Click
        HelpPick()
    End Sub

    Private Sub helpgrid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles helpgrid.CellDoubleClick
        If e.RowIndex >= 0 Then HelpPick()
    End Sub

    Private Sub helpgrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles helpgrid.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            HelpPick()
        End If
    End Sub

    ' Fills the grid from a query and sets its column widths from sHelpColWidth (in characters).
    Protected Sub HelpFill(ByVal sSql As String, ByVal ParamArray sParams() As Object)
        helpgrid.DataSource = OpenTable(sSql, sParams)
        Dim sWidths() As String = Split(sHelpColWidth, ",")
        For i = 0 To Math.Min(UBound(sWidths), helpgrid.Columns.Count - 1)
            If Val(sWidths(i)) > 0 Then helpgrid.Columns(i).Width = Val(sWidths(i)) * 6
        Next
    End Sub

    ' The value a row returns: its column named sHelpRetuCol, else column number sHelpCol.
    Private Function HelpValue(ByVal oRow As DataGridViewRow) As String
        Dim oData As DataRow = CType(oRow.DataBoundItem, DataRowView).Row
        If Len(Trim(sHelpRetuCol)) > 0 Then
            HelpValue = oData(sHelpRetuCol) & ""
        Else
            HelpValue = oData(sHelpCol) & ""
        End If
    End Function

    ' Returns the selected row and closes the window; with no row selected it is a cancel.
    Private Sub HelpPick()
        If helpgrid.CurrentRow IsNot Nothing Then
            sHelpText = HelpValue(helpgrid.CurrentRow)
            sHelpSele = True
        End If
        Me.Close()
    End Sub
End Class
