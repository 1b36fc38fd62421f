Imports MySql.Data.MySqlClient


Public Class cUsuario2

    ''' <summary>
    ''' Data of the logged user, copied from the usuarios row by Preenche_Usuario. When ADM is True,
    ''' AcessoGet and AcessoGetWeb grant every function without looking anything up.
    ''' </summary>
    Public vcId As String = "", ADM As Boolean = False, vcEmail As String = "",
        vcCodigo As String = "", vcNome As String = "", vcGrupo As String = "",
        vcKeyString As String = "", vcSenhaPUK As String = ""

    Public vcUsoTimeOut As DateTime
    ''' <summary>
    ''' Stays False until Preenche_Usuario runs. While it is False, AcessosRefresh loads an empty
    ''' table and both access checks return False.
    ''' </summary>
    Public vcLogado As Boolean = False


    ' O usuário logado (vgUsuario) é lido pelas telas como .Id, .Codigo e .Nome
    Public ReadOnly Property Id As String
        Get
            Return vcId
        End Get
    End Property
    Public ReadOnly Property Codigo As String
        Get
            Return vcCodigo
        End Get
    End Property
    Public ReadOnly Property Nome As String
        Get
            Return vcNome
        End Get
    End Property

    ''' <summary>
    ''' Prefix that AcessoGetWeb puts before its first table name. For example, BDEmpresa "loja"
    ''' gives "Use `loja`; usuarios_acessos". An empty BDEmpresa leaves a single space.
    ''' </summary>
    Public vcBancoDestino As String = ""
    ''' <summary>
    ''' vcPermissoes caches the usuarios_acessos rows of the current user and company, and
    ''' AcessosRefresh rebuilds it.
    ''' </summary>
    Private vcBancoDados As cBancoDados, vcPermissoes As DataTable
    Private _vcEmpresaDestino As String = ""

    ''' <summary>
    ''' The setter is private, so outside code goes through EmpresaDestinoSet, which also reloads
    ''' the cached permissions.
    ''' </summary>
    Public Property vcEmpresaDestino As String
        Get
            Return _vcEmpresaDestino
        End Get
        Private Set(value As String)
            _vcEmpresaDestino = value
        End Set
    End Property

    ''' <summary>
    ''' Permission rows are filtered by EmpresaDestino, so changing the company has to reload the
    ''' cache.
    ''' </summary>
    Public Sub EmpresaDestinoSet(varEmpresa As String)
        Me._vcEmpresaDestino = varEmpresa
        AcessosRefresh()
    End Sub


    ''' <summary>
    ''' Every lookup and save goes through this shared cBancoDados. After each FindRow, the outcome
    ''' is read from its vRowNew.
    ''' </summary>
    Public Sub New(ByRef vcADOCom As cBancoDados)
        vcBancoDados = vcADOCom
    End Sub

    ''' <summary>
    ''' Backslashes are doubled before quotes. For example, O'Brien becomes O''Brien and a\b becomes
    ''' a\\b. Nothing becomes "".
    ''' </summary>
    Private Shared Function TextoSql(varValor As String) As String
        If varValor Is Nothing Then Return ""
        Return varValor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' A Nothing row leaves the current state untouched.
    ''' </summary>
    Private Sub Preenche_Usuario(varRowUsuario As DataRow)
        If (IsNothing(varRowUsuario)) Then Exit Sub
        With varRowUsuario
            vcId = .Item("Id").ToString
            ' Sets the property directly, not through EmpresaDestinoSet, because AcessosRefresh
            ' runs once at the end, after vcId is also set.
            vcEmpresaDestino = .Item("EmpresaDestino").ToString
            If (.Item("BDEmpresa").ToString = "") Then
                vcBancoDestino = " "
            Else
                vcBancoDestino = "Use `" & .Item("BDEmpresa").ToString & "`; "
            End If
            vcCodigo = .Item("Codigo").ToString
            vcNome = .Item("Nome").ToString
            ' ADM is overwritten only when the column is non-empty. Otherwise it keeps its
            ' previous value.
            If (.Item("Administrador").ToString <> "") Then ADM = CBool(.Item("Administrador").ToString)
            vcGrupo = .Item("Grupo").ToString
            vcEmail = .Item("Email").ToString
            vcKeyString = .Item("keystring").ToString
            vcSenhaPUK = .Item("SenhaPUK").ToString
            vcLogado = True
        End With
        AcessosRefresh()

    End Sub

    ''' <summary>
    ''' Succeeds only when a usuarios row has this SenhaPUK and its ExpiracaoPUK parses as a date
    ''' later than now. Only then does it fill the user fields.
    ''' </summary>
    Public Function Autentica(vPUK As String) As Boolean
        ' Qualifies the table with the connection's current database, e.g. "Use `erp`; usuarios".
        Dim returBancoDestino As String = "Use `" & vcBancoDados.vADOComLoc.Database & "`; "
        Dim vRowUsu As DataRow = vcBancoDados.FindRow(returBancoDestino & "usuarios", "SenhaPUK = '" & TextoSql(vPUK) & "'")

        ' A key is good until the expiry written at login (one day).
        If vcBancoDados.vRowNew = vRowRet.Existe AndAlso IsDate(vRowUsu("ExpiracaoPUK").ToString) AndAlso CDate(vRowUsu("ExpiracaoPUK")) > DateTime.Now Then
            Preenche_Usuario(vRowUsu)
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Compares the cFuncoes.Cripto result of the typed password with the stored Senha.
    ''' </summary>
    Public Function LoginCodigo(varLogin As String, varSenha As String) As Boolean

        Dim vRowUsu As DataRow = vcBancoDados.FindRow("usuarios", "Codigo = '" & TextoSql(varLogin) & "'")

        If vcBancoDados.vRowNew = vRowRet.Existe Then
            If cFuncoes.Cripto(varSenha) = vRowUsu.Item("Senha").ToString Then

                Dim vPUK As String = cFuncoes.GeraBigKeyString(100, False)

                ' Saves the new key before Preenche_Usuario, so vcSenhaPUK holds it. Autentica
                ' accepts it until the expiry: a login at 10:00 stays valid until 10:00 the next
                ' day.
                vRowUsu.Item("UltimoLogin") = DateTime.Now
                vRowUsu.Item("SenhaPUK") = vPUK
                vRowUsu.Item("ExpiracaoPUK") = DateTime.Now.AddDays(1)
                vcBancoDados.UpdateRow(Nothing)
                Preenche_Usuario(vRowUsu)
                Return True
            End If
        End If
        ' An unknown code and a wrong password both end here, with no fields changed.
        Return False
    End Function

    Public Sub AcessosRefresh()
        If Not vcLogado Then
            vcPermissoes = New DataTable
            Exit Sub
        End If
        vcPermissoes = vcBancoDados.FillTable("Select * from usuarios_acessos Where EmpresaDestino = '" & TextoSql(vcEmpresaDestino) & "' and UsuarioId = '" & TextoSql(vcId) & "' ", 30)
        ' A Nothing result becomes an empty table, so AcessoGet can safely test Columns.
        If IsNothing(vcPermissoes) Then vcPermissoes = New DataTable
    End Sub

    ''' <summary>
    ''' Checks run in this order: not logged in gives False, ADM gives True, then a cached row for
    ''' the function. When none of these decide, the screen and function are registered, the
    ''' function's default is chosen, and an access row is saved with it. The cache is then
    ''' reloaded, so the next call answers from it.
    ''' </summary>
    Public Function AcessoGet(varCodigoFuncao As String, Optional varNomeTela As String = "", Optional varValorPadrao As Integer = 0) As Boolean

        If Not vcLogado Then Return False
        If ADM = True Then Return True

        ' Apostrophes are removed, not doubled, so the stored NomeTela never contains them.
        varNomeTela = varNomeTela.Replace("'", "")

        ' A table with no columns gives False before anything is registered. A table that has
        ' columns but no rows goes on to registration.
        If vcPermissoes Is Nothing OrElse vcPermissoes.Columns.Count = 0 Then Return False

        ' Uses DataTable.Select filter syntax, so quotes are doubled here too. Only the first
        ' matching row counts.
        Dim vFiltro As DataRow() = vcPermissoes.Select("Funcao = '" & varCodigoFuncao.Replace("'", "''") & "'")
        If vFiltro.Length > 0 Then Return CBool(vFiltro(0)("TipoAcesso").ToString)

        If varNomeTela <> "" Then
            Dim varRowUsuTela As DataRow = vcBancoDados.FindRow("usu_telas", "NomeTela = '" & TextoSql(varNomeTela) & "'")

            If vcBancoDados.vRowNew <> vRowRet.Erro Then
                varRowUsuTela("NomeTela") = varNomeTela
                vcBancoDados.UpdateRow(Nothing)
            End If
            ' Whatever GetRowID returns after this FindRow is used as the TelaId of the function.
            Dim varTelaId As Integer = vcBancoDados.GetRowID

            Dim varRowUsuFunc As DataRow = vcBancoDados.FindRow("usu_funcoes", "TelaId = '" & varTelaId & "' and CodigoFuncao = '" & TextoSql(varCodigoFuncao) & "'")

            ' A new function stores the caller's default. An existing one replaces the caller's
            ' value with its stored ValorPadrao. For example, a caller passing 0 while 1 is stored
            ' saves 1 and returns True.
            If vcBancoDados.vRowNew = vRowRet.Novo Then
                varRowUsuFunc("TelaId") = varTelaId
                varRowUsuFunc("CodigoFuncao") = varCodigoFuncao
                varRowUsuFunc("Descricao") = "-- " & varCodigoFuncao & " --"
                varRowUsuFunc("ValorPadrao") = varValorPadrao
                vcBancoDados.UpdateRow(Nothing)
            Else
                If varRowUsuFunc("ValorPadrao").ToString <> "" Then varValorPadrao = CInt(varRowUsuFunc("ValorPadrao").ToString)
            End If


        End If
        ' With no user id, nothing is saved and the result is False.
        If vcId <> "" Then
            Dim varRowAcesso As DataRow

            varRowAcesso = vcBancoDados.FindRow("usuarios_acessos", "+")

            varRowAcesso("EmpresaDestino") = vcEmpresaDestino
            varRowAcesso("UsuarioId") = vcId
            varRowAcesso("Funcao") = varCodigoFuncao
            varRowAcesso("TipoAcesso") = varValorPadrao
            vcBancoDados.UpdateRow(Nothing)
            AcessosRefresh()
            ' Zero gives False and any other integer gives True.
            Return CBool(varValorPadrao)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like AcessoGet, but it queries usuarios_acessos directly on each call, with the
    ''' vcBancoDestino prefix, instead of using the cache.
    ''' </summary>
    Public Function AcessoGetWeb(ByVal varCodigoFuncao As String, varNomeTela As String, Optional varValorPadrao As Integer = 0) As Boolean

        If Not vcLogado Then Return False
        If ADM = True Then Return True
        varNomeTela = varNomeTela.Replace("'", "")

        Dim varRowAcesso As DataRow
        varRowAcesso = vcBancoDados.FindRow(vcBancoDestino & "usuarios_acessos", "EmpresaDestino = '" & TextoSql(vcEmpresaDestino) & "' and UsuarioId = '" & TextoSql(vcId) & "' and Funcao = '" & TextoSql(varCodigoFuncao) & "'")
        If vcBancoDados.vRowNew = vRowRet.Existe Then
            Return CBool(varRowAcesso("TipoAcesso").ToString)
        End If

        If varNomeTela <> "" Then
            Dim varRowUsuTela As DataRow = vcBancoDados.FindRow("usu_telas", "NomeTela = '" & TextoSql(varNomeTela) & "'")

            If vcBancoDados.vRowNew <> vRowRet.Erro Then
                varRowUsuTela("NomeTela") = varNomeTela
                vcBancoDados.UpdateRow(Nothing)
            End If
            Dim varTelaId As Integer = vcBancoDados.GetRowID

            Dim varRowUsuFunc As DataRow = vcBancoDados.FindRow("usu_funcoes", "TelaId = '" & varTelaId & "' and CodigoFuncao = '" & TextoSql(varCodigoFuncao) & "'")

            If vcBancoDados.vRowNew = vRowRet.Novo Then
                varRowUsuFunc("TelaId") = varTelaId
                varRowUsuFunc("CodigoFuncao") = varCodigoFuncao
                varRowUsuFunc("Descricao") = "-- " & varCodigoFuncao & " --"
                varRowUsuFunc("ValorPadrao") = varValorPadrao
                vcBancoDados.UpdateRow(Nothing)
            Else
                If varRowUsuFunc("ValorPadrao").ToString <> "" Then varValorPadrao = CInt(varRowUsuFunc("ValorPadrao").ToString)
            End If


        End If
        If vcId <> "" Then

            ' The saved row is not followed by AcessosRefresh. The next web call finds it through
            ' the direct query instead.
            varRowAcesso = vcBancoDados.FindRow("usuarios_acessos", "+")

            varRowAcesso("EmpresaDestino") = vcEmpresaDestino
            varRowAcesso("UsuarioId") = vcId
            varRowAcesso("Funcao") = varCodigoFuncao
            varRowAcesso("TipoAcesso") = varValorPadrao
            vcBancoDados.UpdateRow(Nothing)
            Return CBool(varValorPadrao)
        End If
        Return False

    End Function

End Class
