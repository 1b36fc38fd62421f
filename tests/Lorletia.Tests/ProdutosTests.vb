''' <summary>Cadastro de produtos (fProdutosCad, fProdutosSCf), consulta (fConsultaProdutos) e faltas.</summary>
<Collection("DB")>
Public Class ProdutosTests
    ''' <summary>
    ''' Shared fixture from the "DB" collection, which xUnit passes to the constructor; every test
    ''' reads and writes through its Db and Exec, so rows left by one test stay visible to later
    ''' tests in the collection.
    ''' </summary>
    Private ReadOnly fx As DBFixture

    Public Sub New(fx As DBFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row of the query's result. An empty result throws on
    ''' Rows(0) instead of returning Nothing, so callers must query rows they know exist.
    ''' </summary>
    Private Function Valor(varSQL As String) As Object
        Return fx.Db.FillTable(varSQL).Rows(0)(0)
    End Function

    ''' <summary>
    ''' Builds a product form in the state the tests need: ConectaBanco is called before
    ''' Active_Load, and no window is shown. Callers own the form and must dispose it.
    ''' </summary>
    Private Function NovoCadastro() As fProdutosCad
        Dim f As New fProdutosCad
        f.ConectaBanco()
        f.Active_Load()
        Return f
    End Function

    ''' <summary>Grava um produto novo pelo formulário e devolve o código dado a ele.</summary>
    Private Function NovoProduto(varDescricao As String, varCodigoBarras As String, varCusto As String, varPreco As String) As String
        ' The form is disposed as soon as the record is saved. Only the code shown in lblID after
        ' Grava_Registro is kept, and the test fails here if saving is refused.
        Using f = NovoCadastro()
            f.txtDescricao.Text = varDescricao
            f.txtCodigoBarras.Text = varCodigoBarras
            f.txtCusto.Text = varCusto
            f.txtPrecoVenda.Text = varPreco
            Assert.True(f.Grava_Registro())
            Return f.lblID.Text
        End Using
    End Function

    ''' <summary>Carrega o produto num formulário novo (como btnFind depois da consulta).</summary>
    Private Function Abre(varCodigo As String) As fProdutosCad
        ' Loads by code as the screen does after a search. The assert makes sure the lookup found
        ' the record before the test goes on, and the caller disposes the returned form.
        Dim f = NovoCadastro()
        f.txtCodigoProduto.Text = varCodigo
        f.Procura_Registro()
        Assert.Equal(varCodigo, f.lblID.Text)
        Return f
    End Function

    ''' <summary>Digita um valor numa célula da grade como o usuário (dispara CellEndEdit).</summary>
    Private Sub Digita(varGrid As DataGridView, varLinha As Integer, varColuna As String, varTexto As String)
        ' The row and column are made current before editing, because BeginEdit and EndEdit act
        ' only on the current cell.
        varGrid.CurrentCell = varGrid.Rows(varLinha).Cells(varColuna)
        varGrid.BeginEdit(True)
        varGrid.EditingControl.Text = varTexto
        ' Marking the cell dirty makes EndEdit commit the text that was written straight into the
        ' editing control, so the form's end-edit handling sees the typed value.
        varGrid.NotifyCurrentCellDirty(True)
        varGrid.EndEdit()
    End Sub

    <Fact>
    Public Sub CadastroNovoGravadoComMovimentoELido()
        Dim vCodigo As String = NovoProduto("Parafuso sextavado", "7891000100011", "10,00", "")
        ' Generated product codes are expected to be six characters long. Later tests build
        ' barcodes and scale lines from that width.
        Assert.Equal(6, vCodigo.Length)
        Using f = Abre(vCodigo)
            Assert.Equal("Parafuso sextavado", f.txtDescricao.Text)
            Assert.Equal("7891000100011", f.txtCodigoBarras.Text)
            Assert.Equal("10,00", f.txtCusto.Text)
            Assert.True(f.chkAtivo.Checked)
        End Using
        ' Creating the product must also write a stock movement whose history is "Cadastro".
        Assert.Equal("Cadastro", Valor("Select CodigoHistorico from produtos_movestoquef where CodigoProduto = '" & vCodigo & "'"))
        ' The barcode lookup must find the new product's code.
        Assert.Equal(vCodigo, cEstoque.Produto_FindCB(fx.Db, "7891000100011"))
    End Sub

    <Fact>
    Public Sub DescricaoVaziaECodigoBarrasRepetidoRecusados()
        NovoProduto("Arruela lisa", "7891000100028", "1,00", "2,00")
        ' The count is taken after the valid product exists, so any row written by either refused
        ' attempt below would change it.
        Dim vTotal As Long = Valor("Select count(*) from produtos")
        Using f = NovoCadastro()
            f.txtDescricao.Text = "  "
            Dim vOk As Boolean = True
            ' The description holds only spaces, so it counts as empty. The text returned by
            ' ComAviso must carry the warning, and Grava_Registro must return False.
            Assert.Contains("Informe a descrição", ComAviso(Sub() vOk = f.Grava_Registro()))
            Assert.False(vOk)

            f.txtDescricao.Text = "Arruela pressão"
            f.txtCodigoBarras.Text = "7891000100028"
            ' "7891000100028" already belongs to "Arruela lisa", which was saved above, so this
            ' save is refused.
            Assert.Contains("já usado por outro produto", ComAviso(Sub() vOk = f.Grava_Registro()))
            Assert.False(vOk)
            ' A refused duplicate barcode also empties the barcode field.
            Assert.Equal("", f.txtCodigoBarras.Text)
        End Using
        Assert.Equal(vTotal, Valor("Select count(*) from produtos"))
    End Sub

    <Fact>
    Public Sub PrecoAlteradoPassaPeloHistorico()
        Dim vCodigo As String = NovoProduto("Porca M8", "", "4,00", "6,00")
        Using f = Abre(vCodigo)
            f.txtPrecoVenda.Text = "7,50"
            Assert.True(f.Grava_Registro())
        End Using
        ' Changing the price from 6,00 to 7,50 must add one produtos_precos row holding both
        ' values, and must copy the old price into PrecoVendaAnterior.
        Dim r As DataRow = fx.Db.FillTable("Select * from produtos_precos where CodigoProduto = '" & vCodigo & "'").Rows(0)
        Assert.Equal(6D, CDec(r("PrecoAnterior")))
        Assert.Equal(7.5D, CDec(r("PrecoVenda")))
        Assert.Equal(6D, CDec(Valor("Select PrecoVendaAnterior from produtos where CodigoProduto = '" & vCodigo & "'")))
    End Sub

    <Fact>
    Public Sub PrecoEMargemCoerentes()
        Using f = NovoCadastro()
            f.txtCusto.Text = "10,00"
            f.txtMargem.Text = "50"
            ' With False, the price is worked out from cost and margin: 10,00 plus 50% gives
            ' 15,00.
            f.Calcula_PrecoMargem(False)
            Assert.Equal("15,00", f.txtPrecoVenda.Text)
            f.txtPrecoVenda.Text = "12,00"
            ' With True, the margin is worked out from the price instead: 12,00 over a cost of
            ' 10,00 is (12 − 10) / 10 = 20%.
            f.Calcula_PrecoMargem(True)
            Assert.Equal("20,00", f.txtMargem.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MarcaGrupoIncluidosENCMConferido()
        ' Two NCM rows are inserted. One has no end date, and the other ended in 2020, so its
        ' lookup must report it as out of date.
        fx.Exec("Insert into produtos_ncm (codigo, Descricao, VigenciaFim) values ('73181500', 'Parafusos', null), ('73181600', 'Porcas', '2020-12-31')")
        Using f = NovoCadastro()
            ' Adiciona_Codigo inserts a description into the named table and returns the new code,
            ' which the following query checks.
            Dim vMarca As String = f.Adiciona_Codigo("fabricantes", "Marca Forte")
            Assert.Equal("Marca Forte", Valor("Select descricao from fabricantes where codigo = '" & vMarca & "'"))
            Dim vGrupo As String = f.Adiciona_Codigo("produtos_grupos", "Fixação")
            Assert.Equal("Fixação", Valor("Select descricao from produtos_grupos where codigo = '" & vGrupo & "'"))
            f.txtNCM.Text = "73181500"
            f.Procura_NCM()
            Assert.Equal("Parafusos", f.lblNCM.Text)
            f.txtNCM.Text = "73181600"
            f.Procura_NCM()
            Assert.StartsWith("NCM fora de vigência", f.lblNCM.Text)
            ' This code was never inserted, so the lookup must report it as not found.
            f.txtNCM.Text = "99999999"
            f.Procura_NCM()
            Assert.Equal("NCM não encontrado", f.lblNCM.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PromocaoGravadaERetirada()
        Dim vCodigo As String = NovoProduto("Broca 6mm", "", "3,00", "5,00")
        Using f = Abre(vCodigo)
            f.txtPromocao.Text = "4,00"
            f.dtPDataInicio.Value = Today
            f.dtPDataFinal.Value = Today.AddDays(7)
            ' Passing True saves the promotion price 4,00 with a seven-day window into produtos.
            ' Passing False then removes it, which the NULL check after the form closes confirms.
            Assert.True(f.Grava_Promocao(True))
            Assert.Equal(4D, CDec(Valor("Select PrecoPromocao from produtos where CodigoProduto = '" & vCodigo & "'")))
            Assert.True(f.Grava_Promocao(False))
        End Using
        Assert.True(IsDBNull(Valor("Select PrecoPromocao from produtos where CodigoProduto = '" & vCodigo & "'")))
    End Sub

    <Fact>
    Public Sub KitComComponentesGravado()
        Dim vComp1 As String = NovoProduto("Chave philips", "", "5,00", "8,00")
        Dim vComp2 As String = NovoProduto("Chave fenda", "", "4,00", "6,00")
        Dim vKit As String = NovoProduto("Kit chaves", "", "", "13,00")
        Using f = Abre(vKit)
            ' The form is shown so the grid's events and current-cell changes run as they do for a
            ' user.
            f.Show()
            ' O código digitado na linha nova da grade, como o usuário: a linha nova fica corrente e o formulário responde.
            f.grdProdutos.CurrentCell = f.grdProdutos.Rows(f.grdProdutos.NewRowIndex).Cells("colbCodigoProduto")
            ' Pending messages are processed so the form can react to the new row becoming current
            ' before the code is typed.
            Application.DoEvents()
            Digita(f.grdProdutos, f.grdProdutos.CurrentCell.RowIndex, "colbCodigoProduto", vComp1)
            Assert.Equal(vComp1, f.grdProdutos.Rows(0).Cells("colbCodigoProduto").Value)
            Assert.Equal("Chave philips", f.grdProdutos.Rows(0).Cells("colbDescricao").Value)
            Assert.Equal("UN", f.grdProdutos.Rows(0).Cells("colbUnidade").Value)
            Assert.Equal("8,00", f.grdProdutos.Rows(0).Cells("colbValorUnitario").Value)
            ' A component typed on its own starts at quantity 1, with the product's sale price as
            ' unit price and subtotal.
            Assert.Equal("1", f.grdProdutos.Rows(0).Cells("colbQuantidade").Value)
            Assert.Equal("8,00", f.grdProdutos.Rows(0).Cells("colbSubtotal").Value)
            Assert.Equal("8,00", f.lblSubTotal.Text)
            Digita(f.grdProdutos, 0, "colbQuantidade", "2")
            f.grdProdutos.CurrentCell = f.grdProdutos.Rows(f.grdProdutos.NewRowIndex).Cells("colbCodigoProduto")
            Application.DoEvents()
            Digita(f.grdProdutos, f.grdProdutos.CurrentCell.RowIndex, "colbCodigoProduto", vComp2)
            Assert.Equal("Chave fenda", f.grdProdutos.Rows(1).Cells("colbDescricao").Value)
            ' The total is 2 × 8,00 + 1 × 6,00 = 22,00, after the first line's quantity was
            ' changed to 2.
            Assert.Equal("22,00", f.lblSubTotal.Text)
            Assert.True(f.Grava_SubProdutos())
            f.Close()
        End Using
        Using f = Abre(vKit)
            ' Once components are saved, reopening the product shows item type "05". The grid and
            ' the total are reloaded from subprodutos.
            Assert.Equal("05", cCombobox.GetValue(f.cboTipoItem))
            Assert.Equal("Chave philips", f.grdProdutos.Rows(0).Cells("colbDescricao").Value)
            Assert.Equal("22,00", f.lblSubTotal.Text)
        End Using
        Assert.Equal(2L, CLng(Valor("Select count(*) from subprodutos where CodigoProduto = '" & vKit & "'")))
    End Sub

    <Fact>
    Public Sub LimparTiraOsComponentesDoKit()
        Dim vComp As String = NovoProduto("Pincel chato", "", "3,00", "5,00")
        Dim vKit As String = NovoProduto("Kit pintura", "", "", "12,00")
        ' The kit is set up directly in the database with one component, quantity 2, and type
        ' "05", without going through the grid.
        fx.Exec("Insert into subprodutos (CodigoProduto, CodigoComponente, Quantidade) values ('" & vKit & "', '" & vComp & "', 2)")
        fx.Exec("Update produtos set TipoItem = '05' where CodigoProduto = '" & vKit & "'")
        Using f = Abre(vKit)
            f.Show()
            ' The components tab is selected before its buttons are used.
            f.tabAbas.SelectedTab = f.TabPage11
            ' The loaded total is 2 × 5,00, the component's sale price, which gives 10,00.
            Assert.Equal("10,00", f.lblSubTotal.Text)
            f.btnLimpar2.PerformClick()
            ' Only the grid's new-row placeholder may remain. The product's own fields, such as
            ' the description, stay unchanged.
            Assert.DoesNotContain(f.grdProdutos.Rows.Cast(Of DataGridViewRow), Function(r) Not r.IsNewRow)
            Assert.Equal("0,00", f.lblSubTotal.Text)
            Assert.Equal("Kit pintura", f.txtDescricao.Text)
            ' Saved so, the product is no longer a kit.
            ComAviso(Sub() f.btnSalvarSub.PerformClick())
            f.Close()
        End Using
        Assert.Equal(0L, CLng(Valor("Select count(*) from subprodutos where CodigoProduto = '" & vKit & "'")))
        Assert.Equal("00", Valor("Select TipoItem from produtos where CodigoProduto = '" & vKit & "'"))
    End Sub

    <Fact>
    Public Sub EstoqueCorrigidoTransferidoEBaixado()
        ' The account "3.01" must exist before the write-off below refers to it.
        fx.Exec("Insert into caixa_planocontas (Codigo, Descricao, TipoES) values ('3.01', 'Perdas', 'S')")
        Dim vCodigo As String = NovoProduto("Cola branca", "", "2,50", "4,00")
        Using f = Abre(vCodigo)
            f.txtECLocal.Text = "1"
            f.txtECEstoqueCont.Text = "10"
            ' Correcting location 1 to a counted 10 sets that location's stock to 10,000.
            Assert.True(f.Corrige_Estoque())
            Assert.Equal("10,000", f.lblECEstoque.Text)

            f.txtETLocalOrig.Text = "000001"
            f.txtETLocalDest.Text = "000002"
            f.txtETQuantidade.Text = "3"
            ' Moving 3 from location 000001 to 000002 leaves 10 − 3 = 7 in the source and 3 in the
            ' destination.
            Assert.True(f.Transfere_Estoque())
            Assert.Equal("7,000", f.lblETEstoqOrig.Text)
            Assert.Equal("3,000", f.lblETEstoqDest.Text)

            f.txtEBLocal.Text = "000002"
            f.txtEBQuantidade.Text = "1"
            f.txtEBMotivo.Text = "Avaria"
            f.txtEBPlanoContas.Text = "3.01"
            ' Writing off 1 from location 000002 leaves 3 − 1 = 2. The account "3.01" receives one
            ' unit at the 2,50 cost, which is checked after the form closes.
            Assert.True(f.Baixa_Estoque())
            Assert.Equal("2,000", f.lblEBEstoqueA.Text)

            f.Detalhe_Estoque()
            ' The last row of the detail grid holds the total across locations: 7 + 2 = 9.
            Assert.Equal("9,000", f.grdEstoque.Rows(f.grdEstoque.Rows.Count - 1).Cells("colQuantidade").Value)
            f.Lista_Movimentos("M")
            ' The "M" list must hold five movements once the product has been created, corrected,
            ' transferred and written off.
            Assert.Equal(5, CType(f.grdLista.DataSource, DataTable).Rows.Count)
        End Using
        Assert.Equal(9D, CDec(Valor("Select estoquetotal from produtos where CodigoProduto = '" & vCodigo & "'")))
        Assert.Equal(2.5D, CDec(Valor("Select Valor from caixa_demonstrativo where PlanoContas = '3.01'")))
    End Sub

    <Fact>
    Public Sub VendasECompras()
        Dim vCodigo As String = NovoProduto("Fita isolante", "", "1,50", "3,00")
        ' A sale header and a sale item are inserted directly. The item points back to the header
        ' through the reference 'OPC-9001'.
        fx.Exec("Insert into opinternac (Id, CodigoTipoOp, DataOperacao) values (9001, 'VEN', now())")
        fx.Exec("Insert into opinternai (Id_Referencia, CodigoProduto, Quantidade, ValorUnitario, Subtotal) values ('OPC-9001', '" & vCodigo & "', 2, 3, 6)")
        ' A purchase entry of 12 units, made through the stock routine, carries the reference
        ' "CompraNr-77" that the "C" list must return.
        cEstoque.Produtos_MovEstoque(fx.Db, "CompraNr-77", Now, "000001", vCodigo, 12, "E", "NFCompras", "Compra", 1.5)
        Using f = Abre(vCodigo)
            f.Lista_Movimentos("V")
            Assert.Equal(1, CType(f.grdLista.DataSource, DataTable).Rows.Count)
            f.Lista_Movimentos("C")
            Assert.Equal("CompraNr-77", CType(f.grdLista.DataSource, DataTable).Rows(0)("Referencia"))
        End Using
    End Sub

    <Fact>
    Public Sub RelatorioEtiquetasEBalanca()
        Dim vCodigo As String = NovoProduto("Queijo minas", "", "20,00", "35,90")
        Using f = Abre(vCodigo)
            ' Unit KG together with chkCodBarras makes saving replace the barcode with "2"
            ' followed by the product code.
            f.cboUnidade.Text = "KG"
            f.chkCodBarras.Checked = True
            Assert.True(f.Grava_Registro())
            Assert.Equal("2" & vCodigo, f.txtCodigoBarras.Text)
            ' Both the report and the labels are written to files whose paths are returned. Each
            ' must begin with the PDF signature.
            For Each vArquivo In {f.Gera_Relatorio(), f.Gera_Etiquetas(31)}
                Assert.StartsWith("%PDF", IO.File.ReadAllText(vArquivo).Substring(0, 4))
            Next
            Dim vFilizola As String = f.Exporta_Filizola()
            Assert.Matches("^\d{6}[PU]", IO.File.ReadAllText(vFilizola, Text.Encoding.ASCII))   ' texto puro, sem BOM
            Dim vLinhas = IO.File.ReadAllLines(vFilizola)
            ' Exactly one exported line may start with the product code.
            Dim vLinha = vLinhas.Single(Function(l) l.StartsWith(vCodigo))
            ' A line is the code, then "P", then the uppercased description padded to 22
            ' characters. Next comes the price 35,90 as seven digits in cents, "0003590", followed
            ' by "000".
            Assert.Equal(vCodigo & "P" & "QUEIJO MINAS".PadRight(22) & "0003590" & "000", vLinha)
        End Using
        ' A etiqueta da balança volta ao PDV como "2" + código(6) + preço(5): os 7 primeiros dígitos são o código de barras.
        Assert.Equal(vCodigo, Valor("Select CodigoProduto from produtos where CodigoBarras = '" & Mid("2" & vCodigo & "03590" & "1", 1, 7) & "'"))
    End Sub

    <Fact>
    Public Sub ProdutosSCfComoOAbreACompra()
        Dim vCodigo As String = NovoProduto("Lixa 120", "7891000100035", "0,80", "1,50")
        Using f As New fProdutosSCf
            ' The same steps as NovoCadastro, except that lblID is emptied before connecting and
            ' LblAutoCadastro is shown before the lookup.
            f.lblID.Text = ""
            f.ConectaBanco()
            f.Active_Load()
            f.LblAutoCadastro.Visible = True
            f.txtCodigoProduto.Text = vCodigo
            f.Procura_Registro()
            Assert.Equal(vCodigo, f.lblID.Text)
            Assert.Equal("Lixa 120", f.txtDescricao.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ConsultaDaJanelaPrincipalUsadaComoPesquisa()
        ' A mesma consulta aberta pelo menu (na janela principal) e depois como pesquisa modal: escolher a
        ' oculta, e a janela principal volta a ficar habilitada.
        Dim vPrincipal = Lorletia.My.MyProject.Forms.fPrincipal
        ' Both forms are the project's default instances, so their state carries over between the
        ' menu opening and the modal opening.
        Dim vConsulta = Lorletia.My.MyProject.Forms.fConsultaProdutos
        vPrincipal.Show()
        cForms.openChildForm(vConsulta)
        vConsulta.btnMenuH.PerformClick()
        ' Moving to price editing leaves tab index 2 selected, and the modal opening must cope
        ' with this.
        vConsulta.btnAPrecoVenda.PerformClick() ' deixada na edição de preços ao trocar de tela
        Assert.Equal(2, vConsulta.tabEdit.SelectedIndex)
        Dim vEscolher As Boolean = False
        ' OpenModal blocks until the window closes, so a timer running inside its message loop
        ' acts as the user. It waits until the form is modal, then records whether selection is
        ' offered with a read-only grid. If so it clicks Selecionar, otherwise it hides the form
        ' so the test cannot hang.
        Dim vTimer As New Timer With {.Interval = 200}
        AddHandler vTimer.Tick, Sub()
                                    If Not vConsulta.Modal Then Exit Sub
                                    vEscolher = vConsulta.btnSelecionar.Visible And vConsulta.grdProdutos.ReadOnly
                                    If vEscolher Then vConsulta.btnSelecionar.PerformClick() Else vConsulta.Hide()
                                End Sub
        vTimer.Start()
        cForms.OpenModal(vConsulta, -1)
        ' The timer is stopped and disposed so it cannot fire against the form in later tests.
        vTimer.Stop()
        vTimer.Dispose()
        Assert.True(vEscolher)
        Assert.False(vConsulta.Visible)
        Assert.True(vPrincipal.Enabled)
        vPrincipal.Hide()
    End Sub

    <Fact>
    Public Sub ConsultaPesquisaEscolheEditaPrecosETributacao()
        ' Two ICMS options are inserted in order. Index 1 of the combo box is later expected to be
        ' "Substituição".
        fx.Exec("Insert into tributacaoicms (DescricaoICMS, Ordem) values ('Tributado 18%', 1), ('Substituição', 2)")
        Dim vCom As String = NovoProduto("Martelo unha", "", "20,00", "30,00")
        Dim vSem As String = NovoProduto("Martelo borracha", "", "", "25,00")
        fx.Exec("Update produtos set margem = 60 where CodigoProduto = '" & vCom & "'")
        ' Five units are put into stock for vCom only, and total stock is recalculated. vCom
        ' therefore has stock, and vSem appears in grey and in the shortage list.
        cEstoque.Produtos_MovEstoque(fx.Db, "Teste", Now, "000001", vCom, 5, "C", "Correcao", "", 20)
        cEstoque.Calcula_EstoqueTotal(fx.Db)
        Using f As New fConsultaProdutos
            f.Show()
            ' Como ao abrir pela janela principal: Activated conecta e carrega a tela (sem gerenciador de janelas no Xvfb).
            GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
            f.txtDescricao.Text = "Martelo"
            f.btnAtualizar.PerformClick()
            ' Exactly the two "Martelo" products match the description filter.
            Assert.Equal(2, f.grdProdutos.Rows.Count)
            Dim vLinhaCom = f.grdProdutos.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("cCodigo").Value = vCom)
            Dim vLinhaSem = f.grdProdutos.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("cCodigo").Value = vSem)
            Assert.Equal(5.0, CDbl(vLinhaCom.Cells("cEstDisponivel").Value))
            Assert.Equal(Color.Gray, vLinhaSem.DefaultCellStyle.ForeColor)
            Assert.NotEqual(Color.Gray, vLinhaCom.DefaultCellStyle.ForeColor)

            f.grdProdutos.CurrentCell = vLinhaCom.Cells("cDescricao")
            f.btnSelecionar.PerformClick()
            Assert.Equal(vCom, f.lblCodigo.Text)

            ' With the margin mode, vCom's new price is its cost 20,00 plus margin 60%, which
            ' gives 32,00. vSem has no cost, so its new price is left blank.
            f.btnAPrecoVenda.PerformClick()
            f.Calcula_NovosPrecos()
            Assert.Equal("32,00", vLinhaCom.Cells("cGravar").Value)
            Assert.Equal("", vLinhaSem.Cells("cGravar").Value)
            ' Option 1 with 10% is applied to the sale price instead. vSem becomes 25,00 × 1,10 =
            ' 27,50, and vCom becomes 30,00 × 1,10 = 33,00.
            f.cboMargem.SelectedIndex = 1
            f.txtPerc.Text = "10"
            f.Calcula_NovosPrecos()
            Assert.Equal("27,50", vLinhaSem.Cells("cGravar").Value)
            ' Both rows are saved, so each product gets one produtos_precos row, and vCom's stored
            ' price becomes 33.
            Assert.Equal(2, f.Salva_NovosPrecos())

            f.Carrega_cboTributacoes()
            f.cboTributacao.SelectedIndex = 1
            ' Both products whose codes are held by the grid get the second ICMS option. vSem's
            ' join below must therefore read "Substituição".
            Assert.Equal(2, f.Troca_TributacaoICMS(cCombobox.GetValue(f.cboTributacao)))
            f.Close()
        End Using
        Assert.Equal(33D, CDec(Valor("Select PrecoVenda from produtos where CodigoProduto = '" & vCom & "'")))
        Assert.Equal(2L, CLng(Valor("Select count(*) from produtos_precos where CodigoProduto in ('" & vCom & "', '" & vSem & "')")))
        Assert.Equal("Substituição", Valor("Select DescricaoICMS from produtos inner join tributacaoicms on tributacaoicms.id = produtos.idICMS where CodigoProduto = '" & vSem & "'"))

        Using f As New fProdutosFaltas
            ' The shortage list must include vSem, which has no stock, and must leave out vCom,
            ' which holds five units.
            Dim vFaltas As DataTable = f.Carrega_Faltas()
            Assert.Contains(vFaltas.Rows.Cast(Of DataRow), Function(r) r("Codigo") = vSem)
            Assert.DoesNotContain(vFaltas.Rows.Cast(Of DataRow), Function(r) r("Codigo") = vCom)
        End Using
    End Sub
End Class
