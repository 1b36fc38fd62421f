''' <summary>
''' fConsultaOperacoes, fConsultaReceber, fBodyVendas and fVendedorExtCad (issues 5 and 8), on sales of two
''' sellers (801, 802) on 10 and 11 March 2020: one cancelled, one conditional of the signed-in user, one
''' overdue receivable; two external sellers.
''' </summary>
<Collection("DB")>
Public Class ConsultasTests
    Private ReadOnly fx As DBFixture
    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so this shared flag lets only the
    ''' first constructor seed the data, and every later test in the run reads the same rows.
    ''' </summary>
    Private Shared vDados As Boolean = False
    ''' <summary>
    ''' These hold the Ids of the first two sales for later tests: vOp1 carries the cash payment and
    ''' is the first row for seller 801.
    ''' </summary>
    Private Shared vOp1, vOp2 As String

    Public Sub New(fx As DBFixture)
        Me.fx = fx
        If vDados Then Exit Sub
        vDados = True
        ' Seller codes 801 and 802 map to user Ids 811 and 812. The seller grid shows the Id
        ' (811), and the daily goal below is keyed on it.
        fx.Exec("Insert into usuarios (Id, Codigo, Nome, Ativo, Vendedor) Values (811, '801', 'Vendedor A', '1', '1'), (812, '802', 'Vendedor B', '1', '1')")
        fx.Exec("Insert into clientes (Codigo, Nome, CPF, Ativo) Values ('800001', 'Cliente Um', '111.111.111-11', '1'), ('800002', 'Cliente Dois', '222.222.222-22', '1')")
        fx.Exec("Insert into clientes (Codigo, Nome, Ativo, VendedorExterno, Telefone) Values ('800011', 'Externo Um', '1', '1', '1111'), ('800012', 'Externo Dois', '1', '1', '2222')")
        fx.Exec("Insert into produtos_grupos (codigo, descricao) Values ('G80', 'Grupo Oitenta'), ('G81', 'Grupo Oitenta e Um')")
        ' Unit costs of 4 and 1 give the group cost total of 30 checked later: 6 units of P801 × 4
        ' plus 6 units of P802 × 1 across the March sales.
        fx.Exec("Insert into produtos (CodigoProduto, Descricao, grupo, MCusto_NotaFiscalGeral, estoquetotal, Ativo) Values ('P801', 'Produto Um', 'G80', 4, 10, '1'), ('P802', 'Produto Dois', 'G81', 1, 20, '1')")
        ' In the period of 10 to 11 March the active VEN sales are 30, 50 and 40, a total of 120.
        ' The 99 sale below has Situacao "0" and is the cancelled one.
        vOp1 = NovaOp("VEN", "801", "800001", "2020-03-10 10:00", 30, "1", "('P801', 2, 10, 20)", "('P802', 1, 10, 10)")
        fx.Exec("Insert into pagamentos (Id_Referencia, DescricaoPagamento, Valor) Values ('OPC-" & vOp1 & "', 'Dinheiro', 30)")
        vOp2 = NovaOp("VEN", "802", "800002", "2020-03-10 11:00", 50, "1", "('P802', 5, 10, 50)")
        NovaOp("VEN", "801", "800002", "2020-03-11 09:00", 40, "1", "('P801', 4, 10, 40)")
        NovaOp("VEN", "802", "800001", "2020-03-11 10:00", 99, "0", "('P801', 9, 11, 99)")
        ' The CON operation belongs to "admin", the user DBFixture signs in. It is therefore the
        ' one conditional on the daily panel (1, 15,00) and the only row for the "Venda Reserva"
        ' type.
        NovaOp("CON", "admin", "800001", "2020-03-11 11:00", 15, "1", "('P802', 1, 15, 15)")
        ' This sale is dated today, so it stays out of the March 2020 counts but gives seller 801
        ' the 70,00 in the day's sales grid.
        NovaOp("VEN", "801", "800002", Format(Now, "yyyy-MM-dd") & " 08:00", 70, "1", "('P801', 7, 10, 70)")
        ' Both receivables fell due 40 days ago. DOC-1 (25, responsible admin) is the signed-in
        ' user's overdue item; DOC-2 (35, responsible 802) is the one found by the seller filter
        ' of fConsultaReceber.
        fx.Exec("Insert into contas_rp (Id_Referencia, TipoRP, Situacao, Responsavel, CodigoParticipante, NumeroDocumento, Vencimento, ValorParcela) Values " &
            "('OPC-" & vOp1 & "', 'R', '00', 'admin', '800001', 'DOC-1', DATE_SUB(CURDATE(), INTERVAL 40 DAY), 25), " &
            "('OPC-" & vOp2 & "', 'R', '00', '802', '800002', 'DOC-2', DATE_SUB(CURDATE(), INTERVAL 40 DAY), 35)")
        ' The goal header is dated on the first day of the current month, so it covers today's
        ' sale.
        fx.Exec("Insert into vendametageral (Data) Values ('" & Format(Now, "yyyy-MM") & "-01')")
        ' Seller Id 811, with a daily goal of 100, is linked to the newest header through Max(Id).
        fx.Exec("Insert into vendametavendedor (Id_Referencia, IdVendedor, MetaDiaria) Select Max(Id), 811, 100 From vendametageral")
    End Sub

    ' Items: "('produto', quantidade, valor unitário, subtotal)".
    Private Function NovaOp(vTipo As String, vVend As String, vCli As String, vData As String, vTotal As Double, vSit As String, ParamArray vItens() As String) As String
        ' Str always writes a point as the decimal separator, even under the pt-BR culture, so the
        ' totals stay valid SQL numbers. TotalLiquido equals TotalBruto because Desconto_RS and
        ' ValorTele are 0.
        fx.Exec("Insert into opinternac (CodigoLoja, CodigoTipoOp, Situacao, DataOperacao, CodigoVendedor, CodigoCliente, TotalBruto, Desconto_RS, ValorTele, TotalLiquido) " &
            "Values ('000001', '" & vTipo & "', '" & vSit & "', '" & vData & "', '" & vVend & "', '" & vCli & "', " & Str(vTotal) & ", 0, 0, " & Str(vTotal) & ")")
        ' Max(Id) reads back the row just inserted; this only holds while nothing else inserts
        ' operations at the same time.
        Dim vId As String = fx.Db.FillTable("Select Max(Id) As Id From opinternac").Rows(0)("Id").ToString
        For Each vItem As String In vItens
            ' Every "(" is replaced to put the reference key first: with Id 5, "('P801', 2, 10,
            ' 20)" becomes "('OPC-5', 'P801', 2, 10, 20)". An item string must therefore contain
            ' no other parenthesis.
            fx.Exec("Insert into opinternai (Id_Referencia, CodigoProduto, Quantidade, ValorUnitario, Subtotal) Values " & vItem.Replace("(", "('OPC-" & vId & "', "))
        Next
        Return vId
    End Function

    ''' <summary>
    ''' The default query covers 10 to 11 March 2020 with type VEN; tests change the filters on the
    ''' returned form before calling its fill methods.
    ''' </summary>
    Private Function Consulta() As fConsultaOperacoes
        Dim f As New fConsultaOperacoes
        f.dtODataInicio.Value = New Date(2020, 3, 10)
        f.dtODataFinal.Value = New Date(2020, 3, 11)
        cCombobox.SetIndex(f.cboTipo, "VEN")
        Return f
    End Function

    <Fact> Public Sub Lista_PorPeriodoETipo_SemCanceladas()
        Dim f = Consulta()
        f.Preenche_grdOperacoes()
        ' Three sales give 30 + 50 + 40 = 120; the cancelled 99 is left out.
        Assert.Equal("3 operação(ões) - Total", f.lblQtdOp.Text)
        Assert.Equal("120,00", f.lblValorTotalOp.Text)
        ' With cancelled sales shown the count becomes 4, and only the cancelled row is painted
        ' Firebrick.
        f.chkCanceladas.Checked = True
        f.Preenche_grdOperacoes()
        Assert.Equal("4 operação(ões) - Total", f.lblQtdOp.Text)
        Assert.Equal(1, f.grdOperacoes.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.DefaultCellStyle.ForeColor = Color.Firebrick))
        cCombobox.SetIndex(f.cboTipo, "Venda Reserva", -1)
        f.Preenche_grdOperacoes()
        ' Only the CON sale to customer 800001 matches this type.
        Assert.Equal("1 operação(ões) - Total", f.lblQtdOp.Text)
        Assert.Equal("Cliente Um", f.grdOperacoes.Rows(0).Cells("cNomeCliente").Value)
    End Sub

    <Fact> Public Sub Filtros_VendedorClienteProdutoGrupo_ENenhum()
        Dim f = Consulta()
        f.txtVendedor.Text = "801"
        ' Procura_Vendedor turns the typed code into the seller name label.
        f.Procura_Vendedor()
        Assert.Equal("Vendedor A", f.lblVendedor.Text)
        f.Preenche_grdOperacoes()
        ' Seller 801 has the 30 and the 40 sales in the period.
        Assert.Equal("2 operação(ões) - Total", f.lblQtdOp.Text)
        f.txtVendedor.Text = ""
        f.txtCodCliente.Text = "800002"
        f.Preenche_grdOperacoes()
        ' Customer 800002 bought in the 50 and the 40 sales.
        Assert.Equal("2 operação(ões) - Total", f.lblQtdOp.Text)
        f.txtCodCliente.Text = ""
        f.txtCodProduto.Text = "P802"
        f.Preenche_grdOperacoes()
        ' The product filter sums whole operations that contain P802: 30 (vOp1) + 50 (vOp2) = 80.
        Assert.Equal("80,00", f.lblValorTotalOp.Text)
        f.txtCodProduto.Text = ""
        f.txtGrupoInterno.Text = "G80"
        f.Preenche_grdOperacoes()
        ' Group G80 holds P801, which was sold in the 30 and 40 sales, giving 70.
        Assert.Equal("70,00", f.lblValorTotalOp.Text)
        f.txtGrupoInterno.Text = ""
        ' Seller and customer lookups closed without a choice keep the filter.
        f.txtVendedor.Text = "801"
        f.txtCodCliente.Text = "800002"
        ' The click handlers are non-public, so they are called through reflection. The timer
        ' closes the pGeral lookup without a selection.
        For Each vBotao As String In {"btnFindVend_Click", "btnFindCliente_Click"}
            ' A fresh timer is made per button; it stops itself on its first tick, so it closes
            ' one lookup only.
            Dim t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   Lorletia.My.MyProject.Forms.pGeral.Close()
                               End Sub
            t.Start()
            f.GetType().GetMethod(vBotao, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
        Next
        Assert.Equal("801", f.txtVendedor.Text)
        Assert.Equal("800002", f.txtCodCliente.Text)
        f.txtCodCliente.Text = ""
        ' No operation has seller code 899, so the grid and both totals drop to zero.
        f.txtVendedor.Text = "899"
        f.Preenche_grdOperacoes()
        Assert.Equal(0, f.grdOperacoes.Rows.Count)
        Assert.Equal("0 operação(ões) - Total", f.lblQtdOp.Text)
        Assert.Equal("0,00", f.lblValorTotalOp.Text)
    End Sub

    <Fact> Public Sub Detalhes_ItensEPagamentosDaOperacao()
        Dim f = Consulta()
        f.txtVendedor.Text = "801"
        f.Preenche_grdOperacoes()
        ' Setting the current cell makes row 0 (vOp1, the earlier sale of seller 801) the
        ' operation whose items and payments Preenche_Detalhes loads.
        f.grdOperacoes.CurrentCell = f.grdOperacoes.Rows(0).Cells("cDataOp")
        f.Preenche_Detalhes()
        Assert.Equal("Produto Um", f.grdProdMax.Rows(0).Cells("colbDescricao").Value)
        Assert.Equal("Produto Dois", f.grdProdMax.Rows(1).Cells("colbDescricao").Value)
        Assert.Equal("Dinheiro", f.grdPgtos.Rows(0).Cells("pDescricao").Value)
        ' The 30 is the Dinheiro payment inserted for vOp1 in the constructor.
        Assert.Equal(30.0, CDbl(f.grdPgtos.Rows(0).Cells("pValor").Value))
    End Sub

    <Fact> Public Sub Cancelar_EJuntar()
        ' April 2020 dates keep these sales out of the March period that other tests count.
        Dim vA = NovaOp("VEN", "802", "800002", "2020-04-02 10:00", 10, "1", "('P801', 1, 10, 10)")
        Dim vB = NovaOp("VEN", "802", "800002", "2020-04-02 11:00", 20, "1", "('P802', 2, 10, 20)")
        Dim vC = NovaOp("VEN", "802", "800002", "2020-04-02 12:00", 5, "1", "('P802', 1, 5, 5)")
        Dim f As New fConsultaOperacoes
        ' Joining B into A moves B's item under A (2 items), adds B's 20 to A's 10 and sets B's
        ' Situacao to "0".
        f.Junta_Operacoes(vA, New List(Of String) From {vB})
        Dim vRow = fx.Db.FillTable("Select TotalLiquido, (Select Count(*) From opinternai Where Id_Referencia = 'OPC-" & vA & "') As Itens, " &
            "(Select Situacao From opinternac Where Id = " & vB & ") As SitB From opinternac Where Id = " & vA).Rows(0)
        Assert.Equal(30.0, CDbl(vRow("TotalLiquido")))
        Assert.Equal(2, CInt(vRow("Itens")))
        Assert.Equal("0", vRow("SitB"))
        ' Cancela_Operacao runs while the main form is shown, and the form is hidden right after
        ' so later tests start without it.
        Lorletia.My.MyProject.Forms.fPrincipal.Show()
        Assert.True(f.Cancela_Operacao(vC))
        Lorletia.My.MyProject.Forms.fPrincipal.Hide()
        ' Cancelling stores Situacao "0", the same value the constructor uses for the cancelled
        ' sale.
        Assert.Equal("0", fx.Db.FillTable("Select Situacao From opinternac Where Id = " & vC).Rows(0)(0))
    End Sub

    ' Cancelling rests on Usuario_Acesso: allowed and denied per user and function.
    <Fact>
    Public Sub Usuario_Acesso_PermiteENega()
        ' The password is stored through cFuncoes.Cripto so that LoginCodigo can match the plain
        ' "s3nha".
        fx.Exec("INSERT INTO usuarios (Codigo, Nome, Senha, EmpresaDestino, BDEmpresa, Administrador, Ativo) VALUES ('vendtela', 'Vendedor Tela', '" & cFuncoes.Cripto("s3nha") & "', '000001', '', 0, '1')")
        ' A separate cUsuario2 keeps the global vgUsuario (admin) signed in for the other tests.
        Dim vUsuario As New cUsuario2(New cBancoDados(vgADOComLoc))
        Assert.True(vUsuario.LoginCodigo("vendtela", "s3nha"))
        ' TipoAcesso 1 grants access and 0 denies it; both rows use the vcId filled by the login.
        fx.Exec("INSERT INTO usuarios_acessos (EmpresaDestino, UsuarioId, Funcao, TipoAcesso) VALUES ('000001', '" & vUsuario.vcId & "', 'Tela.Permitido', 1), ('000001', '" & vUsuario.vcId & "', 'Tela.Negado', 0)")

        Assert.True(cUsuario.Usuario_Acesso(vgEmpresaDados.CNPJ, "Tela Teste", "Tela.Permitido", vUsuario, fx.Db))
        Assert.False(cUsuario.Usuario_Acesso(vgEmpresaDados.CNPJ, "Tela Teste", "Tela.Negado", vUsuario, fx.Db))
        ' No user signed in: denied (the no-row default and administrators: InicioTests.AcessoRegistradoUmaVez).
        Assert.False(cUsuario.Usuario_Acesso(vgEmpresaDados.CNPJ, "Tela Teste", "Tela.Permitido", Nothing, fx.Db))
    End Sub

    <Fact> Public Sub EditarDuplicarReceber_AbremOsFormularios()
        Dim f = Consulta()
        f.txtVendedor.Text = "801"
        f.Preenche_grdOperacoes()
        f.grdOperacoes.CurrentCell = f.grdOperacoes.Rows(0).Cells("cDataOp")
        ' False opens vOp1 itself for editing, so its Id and first product show in fOperacoesInt.
        f.Abre_Operacao(False)
        Dim fOperacoesInt = Lorletia.My.MyProject.Forms.fOperacoesInt
        Assert.Equal(vOp1, fOperacoesInt.lblIdOp.Text)
        Assert.Equal("P801", fOperacoesInt.grdProdutos.Rows(0).Cells("colbCodigoProduto").FormattedValue)
        ' True copies the operation: the Id label is empty (a new record), while the items, here
        ' P802 in row 1, are kept.
        f.Abre_Operacao(True)
        Assert.Equal("", fOperacoesInt.lblIdOp.Text)
        Assert.Equal("P802", fOperacoesInt.grdProdutos.Rows(1).Cells("colbCodigoProduto").FormattedValue)
        f.Show()
        ' The receivables button opens fContasReceber on the selected operation's customer,
        ' 800001.
        f.btnAReceber.PerformClick()
        Assert.Equal("800001", Lorletia.My.MyProject.Forms.fContasReceber.txtCodigoCliente.Text)
        f.Close()
    End Sub

    <Fact> Public Sub Duplicar_CopiaGravadaComoNovaOperacao()
        ' This sale has no customer and a May 2020 date, so it is the only one in its period.
        Dim vId = NovaOp("VEN", "801", "", "2020-05-05 10:00", 30, "1", "('P801', 2, 10, 20)", "('P802', 1, 10, 10)")
        ' Descriptions are filled so that the copy's Descricao column can be compared with the
        ' original's.
        fx.Exec("Update opinternai Set Descricao = If(CodigoProduto = 'P801', 'Produto Um', 'Produto Dois') Where Id_Referencia = 'OPC-" & vId & "'")
        fx.Exec("Insert into pagamentos (Id_Referencia, TipoPagamento, DescricaoPagamento, Valor) Values ('OPC-" & vId & "', '17', 'PIX', 30)")
        Dim f = Consulta()
        f.dtODataInicio.Value = New Date(2020, 5, 5)
        f.dtODataFinal.Value = New Date(2020, 5, 6)
        f.Preenche_grdOperacoes()
        f.grdOperacoes.CurrentCell = f.grdOperacoes.Rows(0).Cells("cDataOp")
        Lorletia.My.MyProject.Forms.fPrincipal.Show()
        f.Show()
        f.btnDuplicar.PerformClick()
        Dim vTela = Lorletia.My.MyProject.Forms.fOperacoesInt
        Assert.Equal("", vTela.lblIdOp.Text)
        ' ComAviso answers the modal messages raised while saving; afterwards lblIdOp holds the
        ' new Id.
        ComAviso(Sub() vTela.btnGravar.PerformClick())
        Dim vNovo As String = vTela.lblIdOp.Text
        f.Close()
        Lorletia.My.MyProject.Forms.fPrincipal.Hide()
        ' The copy is a sale of today: moved to the original's day, as the other tests count today's sales.
        fx.Exec("Update opinternac Set DataOperacao = '2020-05-05 11:00' Where Id = '" & vNovo & "'")
        Assert.NotEqual("", vNovo)
        Assert.NotEqual(vId, vNovo)
        ' Each row's fields are joined by spaces, in Id order, and formatted under the pt-BR
        ' culture that DBFixture sets, so two lists match only when the lines come in the same
        ' order with equal values.
        Dim Linhas = Function(varSQL As String, varId As String) fx.Db.FillTable(varSQL & " Where Id_Referencia = 'OPC-" & varId & "' Order by Id").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray
        Assert.Equal(Linhas("Select CodigoProduto, Descricao, Quantidade, Subtotal From opinternai", vId), Linhas("Select CodigoProduto, Descricao, Quantidade, Subtotal From opinternai", vNovo))
        ' The payment is copied with its type, description and value, and 30 is formatted as
        ' "30,00".
        Assert.Equal({"17 PIX 30,00"}, Linhas("Select TipoPagamento, DescricaoPagamento, Valor From pagamentos", vNovo))
    End Sub

    <Fact> Public Sub EmitirNFe_GravaODFeDaOperacao()
        Dim vId = NovaOp("VEN", "801", "800002", "2020-04-03 10:00", 20, "1", "('P801', 2, 10, 20)")
        ' Only the sale's single item is updated, so the note covers one line worth 20.
        fx.Exec("Update opinternai Set Descricao = 'Produto Um', CFOP = '5102', CST = '0102', NCM = '61091000', NCMDescricao = 'Camisetas', Unidade = 'UN' Where Id_Referencia = 'OPC-" & vId & "'")
        Dim f As New fConsultaOperacoes
        Dim vMsg As String = ""
        ' vMsg receives the message from Emite_NFe and is shown if the assertion fails.
        Assert.True(f.Emite_NFe(vId, vMsg), vMsg)
        Dim vDFe = fx.Db.FillTable("Select TipoDFe, TotalNotaFiscal From dfec Where Id_Referencia = 'OPC-" & vId & "'")
        Assert.Equal(1, vDFe.Rows.Count)
        Assert.Equal("NFe", vDFe.Rows(0)("TipoDFe"))
        Assert.Equal(20.0, CDbl(vDFe.Rows(0)("TotalNotaFiscal")))
        ' The fiscal tests read the pending DF-e of the day from the same database.
        fx.Exec("Delete From dfec Where Id_Referencia = 'OPC-" & vId & "'")
    End Sub

    <Fact> Public Sub Imprimir_ListaEProdutosEmPDF()
        Dim f = Consulta()
        f.Preenche_grdOperacoes()
        ' Imprime_Lista returns the PDF path; an HTML file of the same name sits next to it and is
        ' read for the content.
        Dim vPDF As String = f.Imprime_Lista(f.grdOperacoes, "PDF3-ConsultaOperacoes.html")
        Assert.True(IO.File.Exists(vPDF))
        Dim vHTML As String = IO.File.ReadAllText(IO.Path.ChangeExtension(vPDF, ".html"))
        Assert.Contains("Cliente Dois", vHTML)
        ' 120,00 is the period total of the three active sales.
        Assert.Contains("120,00", vHTML)
        f.Preenche_grdProdutos()
        vPDF = f.Imprime_Lista(f.grdProdutos, "PDF3-ConsultaProdutos.html")
        Assert.Contains("Produto Dois", IO.File.ReadAllText(IO.Path.ChangeExtension(vPDF, ".html")))
    End Sub

    <Fact> Public Sub Vendas_PorGrupoProdutoVendedorMes()
        Dim f = Consulta()
        f.Preenche_grdGrupos()
        ' There are two groups: G80 with 20 + 40 = 60 and G81 with 10 + 50 = 60.
        Assert.Equal("2 grupo(s) - Total", f.lblQtdGrupos.Text)
        Assert.Equal("120,00", f.lblValorTotalG.Text)
        Assert.Equal("30,00", f.lblTotCustoGrupo.Text)
        f.Preenche_grdProdutos()
        Assert.Equal("P802", f.grdProdutos.Rows(0).Cells("pCodigoProduto").Value)
        ' Both products sold 6 units in the period: P801 2 + 4, P802 1 + 5.
        Assert.Equal(6.0, CDbl(f.grdProdutos.Rows(0).Cells("pQtdProd").Value))
        f.Preenche_grdVendedores()
        ' The grid has two sellers plus a total row, whose code cell is not numeric and whose
        ' total is 120.
        Assert.Equal(3, f.grdVendedores.Rows.Count)
        With f.grdVendedores.Rows(0)
            Assert.Equal("811", .Cells("vCodVendedor").FormattedValue)
            ' Seller 811 sold 70 in two sales, so the ticket is 35 and the share is 70 / 120 × 100
            ' ≈ 58,33.
            Assert.Equal(35.0, CDbl(.Cells("vTicketMedio").Value))
            Assert.Equal(70 / 120 * 100, CDbl(.Cells("vParticipacao").Value), 6)
            ' These values match vOp1's P802 line (1 unit, 10), the only line after the first one
            ' in seller 811's sales.
            Assert.Equal(1.0, CDbl(.Cells("vQtdItensAd").Value))
            Assert.Equal(10.0, CDbl(.Cells("vTotalItensAd").Value))
        End With
        Assert.Equal(120.0, CDbl(f.grdVendedores.Rows(2).Cells("vTotalVendas").Value))
        Assert.False(IsNumeric(f.grdVendedores.Rows(2).Cells("vCodVendedor").FormattedValue))
        f.lblMProduto.Text = "P801 - Produto Um"
        ' The monthly grid follows the product written in lblMProduto.
        f.Preenche_grdProdMes()
        Assert.Equal("2020/03", f.grdProdMes.Rows(0).Cells("mData").Value)
        ' P801 sold 20 + 40 = 60 in March; the cancelled 99 and today's 70 are not included.
        Assert.Equal("60,00", f.lblValorTotalM.Text)
    End Sub

    <Fact> Public Sub ContasReceber_DoVendedor()
        Dim f As New fConsultaReceber
        f.txtVendedor.Text = "802"
        f.Procura_Vendedor()
        Assert.Equal("Vendedor B", f.lblVendedor.Text)
        ' The window from 90 to 31 days back contains the due date 40 days back.
        f.dtVDataInicio.Value = Date.Today.AddDays(-90)
        f.dtVDataFinal.Value = Date.Today.AddDays(-31)
        f.Preenche_grdReceber()
        Assert.Equal(1, f.grdReceber.Rows.Count)
        ' Only DOC-2 (35) is linked to seller 802.
        Assert.Equal("35,00", f.lblValorTotal.Text)
    End Sub

    <Fact> Public Sub MeuDia_CondicionalVencidasEMetas()
        Dim f As New fBodyVendas
        ' vlADOCom is private, so the test connection is set through reflection before
        ' Atualiza_Geral uses it.
        GetType(fBodyVendas).GetField("vlADOCom", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, vgADOComLoc)
        f.Atualiza_Geral()
        ' The conditional 1 and 15,00 come from admin's CON sale. The overdue 1 and 25,00 come
        ' from DOC-1, whose responsible is admin; 802's 35 is not counted.
        Assert.Equal("1", f.lblQtdCondicional.Text)
        Assert.Equal("15,00", f.lblValorCondicional.Text)
        Assert.Equal("1", f.lblQtdReceberVencidas.Text)
        Assert.Equal("25,00", f.lblValorReceberVencidas.Text)
        ' Today's 70 sale by seller 801 is the only sale of the day.
        Assert.Equal("Vendedor A", f.grdVendDiario.Rows(0).Cells("colmVendedor").Value)
        Assert.Equal("70,00", f.grdVendDiario.Rows(0).Cells("colmVendaDiaria").FormattedValue)
    End Sub

    <Fact> Public Sub VendedorExterno_ProcuraGravaLimpaEVendas()
        Dim f As New fVendedorExtCad
        f.txtCodigoCliente.Text = "800011"
        f.Procura_Registro()
        Assert.Equal("Externo Um", f.txtNome.Text)
        ' 800011 was seeded with VendedorExterno '1'.
        Assert.Equal("Vendedor externo", f.LblRetornoIncluindo.Text)
        f.txtCodigoCliente.Text = "899999"
        f.Procura_Registro()
        ' An unknown code clears the name and the Id, so no record stays loaded.
        Assert.Equal("", f.txtNome.Text)
        Assert.Equal("", f.lblID.Text)

        f.Limpa_Tela()
        f.txtNome.Text = "Externo Tres"
        f.cboUF.SelectedItem = "SP"
        ' Limpa_Tela leaves an empty record, so this save inserts a row and writes the new code
        ' into txtCodigoCliente.
        Assert.True(f.Grava_Registro())
        Dim vCodigo As String = f.txtCodigoCliente.Text
        f.txtTelefone.Text = "3333"
        f.chkAtivo.Checked = False
        Assert.Equal("Cadastro inativo", f.chkAtivo.Text)
        ' With that code on screen, the second save updates the same row.
        Assert.True(f.Grava_Registro())
        Dim vRow = fx.Db.FillTable("Select * From clientes Where Codigo = '" & vCodigo & "'").Rows(0)
        Assert.Equal("Externo Tres", vRow("Nome"))
        Assert.Equal("3333", vRow("Telefone"))
        Assert.Equal("SP", vRow("UF"))
        Assert.Equal("0", vRow("Ativo"))
        ' Only the name, UF, phone and active state were set on the form, yet the row is stored
        ' with the external seller flag.
        Assert.Equal("1", vRow("VendedorExterno"))
        fx.Exec("Insert into clientes (Codigo, Nome, Ativo, VendedorExterno) Values ('000083', 'Externo Zero', '0', '1')")
        ' Typing "83" finds the '000083' row, so the lookup matches the code padded with zeros to
        ' six digits.
        f.txtCodigoCliente.Text = "83"
        f.Procura_Registro()
        Assert.Equal("Externo Zero", f.txtNome.Text)
        Assert.False(f.chkAtivo.Checked)

        ' A lookup closed without a choice keeps the record on screen.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Lorletia.My.MyProject.Forms.pGeral.Close()
                           End Sub
        t.Start()
        ' This uses the same reflection and timer as Filtros_VendedorClienteProdutoGrupo_ENenhum:
        ' the lookup closes with no selection.
        f.GetType().GetMethod("btnFindCliente_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
        Assert.Equal("Externo Zero", f.txtNome.Text)

        f.txtCodigoCliente.Text = "800001"
        f.Procura_Registro()
        ' All of customer 800001's operations fall in March 2020, hence a single monthly summary
        ' row.
        Assert.Equal(2, f.grdOperacoes.Rows.Count)
        Assert.Equal(1, f.grdResumoMensal.Rows.Count)
        ' Dinheiro is the payment seeded for vOp1.
        Assert.Equal("Dinheiro", f.grdPagamentos.Rows(0).Cells("DataGridViewTextBoxColumn5").Value)
    End Sub
End Class
