Imports System.IO
Imports MySql.Data.MySqlClient

''' <summary>
''' Estoque (cEstoque). Os trabalhos que percorrem todos os produtos (saldos, inventários, códigos de
''' barras) rodam num banco só deles (LORLETIA_TEST_DB & "_estq"), criado uma vez com o schema.
''' </summary>
<Collection("DB")>
Public Class EstoqueTests
    ''' <summary>
    ''' The shared main test database serves the tests that do not walk all products.
    ''' </summary>
    Private ReadOnly fx As DBFixture
    ''' <summary>
    ''' Because this field is shared, the "_estq" database is built once per run, on the first call
    ''' to Banco.
    ''' </summary>
    Private Shared vBanco As cBancoDados

    Public Sub New(fx As DBFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' The name is the current test database plus "_estq". It is dropped and recreated from
    ''' schema.sql in one batch, and the connection string differs from vgConexaoLoc only in
    ''' Database.
    ''' </summary>
    Private Shared Function Banco() As cBancoDados
        If vBanco Is Nothing Then
            Dim vNome = New MySqlConnectionStringBuilder(vgConexaoLoc).Database & "_estq"
            Dim vSchema = Path.Combine(Path.GetDirectoryName(New Uri(GetType(EstoqueTests).Assembly.CodeBase).LocalPath), "schema.sql")
            Using vCn As New MySqlConnection(vgConexaoLoc)
                vCn.Open()
                Using c As New MySqlCommand("DROP DATABASE IF EXISTS `" & vNome & "`; CREATE DATABASE `" & vNome & "`; USE `" & vNome & "`;" & File.ReadAllText(vSchema), vCn)
                    c.ExecuteNonQuery()
                End Using
            End Using
            Dim b As New MySqlConnectionStringBuilder(vgConexaoLoc) With {.Database = vNome}
            vBanco = New cBancoDados(b.ConnectionString)
        End If
        Return vBanco
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when no rows come back; CDec or CLng
    ''' of Nothing gives 0.
    ''' </summary>
    Private Shared Function Valor(db As cBancoDados, varSQL As String) As Object
        Dim t = db.FillTable(varSQL)
        If t.Rows.Count = 0 Then Return Nothing
        Return t.Rows(0)(0)
    End Function

    ''' <summary>
    ''' Stock goes only into store 000001; stores 000002 and 000003 start at 0. varEstoque is placed
    ''' into the SQL as written, so it must be numeric text.
    ''' </summary>
    Private Shared Sub Produto(db As cBancoDados, varCodigo As String, Optional varTipo As String = "00", Optional varEstoque As String = "0")
        db.Comando_SQL("INSERT INTO produtos (CodigoProduto, Descricao, Unidade, TipoItem, EstQuantidade_000001, EstQuantidade_000002, EstQuantidade_000003) VALUES ('" & varCodigo & "', 'Produto " & varCodigo & "', 'UN', '" & varTipo & "', " & varEstoque & ", 0, 0)", False)
    End Sub

    <Fact>
    Public Sub Movimento_EntradaSaidaContagem_Kit_Total()
        Dim db = fx.Db
        ' A starts at 10 and B at 0. K, with type "05" and the two subprodutos rows below, takes 2
        ' A and 1 B per unit.
        Produto(db, "E11-A", , "10")
        Produto(db, "E11-B")
        Produto(db, "E11-K", "05")
        db.Comando_SQL("INSERT INTO subprodutos (CodigoProduto, CodigoComponente, Quantidade) VALUES ('E11-K', 'E11-A', 2), ('E11-K', 'E11-B', 1)", False)

        ' 10 + 5 in and 3 out leaves 12.
        cEstoque.Produtos_MovEstoque(db, "CompraNr-1", Now, "000001", "E11-A", 5, "E", "Compra", "", 2)
        cEstoque.Produtos_MovEstoque(db, "VendaNr-1", Now, "000001", "E11-A", 3, "S", "Venda", "", 0)
        Assert.Equal(12D, CDec(Valor(db, "SELECT EstQuantidade_000001 FROM produtos WHERE CodigoProduto = 'E11-A'")))
        ' 3 kits: 6 of A and 3 of B leave the store; the kit itself has no movement
        cEstoque.Produtos_MovEstoque(db, "VendaNr-2", Now, "000001", "E11-K", 3, "S", "Venda", "", 0)
        Assert.Equal(6D, CDec(Valor(db, "SELECT EstQuantidade_000001 FROM produtos WHERE CodigoProduto = 'E11-A'")))
        ' B started at 0, so 3 kits leave it at -3; the balance is allowed to go negative.
        Assert.Equal(-3D, CDec(Valor(db, "SELECT EstQuantidade_000001 FROM produtos WHERE CodigoProduto = 'E11-B'")))
        Assert.Equal(0L, CLng(Valor(db, "SELECT COUNT(*) FROM produtos_movestoquef WHERE CodigoProduto = 'E11-K'")))
        ' a count replaces the balance and the movement keeps it
        cEstoque.Produtos_MovEstoque(db, "Correcao", Now, "000001", "E11-B", 4, "C", "Correcao", "", 0)
        ' 4 replaces -3 instead of being added to it.
        Assert.Equal(4D, CDec(Valor(db, "SELECT Calc_SaldoEstoque FROM produtos_movestoquef WHERE CodigoProduto = 'E11-B' ORDER BY Id DESC LIMIT 1")))

        ' The other stores' columns are set directly so that their sum shows in the total.
        db.Comando_SQL("UPDATE produtos SET EstQuantidade_000002 = 1, EstQuantidade_000003 = 2 WHERE CodigoProduto = 'E11-A'", False)
        cEstoque.Calcula_EstoqueTotal(db)
        ' Store 000001 holds 6 after the kits, so 6 + 1 + 2 = 9.
        Assert.Equal(9D, CDec(Valor(db, "SELECT estoquetotal FROM produtos WHERE CodigoProduto = 'E11-A'")))
    End Sub

    <Fact>
    Public Sub CodigoBarras_ConhecidoEDesconhecido()
        ' E11-CB has no produtos row; the lookup resolves it from produtos_codbar alone.
        fx.Exec("INSERT INTO produtos_codbar (CodigoBarras, CodigoProduto) VALUES ('7891110000011', 'E11-CB')")
        Assert.Equal("E11-CB", cEstoque.Produto_FindCB(fx.Db, "7891110000011"))
        ' An unknown barcode yields an empty string.
        Assert.Equal("", cEstoque.Produto_FindCB(fx.Db, "0000000000000"))
    End Sub

    <Fact>
    Public Sub PrecoIgualNaoRegistra()
        ' a changed price and its log: ProdutosTests.PrecoAlteradoPassaPeloHistorico (fProdutosCad calls Produto_Precos)
        Produto(fx.Db, "E11-P")
        fx.Exec("UPDATE produtos SET PrecoVenda = 12.5 WHERE CodigoProduto = 'E11-P'")
        ' The price equals the stored one, so the call still returns True but writes no log row.
        Assert.True(cEstoque.Produto_Precos(fx.Db, "E11-P", 12.5, "Teste"))
        Assert.Equal(0L, CLng(Valor(fx.Db, "SELECT COUNT(*) FROM produtos_precos WHERE CodigoProduto = 'E11-P'")))
    End Sub

    <Fact>
    Public Sub CorrigeSaldo_ContagemVale()
        ' The separate database is used because Corrige_SaldoMovEstoque walks every product in it.
        Dim db = Banco()
        Produto(db, "S11-1", , "99")
        db.Comando_SQL("INSERT INTO produtos_movestoquef (DataMovimento, CodigoLoja, CodigoProduto, Quantidade, TipoES, CodigoHistorico, Calc_SaldoEstoque) VALUES " &
                       "('2024-01-05', '000001', 'S11-1', 10, 'E', 'Compra', 10), ('2024-01-06', '000001', 'S11-1', 5, 'C', 'Correcao', 7), ('2024-01-07', '000001', 'S11-1', 2, 'S', 'Venda', 0)", False)
        cEstoque.Corrige_SaldoMovEstoque(db, "000001", New Label)
        ' the count (5) is written over the wrong stored balance (7), and the replay goes on from it
        Assert.Equal(5D, CDec(Valor(db, "SELECT Calc_SaldoEstoque FROM produtos_movestoquef WHERE CodigoProduto = 'S11-1' AND TipoES = 'C'")))
        ' After the count of 5, the sale of 2 leaves 3, which replaces the stored 0.
        Assert.Equal(3D, CDec(Valor(db, "SELECT Calc_SaldoEstoque FROM produtos_movestoquef WHERE CodigoProduto = 'S11-1' AND TipoES = 'S'")))
        ' The starting 99 of store 000001 is replaced by the replayed final balance of 3.
        Assert.Equal(3D, CDec(Valor(db, "SELECT EstQuantidade_000001 FROM produtos WHERE CodigoProduto = 'S11-1'")))
    End Sub

    <Fact>
    Public Sub CodigoBarrasIgualAOutroInterno_RenomeiaECriaTarefa()
        Dim db = Banco()
        Produto(db, "B11-1")
        Produto(db, "B11-2")
        ' Both products carry 'B11-1' as their barcode, which is also B11-1's internal code.
        db.Comando_SQL("UPDATE produtos SET CodigoBarras = 'B11-1' WHERE CodigoProduto IN ('B11-1', 'B11-2')", False)
        Dim vNome = vgEmpresaDados.NomeFantasia
        ' The card title is built from NomeFantasia; the global is restored in Finally so other
        ' tests see the old value.
        vgEmpresaDados.NomeFantasia = "Loja B11"
        Try
            cEstoque.Corrige_CodigoBarras2Interno(db)
        Finally
            vgEmpresaDados.NomeFantasia = vNome
        End Try
        ' The other product's clashing barcode gets the "CB-" prefix, while the owner keeps its
        ' own.
        Assert.Equal("CB-B11-1", Valor(db, "SELECT CodigoBarras FROM produtos WHERE CodigoProduto = 'B11-2'").ToString)
        Assert.Equal("B11-1", Valor(db, "SELECT CodigoBarras FROM produtos WHERE CodigoProduto = 'B11-1'").ToString)
        ' the card reached the tasks service (stand-in), found again through its search
        Dim vFiltro As New cTarefas.Cartao With {.Titulo = "Loja B11 - " & vgEmpresaDados.CNPJ, .Fase = "kanban-andamento"}
        ' The search address is the configured save address with WSSalvar changed to WSPesquisar.
        Dim t = cTarefas.Pesquisa_Tarefas(vFiltro, Config_VeltaTia2("Tarefas.WSSalvar", "").Replace("WSSalvar", "WSPesquisar"))
        Assert.Equal(1, t.Rows.Count)
        Assert.Contains("Correção Codigo Barras", t.Rows(0)("Descricao").ToString)
    End Sub

    <Fact>
    Public Sub InventarioMensal_CustoMedio_FimNoMesCorrente_Retroativo()
        Dim db = Banco()
        ' m0 is the first day of the current month, and vFim gives the last day of a month.
        Dim m0 As New Date(Now.Year, Now.Month, 1)
        Dim vFim = Function(d As Date) cFuncoes.Data_MesFim(d)
        Produto(db, "I11-1")
        Produto(db, "I11-2")
        ' I11-1: inventory of 10 at 2,00 four months back, a purchase of 5 at 3,00, a sale of 3
        Dim vlQtd As Double, vlCusto As Double
        cEstoque.Grava_Inventario_Item(vFim(m0.AddMonths(-4)), "000001", "I11-1", "UN", 10, 2, db)
        ' UltimoInventarioItem returns the inventory date and fills the quantity and cost by
        ' reference.
        Assert.Equal(vFim(m0.AddMonths(-4)), cEstoque.UltimoInventarioItem(db, "000001", "I11-1", vlQtd, vlCusto))
        Assert.Equal(10.0, vlQtd)
        ' A purchase on day 10 of two months back brings the balance to 15, and a sale on day 10
        ' of last month brings it to 12.
        db.Comando_SQL("INSERT INTO produtos_movestoquef (DataMovimento, CodigoLoja, CodigoProduto, Quantidade, TipoES, CodigoHistorico, CustoFiscal, Calc_SaldoEstoque) VALUES " &
                       "('" & m0.AddMonths(-2).AddDays(9).ToString("yyyy-MM-dd") & "', '000001', 'I11-1', 5, 'E', 'Compra', 3, 15), " &
                       "('" & m0.AddMonths(-1).AddDays(9).ToString("yyyy-MM-dd") & "', '000001', 'I11-1', 3, 'S', 'Venda', 0, 12)", False)
        ' I11-2: its last inventory is already in the current month
        cEstoque.Grava_Inventario_Item(Now.Date, "000001", "I11-2", "UN", 4, 1, db)

        ' the other products of this database get an inventory last month, so the run stays short
        db.Comando_SQL("INSERT INTO produtos_inventario (Fechado, CodigoLoja, CodigoProduto, DataInventario, EstoqueContado, Custo_NF) SELECT 'A', '000001', CodigoProduto, '" & vFim(m0.AddMonths(-1)).ToString("yyyy-MM-dd") & "', 0, 0 FROM produtos WHERE CodigoProduto NOT LIKE 'I11-%'", False)
        ' The job runs as a thread pool task so that a hang fails after 120 s instead of blocking
        ' the run; an exception inside is rethrown on the next line.
        Dim vTarefa = Task.Run(Sub() cEstoque.Gerar_InventarioPI2(db, "000001"))
        Assert.True(vTarefa.Wait(120000), "Gerar_InventarioPI2 não terminou")
        If vTarefa.IsFaulted Then Throw vTarefa.Exception
        Dim vInv = Function(d As Date, c As String) db.FillTable("SELECT EstoqueContado, Custo_NF FROM produtos_inventario WHERE CodigoProduto = '" & c & "' AND DataInventario = '" & d.ToString("yyyy-MM-dd") & "'")
        Dim r = vInv(vFim(m0.AddMonths(-2)), "I11-1")
        ' At the end of two months back the balance is 10 + 5 = 15.
        Assert.Equal(15D, CDec(r.Rows(0)("EstoqueContado")))
        Assert.Equal(2.33D, CDec(r.Rows(0)("Custo_NF")))   ' (10 x 2 + 5 x 3) / 15, as money
        ' At the end of last month the balance is 15 - 3 = 12.
        Assert.Equal(12D, CDec(vInv(vFim(m0.AddMonths(-1)), "I11-1").Rows(0)("EstoqueContado")))
        Assert.Equal(0L, CLng(Valor(db, "SELECT COUNT(*) FROM produtos_inventario WHERE CodigoProduto = 'I11-2' AND DataInventario > '" & Now.ToString("yyyy-MM-dd") & "'")))
        ' The newest inventory of the store is I11-2's, dated today.
        Assert.Equal(Now.Date, cEstoque.UltimoInventario(db, "000001"))

        ' back to three months ago: 12 - 5 (purchase) + 3 (sale) = 10
        cEstoque.Gerar_InventarioPI2Retro(db, "000001", vFim(m0.AddMonths(-3)))
        Assert.Equal(10D, CDec(vInv(vFim(m0.AddMonths(-3)), "I11-1").Rows(0)("EstoqueContado")))
    End Sub

    <Fact>
    Public Sub EstoqueComprometido_SincronoEAssincrono()
        Produto(fx.Db, "C11-1")
        fx.Exec("INSERT INTO opinternac (CodigoLoja, CodigoTipoOp, Situacao) VALUES ('000001', 'PRE', '1')")
        Dim vId = Valor(fx.Db, "SELECT MAX(Id) FROM opinternac").ToString
        ' Both lines of the open PRE operation are summed as committed stock: 2 + 1,5 = 3,5.
        fx.Exec("INSERT INTO opinternai (Id_Referencia, CodigoProduto, Quantidade) VALUES ('OPC-" & vId & "', 'C11-1', 2), ('OPC-" & vId & "', 'C11-1', 1.5)")
        cEstoque.Calcula_EstoqueComprometido(fx.Db)
        Assert.Equal(3.5D, CDec(Valor(fx.Db, "SELECT EstoqueComprometido FROM produtos WHERE CodigoProduto = 'C11-1'")))
        ' The value is reset to 0 so the async run has to write 3,5 again. That call takes no
        ' database argument, yet its result shows in the database the fixture's globals point at.
        fx.Exec("UPDATE produtos SET EstoqueComprometido = 0 WHERE CodigoProduto = 'C11-1'")
        Assert.True(cEstoque.Calcula_EstoqueComprometidoASync().Result)
        Assert.Equal(3.5D, CDec(Valor(fx.Db, "SELECT EstoqueComprometido FROM produtos WHERE CodigoProduto = 'C11-1'")))
    End Sub

End Class
