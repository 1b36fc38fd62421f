Imports MySql.Data.MySqlClient

''' <summary>Resultado do último FindRow: Novo (linha nova, ainda não gravada), Existe (linha lida) ou Erro.</summary>
Public Enum vRowRet
    Novo
    Existe
    Erro
End Enum

''' <summary>
''' Acesso ao banco MySQL. FindRow(tabela, filtro) lê a primeira linha do filtro (Existe) ou devolve uma
''' linha nova em branco da tabela (Novo; filtro "+" = sempre nova); os campos são alterados na própria
''' DataRow e UpdateRow grava a linha (INSERT quando nova, UPDATE pela chave Id quando lida).
''' </summary>
Public Class cBancoDados

    Public vADOComLoc As MySqlConnection
    Public vRowNew As vRowRet = vRowRet.Erro
    Public vIDNew As Boolean = True

    Private vcConexao As String
    Private vcAdapter As MySqlDataAdapter
    Private vcTabela As DataTable
    Private vcRow As DataRow
    Private vcRowID As Long = 0

    Public Sub New()
        vcConexao = vgConexaoLoc
        vADOComLoc = New MySqlConnection(vcConexao)
    End Sub

    Public Sub New(ByRef vcADOCom As cBancoDados)
        vcConexao = vcADOCom.vcConexao
        vADOComLoc = New MySqlConnection(vcConexao)
    End Sub

    Public Sub New(varConexao As String)
        vcConexao = varConexao
        vADOComLoc = New MySqlConnection(vcConexao)
    End Sub

    Public Function OpenBD(varBanco As String) As Boolean
        Try
            If vADOComLoc.State <> ConnectionState.Open Then vADOComLoc.Open()
            If varBanco <> "" Then vADOComLoc.ChangeDatabase(varBanco)
            Return True
        Catch ex As Exception
            Console.Error.WriteLine("cBancoDados.OpenBD: " & ex.Message)
            Return False
        End Try
    End Function

    ' "Use `banco`; tabela" -> executa o Use e devolve só o nome da tabela (nomes de tabela em minúsculas)
    Private Function Tabela(varTabela As String) As String
        If varTabela.Contains(";") Then
            Comando_SQL(varTabela.Substring(0, varTabela.LastIndexOf(";") + 1), False)
            varTabela = varTabela.Substring(varTabela.LastIndexOf(";") + 1)
        End If
        Return varTabela.Trim.ToLower
    End Function

    Private Function Consulta(varSQL As String, varTimeOut As Integer, Optional ByRef varAdapter As MySqlDataAdapter = Nothing, Optional varParametros As MySqlParameter() = Nothing) As DataTable
        OpenBD("")
        varAdapter = New MySqlDataAdapter(New MySqlCommand(varSQL, vADOComLoc))
        If varParametros IsNot Nothing Then varAdapter.SelectCommand.Parameters.AddRange(varParametros)
        varAdapter.SelectCommand.CommandTimeout = varTimeOut
        varAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
        Dim vlDt As New DataTable
        varAdapter.Fill(vlDt)
        For Each vlCol As DataColumn In vlDt.Columns
            vlCol.ReadOnly = False
        Next
        Return vlDt
    End Function

    ''' <summary>Um SELECT (varParametro: tempo limite ou os MySqlParameter() do SELECT), ou o nome de uma tabela com um filtro (Where ..., Order by ... ou só a coluna de ordem) ou o tempo limite.</summary>
    Public Function FillTable(varSQL As String, Optional varParametro As Object = 30) As DataTable
        Try
            Dim vlTimeOut As Integer = 30
            If Not varSQL.Trim.Contains(" ") Then
                Dim vlFiltro As String = ""
                If TypeOf varParametro Is String Then vlFiltro = CStr(varParametro).Trim
                varSQL = "Select * from " & Tabela(varSQL)
                If vlFiltro.StartsWith("order", StringComparison.OrdinalIgnoreCase) Then
                    varSQL &= " " & vlFiltro
                ElseIf vlFiltro <> "" AndAlso System.Text.RegularExpressions.Regex.IsMatch(vlFiltro, "^\w+$") Then
                    varSQL &= " Order by " & vlFiltro
                ElseIf vlFiltro <> "" Then
                    varSQL &= " Where " & vlFiltro
                End If
            End If
            If IsNumeric(varParametro) Then vlTimeOut = CInt(varParametro)
            Return Consulta(varSQL, vlTimeOut, Nothing, TryCast(varParametro, MySqlParameter()))
        Catch ex As Exception
            Console.Error.WriteLine("cBancoDados.FillTable: " & ex.Message & " [" & varSQL & "]")
            Return Nothing
        End Try
    End Function

    ''' <summary>FindRow(tabela, filtro) ou FindRow(SELECT). Filtro "+" devolve sempre uma linha nova.</summary>
    Public Function FindRow(varTabela As String, Optional varFiltro As String = Nothing, Optional varParametros As MySqlParameter() = Nothing) As DataRow
        Dim vlSQL As String = varTabela
        Try
            If varFiltro IsNot Nothing Then
                vlSQL = "Select * from " & Tabela(varTabela)
                If varFiltro = "+" Then
                    vlSQL &= " Where 1 = 0"
                ElseIf varFiltro.Trim.TrimEnd(";"c) <> "" Then
                    vlSQL &= " Where " & varFiltro.Trim.TrimEnd(";"c)
                End If
            End If
            vcTabela = Consulta(vlSQL, 30, vcAdapter, varParametros)
            If vcTabela.Rows.Count > 0 Then
                vcRow = vcTabela.Rows(0)
                vRowNew = vRowRet.Existe
                vIDNew = False
                If vcTabela.Columns.Contains("Id") Then vcRowID = Val(vcRow("Id").ToString)
            Else
                vcRow = vcTabela.NewRow
                vRowNew = vRowRet.Novo
                vIDNew = True
                vcRowID = 0
            End If
            Return vcRow
        Catch ex As Exception
            Console.Error.WriteLine("cBancoDados.FindRow: " & ex.Message & " [" & vlSQL & "]")
            vRowNew = vRowRet.Erro
            vIDNew = True
            vcRow = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>Grava a linha do último FindRow (ou a linha dada): INSERT quando nova, UPDATE pela chave quando lida.</summary>
    Public Function UpdateRow(Optional varRow As DataRow = Nothing) As Boolean
        If varRow Is Nothing Then varRow = vcRow
        If varRow Is Nothing OrElse vcAdapter Is Nothing Then Return False
        Try
            OpenBD("")
            Dim vlBuilder As New MySqlCommandBuilder(vcAdapter)
            vlBuilder.ConflictOption = ConflictOption.OverwriteChanges
            If varRow.RowState = DataRowState.Detached Then varRow.Table.Rows.Add(varRow)
            If varRow.RowState = DataRowState.Unchanged Then Return True
            Dim vlInsert As Boolean = (varRow.RowState = DataRowState.Added)
            Dim vlID As Long = 0
            Dim vlLeID As MySqlRowUpdatedEventHandler = Sub(s, e) vlID = e.Command.LastInsertedId
            AddHandler vcAdapter.RowUpdated, vlLeID
            vcAdapter.Update(New DataRow() {varRow})
            RemoveHandler vcAdapter.RowUpdated, vlLeID
            If vlInsert Then
                vcRowID = vlID
                If varRow.Table.Columns.Contains("Id") Then
                    varRow("Id") = vcRowID
                    varRow.AcceptChanges()
                End If
                vRowNew = vRowRet.Existe
                vIDNew = False
            End If
            Return True
        Catch ex As Exception
            Console.Error.WriteLine("cBancoDados.UpdateRow: " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>Id da linha do último FindRow, ou o Id gerado pelo último UpdateRow que incluiu a linha.</summary>
    Public Function GetRowID() As Long
        Return vcRowID
    End Function

    ''' <summary>Executa um comando; devolve o número de linhas afetadas (-1 em erro).</summary>
    Public Function Comando_SQL(varSQL As String, varMostraErro As Boolean, Optional varParametros As MySqlParameter() = Nothing) As Long
        Try
            OpenBD("")
            Using vlCmd As New MySqlCommand(varSQL, vADOComLoc)
                If varParametros IsNot Nothing Then vlCmd.Parameters.AddRange(varParametros)
                Return vlCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("cBancoDados.Comando_SQL: " & ex.Message & " [" & varSQL & "]")
            If varMostraErro Then MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return -1
        End Try
    End Function

    Public Function Config_Get(varCodigo As String, varValorDefault As String, Optional varTerminal As String = "*") As String
        Return New cConfig(Me).ConfigGet(varCodigo, varValorDefault, varTerminal)
    End Function

    Public Function Config_Set(varCodigo As String, varValor As String, Optional varTerminal As String = "*") As Boolean
        Return New cConfig(Me).ConfigSet(varCodigo, varValor, varTerminal)
    End Function

End Class
