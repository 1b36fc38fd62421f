''' <summary>Banco (cBancoDados), entrada no programa, configurações e usuários.</summary>
<Collection("DB")>
Public Class InicioTests
    ''' <summary>
    ''' Fixture of the "DB" collection, used by Conta and to run SQL directly.
    ''' </summary>
    Private ReadOnly fx As DBFixture

    Public Sub New(fx As DBFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row as an Integer; the callers pass Count(*) queries.
    ''' </summary>
    Private Function Conta(varSQL As String) As Integer
        Return CInt(fx.Db.FillTable(varSQL).Rows(0)(0))
    End Function

    <Fact>
    Public Sub LinhaIncluidaEncontradaEAlterada()
        Dim db As New cBancoDados(vgADOComLoc)
        ' When the filter matches nothing, FindRow returns a blank row and sets vRowNew to Novo;
        ' the following UpdateRow inserts it.
        Dim r As DataRow = db.FindRow("produtos", "CodigoProduto = 'T00001'")
        Assert.Equal(vRowRet.Novo, db.vRowNew)
        r("CodigoProduto") = "T00001"
        r("Descricao") = "Caneta azul"
        ' The price goes in as a formatted string "1.234,50" and is read back below as the decimal
        ' 1234.5.
        r("PrecoVenda") = "1.234,50"
        Assert.True(db.UpdateRow(Nothing))
        ' After the insert, GetRowID gives the new row's id, which the second FindRow must return
        ' again.
        Dim vId As Long = db.GetRowID()
        Assert.True(vId > 0)

        ' The table name is written "Produtos" here against "produtos" above, and still finds the
        ' same row.
        r = db.FindRow("Produtos", "CodigoProduto = 'T00001'")
        Assert.Equal(vRowRet.Existe, db.vRowNew)
        Assert.Equal(vId, db.GetRowID())
        Assert.Equal(1234.5D, CDec(r("PrecoVenda")))
        r("Descricao") = "Caneta preta"
        Assert.True(db.UpdateRow(Nothing))
        ' A count of 1 shows that the second UpdateRow changed the existing row rather than
        ' inserting a copy.
        Assert.Equal(1, Conta("Select Count(*) from produtos Where CodigoProduto = 'T00001'"))
        Assert.Equal("Caneta preta", db.FillTable("produtos", "CodigoProduto = 'T00001'").Rows(0)("Descricao"))

        ' The "+" filter always asks for a new row, even though rows exist.
        db.FindRow("produtos", "+")
        Assert.Equal(vRowRet.Novo, db.vRowNew)
        db.FindRow("tabela_que_nao_existe", "Id = 1")
        Assert.Equal(vRowRet.Erro, db.vRowNew)
        ' A failing query gives Nothing instead of an empty table.
        Assert.Null(db.FillTable("Select * from tabela_que_nao_existe"))
    End Sub

    <Fact>
    Public Sub EntradaAceitaERecusada()
        ' The form is shown so that its buttons can be clicked with PerformClick.
        Using f As New fLogin
            f.Show()
            f.txtCodigo.Text = "admin"
            f.txtSenha.Text = "errada"
            f.btnEntrar.PerformClick()
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            Assert.Equal("Código ou senha inválidos.", f.lblMensagem.Text)

            f.txtSenha.Text = "admin"
            f.btnEntrar.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        ' A successful login fills the global vgUsuario, which stays set after the form is
        ' disposed.
        Assert.Equal("admin", vgUsuario.Codigo)
        Assert.Equal("Administrador", vgUsuario.Nome)
        Assert.NotEqual("", vgUsuario.Id)
    End Sub

    <Fact>
    Public Sub ConfiguracaoGravadaELida()
        ' With nothing stored yet, the default "5" comes back. A fourth argument of True writes
        ' the value, and a third argument of True scopes it to the terminal.
        Assert.Equal("5", Config_VeltaTia2("Teste.Chave", "5"))
        Config_VeltaTia2("Teste.Chave", "7", False, True)
        Assert.Equal("7", Config_VeltaTia2("Teste.Chave", "5"))
        ' por terminal: outro valor para o mesmo código
        Config_VeltaTia2("Teste.Chave", "9", True, True)
        ' A terminal-scoped value and a global value for the same key are kept apart; each read
        ' gets its own.
        Assert.Equal("9", Config_VeltaTia2("Teste.Chave", "5", True))
        Assert.Equal("7", Config_VeltaTia2("Teste.Chave", "5"))

        ' Config_Set/Config_Get reach the same storage through the fixture's connection, with "C"
        ' as the default.
        Assert.True(fx.Db.Config_Set("Teste.Outra", "S", vgNTerminal))
        Assert.Equal("S", fx.Db.Config_Get("Teste.Outra", "C", vgNTerminal))
    End Sub

    <Fact>
    Public Sub AutenticaPorToken()
        Dim u As New cUsuario2(vgADOComLoc)
        ' A code login fills vcSenhaPUK, the token that Autentica accepts on another instance.
        Assert.True(u.LoginCodigo("admin", "admin"))

        Dim u2 As New cUsuario2(New cBancoDados(vgADOComLoc))
        Assert.True(u2.Autentica(u.vcSenhaPUK))
        Assert.Equal("admin", u2.Codigo)
        Assert.False(New cUsuario2(vgADOComLoc).Autentica("token-que-nao-existe"))
        ' A key past its expiry (one day after the login) no longer signs in.
        fx.Exec("UPDATE usuarios SET ExpiracaoPUK = NOW() - INTERVAL 1 MINUTE WHERE SenhaPUK = '" & u.vcSenhaPUK & "'")
        Assert.False(New cUsuario2(New cBancoDados(vgADOComLoc)).Autentica(u.vcSenhaPUK))
    End Sub

    <Fact>
    Public Sub AcessoRegistradoUmaVez()
        ' A non-administrator whose password is stored through cFuncoes.Cripto, so LoginCodigo can
        ' check "x" against it.
        fx.Exec("INSERT INTO usuarios (Codigo, Nome, Senha, EmpresaDestino, BDEmpresa, Administrador) VALUES ('u01', 'Usuario', '" & cFuncoes.Cripto("x") & "', '000001', '', 0)")
        Dim u As New cUsuario2(vgADOComLoc)
        Assert.True(u.LoginCodigo("u01", "x"))

        ' função desconhecida: registrada com o valor padrão, uma linha só por mais chamadas que haja
        Assert.True(u.AcessoGet("Teste.Funcao", "fTeste", 1))
        Assert.True(u.AcessoGet("Teste.Funcao", "fTeste", 1))
        Assert.Equal(1, Conta("Select Count(*) from usuarios_acessos Where Funcao = 'Teste.Funcao' and UsuarioId = '" & u.Id & "'"))
        Assert.Equal(1, Conta("Select Count(*) from usu_funcoes Where CodigoFuncao = 'Teste.Funcao'"))

        ' For the web check, the unknown entry is refused for this user, yet it is still recorded
        ' only once in usuarios_acessos and usu_telas.
        Assert.False(u.AcessoGetWeb("Teste.Web", "fTeste"))
        Assert.False(u.AcessoGetWeb("Teste.Web", "fTeste"))
        Assert.Equal(1, Conta("Select Count(*) from usuarios_acessos Where Funcao = 'Teste.Web'"))
        Assert.Equal(1, Conta("Select Count(*) from usu_telas Where NomeTela = 'fTeste'"))

        ' o administrador pode tudo
        Assert.True(vgUsuario.AcessoGetWeb("Teste.Web", "fTeste"))
    End Sub

End Class
