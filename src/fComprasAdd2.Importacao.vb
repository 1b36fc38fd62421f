Partial Public Class fComprasAdd2
    Inherits System.Windows.Forms.Form

    ' Handlers and helpers of the purchase entry that the first commit calls or lists but does not
    ' hold: load, page and view buttons, XML import, product link, totals, installments and save.

    ''' <summary>Id of the last purchase saved by Grava_Registro (0 before any).</summary>
    Public varIdCompra As Long = 0

    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The connection follows the same web-or-local choice as the other screens.
        If varServidorWebBool Then
            vlADOCom = vgADOComWeb
        Else
            vlADOCom = vgADOComLoc
        End If
        vlADOCom.OpenBD("")
        ' Each combo item pairs display text with a code. The codes of cboCusto ("M", "U") choose
        ' the cost column that Procura_Produto reads.
        cboEntrada.Items.Clear()
        cCombobox.AddItem(cboEntrada, "Compra", "C")
        cCombobox.AddItem(cboEntrada, "Bonificação", "B")
        cboFormaPgto.Items.Clear()
        cCombobox.AddItem(cboFormaPgto, "Boleto", "BO")
        cCombobox.AddItem(cboFormaPgto, "Depósito", "DE")
        cCombobox.AddItem(cboFormaPgto, "Dinheiro", "DI")
        cCombobox.AddItem(cboFormaPgto, "Cheque", "CH")
        cboCusto.Items.Clear()
        cCombobox.AddItem(cboCusto, "Custo Médio", "M")
        cCombobox.AddItem(cboCusto, "Último Custo", "U")
        ' Setting chkMargem here fires its CheckedChanged handler, which does nothing because
        ' vLoad is still False. vLoad is only set after the screen is cleared and the columns are
        ' arranged.
        chkMargem.Checked = varMargemGrupo
        lblLoja.Text = "Loja " & vLoja
        Limpa_Tela()
        Mostra_Colunas("B")
        vLoad = True
    End Sub

    Private Sub Limpa_Tela()
        ' Returns the screen to a blank purchase. A new NFe_VeltaTia is created so nothing read
        ' from a previous XML remains.
        cForms.Clear(Me)
        grdProdutos.Rows.Clear()
        grdVencimentos.Rows.Clear()
        ' The installment grid stays read-only until installments are read from an XML, where
        ' Importa_XML makes it editable.
        grdVencimentos.ReadOnly = True
        varNfe = New NFe_VeltaTia
        lblXml.Text = ""
        lblChaveXml.Text = ""
        lblFornecedor.Text = ""
        lblUF.Text = ""
        LblNovo.Visible = False
        lblPlanoContas.Text = ""
        lblCentroCusto.Text = ""
        lblStatus.Text = ""
        For Each vLabel As Label In {lblTotalProdutos, lblBaseICMS, lblTotICMS, lblBaseST, lblTotST, lblTotIPI, lblFrete, lblDespesas, lblDescontos, lblPIS, lblCofins, lblTotalFinal, lblTotalPagar}
            vLabel.Text = "0,00"
        Next
        dtpEmissao.Value = Today
        dtpRecebimento.Value = Today
        If cboEntrada.Items.Count > 0 Then cboEntrada.SelectedIndex = 0
        If cboFormaPgto.Items.Count > 0 Then cboFormaPgto.SelectedIndex = 0
        ' The cost method comes from the "Estoque.Custo" setting, with "M" as the default.
        cCombobox.SetIndex(cboCusto, vlADOCom.Config_Get("Estoque.Custo", "M", "*"))
        ' Unchecking chkExtras fires its handler, which clears the freight and expense fields.
        chkExtras.Checked = False
        chkDifEstatual.Checked = False
        btnExcluirItem.Enabled = False
        tabAbas.SelectedIndex = 0
    End Sub

    '----------------------------------------------------------------------------
    '   Janela, menu e abas
    '----------------------------------------------------------------------------
    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub
    Private Sub btnMenuH_Click(sender As Object, e As EventArgs) Handles btnMenuH.Click
        pnlMenuL.Visible = Not pnlMenuL.Visible
    End Sub
    Private Sub btnMFechar_Click(sender As Object, e As EventArgs) Handles btnMFechar.Click
        pnlMenuL.Visible = False
    End Sub
    Private Sub btnAInicio_Click(sender As Object, e As EventArgs) Handles btnAInicio.Click
        tabAbas.SelectedIndex = 0
    End Sub
    Private Sub btnAProdutos_Click(sender As Object, e As EventArgs) Handles btnAProdutos.Click, btnMProdutos.Click
        tabAbas.SelectedIndex = 1
    End Sub
    Private Sub btnAResumo_Click(sender As Object, e As EventArgs) Handles btnAResumo.Click
        tabAbas.SelectedIndex = 2
    End Sub
    Private Sub btnMFinalizar_Click(sender As Object, e As EventArgs) Handles btnMFinalizar.Click
        ' Finishing the lines: totals from the lines, and one installment when none was read or made.
        Calcula_Totais()
        ' An installment is made only when there are none. Installments read from the XML, or
        ' already made or edited, are kept.
        If grdVencimentos.RowCount = 0 Then CalculaParcelas()
        tabAbas.SelectedIndex = 2
    End Sub
    Private Sub btnProdutos_Click(sender As Object, e As EventArgs) Handles btnProdutos.Click
        cForms.openChildForm(fProdutosCad)
    End Sub
    Private Sub btnAConsCompras_Click(sender As Object, e As EventArgs) Handles btnAConsCompras.Click
        ' Purchases saved, through the generic lookup.
        pGeral.grdAddColumn("Id", "Compra", 70, HorizontalAlignment.Center, False, True)
        pGeral.grdAddColumn("NomeFornecedor", "Fornecedor", 300, HorizontalAlignment.Left, False, True)
        pGeral.grdAddColumn("NumeroNF", "NF", 80, HorizontalAlignment.Center, False, True)
        pGeral.grdAddColumn("ValorTotal", "Total", 100, HorizontalAlignment.Right, False, True)
        pGeral.lblTitulo.Text = "Consulta de Compras"
        pGeral.vTabela = "compras"
        pGeral.vCampoLike = "NomeFornecedor"
        cForms.OpenModal(pGeral, -1)
        pGeral.Dispose()
    End Sub

    '----------------------------------------------------------------------------
    '   Fornecedor e produtos
    '----------------------------------------------------------------------------
    Private Sub btnFindFornec_Click(sender As Object, e As EventArgs) Handles btnFindFornec.Click
        pGeral.grdAddColumn("Codigo", "Código", 80, HorizontalAlignment.Center, False, True)
        pGeral.grdAddColumn("Nome", "Nome", 400, HorizontalAlignment.Left, False, True)
        pGeral.lblTitulo.Text = "Pesquisa de Fornecedor"
        pGeral.vTabela = "clientes"
        pGeral.vCampoLike = "Nome"
        cForms.OpenModal(pGeral, -1)
        ' An empty lblCodigo after closing means nothing was chosen. A chosen supplier is loaded
        ' by code and is no longer marked as new.
        If pGeral.lblCodigo.Text <> "" Then
            txtCodigoFornec.Text = pGeral.lblCodigo.Text
            Procura_Fornecedor(txtCodigoFornec)
            LblNovo.Visible = False
        End If
        pGeral.Dispose()
    End Sub

    Private Sub btnFindProd_Click(sender As Object, e As EventArgs) Handles btnFindProd.Click
        ' The row index is taken before the modal opens, so the chosen product is linked to the
        ' line that was current when the search started.
        If IsNothing(grdProdutos.CurrentRow) Then Exit Sub
        Dim iRow As Integer = grdProdutos.CurrentRow.Index
        cForms.OpenModal(fConsultaProdutos, -1)
        If fConsultaProdutos.lblCodigo.Text <> "" Then
            Procura_Produto(fConsultaProdutos.lblCodigo.Text, iRow)
        End If
    End Sub

    Private Sub btnProdutoAdd_Click(sender As Object, e As EventArgs) Handles btnProdutoAdd.Click
        ProdAutoCadastroSCf()
    End Sub

    Private Shared Function Parametro(varNome As String, varValor As Object) As MySql.Data.MySqlClient.MySqlParameter
        ' Short wrapper used for every MySQL parameter in this screen.
        Return New MySql.Data.MySqlClient.MySqlParameter(varNome, varValor)
    End Function

    ''' <summary>
    ''' Links a line of the invoice to an own product: by the code given (own product code), else by
    ''' the supplier's product code kept in spd_prodforn, else (chkCodigoBarras) by the barcode. Fills
    ''' the product's description, stock, cost, margin (the group's when chkMargem) and price, then the
    ''' suggested price. A line with no product stays marked invalid (red code).
    ''' </summary>
    Private Sub Procura_Produto(varCodigo As String, iRow As Integer)
        Dim vLinha As DataGridViewRow = grdProdutos.Rows(iRow)
        Dim mRow As DataRow
        varCodigo = Trim(varCodigo)
        ' With no code typed, the link saved for this supplier's CNPJ and product code is tried
        ' first. Only a row found there (vRowNew = Existe) gives a code.
        If varCodigo = "" Then
            mRow = vlADOCom.FindRow("spd_prodforn", "FornecedorCNPJ = @cnpj And FornecedorCodigoProduto = @cod",
                {Parametro("@cnpj", Format_CPFCNPJ(txtCPF.Text, False)), Parametro("@cod", vLinha.Cells("colbCodigoFornecedor").FormattedValue)})
            If vlADOCom.vRowNew = vRowRet.Existe Then varCodigo = mRow("EmpresaCodigoProduto").ToString
        End If
        ' Barcode digits only. An empty barcode, such as a "SEM GTIN" line, never reaches the
        ' barcode search.
        Dim varCB As String = Somente_Numero(vLinha.Cells("colbCodigoBarras").FormattedValue, "")
        ' The barcode is used only when no code was found yet and chkCodigoBarras is on. The
        ' produtos table is searched first, then cEstoque.Produto_FindCB.
        If varCodigo = "" And chkCodigoBarras.Checked And varCB <> "" Then
            mRow = vlADOCom.FindRow("produtos", "CodigoBarras = @cb", {Parametro("@cb", varCB)})
            If vlADOCom.vRowNew = vRowRet.Existe Then
                varCodigo = mRow("CodigoProduto").ToString
            Else
                varCodigo = cEstoque.Produto_FindCB(vlADOCom, varCB)
            End If
        End If

        ' The line is marked invalid before the search, so every early exit below leaves it
        ' invalid and red. Grava_Registro refuses to save any line whose flag is not "1".
        vLinha.Cells("colProdutoValido").Value = "0"
        vLinha.Cells("colbCodigoProduto").Style.ForeColor = Color.Red
        If varCodigo = "" Then Exit Sub
        ' Numeric codes shorter than six characters go through Digito6 before the search.
        If IsNumeric(varCodigo) And varCodigo.Length < 6 Then varCodigo = Digito6(varCodigo)

        ' The margin comes from the product, or from its group when chkMargem is checked.
        Dim vMargem As String = "produtos.margem"
        If chkMargem.Checked Then vMargem = "produtos_grupos.gmargem"
        Dim vCusto As String = cCombobox.GetValue(cboCusto)
        ' Any cost choice other than "U" reads the average cost. "U" reads UCusto_NotaFiscalGeral
        ' and "M" reads MCusto_NotaFiscalGeral, the two columns that Grava_Registro writes.
        If vCusto <> "U" Then vCusto = "M"
        Dim varSQL As String = "Select produtos.*, " & vMargem & " as bdMargem, produtos." & vCusto & "Custo_NotaFiscalGeral as bdCusto, tributacaoicms.DescricaoICMS, tributacaoicms.cstICMS " &
            "from produtos Left Join produtos_grupos on produtos_grupos.codigo = produtos.grupo Left Join tributacaoicms on tributacaoicms.id = produtos.idICMS " &
            "Where produtos.CodigoProduto = @cod"
        mRow = vlADOCom.FindRow(varSQL, Nothing, {Parametro("@cod", varCodigo)})
        ' Product not found: the code stays as typed, the description is cleared, and the line
        ' remains invalid.
        If vlADOCom.vRowNew <> vRowRet.Existe Then
            vLinha.Cells("colbCodigoProduto").Value = varCodigo
            vLinha.Cells("colbDescricaoProd").Value = ""
            Exit Sub
        End If
        vLinha.Cells("colbCodigoProduto").Value = mRow("CodigoProduto").ToString
        vLinha.Cells("colbCodigoProduto").Style.ForeColor = Color.Empty
        vLinha.Cells("colProdutoValido").Value = "1"
        vLinha.Cells("colbDescricaoProd").Value = mRow("Descricao").ToString
        ' The stock shown is the column for the current store, vLoja.
        vLinha.Cells("colbEstoque").Value = cFormat.Moeda(mRow("EstQuantidade_" & vLoja), "0", 3)
        vLinha.Cells("colbCustoMedio").Value = cFormat.Moeda(mRow("bdCusto"), "", 4)
        vLinha.Cells("colfMargem").Value = cFormat.Moeda(mRow("bdMargem"), "", 1)
        vLinha.Cells("colfValorAtual").Value = cFormat.Moeda(mRow("PrecoVenda"), "")
        vLinha.Cells("coltNCMProd").Value = mRow("NCM_SH").ToString
        vLinha.Cells("coltCST_ICMSCad").Value = mRow("cstICMS").ToString
        vLinha.Cells("coltDescICMS").Value = mRow("DescricaoICMS").ToString
        vLinha.Cells("coltCST_PISProd").Value = mRow("CST_PISs").ToString
        ' The suggested price is computed only after every field it may read has been filled.
        mFPrecoVenda.Calcula_Sugestao(grdProdutos, iRow)
    End Sub

    Private Sub grdProdutos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdProdutos.CellEndEdit
        Dim varColuna As String = grdProdutos.Columns(e.ColumnIndex).Name
        ' Editing the code links the line again. Any other column goes through mFPrecoVenda and
        ' then to the totals.
        If varColuna = "colbCodigoProduto" Then
            Procura_Produto(grdProdutos.Rows(e.RowIndex).Cells("colbCodigoProduto").FormattedValue, e.RowIndex)
            Exit Sub
        End If
        mFPrecoVenda.ProcessarCelulaEditada(grdProdutos, e.RowIndex, varColuna)
        Calcula_Totais()
    End Sub

    Private Sub grdVencimentos_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles grdVencimentos.CellBeginEdit
        ' Kept so CellEndEdit can put back a value that does not check.
        varValorAnteriorCell = grdVencimentos.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue
    End Sub

    Private Sub btnExcluirItem_Click(sender As Object, e As EventArgs) Handles btnExcluirItem.Click
        If IsNothing(grdProdutos.CurrentRow) Then Exit Sub
        ' Removing a line recomputes the totals and runs CalculaDespesasGeral again for the
        ' remaining lines.
        grdProdutos.Rows.RemoveAt(grdProdutos.CurrentRow.Index)
        Calcula_Totais()
        CalculaDespesasGeral()
        If grdProdutos.RowCount = 0 Then btnExcluirItem.Enabled = False
    End Sub

    Private Sub chkMargem_CheckedChanged(sender As Object, e As EventArgs) Handles chkMargem.CheckedChanged
        If Not vLoad Then Exit Sub
        ' The margin of each linked line is read again from the product or from its group.
        For i As Integer = 0 To grdProdutos.RowCount - 1
            ' Only linked lines are read again, and each is read by its own product code.
            If grdProdutos.Rows(i).Cells("colProdutoValido").FormattedValue = "1" Then
                Procura_Produto(grdProdutos.Rows(i).Cells("colbCodigoProduto").FormattedValue, i)
            End If
        Next
    End Sub

    Private Sub chkExtras_CheckedChanged(sender As Object, e As EventArgs) Handles chkExtras.CheckedChanged
        txtFrete.Enabled = chkExtras.Checked
        txtDespesas.Enabled = chkExtras.Checked
        txtDespesasST.Enabled = chkExtras.Checked
        ' The fields are cleared before CalculaDespesasGeral runs, so the recomputation sees them
        ' empty.
        If Not chkExtras.Checked Then
            txtFrete.Text = ""
            txtDespesas.Text = ""
            txtDespesasST.Text = ""
        End If
        If vLoad Then CalculaDespesasGeral()
    End Sub

    '----------------------------------------------------------------------------
    '   Visões das colunas: b = item, f = preço de venda, t/x/e = impostos e despesas
    '----------------------------------------------------------------------------
    Private Sub btnViewCompleto_Click(sender As Object, e As EventArgs) Handles btnViewCompleto.Click
        Mostra_Colunas("C")
    End Sub
    Private Sub btnViewPrecoVenda_Click(sender As Object, e As EventArgs) Handles btnViewPrecoVenda.Click
        Mostra_Colunas("P")
    End Sub
    Private Sub btnViewBasico_Click(sender As Object, e As EventArgs) Handles btnViewBasico.Click
        Mostra_Colunas("B")
    End Sub
    Private Sub PN_BtnFA3_Click(sender As Object, e As EventArgs) Handles PN_BtnFA3.Click
        Mostra_Colunas("T")
    End Sub
    ''' <summary>
    ''' "B" shows the colb columns and colConferido. "P" shows the three fixed columns, the colf
    ''' columns, total quantity, unit value and average cost. "T" shows the fixed columns with the
    ''' colt, colx and cole columns. Any other view, such as "C", shows every column.
    ''' colProdutoValido and cEspaco are hidden in every view.
    ''' </summary>
    Private Sub Mostra_Colunas(varVisao As String)
        For Each vCol As DataGridViewColumn In grdProdutos.Columns
            Dim vNome As String = vCol.Name
            Dim vFixa As Boolean = (vNome = "colbItem" Or vNome = "colbCodigoProduto" Or vNome = "colbDescricao")
            Select Case varVisao
                Case "B"
                    vCol.Visible = vNome.StartsWith("colb") Or vNome = "colConferido"
                Case "P"
                    vCol.Visible = vFixa Or vNome.StartsWith("colf") Or vNome = "colbQtdTotal" Or vNome = "colbValorUnitario" Or vNome = "colbCustoMedio"
                Case "T"
                    vCol.Visible = vFixa Or vNome.StartsWith("colt") Or vNome.StartsWith("colx") Or vNome.StartsWith("cole")
                Case Else
                    vCol.Visible = True
            End Select
            If vNome = "colProdutoValido" Or vNome = "cEspaco" Then vCol.Visible = False
        Next
    End Sub

    '----------------------------------------------------------------------------
    '   Importação do XML
    '----------------------------------------------------------------------------
    Private Sub btnFindXml_Click(sender As Object, e As EventArgs) Handles btnFindXml.Click
        Dim varDialogo As New OpenFileDialog With {.Filter = "NF-e (*.xml)|*.xml|Todos (*.*)|*.*", .Title = "Importar XML da NF-e"}
        If varDialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' Nothing happens unless a file is chosen.
        Importa_XML(varDialogo.FileName)
    End Sub

    ''' <summary>
    ''' Reads a supplier's NF-e XML through NFe_VeltaTia into the screen: header, supplier (by CNPJ,
    ''' or marked new), lines with their taxes and the link to own products, totals and installments.
    ''' A file that is not an NF-e is refused with a message and leaves the screen as it was.
    ''' </summary>
    Public Function Importa_XML(varArquivo As String) As Boolean
        Dim varChave As String = ""
        Dim doc As New System.Xml.XmlDocument
        ' A load error is ignored. The empty document then fails Confere_DFe because it has no
        ' root element, so the file is refused below.
        Try
            doc.Load(varArquivo)
        Catch ex As Exception
        End Try
        ' A file must have an access key and at least one det element. Both checks run before
        ' Limpa_Tela, so a refused file leaves the screen as it was.
        If Not cXML.Confere_DFe(doc, varChave) Or doc.GetElementsByTagName("det").Count = 0 Then
            ShowAlert("O arquivo não é uma NF-e.", PNAlertType.Warning, varArquivo)
            Return False
        End If

        Limpa_Tela()
        lblCarregando.Visible = True
        varNfe = New NFe_VeltaTia
        ' The reader is given the file path, then reads the invoice and its billing part.
        varNfe.Conector.Path_DocumentoXML = varArquivo
        varNfe.LeiaXML("")
        varNfe.LeiaXMLCobranca()

        lblXml.Text = varArquivo
        lblChaveXml.Text = varNfe.NFeIDE.ChaveDocumento
        ' If the reader gives no key, the digits of the Id attribute found by Confere_DFe are used
        ' instead.
        If lblChaveXml.Text = "" Then lblChaveXml.Text = varChave
        txtNotaFiscal.Text = varNfe.NFeIDE.NumeroNFe
        dtpEmissao.Value = CDate(varNfe.NFeIDE.DataHoraEmissao).Date

        'Fornecedor pelo CNPJ do emitente
        lblUF.Text = varNfe.NFeEmitente.UF
        txtCPF.Text = Somente_Numero(varNfe.NFeEmitente.CNPJ, "")
        ' The supplier is looked up by the issuer's CNPJ digits. If no code is filled in, the
        ' supplier is marked new with the XML's name and CNPJ, and Grava_Registro creates it.
        Procura_Fornecedor(txtCPF)
        If txtCodigoFornec.Text = "" Then
            LblNovo.Visible = True
            txtCPF.Text = Format_CPFCNPJ(varNfe.NFeEmitente.CNPJ, False)
            lblFornecedor.Text = varNfe.NFeEmitente.Nome
        End If

        'Itens
        For Each vProd As NFeProduto In varNfe.NFeProdutos
            Dim i As Integer = grdProdutos.Rows.Add()
            Dim vLinha As DataGridViewRow = grdProdutos.Rows(i)
            Dim varCB As String = vProd.CodigoBarras
            ' "SEM GTIN" is the invoice's marker for no barcode, so it is stored as empty.
            If varCB.ToUpper = "SEM GTIN" Then varCB = ""
            vLinha.Cells("colbItem").Value = vProd.Item
            vLinha.Cells("colbCodigoFornecedor").Value = vProd.CodigoProduto
            vLinha.Cells("colbCodigoBarras").Value = varCB
            vLinha.Cells("colxCodigoBarras").Value = varCB
            vLinha.Cells("colbDescricao").Value = vProd.Descricao
            vLinha.Cells("colbDescricaoXML").Value = vProd.Descricao
            vLinha.Cells("colbQuantidade").Value = cFormat.Moeda(vProd.Quantidade, "0", 4)
            vLinha.Cells("colbQtdEmb").Value = "1"
            ' Pack quantity starts at 1, so the total quantity starts equal to the invoice
            ' quantity.
            vLinha.Cells("colbQtdTotal").Value = cFormat.Moeda(vProd.Quantidade, "0", 4)
            vLinha.Cells("colbUnidade").Value = vProd.Unidade
            vLinha.Cells("colbValorUnitario").Value = cFormat.Moeda(vProd.ValorUnitario, "0,00", 4)
            vLinha.Cells("colbDescontos").Value = cFormat.Moeda(vProd.Desconto, "0,00")
            ' The subtotal is net of the line discount. Calcula_Totais adds the discount back to
            ' get the gross products total.
            vLinha.Cells("colbSubtotal").Value = cFormat.Moeda(CDbl(vProd.ValorTotal) - CDbl(vProd.Desconto), "0,00")
            vLinha.Cells("coltNCM_XML").Value = vProd.NCM
            vLinha.Cells("coltCFOP").Value = vProd.CFOP
            vLinha.Cells("coltCST_ICMSXml").Value = vProd.CST
            vLinha.Cells("coltCST_PISXML").Value = vProd.CSTPIS
            vLinha.Cells("colxValorPIS").Value = cFormat.Moeda(vProd.ValorPIS, "")
            vLinha.Cells("colxValorCofins").Value = cFormat.Moeda(vProd.ValorCofins, "")
            vLinha.Cells("coltValorIPI").Value = cFormat.Moeda(vProd.ValorIPI, "")
            ' The IPI rate is derived only when the line total is positive. For example, an IPI of
            ' 15 on 150 gives 10.
            If CDbl(vProd.ValorTotal) > 0 Then vLinha.Cells("coltPercIPI").Value = cFormat.Moeda(CDbl(vProd.ValorIPI) / CDbl(vProd.ValorTotal) * 100, "")
            vLinha.Cells("coltBaseICMSNormal").Value = cFormat.Moeda(vProd.ICMS_Normal_BaseValor, "")
            vLinha.Cells("coltPercICMSNormal").Value = cFormat.Moeda(vProd.ICMS_Normal_Perc, "")
            vLinha.Cells("coltValorICMSNormal").Value = cFormat.Moeda(vProd.ICMS_Normal_ValorICMS, "")
            vLinha.Cells("coltBaseICMSST").Value = cFormat.Moeda(vProd.ICMS_ST_BaseValor, "")
            vLinha.Cells("coltPercICMSST").Value = cFormat.Moeda(vProd.ICMS_ST_Perc, "")
            vLinha.Cells("coltValorICMSST").Value = cFormat.Moeda(vProd.ICMS_ST_ValorICMS, "")
            vLinha.Cells("colteFCPST").Value = cFormat.Moeda(vProd.ICMS_FCPST, "")
            vLinha.Cells("colxFrete").Value = cFormat.Moeda(vProd.Frete, "")
            vLinha.Cells("colxDespesaXML").Value = cFormat.Moeda(vProd.OutrasDespesas, "")
            ' Lines under ICMS-ST (CST 10, 30, 60, 70; CSOSN 201, 202, 203, 500) take part in the ST
            ' sharing of CalculaSTPF, which looks for this colour.
            Dim varCST As String = vProd.CST
            ' A CST of up to three characters is judged by its last two digits, so "060" and "60"
            ' both match. Codes of three or more characters are also checked by their last three
            ' digits against the CSOSN list.
            If (varCST.Length <= 3 And {"10", "30", "60", "70"}.Contains(Strings.Right(varCST, 2))) Or (varCST.Length >= 3 And {"201", "202", "203", "500"}.Contains(Strings.Right(varCST, 3))) Then
                vLinha.Cells("coltCST_ICMSXml").Style.ForeColor = Color.DarkGreen
            End If
            ' An empty code starts the link with the saved supplier link, then falls back to the
            ' barcode.
            Procura_Produto("", i)
        Next

        'Totais e vencimentos
        Calcula_Totais()
        ' After the lines are summed, the final total is replaced by the invoice's own total, and
        ' the amount to pay follows it.
        lblTotalFinal.Text = cFormat.Moeda(varNfe.NFeTotalizador.ValorTotalNota, "0,00")
        lblTotalPagar.Text = lblTotalFinal.Text
        For Each vDup As NFeDuplicata In varNfe.NFeDuplicatas
            ' Each installment is numbered with the invoice number and the duplicate's number.
            grdVencimentos.Rows.Add(txtNotaFiscal.Text & "/" & vDup.Numero, Data(vDup.Vencimento), cFormat.Moeda(vDup.Valor, "0,00"))
        Next
        ' If there are no duplicates, the grid stays read-only and empty, and Finalizar makes one
        ' installment.
        If grdVencimentos.RowCount > 0 Then
            txtParcelas.Text = grdVencimentos.RowCount
            grdVencimentos.ReadOnly = False
        End If
        lblCarregando.Visible = False
        lblStatus.Text = grdProdutos.RowCount & " itens lidos de " & IO.Path.GetFileName(varArquivo)
        tabAbas.SelectedIndex = 1
        Return True
    End Function

    '----------------------------------------------------------------------------
    '   Totais, ICMS e parcelas
    '----------------------------------------------------------------------------
    Private Function ValorCelula(vLinha As DataGridViewRow, varColuna As String) As Double
        ' A non-numeric or empty cell counts as 0, so a blank value never stops a sum.
        If IsNumeric(vLinha.Cells(varColuna).FormattedValue) Then Return CDbl(vLinha.Cells(varColuna).FormattedValue)
        Return 0
    End Function

    ''' <summary>Sums the lines into the totals of the summary page (the invoice total as the NF-e makes it).</summary>
    Private Sub Calcula_Totais()
        Dim vProd, vDesc, vBase, vICMS, vBaseST, vST, vFCP, vIPI, vFrete, vDesp, vPIS, vCofins As Double
        For Each vLinha As DataGridViewRow In grdProdutos.Rows
            vDesc += ValorCelula(vLinha, "colbDescontos")
            ' The products total is gross: the net subtotal plus its discount.
            vProd += ValorCelula(vLinha, "colbSubtotal") + ValorCelula(vLinha, "colbDescontos")
            vBase += ValorCelula(vLinha, "coltBaseICMSNormal")
            vICMS += ValorCelula(vLinha, "coltValorICMSNormal")
            vBaseST += ValorCelula(vLinha, "coltBaseICMSST")
            vST += ValorCelula(vLinha, "coltValorICMSST")
            vFCP += ValorCelula(vLinha, "colteFCPST")
            vIPI += ValorCelula(vLinha, "coltValorIPI")
            vFrete += ValorCelula(vLinha, "colxFrete")
            vDesp += ValorCelula(vLinha, "colxDespesaXML")
            vPIS += ValorCelula(vLinha, "colxValorPIS")
            vCofins += ValorCelula(vLinha, "colxValorCofins")
        Next
        lblTotalProdutos.Text = cFormat.Moeda(vProd, "0,00")
        lblDescontos.Text = cFormat.Moeda(vDesc, "0,00")
        lblBaseICMS.Text = cFormat.Moeda(vBase, "0,00")
        lblTotICMS.Text = cFormat.Moeda(vICMS, "0,00")
        lblBaseST.Text = cFormat.Moeda(vBaseST, "0,00")
        ' The ST total includes the FCP-ST.
        lblTotST.Text = cFormat.Moeda(vST + vFCP, "0,00")
        lblTotIPI.Text = cFormat.Moeda(vIPI, "0,00")
        lblFrete.Text = cFormat.Moeda(vFrete, "0,00")
        lblDespesas.Text = cFormat.Moeda(vDesp, "0,00")
        lblPIS.Text = cFormat.Moeda(vPIS, "0,00")
        lblCofins.Text = cFormat.Moeda(vCofins, "0,00")
        ' Gross minus discount, plus ST, FCP-ST, IPI, freight and expenses. ICMS, PIS and Cofins
        ' are not added. For example, 1000 − 50 + 80 + 30 + 20 gives 1080. Because the amount to
        ' pay is overwritten too, recomputing replaces an invoice total read from the XML.
        lblTotalFinal.Text = cFormat.Moeda(vProd - vDesc + vST + vFCP + vIPI + vFrete + vDesp, "0,00")
        lblTotalPagar.Text = lblTotalFinal.Text
    End Sub

    ''' <summary>
    ''' ICMS rate difference (chkDifEstatual) on lines bought from another state and not under ST:
    ''' (internal rate − the invoice's interstate rate) × (line value + IPI). The internal rate is the
    ''' setting ICMS-AliquotaInterna (default 18).
    ''' </summary>
    Private Sub Calcula_DifICMS()
        Dim varInterna As Double = 0
        ' A non-numeric setting leaves the internal rate at 0, so no line gets a difference unless
        ' its rate is negative.
        If IsNumeric(Config_VeltaTia2("ICMS-AliquotaInterna", "18", False, False)) Then varInterna = Config_VeltaTia2("ICMS-AliquotaInterna", "18", False, False) * 1
        ' A line counts as out of state only when the supplier's UF is known and differs from the
        ' company's.
        Dim varOutroEstado As Boolean = (lblUF.Text <> "" And lblUF.Text <> vgEmpresaDados.UF)
        For Each vLinha As DataGridViewRow In grdProdutos.Rows
            ' Cells are cleared first, so turning the option off or buying in-state leaves every
            ' line empty.
            vLinha.Cells("coltDifICMS").Value = ""
            If Not chkDifEstatual.Checked Or Not varOutroEstado Then Continue For
            ' Lines coloured as ST by Importa_XML are skipped.
            If vLinha.Cells("coltCST_ICMSXml").Style.ForeColor = Color.DarkGreen Then Continue For
            Dim varPerc As Double = varInterna - ValorCelula(vLinha, "coltPercICMSNormal")
            If varPerc <= 0 Then Continue For
            ' With an internal rate of 18 and an invoice rate of 12, a line of 1000 with IPI of 50
            ' gives 6% of 1050, which is 63.
            vLinha.Cells("coltDifICMS").Value = Moeda((ValorCelula(vLinha, "colbSubtotal") + ValorCelula(vLinha, "coltValorIPI")) * varPerc / 100, "", -1)
        Next
    End Sub

    ''' <summary>Splits the amount to pay into txtParcelas installments every 30 days from the issue date; the cents left over go into the first.</summary>
    Private Sub CalculaParcelas()
        Dim varQtd As Integer = 1
        ' Any non-numeric count, or a count below 1, becomes 1, and the count used is written back
        ' to the field.
        If IsNumeric(txtParcelas.Text) AndAlso CInt(txtParcelas.Text) >= 1 Then varQtd = CInt(txtParcelas.Text)
        txtParcelas.Text = varQtd
        Dim varTotal As Double = 0
        If IsNumeric(lblTotalPagar.Text) Then varTotal = CDbl(lblTotalPagar.Text)
        Dim varParcela As Double = Math.Round(varTotal / varQtd, 2)
        grdVencimentos.Rows.Clear()
        For i As Integer = 1 To varQtd
            Dim varValor As Double = varParcela
            ' The first installment takes the rounding. For example, 100 over 3 gives 33.33 each,
            ' and the first becomes 100 − 66.66 = 33.34. Due dates fall 30, 60 and 90 days after
            ' the issue date.
            If i = 1 Then varValor = varTotal - varParcela * (varQtd - 1)
            grdVencimentos.Rows.Add(txtNotaFiscal.Text & "/" & Format(i, "000"), Data(dtpEmissao.Value.AddDays(30 * i)), cFormat.Moeda(varValor, "0,00"))
        Next
    End Sub

    ''' <summary>
    ''' Plan-of-accounts / cost-centre code in its level format: a code typed as digits only is split
    ''' into levels of 1, 2 and 3 digits ("201001" gives "2.01.001"); a code with dots stays as typed.
    ''' </summary>
    Private Function SubGrupo(varCodigo As String) As String
        varCodigo = Trim(varCodigo)
        ' Empty text, non-numeric text, and codes with a dot or a comma come back unchanged.
        If varCodigo = "" Or Not IsNumeric(varCodigo) Or varCodigo.Contains(".") Or varCodigo.Contains(",") Then Return varCodigo
        Dim varNiveis As Integer() = {1, 2, 3}
        Dim varResultado As String = ""
        Dim varPos As Integer = 0
        For Each varTam As Integer In varNiveis
            If varPos >= varCodigo.Length Then Exit For
            If varResultado <> "" Then varResultado &= "."
            varResultado &= Mid(varCodigo, varPos + 1, varTam)
            varPos += varTam
        Next
        If varPos < varCodigo.Length Then varResultado &= "." & Mid(varCodigo, varPos + 1)
        Return varResultado
    End Function

    '----------------------------------------------------------------------------
    '   Gravação
    '----------------------------------------------------------------------------
    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' After a successful save, the alert shows the new purchase number and the screen is
        ' cleared for the next purchase.
        If Grava_Registro() Then
            ShowAlert("Compra gravada.", PNAlertType.Success, "Compra nr. " & varIdCompra)
            Limpa_Tela()
        End If
    End Sub

    ''' <summary>
    ''' Saves the purchase: a new supplier, the header (compras) and items (compras_itens), the stock
    ''' entry of each line (reference "CompraNr-" &amp; Id), the product's new average and last cost and
    ''' its sale price, the supplier-product link, and one payable (contas_rp, TipoRP "P") per
    ''' installment with the plan of accounts and cost centre.
    ''' </summary>
    Public Function Grava_Registro() As Boolean
        ' The checks run in order: at least one line, every line linked, a supplier name, a plan
        ' of accounts when there are installments, and a key not already saved. Each failure shows
        ' the page to correct and stops before any write.
        If grdProdutos.RowCount = 0 Then
            ShowAlert("Nenhum item para gravar.", PNAlertType.Warning)
            Return False
        End If
        For Each vLinha As DataGridViewRow In grdProdutos.Rows
            If vLinha.Cells("colProdutoValido").FormattedValue <> "1" Then
                tabAbas.SelectedIndex = 1
                ShowAlert("Item sem produto vinculado.", PNAlertType.Warning, "Item " & vLinha.Cells("colbItem").FormattedValue & " - " & vLinha.Cells("colbDescricao").FormattedValue)
                Return False
            End If
        Next
        If lblFornecedor.Text = "" Then
            tabAbas.SelectedIndex = 0
            ShowAlert("Informe o fornecedor.", PNAlertType.Warning)
            Return False
        End If
        If grdVencimentos.RowCount > 0 And txtPlanoContas.Text = "" Then
            tabAbas.SelectedIndex = 2
            ShowAlert("Informe o plano de contas.", PNAlertType.Warning)
            Return False
        End If
        Dim varChave As String = Somente_Numero(lblChaveXml.Text, "")
        If varChave <> "" Then
            ' The same NF-e key cannot be saved twice. The alert carries what GetRowID returns
            ' after finding the existing purchase.
            vlADOCom.FindRow("compras", "ChaveNFe = @chave", {Parametro("@chave", varChave)})
            If vlADOCom.vRowNew = vRowRet.Existe Then
                ShowAlert("Esta NF-e já foi lançada.", PNAlertType.Warning, "Compra nr. " & vlADOCom.GetRowID())
                Return False
            End If
        End If

        'Fornecedor novo (lido do XML, sem código)
        If txtCodigoFornec.Text = "" Then
            ' The supplier's row is saved once to obtain its id. Its code is then set from Digito6
            ' of that id and saved a second time, because the code depends on the id.
            Dim vCli As DataRow = vlADOCom.FindRow("clientes", "+")
            vCli("Nome") = lblFornecedor.Text
            vCli("CPF") = Format_CPFCNPJ(txtCPF.Text, False)
            vCli("UF") = lblUF.Text
            vCli("Ativo") = "1"
            vlADOCom.UpdateRow(Nothing)
            vCli("Codigo") = Digito6(vlADOCom.GetRowID())
            vlADOCom.UpdateRow(Nothing)
            txtCodigoFornec.Text = vCli("Codigo").ToString
            LblNovo.Visible = False
        End If

        'Cabeçalho
        Dim vCompra As DataRow = vlADOCom.FindRow("compras", "+")
        vCompra("CodigoLoja") = vLoja
        vCompra("DataLancamento") = Now
        vCompra("DataEmissao") = dtpEmissao.Value.Date
        vCompra("DataEntrada") = dtpRecebimento.Value.Date
        vCompra("NumeroNF") = txtNotaFiscal.Text
        vCompra("ChaveNFe") = varChave
        vCompra("ArquivoXML") = lblXml.Text
        vCompra("CodigoFornecedor") = txtCodigoFornec.Text
        vCompra("CPFFornecedor") = txtCPF.Text
        vCompra("NomeFornecedor") = lblFornecedor.Text
        vCompra("TipoEntrada") = cCombobox.GetValue(cboEntrada)
        vCompra("FormaPgto") = cCombobox.GetValue(cboFormaPgto)
        vCompra("ValorProdutos") = CDbl(lblTotalProdutos.Text)
        vCompra("ValorDescontos") = CDbl(lblDescontos.Text)
        vCompra("ValorFrete") = CDbl(lblFrete.Text)
        vCompra("ValorDespesas") = CDbl(lblDespesas.Text)
        vCompra("ValorICMS") = CDbl(lblTotICMS.Text)
        vCompra("ValorST") = CDbl(lblTotST.Text)
        vCompra("ValorIPI") = CDbl(lblTotIPI.Text)
        vCompra("ValorTotal") = CDbl(lblTotalFinal.Text)
        vCompra("ValorPagar") = CDbl(lblTotalPagar.Text)
        vCompra("PlanoContas") = txtPlanoContas.Text
        vCompra("CentroCusto") = txtCentroCusto.Text
        vCompra("UsuarioId") = vgUsuario.Id
        ' A failed header save stops here, before any item, stock or payable is written.
        If Not vlADOCom.UpdateRow(Nothing) Then
            ShowAlert("Erro ao gravar a compra.", PNAlertType.Error)
            Return False
        End If
        Dim varId As Long = vlADOCom.GetRowID()
        ' The purchase id goes into every item, and the reference built from it tags both the
        ' stock entries and the payables.
        Dim varReferencia As String = "CompraNr-" & varId

        'Itens, estoque, custos e preço de venda
        For Each vLinha As DataGridViewRow In grdProdutos.Rows
            Dim varCodigo As String = vLinha.Cells("colbCodigoProduto").FormattedValue
            Dim varQtd As Double = ValorCelula(vLinha, "colbQtdTotal")
            Dim varCusto As Double = ValorCelula(vLinha, "colfCustoFinal")

            ' New average cost: stock on hand at its average plus this purchase at its final cost.
            Dim vProd As DataRow = vlADOCom.FindRow("produtos", "CodigoProduto = @cod", {Parametro("@cod", varCodigo)})
            Dim varEstoque As Double = 0
            Dim varCustoMedio As Double = 0
            ' Negative stock counts as 0. The stock read here is from before this purchase's
            ' movement, which is written further down. This order is needed so the average is not
            ' computed on stock that already includes the purchase.
            If IsNumeric(vProd("EstQuantidade_" & vLoja)) Then varEstoque = Math.Max(CDbl(vProd("EstQuantidade_" & vLoja)), 0)
            If IsNumeric(vProd("MCusto_NotaFiscalGeral")) Then varCustoMedio = CDbl(vProd("MCusto_NotaFiscalGeral"))
            ' This is a weighted average. For example, 10 units at 5.00 plus 30 bought at 6.00
            ' gives (50 + 180) / 40 = 5.75. When stock and quantity are both zero, the previous
            ' average is kept.
            If varEstoque + varQtd > 0 Then varCustoMedio = (varEstoque * varCustoMedio + varQtd * varCusto) / (varEstoque + varQtd)
            vLinha.Cells("colfCustoMedio").Value = cFormat.Moeda(varCustoMedio, "", 4)
            vProd("MCusto_NotaFiscalGeral") = Math.Round(varCustoMedio, 4)
            vProd("UCusto_NotaFiscalGeral") = Math.Round(varCusto, 4)
            ' The NCM read from the XML replaces the product's NCM only when chkNCM is checked and
            ' the XML gives one.
            If chkNCM.Checked And vLinha.Cells("coltNCM_XML").FormattedValue <> "" Then vProd("NCM_SH") = vLinha.Cells("coltNCM_XML").FormattedValue
            vlADOCom.UpdateRow(Nothing)

            Dim varPreco As Double = ValorCelula(vLinha, "colfPrecoGravar")
            ' The price to save falls back to the suggestion. A price that is still zero or less
            ' leaves the product's price untouched below.
            If varPreco <= 0 Then varPreco = ValorCelula(vLinha, "colfSugestao")

            Dim vItem As DataRow = vlADOCom.FindRow("compras_itens", "+")
            vItem("IdCompra") = varId
            vItem("Item") = ValorCelula(vLinha, "colbItem")
            vItem("CodigoProduto") = varCodigo
            vItem("CodigoFornecedor") = vLinha.Cells("colbCodigoFornecedor").FormattedValue
            vItem("CodigoBarras") = vLinha.Cells("colbCodigoBarras").FormattedValue
            vItem("Descricao") = vLinha.Cells("colbDescricao").FormattedValue
            vItem("Unidade") = vLinha.Cells("colbUnidade").FormattedValue
            vItem("Quantidade") = ValorCelula(vLinha, "colbQuantidade")
            vItem("QtdEmbalagem") = ValorCelula(vLinha, "colbQtdEmb")
            vItem("QtdTotal") = varQtd
            vItem("ValorUnitario") = ValorCelula(vLinha, "colbValorUnitario")
            vItem("Desconto") = ValorCelula(vLinha, "colbDescontos")
            vItem("Subtotal") = ValorCelula(vLinha, "colbSubtotal")
            vItem("CFOP") = vLinha.Cells("coltCFOP").FormattedValue
            vItem("NCM") = vLinha.Cells("coltNCM_XML").FormattedValue
            vItem("CST") = vLinha.Cells("coltCST_ICMSXml").FormattedValue
            vItem("ValorICMS") = ValorCelula(vLinha, "coltValorICMSNormal")
            vItem("ValorST") = ValorCelula(vLinha, "coltValorICMSST")
            vItem("ValorIPI") = ValorCelula(vLinha, "coltValorIPI")
            ' Freight and expenses are stored as the XML's amount plus the extra amount entered
            ' for the line.
            vItem("Frete") = ValorCelula(vLinha, "colxFrete") + ValorCelula(vLinha, "coleFrete")
            vItem("Despesas") = ValorCelula(vLinha, "colxDespesaXML") + ValorCelula(vLinha, "coleDespesa")
            vItem("CustoFinal") = varCusto
            vItem("PrecoVenda") = varPreco
            vlADOCom.UpdateRow(Nothing)

            ' A stock entry ("E") is made on the receipt date, at the line's final cost.
            cEstoque.Produtos_MovEstoque(vlADOCom, varReferencia, dtpRecebimento.Value.Date, vLoja, varCodigo, varQtd, "E", "Compra", "NF " & txtNotaFiscal.Text & " - " & lblFornecedor.Text, varCusto)
            If varPreco > 0 Then cEstoque.Produto_Precos(vlADOCom, varCodigo, varPreco, "Compras")
            Grava_ProdForn(vLinha)
        Next
        ' Stock totals are recalculated once, after every line has been moved.
        cEstoque.Calcula_EstoqueTotal(vlADOCom)

        'Contas a pagar
        For Each vVenc As DataGridViewRow In grdVencimentos.Rows
            ' One payable per installment row. It is saved as open ("00"), which is the state the
            ' cash-flow screen lists.
            Dim vConta As DataRow = vlADOCom.FindRow("contas_rp", "+")
            vConta("Id_Referencia") = varReferencia
            vConta("TipoRP") = "P"
            vConta("Situacao") = "00"
            vConta("Responsavel") = vgUsuario.Codigo
            vConta("CodigoParticipante") = txtCodigoFornec.Text
            vConta("NumeroDocumento") = vVenc.Cells("colrBoleto").FormattedValue
            vConta("Vencimento") = CDate(vVenc.Cells("colrVencimento").FormattedValue)
            vConta("ValorParcela") = CDbl(vVenc.Cells("colrValor").FormattedValue)
            vConta("PlanoContas") = txtPlanoContas.Text
            vConta("CentroCusto") = txtCentroCusto.Text
            vlADOCom.UpdateRow(Nothing)
        Next

        ' varIdCompra is set only after everything has been written.
        varIdCompra = varId
        lblStatus.Text = "Compra nr. " & varId & " gravada."
        Return True
    End Function

    ''' <summary>Keeps which own product a supplier's product code is (spd_prodforn, also read by cSPED).</summary>
    Private Sub Grava_ProdForn(vLinha As DataGridViewRow)
        Dim varCodFornec As String = vLinha.Cells("colbCodigoFornecedor").FormattedValue
        ' A line without the supplier's product code stores no link.
        If varCodFornec = "" Then Exit Sub
        Dim vRow As DataRow = vlADOCom.FindRow("spd_prodforn", "FornecedorCNPJ = @cnpj And FornecedorCodigoProduto = @cod",
            {Parametro("@cnpj", Format_CPFCNPJ(txtCPF.Text, False)), Parametro("@cod", varCodFornec)})
        ' The row that FindRow gives for this CNPJ and code is overwritten. Nothing is written
        ' when it gives Nothing. Procura_Produto reads this link first on the next import from the
        ' same supplier.
        If vRow Is Nothing Then Exit Sub
        vRow("EmpresaCNPJ") = Format_CPFCNPJ(vgEmpresaDados.CNPJ, False)
        vRow("FornecedorCNPJ") = Format_CPFCNPJ(txtCPF.Text, False)
        vRow("FornecedorCodigoProduto") = varCodFornec
        vRow("EmpresaCodigoProduto") = vLinha.Cells("colbCodigoProduto").FormattedValue
        vRow("CodigoBarras") = vLinha.Cells("colbCodigoBarras").FormattedValue
        vlADOCom.UpdateRow(Nothing)
    End Sub

End Class
