''' <summary>DataTable helpers.</summary>
Public Class cDatatable

    Public Enum colType
        vString
    End Enum

    ''' <summary>Adds a column of the type to the table; varTamanho above 0 limits a text column's length.</summary>
    Public Shared Sub AddCol(ByVal varTabela As DataTable, ByVal varNome As String, ByVal varTipo As colType, ByVal varTamanho As Integer)
        If varTabela.Columns.Contains(varNome) Then Exit Sub
        Dim vColuna As DataColumn = varTabela.Columns.Add(varNome, GetType(String))
        If varTamanho > 0 Then vColuna.MaxLength = varTamanho
    End Sub

End Class
