''' <summary>The helpers' rules the screens and jobs rest on: money, dates, digits, CPF/CNPJ, NF-e keys.</summary>
Public Class HelpersTests

    <Fact>
    Public Sub Moeda_FormataNoPadraoBrasileiroEUsaOPadraoSemNumero()
        Assert.Equal("1.234,50", cFormat.Moeda(1234.5, "", -1))
        Assert.Equal("1.234,57", cFormat.Moeda("1.234,567", "", -1))
        Assert.Equal("18,5", cFormat.Moeda("18,5", "", 1))
        Assert.Equal("0,00", cFormat.Moeda("", "0,00", -1))
        Assert.Equal("0", cFormat.Moeda("abc", "0"))
        Assert.Equal("", cFormat.Moeda(DBNull.Value, "", -1))
        Assert.Equal("1234.56", cFormat.MoedaMySQL("1.234,56", ""))
    End Sub

    <Fact>
    Public Sub Datas_MySQLEInicioEFimDoMes()
        Assert.Equal("2024-02-09", cFormat.DataMySQL(New Date(2024, 2, 9, 15, 30, 0)))
        Assert.Equal("2024-02-09", cFormat.DataMySQL("09/02/2024"))
        Assert.Equal("2024-02-09 15:30:05", cFormat.DataHoraMySQL(New Date(2024, 2, 9, 15, 30, 5)))
        Assert.Equal("09/02/2024", cFormat.Data("2024-02-09"))
        Assert.Equal("", cFormat.Data("31/02/2024"))
        Assert.Equal(New Date(2024, 2, 1), cFormat.Data_MesIni(New Date(2024, 2, 20)))
        Assert.Equal(New Date(2024, 2, 29), cFuncoes.Data_MesFim(New Date(2024, 2, 20)))
    End Sub

    <Fact>
    Public Sub Somente_Numero_EDigitos()
        Assert.Equal("11222333000181", cFormat.Somente_Numero("11.222.333/0001-81", ""))
        Assert.Equal("0", cFormat.Somente_Numero("sem número", "0"))
        Assert.Equal("", cFormat.Somente_Numero(Nothing, ""))
        Assert.Equal("000125", cFormat.Digito6(cFormat.Somente_Numero("124", "0") + 1))
        Assert.Equal("", cFormat.Digito3(""))
        Assert.Equal("AB1", cFormat.Digito6("AB1"))
        Assert.Equal("1234567", cFormat.Digito6("1234567"))
    End Sub

    <Fact>
    Public Sub CPF_CNPJ_FormataEConfere()
        Assert.Equal("11.222.333/0001-81", cFormat.Format_CPFCNPJ("11222333000181", False))
        Assert.Equal("111.444.777-35", cFormat.Format_CPFCNPJ("11144477735", False))
        Assert.Equal("01.222.333/0001-81", cFormat.Format_CPFCNPJ("1222333000181", True))
        Assert.True(cFormat.Confere_CPF_CNPJ("11.222.333/0001-81"))
        Assert.True(cFormat.Confere_CPF_CNPJ("111.444.777-35"))
        Assert.False(cFormat.Confere_CPF_CNPJ("11.222.333/0001-82"))
        Assert.False(cFormat.Confere_CPF_CNPJ("111.111.111-11"))
        Assert.False(cFormat.Confere_CPF_CNPJ("123"))
    End Sub

    <Fact>
    Public Sub NFe_Chave_PartesDaChave()
        Dim vChave As New NFe_Chave("3525 0911 2223 3300 0181 5500 1000 0001 2310 0000 0011")
        Assert.True(vChave.ChaveValida)
        Assert.Equal("35250911222333000181550010000001231000000011", vChave.ChaveNum)
        Assert.Equal("11.222.333/0001-81", vChave.CNPJ)
        Assert.EndsWith("\Arqs\11222333000181\NFe\202509\NFe\35250911222333000181550010000001231000000011-nfe.xml", vChave.PathACBrFullFile)
        Assert.False(New NFe_Chave("35250911222333000181550010000001231000000012").ChaveValida)
        Assert.False(New NFe_Chave("3525091122233300018155001").ChaveValida)
    End Sub

End Class

''' <summary>Usuario_Acesso allows and denies through cUsuario2 on the test database.</summary>
<Collection("DB")>
Public Class HelpersDBTests
    Private ReadOnly fx As DBFixture

    Public Sub New(fx As DBFixture)
        Me.fx = fx
    End Sub

    <Fact>
    Public Sub Usuario_Acesso_PermiteENega()
        fx.Exec("INSERT INTO usuarios (Codigo, Nome, Senha, EmpresaDestino, BDEmpresa, Administrador, Ativo) VALUES ('h2vend', 'Vendedor H2', '" & cFuncoes.Cripto("s3nha") & "', '000001', '', 0, '1')")
        Dim vUsuario As New cUsuario2(New cBancoDados(vgADOComLoc))
        Assert.True(vUsuario.LoginCodigo("h2vend", "s3nha"))
        fx.Exec("INSERT INTO usuarios_acessos (EmpresaDestino, UsuarioId, Funcao, TipoAcesso) VALUES ('000001', '" & vUsuario.vcId & "', 'H2.Permitido', 1), ('000001', '" & vUsuario.vcId & "', 'H2.Negado', 0)")

        Assert.True(cUsuario.Usuario_Acesso(vgEmpresaDados.CNPJ, "Tela H2", "H2.Permitido", vUsuario, fx.Db))
        Assert.False(cUsuario.Usuario_Acesso(vgEmpresaDados.CNPJ, "Tela H2", "H2.Negado", vUsuario, fx.Db))
        ' No user signed in: denied (the no-row default and administrators: InicioTests.AcessoRegistradoUmaVez).
        Assert.False(cUsuario.Usuario_Acesso(vgEmpresaDados.CNPJ, "Tela H2", "H2.Permitido", Nothing, fx.Db))
    End Sub

End Class
