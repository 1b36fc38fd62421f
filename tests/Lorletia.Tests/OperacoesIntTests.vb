Imports System.Reflection

''' <summary>Ponto de venda fOperacoesInt (venda, orçamento, pedido, condicional, pré-venda).</summary>
<Collection("DB")>
Public Class OperacoesIntTests
    ''' <summary>
    ''' Fixture of the "DB" collection; Valor and Estoque query through it, and the constructor
    ''' seeds through it.
    ''' </summary>
    Private ReadOnly fx As DBFixture
    ''' <summary>
    ''' Shared across instances: xUnit builds the class once per test, and the flag keeps the seed
    ''' inserts from running again in the same process.
    ''' </summary>
    Private Shared vPreparado As Boolean = False

    Public Sub New(fx As DBFixture)
        Me.fx = fx
        If vPreparado Then Exit Sub
        vPreparado = True
        ' The variable is set before any screen is built, so printer output goes under the temp
        ' folder that Pasta_Impressoras points at.
        Environment.SetEnvironmentVariable("LORLETIA_IMPRESSORAS", IO.Path.Combine(IO.Path.GetTempPath(), "lorletia-impressoras"))
        fx.Exec("Insert into produtos_ncm (codigo, Descricao) values ('84713012', 'Computadores portateis')")
        ' Seed products: 500001 has a reference and a barcode, 500002 is sold by KG, 500003 is
        ' type "05", 500004 is the stock probe, and 500009 is inactive.
        fx.Exec("Insert into produtos (CodigoProduto, Descricao, UReferencia, CodigoBarras, Unidade, TipoItem, NCM_SH, Ativo, PrecoVenda, EstQuantidade_000001, estoquetotal, CSOSN) values " &
                "('500001', 'Caneta azul', 'REF-CAN', '7895000000011', 'UN', '00', '84713012', '1', 10, 100, 100, '0102'), " &
                "('500002', 'Queijo kg', '', '2500002', 'KG', '00', '84713012', '1', 10, 100, 100, '0102'), " &
                "('500003', 'Kit escolar', '', '', 'UN', '05', '84713012', '1', 25, 0, 0, '0102'), " &
                "('500004', 'Caderno', '', '', 'UN', '00', '84713012', '1', 20, 100, 100, '0102'), " &
                "('500009', 'Queijo inativo', '', '2500009', 'KG', '00', '84713012', '0', 10, 100, 100, '0102')")
        ' Promotion price 5 against price 6, with only a start date; the promotion test sets an
        ' end date later.
        fx.Exec("Insert into produtos (CodigoProduto, Descricao, Unidade, TipoItem, NCM_SH, Ativo, PrecoVenda, PrecoPromocao, DataEntradaPromocao, CSOSN) values ('500005', 'Borracha', 'UN', '00', '84713012', '1', 6, 5, '2020-01-01', '0102')")
        ' Kit 500003 is made of 2 x 500001 and 1 x 500004, so selling it adds two lines worth 2 x
        ' 10 + 20 = 40.
        fx.Exec("Insert into subprodutos (CodigoProduto, CodigoComponente, Quantidade) values ('500003', '500001', 2), ('500003', '500004', 1)")
        ' An extra barcode that leads to 500004.
        fx.Exec("Insert into produtos_codbar (CodigoBarras, CodigoProduto) values ('7895000000999', '500004')")
        fx.Exec("Insert into clientes (Codigo, Nome, CPF, Ativo, Telefone, Endereco, Numero, Bairro) values ('000501', 'Maria Souza', '529.982.247-25', '1', '5199990000', 'Rua A', '10', 'Centro')")
        ' Seller "051", found later by typing "51".
        fx.Exec("Insert into usuarios (Codigo, Nome, Ativo, Vendedor) values ('051', 'Joao Vendedor', '1', '1')")
    End Sub

    Private Function Valor(varSQL As String) As Object
        Return fx.Db.FillTable(varSQL).Rows(0)(0)
    End Function

    ''' <summary>
    ''' Reads the EstQuantidade_000001 column, the stock that sales and returns on this screen move.
    ''' </summary>
    Private Function Estoque(varCodigo As String) As Decimal
        Return CDec(Valor("Select EstQuantidade_000001 from produtos where CodigoProduto = '" & varCodigo & "'"))
    End Function

    ''' <summary>
    ''' The screen is shown so that its controls exist and accept PerformClick and focus.
    ''' </summary>
    Private Function Tela() As fOperacoesInt
        Dim f As New fOperacoesInt
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Reaches non-public members by name only, such as Grava_Registro or the grid's OnMouseDown;
    ''' an overloaded name would make GetMethod ambiguous.
    ''' </summary>
    Private Shared Function Chama(f As Object, varMetodo As String, ParamArray varArgs() As Object) As Object
        Return f.GetType.GetMethod(varMetodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, varArgs)
    End Function

    ''' <summary>Digita um texto numa célula da grade como o usuário (dispara CellEndEdit).</summary>
    Private Sub Digita(f As fOperacoesInt, varLinha As Integer, varColuna As String, varTexto As String)
        ' BeginEdit acts on the current cell, so the cell is made current first. BeginEdit(True)
        ' selects the editor text, and setting Text replaces it.
        f.grdProdutos.CurrentCell = f.grdProdutos.Rows(varLinha).Cells(varColuna)
        f.grdProdutos.BeginEdit(True)
        f.grdProdutos.EditingControl.Text = varTexto
        f.grdProdutos.EndEdit()
    End Sub

    ''' <summary>Lança um produto na primeira linha livre pelo código.</summary>
    Private Sub Lanca(f As fOperacoesInt, varCodigo As String, Optional varQtd As String = "")
        ' The quantity is written before the code, so the lookup triggered by the code sees it;
        ' for example "2" with 500004 gives 2 x 20,00 = 40,00.
        Dim vLinha As Integer = f.grdProdutos.Rows.Add()
        If varQtd <> "" Then f.grdProdutos.Rows(vLinha).Cells("colbQuantidade").Value = varQtd
        Digita(f, vLinha, "colbCodigoProduto", varCodigo)
    End Sub

    Private Function Celula(f As fOperacoesInt, varLinha As Integer, varColuna As String) As String
        ' Returns the text as displayed, in grid formatting, for example "1,500" or "30,00".
        Return f.grdProdutos.Rows(varLinha).Cells(varColuna).FormattedValue.ToString
    End Function

    ''' <summary>Pagamento já lançado para o total da tela (sem abrir fPagamentos).</summary>
    Private Sub Paga(f As fOperacoesInt, varCodigo As String, varDescricao As String)
        ' Uses the default fPagamentos instance: clears it, sets its total from the screen and
        ' adds one payment for the whole amount, so saving finds the sale paid.
        Lorletia.My.MyProject.Forms.fPagamentos.Limpa_Pagamentos()
        Lorletia.My.MyProject.Forms.fPagamentos.varTotal = CDbl(f.lblTotalLiquido.Text)
        Lorletia.My.MyProject.Forms.fPagamentos.Adiciona_Pagamento(varCodigo, varDescricao, f.lblTotalLiquido.Text, "")
    End Sub

    ''' <summary>Na janela de pagamentos: 15,00 no cartão pelo TEF e 50,00 em dinheiro, confirmados.</summary>
    Private Shared Sub CartaoEDinheiro(m As Form)
        ' The handler sees every window that opens during the action and acts only on the payment
        ' window.
        Dim p As fPagamentos = TryCast(m, fPagamentos)
        If p Is Nothing Then Exit Sub
        ' Index 1 is taken as card with TEF and index 0 as cash. Paying 65,00 for a 40,00 sale
        ' leaves 25,00 change.
        p.cboForma.SelectedIndex = 1
        p.chkTEF.Checked = True
        p.txtValor.Text = "15,00"
        p.btnAdicionar.PerformClick()
        p.cboForma.SelectedIndex = 0
        p.chkTEF.Checked = False
        p.txtValor.Text = "50,00"
        p.btnAdicionar.PerformClick()
        p.btnConfirmar.PerformClick()
    End Sub

    Private Function Grava(f As fOperacoesInt) As Boolean
        Dim vOk As Boolean
        ' ComAviso runs the call while it handles the alerts. The Object returned by
        ' Grava_Registro is taken as the Boolean result.
        ComAviso(Sub() vOk = Chama(f, "Grava_Registro"))
        Return vOk
    End Function

    <Fact>
    Public Sub AbreTelaEmPreVendaETrocaDeModo()
        ' A new screen starts in Pré-Venda. Switching to Orçamento renames the save button, shows
        ' the printer choice and clears the Pré-Venda toggle.
        Using f = Tela()
            Assert.Equal("Pré-Venda", f.LblOperacao.Text)
            f.btnAOrcamento.PerformClick()
            Assert.Equal("Orçamento", f.btnGravar.Text)
            Assert.True(f.cboImpressora.Visible)
            Assert.False(f.btnAPreVenda.PN_Checked)
        End Using
    End Sub

    <Fact>
    Public Sub CliqueNaGradeAposJanelaModalDaFocoParaDigitar()
        Using f = Tela()
            f.grdProdutos.Focus()
            ' Another window takes the focus (as an alert does) and closes: the grid stays ActiveControl without focus.
            Using vOutra As New Form
                Dim vTexto As New TextBox
                vOutra.Controls.Add(vTexto)
                vOutra.Show()
                vTexto.Focus()
                Application.DoEvents()
            End Using
            Assert.False(f.grdProdutos.Focused)
            ' A left click at (50, 30) on the grid must give it focus back, even though it was
            ' already ActiveControl.
            Chama(f.grdProdutos, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 50, 30, 0))
            Assert.True(f.grdProdutos.Focused)
        End Using
    End Sub

    <Fact>
    Public Sub ProdutoPorCodigoBarrasBalancaReferenciaEKit()
        Using f = Tela()
            Lanca(f, "500001")
            Assert.Equal("Caneta azul", Celula(f, 0, "colbDescricao"))
            Lanca(f, "7895000000999")
            Assert.Equal("Caderno", Celula(f, 1, "colbDescricao"))
            ' The label must resolve to the KG product with quantity 1,500, and it adds 10 x 1,5 =
            ' 15,00 to the total.
            Lanca(f, "2500002015005")
            Assert.Equal("Queijo kg", Celula(f, 2, "colbDescricao"))
            Assert.Equal("1,500", Celula(f, 2, "colbQuantidade"))
            Lanca(f, "REF-CAN")
            Assert.Equal("500001", Celula(f, 3, "colbCodigoProduto"))
            Lanca(f, "500003")
            Assert.Equal("Caneta azul", Celula(f, 4, "colbDescricao"))
            Assert.Equal("2", Celula(f, 4, "colbQuantidade"))
            Assert.Equal("Caderno", Celula(f, 5, "colbDescricao"))
            ' 10 + 20 + 15 + 10 + kit (2 x 10 + 20)
            Assert.Equal("95,00", f.lblTotalLiquido.Text)
            ' A kit typed over a middle line pushes the lines below down instead of overwriting them.
            Digita(f, 1, "colbCodigoProduto", "500003")
            Assert.Equal({"Caneta azul", "Caneta azul", "Caderno", "Queijo kg"}, Enumerable.Range(0, 4).Select(Function(i) Celula(f, i, "colbDescricao")).ToArray)
            ' A promotion ending today still applies; its row's larger bold font fits in its row (Mono draws no text that does not fit).
            fx.Exec("Update produtos set DataFimPromocao = CURDATE() Where CodigoProduto = '500005'")
            Lanca(f, "500005")
            ' The line is found by code, because the kit edits above have shifted the line
            ' numbers.
            Dim vLinha As Integer = f.grdProdutos.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colbCodigoProduto").FormattedValue = "500005").Index
            Assert.Equal("(P) - Borracha", Celula(f, vLinha, "colbDescricao"))
            ' The promotional row must be taller than its bold font plus 3 pixels, otherwise its
            ' text would be dropped.
            Assert.True(f.grdProdutos.Rows(vLinha).Height > f.grdProdutos.Rows(vLinha).Cells("colbDescricao").Style.Font.Height + 3)
        End Using
    End Sub

    <Fact>
    Public Sub CodigoVazioOuDesconhecidoNaoLancaProduto()
        Using f = Tela()
            Lanca(f, "500001")
            ' ComAviso returns the alert text raised during the action, so the message can be
            ' asserted.
            Dim vAviso As String = ComAviso(Sub() Lanca(f, "999999"))
            Assert.Contains("Produto não encontrado", vAviso)
            ' An inactive product is not sold through a scale label either.
            Assert.Contains("Produto não encontrado", ComAviso(Sub() Lanca(f, "2500009015005")))
            ' Clearing the code empties the line, and no description remains anywhere in the grid.
            Digita(f, 0, "colbCodigoProduto", "")
            Assert.DoesNotContain(f.grdProdutos.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells("colbDescricao").FormattedValue <> "")
            Assert.Equal("0,00", f.lblTotalLiquido.Text)
            ' A price typed on a line with no product changes nothing.
            Digita(f, f.grdProdutos.Rows.Add(), "colbValorUnitario", "5")
            Assert.Equal("0,00", f.lblTotalLiquido.Text)
            ' With no products, saving fails.
            Assert.False(Grava(f))
        End Using
    End Sub

    <Fact>
    Public Sub QuantidadePrecoDescontoESubtotal()
        Using f = Tela()
            Lanca(f, "500001")
            ' A double-click on the row header is no cell of the grid.
            Chama(f, "grdProdutos_CellDoubleClick", f.grdProdutos, New DataGridViewCellEventArgs(-1, 0))
            Digita(f, 0, "colbQuantidade", "3")
            ' 3 x 10,00 = 30,00.
            Assert.Equal("30,00", Celula(f, 0, "colbSubtotal"))
            Digita(f, 0, "colbDesconto", "10")
            ' A 10% discount on 30,00 gives 27,00.
            Assert.Equal("27,00", Celula(f, 0, "colbSubtotal"))
            Digita(f, 0, "colbSubtotal", "24,00")
            ' Typing the subtotal works the percentage back out: 24 / 30 = 0,8, which is a 20%
            ' discount.
            Assert.Equal("20,0", Celula(f, 0, "colbDesconto"))
            Digita(f, 0, "colbValorUnitario", "12")
            ' Changing the unit price keeps the 20% discount: 3 x 12 = 36 and 36 x 0,8 = 28,80.
            ' The discount in reais is 36 - 28,80 = 7,20.
            Assert.Equal("28,80", f.lblTotalLiquido.Text)
            Assert.Equal("7,20", f.txtDescontoRS.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExcluiItemComConfirmacao()
        Using f = Tela()
            Lanca(f, "500001")
            Lanca(f, "500004")
            f.grdProdutos.CurrentCell = f.grdProdutos.Rows(0).Cells("colbDescricao")
            ComAviso(Sub() f.btnExcluirProduto.PerformClick())
            Assert.Equal("Caderno", Celula(f, 0, "colbDescricao"))
            Assert.Equal("20,00", f.lblTotalLiquido.Text)
        End Using
    End Sub

    <Fact>
    Public Sub VendedorEClienteEscolhidosClienteDesconhecidoRecusado()
        Using f = Tela()
            f.txtVendedor.Text = "51"
            ' Typing "51" finds seller "051"; items entered after that inherit the header seller.
            Chama(f, "Procura_Vendedor")
            Assert.Equal("Joao Vendedor", f.lblVendedor.Text)
            Lanca(f, "500001")
            Assert.Equal("051", Celula(f, 0, "colbCodVendedor"))
            f.txtCodigoCliente.Text = "501"
            f.Procura_Cliente()
            Assert.Equal("Maria Souza", f.lblCliente.Text)
            Assert.Equal("529.982.247-25", f.txtCPF.Text)
            f.txtCodigoCliente.Text = "777777"
            ' An unknown client clears the name, code and CPF fields rather than keeping the
            ' previous client.
            Assert.Contains("Cliente não encontrado", ComAviso(Sub() f.Procura_Cliente()))
            Assert.Equal("", f.lblCliente.Text)
            Assert.Equal("", f.txtCodigoCliente.Text)
            Assert.Equal("", f.txtCPF.Text)
            ' Condicional sem cliente não é gravado.
            f.btnACondicional.PerformClick()
            Lanca(f, "500001")
            ' Nothing is saved, so no operation id is shown.
            Assert.Contains("Informe o cliente", ComAviso(Sub() Chama(f, "Grava_Registro")))
            Assert.Equal("", f.lblIdOp.Text)
        End Using
    End Sub

    ''' <summary>Na lista de escolha aberta pelo programa, o duplo clique na linha do código.</summary>
    Private Shared Sub EscolheNaLista(varJanela As Form, varCodigo As String)
        ' The choice window is expected to contain exactly one grid and exactly one row with the
        ' code; Single throws otherwise.
        Dim vGrade As DataGridView = varJanela.Controls.OfType(Of DataGridView).Single
        Dim vLinha As DataGridViewRow = vGrade.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(0).FormattedValue.ToString = varCodigo)
        Chama(vGrade, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, vLinha.Index))
    End Sub

    <Fact>
    Public Sub VendedorDoItemEscolhidoComF1EDoCabecalhoComOBotao()
        fx.Exec("Insert into usuarios (Codigo, Nome, Ativo, Vendedor) values ('052', 'Ana Vendedora', '1', '1')")
        Using f = Tela()
            f.btnAVender.PerformClick()
            f.txtVendedor.Text = "51"
            Chama(f, "Procura_Vendedor")
            Lanca(f, "500001")
            Lanca(f, "500004")
            f.grdProdutos.Focus()
            f.grdProdutos.CurrentCell = f.grdProdutos.Rows(0).Cells("colbVendedor")
            ComAviso(Sub() Chama(f.grdProdutos, "OnKeyUp", New KeyEventArgs(Keys.F1)), Sub(j) EscolheNaLista(j, "052"))
            Assert.Equal({"052", "051", "051"}, {Celula(f, 0, "colbCodVendedor"), Celula(f, 1, "colbCodVendedor"), f.txtVendedor.Text})
            Paga(f, "01", "Dinheiro")
            Assert.True(Grava(f))
            ' Items link to their header through Id_Referencia "OPC-" plus the header id; the
            ' saved item keeps the seller chosen for it.
            Assert.Equal("052", Valor("Select CodigoVendedor from opinternai where Id_Referencia = 'OPC-" & f.lblIdOp.Text & "' and CodigoProduto = '500001'"))
        End Using
        ' The header's button sets the header's seller, not the current item's.
        Using f = Tela()
            Lanca(f, "500001")
            f.grdProdutos.CurrentCell = f.grdProdutos.Rows(0).Cells("colbVendedor")
            ' The button takes the focus before the click, with the grid's current cell still on
            ' the seller column.
            f.btnFindVd.Focus()
            ComAviso(Sub() f.btnFindVd.PerformClick(), Sub(j) EscolheNaLista(j, "052"))
            Assert.Equal("052", f.txtVendedor.Text)
            Assert.NotEqual("052", Celula(f, 0, "colbCodVendedor"))
        End Using
    End Sub

    <Fact>
    Public Sub ClienteRapidoComOCPFDigitadoNaoODoClienteCarregado()
        ' Clicks the add-client button, then types the name into the first TextBox of the window
        ' that opens and confirms with OK.
        Dim Novo = Sub(f As fOperacoesInt, varNome As String) ComAviso(Sub() f.btnAddCliente.PerformClick(), Sub(j)
                                                                                                                 j.Controls.OfType(Of TextBox).First.Text = varNome
                                                                                                                 j.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                                                                                             End Sub)
        Using f = Tela()
            f.txtCodigoCliente.Text = "501"
            f.Procura_Cliente()
            Novo(f, "Carla Nova")
            Assert.Equal("Carla Nova", f.lblCliente.Text)
            ' Creating a client after another one is loaded must not copy the loaded client's CPF.
            Assert.Equal("", Valor("Select IfNull(CPF, '') from clientes where Nome = 'Carla Nova'"))
            f.txtCPF.Text = "111.444.777-35"
            Novo(f, "Bruno Novo")
            ' A CPF typed on the screen is stored with the new client.
            Assert.Equal("111.444.777-35", Valor("Select CPF from clientes where Nome = 'Bruno Novo'"))
        End Using
    End Sub

    <Fact>
    Public Sub GravaCadaTipoDeOperacao()
        Dim vEstoque As Decimal = Estoque("500004")
        ' Each pair is the button that picks the mode and the CodigoTipoOp expected in opinternac.
        For Each vTipo In {New String() {"btnAVender", "VEN"}, New String() {"btnAOrcamento", "ORC"}, New String() {"btnACondicional", "CON"},
                           New String() {"btnAPedido", "PED"}, New String() {"btnAPreVenda", "PRE"}}
            Using f = Tela()
                CType(f.Controls.Find(vTipo(0), True)(0), Button).PerformClick()
                f.txtCodigoCliente.Text = "000501"
                f.Procura_Cliente()
                Lanca(f, "500004", "2")
                ' Only a sale needs a payment before saving.
                If vTipo(1) = "VEN" Then Paga(f, "01", "Dinheiro")
                Assert.True(Grava(f), vTipo(1))
                Assert.True(f.LblGravado.Visible)
                Assert.False(f.btnGravar.Enabled)
                Dim vId As String = f.lblIdOp.Text
                Assert.Equal(vTipo(1), Valor("Select CodigoTipoOp from opinternac where Id = " & vId))
                ' 2 x 20,00 = 40,00 for every type.
                Assert.Equal(40D, CDec(Valor("Select TotalLiquido from opinternac where Id = " & vId)))
                Assert.Equal(2D, CDec(Valor("Select Quantidade from opinternai where Id_Referencia = 'OPC-" & vId & "'")))
                If vTipo(1) = "VEN" Then
                    ' Only a sale writes a payment and a cash-register entry for the full 40,00.
                    Assert.Equal(40D, CDec(Valor("Select Valor from pagamentos where Id_Referencia = 'OPC-" & vId & "'")))
                    Assert.Equal(40D, CDec(Valor("Select Valor from caixa_demonstrativo where Id_Referencia = 'OPC-" & vId & "'")))
                End If
            End Using
        Next
        ' Venda e condicional tiram do estoque; os demais não.
        Assert.Equal(vEstoque - 4, Estoque("500004"))
        ' Only the sale and the conditional take 2 each, so stock drops by 4. estoquetotal minus
        ' the other stock columns must still equal this column.
        Assert.Equal(Estoque("500004"), CDec(Valor("Select estoquetotal - EstQuantidade_000002 - EstQuantidade_000003 from produtos where CodigoProduto = '500004'")))
    End Sub

    ''' <summary>
    ''' Saves one operation for the seeded client and returns its id. A payment code is given only
    ''' when the type needs one.
    ''' </summary>
    Private Function GravaOperacao(varBotao As String, varCodigo As String, varQtd As String, Optional varPagamento As String = "") As String
        Using f = Tela()
            CType(f.Controls.Find(varBotao, True)(0), Button).PerformClick()
            f.txtCodigoCliente.Text = "000501"
            f.Procura_Cliente()
            Lanca(f, varCodigo, varQtd)
            If varPagamento <> "" Then Paga(f, varPagamento, "Pagamento")
            Assert.True(Grava(f))
            Return f.lblIdOp.Text
        End Using
    End Function

    <Fact>
    Public Sub CarregaOperacaoGravadaEOrcamentoVencido()
        Dim vId As String = GravaOperacao("btnAOrcamento", "500001", "4")
        ' Moving the date back makes the quote count as expired when it is loaded.
        fx.Exec("Update opinternac set DataOperacao = '2020-01-01' where Id = " & vId)
        ' Items written without the gross subtotal (only the net Subtotal) still show their gross.
        fx.Exec("Update opinternai set SubTotalOrig = Null where Id_Referencia = 'OPC-" & vId & "'")
        ' A loaded operation shows the product code read-only and offers btnAtualizar; its total
        ' is 4 x 10,00 = 40,00.
        Using f = Tela()
            f.lblIdOp.Text = vId
            f.Procura_Operacao()
            Assert.Equal("Orçamento", f.LblOperacao.Text)
            Assert.Equal("Maria Souza", f.lblCliente.Text)
            Assert.Equal("Caneta azul", Celula(f, 0, "colbDescricao"))
            Assert.Equal("40,00", f.lblTotalLiquido.Text)
            Assert.Equal("40,00", f.lblSubTotal.Text)
            Assert.True(f.grdProdutos.Columns("colbCodigoProduto").ReadOnly)
            Assert.True(f.btnAtualizar.Visible)
            Assert.True(f.LblVencido.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub FaturaCondicionalComDevolucao()
        Dim vEstoque As Decimal = Estoque("500001")
        Dim vId As String
        Using f = Tela()
            f.btnACondicional.PerformClick()
            f.txtCodigoCliente.Text = "000501"
            f.Procura_Cliente()
            ' Saving a conditional already takes the 5 units from stock.
            Lanca(f, "500001", "5")
            Assert.True(Grava(f))
            vId = f.lblIdOp.Text
            Assert.Equal(vEstoque - 5, Estoque("500001"))
            ' The returns are typed on the screen just saved.
            Assert.True(f.btnFaturar.Visible)
            ' Typing 2 returned leaves 5 - 2 = 3 in colbRetorno, the quantity that goes on to the
            ' sale.
            Digita(f, 0, "colDigRetorno", "2")
            Assert.Equal("3", Celula(f, 0, "colbRetorno"))
            ' Invoicing turns the screen into a sale linked to the conditional through
            ' lblIDCondicional, for 3 x 10,00 = 30,00.
            ComAviso(Sub() f.btnFaturar.PerformClick())
            Assert.Equal("Venda", f.LblOperacao.Text)
            Assert.Equal(vId, f.lblIDCondicional.Text)
            Assert.Equal("3", Celula(f, 0, "colbQuantidade"))
            Assert.Equal("30,00", f.lblTotalLiquido.Text)
            Paga(f, "01", "Dinheiro")
            ComAviso(Sub() f.btnGravar.PerformClick())
            Assert.NotEqual(vId, f.lblIdOp.Text)
        End Using
        ' The conditional is closed with Situacao "0", and the 2 units returned are recorded in
        ' RetornoGravado.
        Assert.Equal("0", Valor("Select Situacao from opinternac where Id = " & vId))
        Assert.Equal(2D, CDec(Valor("Select RetornoGravado from opinternai where Id_Referencia = 'OPC-" & vId & "'")))
        ' Saem 5, voltam 5 com o estorno do condicional e saem 3 com a venda.
        Assert.Equal(vEstoque - 3, Estoque("500001"))
    End Sub

    <Fact>
    Public Sub EntregaPedidoViraVenda()
        Dim vEstoque As Decimal = Estoque("500004")
        Dim vId As String = GravaOperacao("btnAPedido", "500004", "1")
        ' An order does not move stock when it is saved.
        Assert.Equal(vEstoque, Estoque("500004"))
        Using f = Tela()
            f.lblIdOp.Text = vId
            f.Procura_Operacao()
            Assert.True(f.btnEntregar.Visible)
            Paga(f, "17", "PIX")
            ' Delivery turns the same operation id into a sale, takes the unit from stock and
            ' records the payment typed before the click.
            ComAviso(Sub() f.btnEntregar.PerformClick())
            Assert.Equal("Venda", f.LblOperacao.Text)
        End Using
        Assert.Equal("VEN", Valor("Select CodigoTipoOp from opinternac where Id = " & vId))
        Assert.Equal(vEstoque - 1, Estoque("500004"))
        Assert.Equal("17", Valor("Select TipoPagamento from pagamentos where Id_Referencia = 'OPC-" & vId & "'"))
    End Sub

    <Fact>
    Public Sub EstornaVendaDevolveEstoqueERemoveReceber()
        Dim vEstoque As Decimal = Estoque("500001")
        ' Paid with code "05", which creates a receivable installment of 2 x 10,00 = 20,00.
        Dim vId As String = GravaOperacao("btnAVender", "500001", "2", "05")
        Assert.Equal(20D, CDec(Valor("Select ValorParcela from contas_rp where Id_Referencia = 'OPC-" & vId & "'")))
        Using f = Tela()
            ' The total of a smaller sale paid before does not cut the loaded payments.
            Lorletia.My.MyProject.Forms.fPagamentos.varTotal = 5
            f.lblIdOp.Text = vId
            f.Procura_Operacao()
            Assert.Equal("Pagamento 20,00", f.lblFormaPgto.Text)
            ' Reversing the sale returns the screen to Pré-Venda, marks the header Situacao "0",
            ' deletes the receivable and puts the 2 units back.
            ComAviso(Sub() f.btnEstorno.PerformClick())
            Assert.Equal("Pré-Venda", f.LblOperacao.Text)
            Assert.Equal("", f.lblIdOp.Text)
        End Using
        Assert.Equal("0", Valor("Select Situacao from opinternac where Id = " & vId))
        Assert.Equal(0L, CLng(Valor("Select count(*) from contas_rp where Id_Referencia = 'OPC-" & vId & "'")))
        Assert.Equal(vEstoque, Estoque("500001"))
    End Sub

    <Fact>
    Public Sub ImprimeOrcamentoEmPDFEPreVendaNaImpressora()
        ' The default 48 printer is set for this terminal, and its folder is emptied, so
        ' Assert.Single counts only what this test prints.
        Config_VeltaTia2("ImpressoraPadrao-48", "Bobina01", True, True)
        Dim vPasta As String = IO.Path.Combine(VeltaTia.Veltatia_PDF_Form.Pasta_Impressoras(), "Bobina01")
        If IO.Directory.Exists(vPasta) Then IO.Directory.Delete(vPasta, True)
        Using f = Tela()
            f.btnAOrcamento.PerformClick()
            ' On A4, a quote goes to a PDF under App_Path()\PDF. The newest match is taken because
            ' earlier runs leave older files there.
            f.cboImpressora.SelectedItem = "A4"
            Lanca(f, "500001", "2,5")
            ComAviso(Sub() f.btnImprimir.PerformClick())
            Assert.Equal("Impressão finalizada.", f.lblStatus.Text)
            Dim vPDF As String = IO.Directory.GetFiles(IO.Path.Combine(App_Path(), "PDF"), "PDF3-Orcamento-A4-*.pdf").OrderBy(Function(a) IO.File.GetLastWriteTime(a)).Last
            Assert.StartsWith("%PDF", IO.File.ReadAllText(vPDF).Substring(0, 4))
            Assert.Contains("Caneta azul", IO.File.ReadAllText(IO.Path.ChangeExtension(vPDF, ".html")))
            ' The HTML beside the PDF shows the fractional quantity as typed, "2,5".
            Assert.Contains("Peças: 2,5", IO.File.ReadAllText(IO.Path.ChangeExtension(vPDF, ".html")))

            f.btnAPreVenda.PerformClick()
            Lanca(f, "500004")
            ComAviso(Sub() f.btnImprimir.PerformClick())
            ' The PDF icon prints quotes only: elsewhere it has no template and makes nothing.
            f.picIcon.PerformClick()
        End Using
        ' Only the Pré-Venda print reaches the 48 printer folder; the A4 quote went to the PDF
        ' folder instead.
        Assert.Single(IO.Directory.GetFiles(vPasta, "*PDF3-PreVenda-48*.pdf"))
    End Sub

    Private Function Planilhas() As Integer
        Dim vPasta As String = IO.Path.Combine(App_Path(), "XLSX")
        ' Counts the OI-*.xlsx files, or 0 while the folder does not exist, so the export is
        ' checked by the count growing by one.
        Return If(IO.Directory.Exists(vPasta), IO.Directory.GetFiles(vPasta, "OI-*.xlsx").Length, 0)
    End Function

    <Fact>
    Public Sub ExportaGradeParaExcel()
        Using f = Tela()
            Lanca(f, "500001")
            Dim vAntes As Integer = Planilhas()
            ' Without a program to open it (xdg-open) the sheet is made all the same, with no error.
            Assert.DoesNotContain("Erro ao gerar planilha", ComAviso(Sub() f.btnAExcel.PerformClick()))
            Assert.Equal(vAntes + 1, Planilhas())
        End Using
    End Sub

    <Fact>
    Public Sub DescontoAcimaDoMaximoPedeAutorizacao()
        Using f = Tela()
            Lanca(f, "500001")
            Digita(f, 0, "colbDesconto", "15")
            ' A 15% item discount is above the allowed maximum, so saving is refused.
            Assert.Contains("Desconto acima do máximo", ComAviso(Sub() Chama(f, "Grava_Registro")))
            Assert.Equal("", f.lblIdOp.Text)
            ' Ticking the box asks for a login; the handler enters an administrator in
            ' fUsuarioLogon, and the box stays ticked as authorised.
            ComAviso(Sub() f.chkDesconto.Checked = True,
                     Sub(m)
                         If TypeOf m Is fUsuarioLogon Then
                             CType(m, fUsuarioLogon).txtUsuario.Text = "admin"
                             CType(m, fUsuarioLogon).txtSenha.Text = "admin"
                         End If
                     End Sub)
            Assert.True(f.chkDesconto.Checked)
            Assert.Equal("Desconto autorizado", f.chkDesconto.Text)
            Assert.True(Grava(f))
            ' The next operation starts without the authorisation, and says so.
            f.btnDesfazer.PerformClick()
            Assert.False(f.chkDesconto.Checked)
            Assert.Equal("Desconto superior", f.chkDesconto.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ContasDoClienteSegundaTelaECheckOut()
        ' A sale paid with "05" leaves a receivable, which the client's accounts screen lists with
        ' Documento "OPC-" plus the id.
        Dim vId As String = GravaOperacao("btnAVender", "500004", "1", "05")
        Using f = Tela()
            f.txtCodigoCliente.Text = "000501"
            f.Procura_Cliente()
            f.btnContas.PerformClick()
            Assert.Equal("Maria Souza", Lorletia.My.MyProject.Forms.fContasReceber.lblCliente.Text)
            Assert.Contains(Lorletia.My.MyProject.Forms.fContasReceber.grdContas.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells("Documento").FormattedValue = "OPC-" & vId)

            f.btnFlutuar.PerformClick()
            ' The second screen is kept in the private field varNovaTela, read by reflection. It
            ' is numbered "02" and cannot open another.
            Dim vSegunda As fOperacoesInt = f.GetType.GetField("varNovaTela", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
            Assert.Equal("02", vSegunda.lblTela.Text)
            Assert.False(vSegunda.btnFlutuar.Visible)

            Lanca(f, "500001")
            ' btnMax switches to checkout mode and stores "1" in the terminal's Venda-CheckOut
            ' setting; the panel shows the single item's 10,00.
            f.btnMax.PerformClick()
            Assert.Equal("1", Config_VeltaTia2("Venda-CheckOut", "0", True))
            Assert.True(f.pnlSubtotal.Visible)
            Assert.Equal("10,00", f.lblTotalCheckOut.Text)
            ' The setting goes back to "0" so other tests open in normal mode. The second screen
            ' is closed by hand because the first one's Using does not close it.
            Config_VeltaTia2("Venda-CheckOut", "0", True, True)
            vSegunda.Close()
        End Using
    End Sub

    <Fact>
    Public Sub VendaPagaEmCartaoTEFEDinheiroComTroco()
        Dim vId As String
        Using f = Tela()
            f.btnAVender.PerformClick()
            Lanca(f, "500004", "2")
            ' Saving a sale with nothing paid opens the payment window, which CartaoEDinheiro
            ' fills with 15,00 on card and 50,00 in cash.
            ComAviso(Sub() f.btnGravar.PerformClick(), AddressOf CartaoEDinheiro)
            Assert.Equal("25,00", Lorletia.My.MyProject.Forms.fPagamentos.lblTroco.Text)
            vId = f.lblIdOp.Text
            Assert.Contains("Cartão de Crédito 15,00", f.lblFormaPgto.Text)
        End Using
        Assert.Equal(40D, CDec(Valor("Select Sum(Valor) from pagamentos where Id_Referencia = 'OPC-" & vId & "'")))
        ' Cash is stored net of change: 50,00 - 25,00 = 25,00, and with the 15,00 card the
        ' payments add up to the 40,00 sale.
        Assert.Equal(25D, CDec(Valor("Select Valor from pagamentos where TipoPagamento = '01' and Id_Referencia = 'OPC-" & vId & "'")))
    End Sub

    <Fact>
    Public Sub NFCeDaVendaAutorizadaGravadaEImpressa()
        ' The company's data as the user keeps it in the settings, loaded as at the start.
        For Each vDado In {"CNPJ=11.222.333/0001-81", "Nome=Loja Teste Ltda", "CRT=1", "UF=RS", "CodigoMunicipio=4314902", "End_Rua=Rua B", "End_Numero=20"}
            ' Each "field=value" pair is written as the global setting "Empresa.<field>";
            ' Carrega_Empresa then loads them into vgEmpresaDados.
            Config_VeltaTia2("Empresa." & vDado.Split("="c)(0), vDado.Split("="c)(1), False, True)
        Next
        Carrega_Empresa()
        Dim vImpressora As String = IO.Path.Combine(VeltaTia.Veltatia_PDF_Form.Pasta_Impressoras(), "Padrao")
        ' The files already in the default printer folder are counted so that exactly one new
        ' print can be checked at the end.
        Dim vImpressos As Integer = If(IO.Directory.Exists(vImpressora), IO.Directory.GetFiles(vImpressora).Length, 0)
        ' One second of slack so the PDF's write time is not missed through timestamp rounding.
        Dim vInicio As Date = Now.AddSeconds(-1)
        Dim vAviso As String
        Using f = Tela()
            f.btnAVender.PerformClick()
            Assert.Equal("NFC-e", f.btnImprimir.Text)
            Lanca(f, "500004", "2")
            Lanca(f, "500001")
            ' 2 x 20,00 = 40,00 plus 10,00 less 10% = 9,00 gives 49,00. Paying 15,00 + 50,00 =
            ' 65,00 leaves 16,00 change.
            Digita(f, 1, "colbDesconto", "10")
            vAviso = ComAviso(Sub() f.btnImprimir.PerformClick(), AddressOf CartaoEDinheiro)
        End Using
        Assert.Contains("Autorizado.", vAviso)
        Dim r As DataRow = fx.Db.FillTable("Select * from dfec where TipoDFe = 'NFCe' order by Id desc limit 1").Rows(0)
        Assert.Equal("AU", r("Situacao").ToString)
        Assert.Equal("100", r("CodigoRetornoSEFAZ").ToString)
        Assert.Matches("^\d{44}$", r("ChaveDFe").ToString)
        ' The cash payment of the sale records the NFC-e as its origin, "NFCe-" plus the document
        ' number.
        Assert.Equal("NFCe-" & r("NumeroDFe").ToString, Valor("Select DocumentoOrigem from pagamentos where TipoPagamento = '01' and Id_Referencia = '" & r("Id_Referencia").ToString & "'"))
        Dim vItens = fx.Db.FillTable("Select CodigoProduto, Quantidade, Subtotal, CFOP, NCM, CST from dfei where Id_Referencia = 'DFE-" & r("Id").ToString & "' order by Item").Rows
        Assert.Equal({"500004 2 40 5102 84713012 0102", "500001 1 9 5102 84713012 0102"},
                     vItens.Cast(Of DataRow).Select(Function(i) String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1:0.###} {2:0.##} {3} {4} {5}", i.ItemArray)).ToArray)
        ' The authorised XML: total with the discount, the two payments and the change.
        Dim vXML = XDocument.Parse(IO.File.ReadAllText(r("PathXML").ToString)).Descendants
        Dim Campo = Function(varNome As String) vXML.Where(Function(x) x.Name.LocalName = varNome).Select(Function(x) x.Value).ToArray
        Assert.Equal({"49.00"}, Campo("vNF"))
        ' One vDesc per item (0.00 and 1.00) and one in the total (1.00).
        Assert.Equal({"0.00", "1.00", "1.00"}, Campo("vDesc"))
        Assert.Equal({"03", "01"}, Campo("tPag"))
        Assert.Equal({"15.00", "50.00"}, Campo("vPag"))
        Assert.Equal({"16.00"}, Campo("vTroco"))
        Assert.Equal(r("ChaveDFe").ToString, Campo("chNFe")(0))
        ' The DANFE PDF written beside it and sent to the default printer.
        Dim vPDF As String = IO.Path.ChangeExtension(r("PathXML").ToString, ".pdf")
        Assert.True(IO.File.GetLastWriteTime(vPDF) >= vInicio)
        ' Reads the PDF as Latin-1, one character per byte, so the text operators can be matched
        ' with regular expressions.
        Dim vTexto As String = IO.File.ReadAllText(vPDF, Text.Encoding.GetEncoding(28591))
        Assert.Matches("\(Valor a Pagar R\$\) Tj[^(]+\(49,00\) Tj", vTexto)
        ' The DANFE prints the key as 11 groups of 4 digits separated by spaces; Mid takes the
        ' characters at 1, 5, 9 and so on.
        Assert.Contains("(" & String.Join(" ", Enumerable.Range(0, 11).Select(Function(i) Mid(r("ChaveDFe").ToString, i * 4 + 1, 4))) & ") Tj", vTexto)
        Assert.Equal(vImpressos + 1, IO.Directory.GetFiles(vImpressora).Length)
    End Sub

    <Fact>
    Public Sub TEFAdministrativoImprimeComprovante()
        Config_VeltaTia2("ImpressoraPadrao-48", "BobinaTEF", True, True)
        Dim vPasta As String = IO.Path.Combine(VeltaTia.Veltatia_PDF_Form.Pasta_Impressoras(), "BobinaTEF")
        ' The folder is emptied so that Assert.Single sees only the receipt printed by this test.
        If IO.Directory.Exists(vPasta) Then IO.Directory.Delete(vPasta, True)
        Using f = Tela()
            ComAviso(Sub() f.btnTEFAdmin.PerformClick())
        End Using
        Assert.Single(IO.Directory.GetFiles(vPasta, "*.pdf"))
    End Sub

End Class
