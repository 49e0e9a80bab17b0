Public Class FindItems
    ' The item finder of HelpShow's ITEMCODE case: the items of the branch in brancode whose code,
    ' reference code or description holds the text in finditemcode. Pick and cancel are FindWind's.

    Protected Overrides Sub FindWind_Load(ByVal sender As Object, ByVal e As EventArgs) Handles finditemcode.TextChanged, brancode.TextChanged
        If Not IsHandleCreated Then Exit Sub
        Me.Text = sHelpCapt
        HelpFill(sHelpQuery & "where (iscancel is null or iscancel<=0) and brancode=@bran and (itemcode like @find or refitemcode like @find or itemdesc like @find) order by " & sHelpOrder, "@bran", Val(brancode.Text), "@find", "%" & finditemcode.Text & "%")
    End Sub
End Class
