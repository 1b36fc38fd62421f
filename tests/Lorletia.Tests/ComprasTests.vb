Imports System.IO
Imports System.Runtime.CompilerServices

''' <summary>Entrada de compras (fComprasAdd2) pelo XML da NF-e, plano de contas e contas a pagar.</summary>
<Collection("DB")>
Public Class ComprasTests
    ''' <summary>
    ''' Shared database fixture; Prepara resets the rows these tests use at the start of each test
    ''' that needs them.
    ''' </summary>
    Private ReadOnly fx As DBFixture

    Public Sub New(fx As DBFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' CallerFilePath fills varFonte with the path of this source file at build time, so the XML
    ''' samples are read from the data folder beside the source, not from the output folder.
    ''' </summary>
    Private Shared Function Arquivo(varNome As String, <CallerFilePath> Optional varFonte As String = "") As String
        Return Path.Combine(Path.GetDirectoryName(varFonte), "data", varNome)
    End Function

    ''' <summary>
    ''' Returns the first column of the first row of the query; a query returning no rows throws
    ''' instead of giving Nothing.
    ''' </summary>
    Private Function Valor(varSQL As String) As Object
        Return fx.Db.FillTable(varSQL).Rows(0)(0)
    End Function

    ''' <summary>Dados de cada teste: fornecedor Alfa já cadastrado; Beta não. Produtos com margem 50.</summary>
    Private Sub Prepara()
        ' compras and compras_itens are emptied entirely, and the other tables only in the ranges
        ' these tests write (CompraNr- references, T7- documents, the two CNPJs, codes 0700…,
        ' group G07, accounts 2.07, center 07), so each test starts from the same state.
        fx.Exec("Delete from compras; Delete from compras_itens; Delete from contas_rp Where Id_Referencia like 'CompraNr-%' Or NumeroDocumento like 'T7-%';" &
                "Delete from spd_prodforn Where FornecedorCNPJ in ('12.345.678/0001-95', '98.765.432/0001-98'); Delete from produtos_movestoquef Where ID_Referencia like 'CompraNr-%';" &
                "Delete from produtos Where CodigoProduto like '0700%'; Delete from clientes Where CPF in ('12.345.678/0001-95', '98.765.432/0001-98');" &
                "Delete from produtos_grupos Where codigo = 'G07'; Delete from caixa_planocontas Where Codigo like '2.07%'; Delete from centrocusto Where Codigo = '07'")
        ' Alfa is registered under code 070001, with its CNPJ in the CPF column. Beta's CNPJ is
        ' not registered, so importing Beta's NF-e marks the supplier as new.
        fx.Exec("Insert into clientes (Codigo, Nome, CPF, Ativo) values ('070001', 'DISTRIBUIDORA ALFA LTDA', '12.345.678/0001-95', '1')")
        ' The group margin of 100 is used only when chkMargem is checked.
        fx.Exec("Insert into produtos_grupos (codigo, descricao, gmargem) values ('G07', 'Papelaria', 100)")
        ' 070001 has barcode 7891000100103, 10 in stock, cost 20 and margin 50, which are the
        ' numbers behind the stock, cost and price assertions. The borracha item of Alfa's NF-e
        ' (barcode 7891000300305, supplier code A-300) matches no product here, neither by barcode
        ' nor through spd_prodforn.
        fx.Exec("Insert into produtos (CodigoProduto, Descricao, CodigoBarras, TipoItem, grupo, margem, PrecoVenda, MCusto_NotaFiscalGeral, EstQuantidade_000001) values " &
                "('070001', 'Caneta azul cx', '7891000100103', '00', 'G07', 50, 30, 20, 10), ('070002', 'Lapis preto cx', '', '00', 'G07', 50, 8, 5, 0)," &
                "('070003', 'Borracha', '', '00', 'G07', 40, 2, 1, 0), ('070004', 'Caderno 96', '7892000000017', '00', 'G07', 50, 12, 7, 0)," &
                "('070005', 'Mochila', '7892000000024', '00', 'G07', 50, 90, 50, 0)")
        ' Links Alfa's code A-200 to product 070002 for company CNPJ 11.222.333/0001-81; the
        ' second NF-e item is matched through this row.
        fx.Exec("Insert into spd_prodforn (EmpresaCNPJ, FornecedorCNPJ, FornecedorCodigoProduto, EmpresaCodigoProduto) values ('11.222.333/0001-81', '12.345.678/0001-95', 'A-200', '070002')")
        fx.Exec("Insert into caixa_planocontas (Codigo, Descricao, TipoES) values ('2.07.001', 'Compra de mercadorias', 'S'), ('2.07.002', 'Fretes', 'S')")
        fx.Exec("Insert into centrocusto (Codigo, Descricao) values ('07', 'Loja')")
    End Sub

    ''' <summary>
    ''' The form is shown so that its Load event runs and its controls behave as they do on screen.
    ''' </summary>
    Private Function Abre() As fComprasAdd2
        Dim f As New fComprasAdd2
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Raises Click through the protected OnClick by reflection, which works for any Control and
    ''' does not go through PerformClick.
    ''' </summary>
    Private Shared Sub Clica(varControle As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(varControle, {EventArgs.Empty})
    End Sub

    ''' <summary>Um valor digitado numa célula: a grade termina a edição (CellEndEdit).</summary>
    Private Shared Sub Digita(varGrid As DataGridView, varLinha As Integer, varColuna As String, varTexto As String)
        ' The value is put straight into the cell, with no editing control. OnCellEndEdit then
        ' raises CellEndEdit, so the form's handler reformats the value and recomputes the row as
        ' it would after typing.
        varGrid.Rows(varLinha).Cells(varColuna).Value = varTexto
        GetType(DataGridView).GetMethod("OnCellEndEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(varGrid,
            {New DataGridViewCellEventArgs(varGrid.Columns(varColuna).Index, varLinha)})
    End Sub

    Private Shared Function Celula(f As fComprasAdd2, varLinha As Integer, varColuna As String) As String
        ' FormattedValue is the text as displayed, so assertions compare strings in the grid's
        ' format, such as 240,00.
        Return f.grdProdutos.Rows(varLinha).Cells(varColuna).FormattedValue.ToString
    End Function

    <Fact>
    Public Sub MeuXMLSemProgramaQueAbraOEnderecoMantemATela()
        Using f = Abre()
            ' The click tries to open an address; when no program can open it, the form must stay
            ' open rather than close or fail.
            f.btnMeuXML.PerformClick()
            Assert.True(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ImportaXMLCabecalhoFornecedorItensTotaisEParcelas()
        Prepara()
        Using f = Abre()
            ' Importa_XML returns True on success and fills the header, supplier, items, totals
            ' and installments from the NF-e.
            Assert.True(f.Importa_XML(Arquivo("nfe_fornecedor_alfa.xml")))
            Assert.Equal("1234", f.txtNotaFiscal.Text)
            Assert.Equal("35261212345678000195550010000012341000045671", f.lblChaveXml.Text)
            Assert.Equal(New Date(2026, 12, 1), f.dtpEmissao.Value.Date)
            ' 070001 is the client that Prepara registered with Alfa's CNPJ.
            Assert.Equal("070001", f.txtCodigoFornec.Text)
            ' Visible reads False for any control whose tab page is not shown, so the first tab is
            ' selected before LblNovo is checked.
            f.tabAbas.SelectedIndex = 0
            Assert.False(f.LblNovo.Visible)
            ' The three NF-e items become three grid rows, each with its own subtotal, IPI and
            ' ICMS-ST.
            Assert.Equal(3, f.grdProdutos.RowCount)
            Assert.Equal("240,00", Celula(f, 0, "colbSubtotal"))
            Assert.Equal("12,50", Celula(f, 0, "coltValorIPI"))
            Assert.Equal("9,00", Celula(f, 2, "coltValorICMSST"))
            Assert.Equal(Color.DarkGreen, f.grdProdutos.Rows(2).Cells("coltCST_ICMSXml").Style.ForeColor)
            Assert.Equal("430,00", f.lblTotalProdutos.Text)
            ' The final total of 449,00 is above the 430,00 of products because it adds the item
            ' extras, such as the 12,50 of IPI; the three installments, the last of 149,66, are
            ' later saved with a sum of 449.
            Assert.Equal("449,00", f.lblTotalFinal.Text)
            Assert.Equal(3, f.grdVencimentos.RowCount)
            Assert.Equal("05/01/2027", f.grdVencimentos.Rows(0).Cells("colrVencimento").FormattedValue)
            Assert.Equal("149,66", f.grdVencimentos.Rows(2).Cells("colrValor").FormattedValue)

            ' Outro fornecedor, ainda sem cadastro: fica marcado como novo.
            Dim vAviso As String = ComAviso(Sub() Assert.True(f.Importa_XML(Arquivo("nfe_fornecedor_beta.xml"))))
            ' An empty warning means the second import raised no message, even though the supplier
            ' is unknown.
            Assert.Equal("", vAviso)
            f.tabAbas.SelectedIndex = 0
            ' The new import replaces the first one: Beta's data, two items and 474,00 to pay.
            Assert.True(f.LblNovo.Visible)
            Assert.Equal("COMERCIAL BETA S.A.", f.lblFornecedor.Text)
            Assert.Equal("MG", f.lblUF.Text)
            Assert.Equal(2, f.grdProdutos.RowCount)
            Assert.Equal("474,00", f.lblTotalPagar.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ArquivoQueNaoENFeERecusadoComAviso()
        Prepara()
        Using f = Abre()
            Assert.True(f.Importa_XML(Arquivo("nfe_fornecedor_alfa.xml")))
            Dim vResultado As Boolean = True
            ' A file that is not an NF-e returns False with a warning, and the earlier import
            ' stays on screen: three rows and note 1234.
            Dim vAviso As String = ComAviso(Sub() vResultado = f.Importa_XML(Arquivo("nao_nfe.xml")))
            Assert.False(vResultado)
            Assert.Contains("não é uma NF-e", vAviso)
            Assert.Equal(3, f.grdProdutos.RowCount)
            Assert.Equal("1234", f.txtNotaFiscal.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ItensVinculadosPorBarrasCodigoDoFornecedorEDigitacao()
        Prepara()
        Using f = Abre()
            ' The return value is not checked here; the Alfa import itself is asserted in another
            ' test.
            f.Importa_XML(Arquivo("nfe_fornecedor_alfa.xml"))
            Assert.Equal("070001", Celula(f, 0, "colbCodigoProduto"))        ' pelo código de barras
            Assert.Equal("070002", Celula(f, 1, "colbCodigoProduto"))        ' pelo código do fornecedor (spd_prodforn)
            Assert.Equal("Lapis preto cx", Celula(f, 1, "colbDescricaoProd"))
            ' The borracha item matches no product, so it is marked invalid with 0.
            Assert.Equal("0", Celula(f, 2, "colProdutoValido"))             ' sem vínculo
            ' Typed as 70003, the code is padded to six digits, 070003, and the row becomes valid.
            Digita(f.grdProdutos, 2, "colbCodigoProduto", "70003")
            Assert.Equal("070003", Celula(f, 2, "colbCodigoProduto"))
            Assert.Equal("1", Celula(f, 2, "colProdutoValido"))
            ' The stock shown for 070001 is the 10 that Prepara put in EstQuantidade_000001.
            Assert.Equal("10,00", Celula(f, 0, "colbEstoque"))
        End Using
    End Sub

    <Fact>
    Public Sub ProdutoQueFaltaCadastradoPeloCadastroDaCompra()
        Prepara()
        Using f = Abre()
            f.Importa_XML(Arquivo("nfe_fornecedor_alfa.xml"))
            ' The current cell picks the unlinked borracha row as the item to register.
            f.grdProdutos.CurrentCell = f.grdProdutos.Rows(2).Cells("colbDescricao")
            Dim vPreenchido As String = ""
            ' ComAviso's second argument receives the window the click opens. The product form,
            ' already filled from the item, is read, given a cost and a price, saved and closed.
            ComAviso(Sub() Clica(f.btnProdutoAdd),
                     Sub(vJanela As Form)
                         Dim p As fProdutosSCf = vJanela
                         vPreenchido = p.txtDescricao.Text & "|" & p.txtCodigoBarras.Text
                         p.txtCusto.Text = "1,38"
                         p.txtPrecoVenda.Text = "2,50"
                         p.Grava_Registro()
                         p.Close()
                     End Sub)
            ' The description and the barcode come from the NF-e item.
            Assert.Equal("BORRACHA BRANCA|7891000300305", vPreenchido)
            ' The new product's code is written back into the row, which becomes valid, and the
            ' product exists in the table.
            Dim vCodigo As String = Celula(f, 2, "colbCodigoProduto")
            Assert.Equal("1", Celula(f, 2, "colProdutoValido"))
            Assert.Equal("BORRACHA BRANCA", Valor("Select Descricao from produtos Where CodigoProduto = '" & vCodigo & "'").ToString)
        End Using
    End Sub

    <Fact>
    Public Sub SugestaoPeloCustoEMargemDoProdutoOuDoGrupo()
        Prepara()
        Using f = Abre()
            f.Importa_XML(Arquivo("nfe_fornecedor_alfa.xml"))
            ' (240,00 + frete 5,00 + IPI 12,50) / 10 = 25,75; margem 50 -> 38,63
            Assert.Equal("25,75", Celula(f, 0, "colfCustoFinal"))
            ' 25,75 × 1,5 = 38,625, shown rounded to two places as 38,63.
            Assert.Equal("38,63", Celula(f, 0, "colfSugestao"))
            f.chkMargem.Checked = True                                          ' margem do grupo: 100
            ' With the group margin of 100, the suggestion doubles the cost: 25,75 × 2 = 51,50.
            Assert.Equal("51,50", Celula(f, 0, "colfSugestao"))
            ' Quantidade por embalagem editada: custo por unidade dividido pelas 12 de cada caixa.
            Digita(f.grdProdutos, 0, "colbQtdEmb", "12")
            ' 10 boxes of 12 give 120 units, and the cost of 257,50 (240,00 + 5,00 + 12,50) over
            ' 120 units is 2,1458…, shown as 2,15.
            Assert.Equal("120", Celula(f, 0, "colbQtdTotal"))
            Assert.Equal("2,15", Celula(f, 0, "colfCustoFinal"))
            ' Quantidade fracionada (meio quilo) fica como está: o unitário vem do subtotal por 0,5.
            Digita(f.grdProdutos, 2, "colbQuantidade", "0,5")
            Assert.Equal("0,5", Celula(f, 2, "colbQtdTotal"))
            Assert.Equal("120,00", Celula(f, 2, "colbValorUnitario"))
        End Using
    End Sub

    <Fact>
    Public Sub VisoesDasColunasEExclusaoDeItem()
        Prepara()
        Using f = Abre()
            f.Importa_XML(Arquivo("nfe_fornecedor_alfa.xml"))
            ' Each view button shows its own set of columns. The sale-price view shows the
            ' suggestion and hides the XML's NCM; the complete view shows the NCM but still hides
            ' colProdutoValido.
            Clica(f.btnViewPrecoVenda)
            Assert.True(f.grdProdutos.Columns("colfSugestao").Visible)
            Assert.False(f.grdProdutos.Columns("coltNCM_XML").Visible)
            Clica(f.btnViewCompleto)
            Assert.True(f.grdProdutos.Columns("coltNCM_XML").Visible)
            Assert.False(f.grdProdutos.Columns("colProdutoValido").Visible)

            ' The current cell selects the row that btnExcluirItem removes: the second item, with
            ' 120,00 of products.
            f.grdProdutos.CurrentCell = f.grdProdutos.Rows(1).Cells("colbDescricao")
            Clica(f.btnExcluirItem)
            Assert.Equal(2, f.grdProdutos.RowCount)
            ' The totals are recomputed without that row: 430,00 − 120,00 = 310,00 of products,
            ' and 449,00 − 122,50 = 326,50 final.
            Assert.Equal("310,00", f.lblTotalProdutos.Text)
            Assert.Equal("326,50", f.lblTotalFinal.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FreteDespesasESTRateados()
        Prepara()
        Using f = Abre()
            f.Importa_XML(Arquivo("nfe_fornecedor_alfa.xml"))
            ' chkExtras turns on the typed freight and ST expenses, which are spread over the rows
            ' only when btnCalcSTPF is clicked.
            f.chkExtras.Checked = True
            f.txtFrete.Text = "43,00"
            f.txtDespesasST.Text = "6,00"
            Clica(f.btnCalcSTPF)
            Assert.Equal("25,00", Celula(f, 0, "coleFrete"))                  ' (240 + 10) × 43 / 430
            Assert.Equal("6,00", Celula(f, 2, "colteDespesaST"))              ' só a linha com ST
            Assert.Equal("", Celula(f, 0, "colteDespesaST"))
            Assert.Equal("28,25", Celula(f, 0, "colfCustoFinal"))             ' 25,75 + 25,00 / 10
            ' Unchecking removes the spread freight from the rows, so the cost used below goes
            ' back to 25,75 before the rate difference is added.
            f.chkExtras.Checked = False
            Assert.Equal("0,00", Celula(f, 0, "coleFrete"))
            ' Diferencial de alíquota (fornecedor de SP): (18 − 12)% × (240,00 + IPI 12,50); a linha com ST fica fora.
            f.chkDifEstatual.Checked = True
            Assert.Equal("15,15", Celula(f, 0, "coltDifICMS"))
            Assert.Equal("", Celula(f, 2, "coltDifICMS"))
            Assert.Equal("27,27", Celula(f, 0, "colfCustoFinal"))             ' 25,75 + 15,15 / 10
        End Using
    End Sub

    <Fact>
    Public Sub GravaCompraEstoqueCustoPrecoEContasAPagar()
        Prepara()
        Using f = Abre()
            f.Importa_XML(Arquivo("nfe_fornecedor_alfa.xml"))
            ' The borracha row is linked by hand so that every row has a product; without this,
            ' saving is refused, as ItemSemProdutoNaoGrava shows.
            Digita(f.grdProdutos, 2, "colbCodigoProduto", "070003")
            ' The price typed in colfPrecoGravar is the one stored as PrecoVenda, in place of the
            ' 38,63 suggestion.
            Digita(f.grdProdutos, 0, "colfPrecoGravar", "39,90")
            f.txtPlanoContas.Text = "2.07.001"
            f.txtCentroCusto.Text = "07"
            ' After a successful save, varIdCompra holds the new purchase id, which the
            ' CompraNr-<id> references below are built from.
            Assert.True(f.Grava_Registro())
            Dim vId As Long = f.varIdCompra
            Assert.Equal(3L, CLng(Valor("Select count(*) from compras_itens Where IdCompra = " & vId)))
            Assert.Equal(10D, CDec(Valor("Select Quantidade from produtos_movestoquef Where CodigoProduto = '070001' And ID_Referencia = 'CompraNr-" & vId & "'")))
            ' Stock is 10 + 10 bought = 20, and the last cost is the 25,75 computed on import.
            Assert.Equal(20D, CDec(Valor("Select EstQuantidade_000001 from produtos Where CodigoProduto = '070001'")))
            Assert.Equal(25.75D, CDec(Valor("Select UCusto_NotaFiscalGeral from produtos Where CodigoProduto = '070001'")))
            Assert.Equal(22.875D, CDec(Valor("Select MCusto_NotaFiscalGeral from produtos Where CodigoProduto = '070001'")))   ' (10×20 + 10×25,75) / 20
            Assert.Equal(39.9D, CDec(Valor("Select PrecoVenda from produtos Where CodigoProduto = '070001'")))
            ' Three payables, one per installment, carry plan 2.07.001, center 07, supplier 070001
            ' and the purchase reference, and together they sum to the final total of 449,00.
            Assert.Equal(3L, CLng(Valor("Select count(*) from contas_rp Where TipoRP = 'P' And PlanoContas = '2.07.001' And CentroCusto = '07' And CodigoParticipante = '070001' And Id_Referencia = 'CompraNr-" & vId & "'")))
            Assert.Equal(449D, CDec(Valor("Select sum(ValorParcela) from contas_rp Where Id_Referencia = 'CompraNr-" & vId & "'")))
            ' A borracha foi ligada à mão: o vínculo com o código do fornecedor fica gravado.
            Assert.Equal("070003", Valor("Select EmpresaCodigoProduto from spd_prodforn Where FornecedorCodigoProduto = 'A-300'").ToString)

            ' A mesma NF-e não entra duas vezes.
            Dim vAviso As String = ComAviso(Sub() Assert.False(f.Grava_Registro()))
            ' The form still holds the NF-e just saved, so this second save must return False with
            ' a warning.
            Assert.Contains("já foi lançada", vAviso)

            ' Fornecedor novo é cadastrado ao gravar; parcelas geradas pelo botão.
            f.Importa_XML(Arquivo("nfe_fornecedor_beta.xml"))
            ' Four installments generated over 474,00 come to 118,50 each.
            f.txtParcelas.Text = "4"
            Clica(f.btnGerar)
            Assert.Equal(4, f.grdVencimentos.RowCount)
            Assert.Equal("118,50", f.grdVencimentos.Rows(3).Cells("colrValor").FormattedValue)
            f.txtPlanoContas.Text = "2.07.001"
            Assert.True(f.Grava_Registro())
            Dim vCodigo As String = Valor("Select Codigo from clientes Where CPF = '98.765.432/0001-98'").ToString
            ' Saving registers Beta as a client and puts its new code into txtCodigoFornec.
            Assert.Equal(vCodigo, f.txtCodigoFornec.Text)
            Assert.Equal(474D, CDec(Valor("Select sum(ValorParcela) from contas_rp Where CodigoParticipante = '" & vCodigo & "'")))
            ' 070005 started with no stock, so these 4 units all come from Beta's NF-e.
            Assert.Equal(4D, CDec(Valor("Select EstQuantidade_000001 from produtos Where CodigoProduto = '070005'")))
        End Using
    End Sub

    <Fact>
    Public Sub ItemSemProdutoNaoGrava()
        Prepara()
        Using f = Abre()
            f.Importa_XML(Arquivo("nfe_fornecedor_alfa.xml"))
            ' The borracha row is left unlinked, so saving is refused and nothing is written;
            ' compras, emptied by Prepara, stays at zero rows.
            Dim vAviso As String = ComAviso(Sub() Assert.False(f.Grava_Registro()))
            Assert.Contains("sem produto vinculado", vAviso)
            Assert.Equal(0L, CLng(Valor("Select count(*) from compras")))
        End Using
    End Sub

    <Fact>
    Public Sub PlanoDeContasEscolhidoNaPesquisaEContasAPagarListadas()
        Prepara()
        Using f = Abre()
            ' The click opens the plan search window. The filter "Fretes" leaves 2.07.002 as the
            ' first row, and a double-click on it returns that code and its description to the
            ' purchase form.
            ComAviso(Sub() Clica(f.btnFindPC),
                     Sub(vJanela As Form)
                         Dim p As fPlanoContasCons = vJanela
                         p.txtPesquisa.Text = "Fretes"
                         p.grdPlano.CurrentCell = p.grdPlano.Rows(0).Cells(0)
                         GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p.grdPlano, {New DataGridViewCellEventArgs(0, 0)})
                     End Sub)
            Assert.Equal("2.07.002", f.txtPlanoContas.Text)
            Assert.Equal("Fretes", f.lblPlanoContas.Text)
        End Using
        ' Four documents in May 2031 for Alfa: two open payables (100,50 and 20), one receivable,
        ' and one payable with Situacao 01.
        fx.Exec("Insert into contas_rp (TipoRP, Situacao, CodigoParticipante, NumeroDocumento, Vencimento, ValorParcela) values " &
                "('P', '00', '070001', 'T7-1', '2031-05-10', 100.50), ('P', '00', '070001', 'T7-2', '2031-05-20', 20), ('R', '00', '070001', 'T7-3', '2031-05-10', 5)," &
                "('P', '01', '070001', 'T7-4', '2031-05-10', 7)")
        Using c As New fContasPagar
            c.Show()
            c.dtpInicio.Value = New Date(2031, 5, 1)
            c.dtpFim.Value = New Date(2031, 5, 31)
            Clica(c.btnAtualizar)
            ' Only open payables are listed, T7-1 and T7-2, totalling 120,50; the receivable and
            ' the Situacao 01 row are left out.
            Assert.Equal(2, c.grdContas.RowCount)
            Assert.Equal("DISTRIBUIDORA ALFA LTDA", c.grdContas.Rows(0).Cells("colFornecedor").FormattedValue)
            Assert.Equal("Total: 120,50", c.lblTotal.Text)
        End Using
    End Sub

End Class
