''' <summary>
''' Keeps a cached copy of the configpn table and serves settings keyed by code and terminal, with
''' "*" as the default terminal. ConfigGet reads only the cache; when no row matches, it writes the
''' default through ConfigSet, which saves through cBancoDados and then reloads the cache. A failed
''' load becomes an empty table.
''' </summary>
Public Class cConfig

    Private vcTbConfig As DataTable
    Private vcBancoDados As cBancoDados

    Public Sub New(ByRef vcADOCom As cBancoDados)
        '=== tabela configuração
        vcBancoDados = New cBancoDados(vcADOCom)
        vcTbConfig = vcBancoDados.FillTable("configpn", 30)
        If IsNothing(vcTbConfig) Then vcTbConfig = New DataTable
    End Sub

    Public Sub ConfigRefresh()
        '--- refrash
        vcTbConfig = vcBancoDados.FillTable("configpn", 30)
        If IsNothing(vcTbConfig) Then vcTbConfig = New DataTable
    End Sub

    Public Function ConfigGet(varCodigo As String, varValorDefault As String, Optional varTerminal As String = "*") As String
        '--- get
        Dim vcRows() As DataRow
        If vcTbConfig Is Nothing Then Return varValorDefault
        ' An empty cache returns the default without writing it, unlike a missing row below.
        If vcTbConfig.Rows.Count = 0 Then Return varValorDefault
        ' Single quotes are doubled so that a code such as a'b still forms a valid filter
        ' expression.
        vcRows = vcTbConfig.Select("codigo = '" & varCodigo.Replace("'", "''") & "' and N_Terminal = '" & varTerminal.Replace("'", "''") & "'")
        If vcRows.Length > 0 Then
            Return vcRows(0)("valor").ToString
        Else
            '--- inclui
            ConfigSet(varCodigo, varValorDefault, varTerminal)
            Return varValorDefault
        End If
    End Function

    Public Function ConfigSet(varCodigo As String, varValorDefault As String, Optional varTerminal As String = "*") As Boolean
        Dim vcRow As DataRow

        vcRow = vcBancoDados.FindRow("configpn", "N_Terminal = '" & Replace(varTerminal, "'", "''") & "' and Codigo = '" & Replace(varCodigo, "'", "''") & "'")
        If IsNothing(vcRow) Then Return False

        If vcBancoDados.vRowNew <> vRowRet.Erro Then
            vcRow("N_Terminal") = varTerminal
            vcRow("Codigo") = varCodigo
            vcRow("Valor") = varValorDefault
            vcRow("DataUsuIND") = Format(Date.Now, "yyyyMMdd")
            ConfigSet = vcBancoDados.UpdateRow(Nothing)
            ' Reloading lets the next ConfigGet find the saved row instead of writing it again.
            ConfigRefresh()
        Else
            Return False
        End If
    End Function

End Class
