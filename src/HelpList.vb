''' <summary>
''' Shows rows in a grid, either for browsing or for picking one. A caller sets sField and sValue
''' before ShowDialog and reads sValue after the list closes. Enter or a double-click on a row picks
''' it. Escape closes the list and leaves sValue as the caller set it.
''' </summary>
Public Class HelpList
    Friend sField As String = ""
    Friend sValue As String = ""
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                If DataGridView1.CurrentRow IsNot Nothing Then Call PickRow(DataGridView1.CurrentRow.Index)
                Return True
            Case Keys.Escape
                Me.Close()
                Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex >= 0 Then Call PickRow(e.RowIndex)
    End Sub
    ''''a lookup returns the picked row's field; a plain list (sField empty) only shows its rows
    Private Sub PickRow(ByVal nRow As Integer)
        If Len(sField) = 0 Then Exit Sub
        sValue = DataGridView1.Rows(nRow).Cells(sField).Value.ToString
        Me.Close()
    End Sub
End Class
