''' <summary>DataGridView helpers.</summary>
Public Class cGridview

    ''' <summary>
    ''' Puts the table's rows into the grid's own columns (matched by DataPropertyName, else by Name),
    ''' replacing the rows it had. The grid stays unbound, so rows can still be added. varLabel, when
    ''' given, shows the progress.
    ''' </summary>
    Public Shared Sub Fill(ByVal varGrid As DataGridView, ByVal varTabela As DataTable, ByVal varLabel As Label)
        varGrid.Rows.Clear()
        If varTabela Is Nothing Then Exit Sub
        Dim vColTabela(varGrid.Columns.Count - 1) As Integer
        For Each vColuna As DataGridViewColumn In varGrid.Columns
            Dim vNome As String = If(vColuna.DataPropertyName <> "", vColuna.DataPropertyName, vColuna.Name)
            vColTabela(vColuna.Index) = varTabela.Columns.IndexOf(vNome)
        Next
        For i As Integer = 0 To varTabela.Rows.Count - 1
            If varLabel IsNot Nothing AndAlso i Mod 100 = 0 Then
                varLabel.Text = "Carregando... " & i & " / " & varTabela.Rows.Count
                Application.DoEvents()
            End If
            Dim vValores(varGrid.Columns.Count - 1) As Object
            For k As Integer = 0 To vValores.Length - 1
                If vColTabela(k) >= 0 Then vValores(k) = varTabela.Rows(i)(vColTabela(k))
            Next
            varGrid.Rows.Add(vValores)
        Next
    End Sub

    ''' <summary>
    ''' Rows are typed in a real row: entering the grid's new row adds one and moves to it, in the same column
    ''' (Mono ends the edit of the new row before the typed text reaches its cell). For the grid's CellEnter.
    ''' </summary>
    Public Shared Sub EntraLinhaNova(ByVal varGrid As DataGridView, ByVal e As DataGridViewCellEventArgs)
        Dim vForm As Form = varGrid.FindForm()
        If e.RowIndex < 0 OrElse IsNothing(vForm) OrElse Not vForm.IsHandleCreated OrElse Not varGrid.Rows(e.RowIndex).IsNewRow Then Exit Sub
        Dim vColuna As Integer = e.ColumnIndex
        vForm.BeginInvoke(Sub()
                              If IsNothing(varGrid.CurrentRow) OrElse Not varGrid.CurrentRow.IsNewRow Then Exit Sub
                              varGrid.CurrentCell = varGrid.Rows(varGrid.Rows.Add()).Cells(vColuna)
                          End Sub)
    End Sub

End Class
