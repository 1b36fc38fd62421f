Partial Public Class fOperacoesInt

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()

        Me.pnlTitulo = New Panel
        Me.picIcon = New FontAwesome.Sharp.IconButton
        Me.picLogoIcon = New PictureBox
        Me.lblTitulo = New Label
        Me.lblTela = New Label
        Me.btnMenuH = New PN_BtnFA
        Me.btnFlutuar = New PN_BtnFA
        Me.btnMin = New PN_BtnFA
        Me.btnMax = New PN_BtnFA
        Me.btnFechar = New PN_BtnFA
        Me.pnlMenuL = New Panel
        Me.pnlBorda = New Panel
        Me.btnTitMenuL = New FontAwesome.Sharp.IconButton
        Me.btnTitMenuH = New FontAwesome.Sharp.IconButton
        Me.btnAVender = New PN_BtnFA
        Me.btnAOrcamento = New PN_BtnFA
        Me.btnACondicional = New PN_BtnFA
        Me.btnAPreVenda = New PN_BtnFA
        Me.btnAPedido = New PN_BtnFA
        Me.btnAConsOpInterna = New PN_BtnFA
        Me.btnAProdutos = New PN_BtnFA
        Me.btnAExcel = New PN_BtnFA
        Me.btnTEFAdmin = New PN_BtnFA
        Me.btnMFechar = New PN_BtnFA
        Me.pnlBody = New Panel
        Me.LblOperacao = New Label
        Me.lblIdOp = New Label
        Me.lblOpOrig = New Label
        Me.lblIDCondicional = New Label
        Me.LblGravado = New Label
        Me.lblStatus = New Label
        Me.lblNumDFe = New Label
        Me.LblNFGaucha = New Label
        Me.lblCaixa = New Label
        Me.Label13 = New Label
        Me.txtCodigoCliente = New PN_Text
        Me.btnFindCliente = New PN_BtnFA
        Me.btnAddCliente = New PN_BtnFA
        Me.lblCliente = New Label
        Me.LblClienteEspecial = New Label
        Me.LblCreditoSuspenso = New Label
        Me.btnContas = New PN_BtnFA
        Me.Label3 = New Label
        Me.txtCPF = New PN_Text
        Me.Label12 = New Label
        Me.txtVendedor = New PN_Text
        Me.btnFindVd = New PN_BtnFA
        Me.lblVendedor = New Label
        Me.PN_BtnFA3 = New PN_BtnFA
        Me.Label4 = New Label
        Me.cboTele = New ComboBox
        Me.chkPresencial = New CheckBox
        Me.cboImpressora = New ComboBox
        Me.Label2 = New Label
        Me.grdProdutos = New DataGridView
        Me.btnFindProdutos = New PN_BtnFA
        Me.btnExcluirProduto = New PN_BtnFA
        Me.Label9 = New Label
        Me.pnlPagamento = New Panel
        Me.lblFormaPgto = New Label
        Me.Label8 = New Label
        Me.pnlItens = New Panel
        Me.Label14 = New Label
        Me.lblTotItens = New Label
        Me.Label6 = New Label
        Me.lblSubTotal = New Label
        Me.Label5 = New Label
        Me.txtDescontoRS = New PN_Text
        Me.Label1 = New Label
        Me.txtDscntPrcnt = New PN_Text
        Me.Label7 = New Label
        Me.lblTotalLiquido = New Label
        Me.Label18 = New Label
        Me.txtObservacao = New PN_Text
        Me.chkDesconto = New CheckBox
        Me.lblSomaCancelar = New Label
        Me.btnGravar = New PN_BtnFA
        Me.btnDesfazer = New PN_BtnFA
        Me.btnImprimir = New PN_BtnFA
        Me.btnEstorno = New PN_BtnFA
        Me.btnFaturar = New PN_BtnFA
        Me.btnEntregar = New PN_BtnFA
        Me.btnAtualizar = New PN_BtnFA
        Me.LblVencido = New Label
        Me.chkContigencia = New CheckBox
        Me.lblTEF = New Label
        Me.pnlLogo = New Panel
        Me.picLogo = New PictureBox
        Me.pnlSubtotal = New Panel
        Me.Label11 = New Label
        Me.lblTotalCheckOut = New Label
        Me.Panel1 = New Panel

        ' Title bar
        Poe(pnlTitulo, "pnlTitulo", "", Me, 0, 0, 1100, 36)
        pnlTitulo.Dock = DockStyle.Top
        pnlTitulo.BackColor = Color.White
        Poe(picIcon, "picIcon", "PDF", pnlTitulo, 4, 3, 40, 30)
        Poe(picLogoIcon, "picLogoIcon", "", pnlTitulo, 4, 3, 30, 30)
        picLogoIcon.Visible = False
        Poe(btnMenuH, "btnMenuH", "≡", pnlTitulo, 46, 3, 30, 30)
        btnMenuH.Visible = False
        Poe(lblTitulo, "lblTitulo", "Operações Internas", pnlTitulo, 80, 8, 300, 22)
        lblTitulo.Font = New Font("Segoe UI", 11, FontStyle.Bold)
        Poe(lblTela, "lblTela", "01", pnlTitulo, 390, 8, 30, 22)
        Poe(btnFlutuar, "btnFlutuar", "+", pnlTitulo, 950, 3, 34, 30)
        Poe(btnMin, "btnMin", "_", pnlTitulo, 986, 3, 34, 30)
        Poe(btnMax, "btnMax", "□", pnlTitulo, 1022, 3, 34, 30)
        Poe(btnFechar, "btnFechar", "X", pnlTitulo, 1058, 3, 34, 30)
        btnFlutuar.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnMin.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnMax.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnFechar.Anchor = AnchorStyles.Top Or AnchorStyles.Right

        ' Left menu
        Poe(pnlMenuL, "pnlMenuL", "", Me, 0, 36, 160, 640)
        pnlMenuL.Dock = DockStyle.Left
        pnlMenuL.BackColor = Color.WhiteSmoke
        Poe(pnlBorda, "pnlBorda", "", Me, 160, 36, 2, 640)
        pnlBorda.Dock = DockStyle.Left
        pnlBorda.BackColor = Color.Gainsboro
        Poe(btnTitMenuL, "btnTitMenuL", "Operação", pnlMenuL, 4, 4, 150, 30)
        Poe(btnTitMenuH, "btnTitMenuH", "Consultas", pnlMenuL, 4, 232, 150, 30)
        Poe(btnAVender, "btnAVender", "Venda", pnlMenuL, 4, 38, 150, 36)
        Poe(btnAOrcamento, "btnAOrcamento", "Orçamento", pnlMenuL, 4, 76, 150, 36)
        Poe(btnACondicional, "btnACondicional", "Condicional", pnlMenuL, 4, 114, 150, 36)
        Poe(btnAPreVenda, "btnAPreVenda", "Pré-Venda", pnlMenuL, 4, 152, 150, 36)
        Poe(btnAPedido, "btnAPedido", "Pedido", pnlMenuL, 4, 190, 150, 36)
        For Each vBtn As PN_BtnFA In {btnAVender, btnAOrcamento, btnACondicional, btnAPreVenda, btnAPedido} : vBtn.PN_IsCheck = True : Next
        Poe(btnAConsOpInterna, "btnAConsOpInterna", "Abrir operação", pnlMenuL, 4, 266, 150, 36)
        Poe(btnAProdutos, "btnAProdutos", "Produtos", pnlMenuL, 4, 304, 150, 36)
        Poe(btnAExcel, "btnAExcel", "Excel", pnlMenuL, 4, 342, 150, 36)
        Poe(btnTEFAdmin, "btnTEFAdmin", "TEF Adm.", pnlMenuL, 4, 380, 150, 36)
        Poe(btnMFechar, "btnMFechar", "Fechar", pnlMenuL, 4, 418, 150, 36)

        ' Body
        Poe(pnlBody, "pnlBody", "", Me, 162, 36, 938, 640)
        pnlBody.Dock = DockStyle.Fill
        pnlBody.BackColor = Color.White
        pnlBody.BringToFront()

        Poe(LblOperacao, "LblOperacao", "Pré-Venda", pnlBody, 8, 4, 200, 30)
        LblOperacao.Font = New Font("Segoe UI", 14, FontStyle.Bold)
        Poe(lblIdOp, "lblIdOp", "", pnlBody, 210, 10, 80, 20)
        Poe(lblOpOrig, "lblOpOrig", "", pnlBody, 290, 10, 50, 20)
        Poe(lblIDCondicional, "lblIDCondicional", "", pnlBody, 340, 10, 60, 20)
        lblIDCondicional.Visible = False
        Poe(LblGravado, "LblGravado", "Gravado", pnlBody, 400, 10, 80, 20)
        LblGravado.ForeColor = Color.DarkGreen
        LblGravado.Visible = False
        Poe(lblNumDFe, "lblNumDFe", "", pnlBody, 480, 10, 100, 20)
        Poe(LblNFGaucha, "LblNFGaucha", "", pnlBody, 580, 10, 10, 20)
        LblNFGaucha.Visible = False
        Poe(lblCaixa, "lblCaixa", "", pnlBody, 590, 10, 60, 20)
        Poe(lblStatus, "lblStatus", "", pnlBody, 650, 10, 280, 20)

        ' Customer, seller, delivery
        Poe(Label13, "Label13", "Cliente", pnlBody, 8, 40, 60, 22)
        Poe(txtCodigoCliente, "txtCodigoCliente", "", pnlBody, 70, 38, 80, 26)
        Poe(btnFindCliente, "btnFindCliente", "...", pnlBody, 152, 38, 30, 26)
        Poe(btnAddCliente, "btnAddCliente", "+", pnlBody, 184, 38, 30, 26)
        Poe(lblCliente, "lblCliente", "", pnlBody, 218, 40, 300, 22)
        Poe(LblClienteEspecial, "LblClienteEspecial", "Cliente especial", pnlBody, 520, 40, 110, 22)
        LblClienteEspecial.ForeColor = Color.DarkOrange
        LblClienteEspecial.Visible = False
        Poe(LblCreditoSuspenso, "LblCreditoSuspenso", "Crédito suspenso", pnlBody, 630, 40, 120, 22)
        LblCreditoSuspenso.ForeColor = Color.Firebrick
        LblCreditoSuspenso.Visible = False
        Poe(btnContas, "btnContas", "Contas", pnlBody, 760, 38, 80, 26)
        Poe(Label3, "Label3", "CPF", pnlBody, 8, 70, 60, 22)
        Poe(txtCPF, "txtCPF", "", pnlBody, 70, 68, 144, 26)
        Poe(Label12, "Label12", "Vendedor", pnlBody, 220, 70, 70, 22)
        Poe(txtVendedor, "txtVendedor", "", pnlBody, 290, 68, 50, 26)
        Poe(btnFindVd, "btnFindVd", "...", pnlBody, 342, 68, 30, 26)
        Poe(lblVendedor, "lblVendedor", "", pnlBody, 376, 70, 200, 22)
        Poe(PN_BtnFA3, "PN_BtnFA3", "", pnlBody, 578, 68, 0, 0)
        PN_BtnFA3.Visible = False
        Poe(Label4, "Label4", "Tele", pnlBody, 580, 70, 40, 22)
        Poe(cboTele, "cboTele", "", pnlBody, 620, 68, 80, 26)
        Poe(chkPresencial, "chkPresencial", "Presencial", pnlBody, 710, 70, 130, 22)
        chkPresencial.Checked = True
        Poe(Label2, "Label2", "", pnlBody, 8, 100, 60, 22)
        Poe(cboImpressora, "cboImpressora", "", pnlBody, 70, 98, 144, 26)
        cboImpressora.DropDownStyle = ComboBoxStyle.DropDownList
        cboImpressora.Items.AddRange(New Object() {"Bobina", "A4"})
        cboImpressora.SelectedIndex = 0

        ' Items grid
        Poe(Label9, "Label9", "Produtos", pnlBody, 220, 100, 80, 22)
        Poe(btnFindProdutos, "btnFindProdutos", "Procurar", pnlBody, 300, 98, 90, 26)
        Poe(btnExcluirProduto, "btnExcluirProduto", "Excluir", pnlBody, 392, 98, 90, 26)
        btnExcluirProduto.Enabled = False
        Poe(grdProdutos, "grdProdutos", "", pnlBody, 8, 128, 920, 330)
        grdProdutos.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
        grdProdutos.BackgroundColor = Color.White
        grdProdutos.RowHeadersWidth = 24
        grdProdutos.SelectionMode = DataGridViewSelectionMode.CellSelect
        ' Rows fit the larger fonts of promotion rows and checkout mode (Mono draws no text in a cell too low for it).
        grdProdutos.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        grdProdutos.RowTemplate.Height = 24
        Me.colbId = Coluna("colbId", "Id", "Id", 40, False)
        Me.colbItem = Coluna("colbItem", "Item", "Item", 40, True)
        Me.colbCodigoProduto = Coluna("colbCodigoProduto", "CodigoProduto", "Código", 110, True)
        Me.colbDescricao = Coluna("colbDescricao", "Descricao", "Descrição", 280, True)
        Me.colbEstoque = Coluna("colbEstoque", "Estoque", "Estoque", 70, True)
        Me.colbQuantidade = Coluna("colbQuantidade", "Quantidade", "Qtd.", 70, True)
        Me.colDigRetorno = Coluna("colDigRetorno", "DigRetorno", "Devolvido", 80, False)
        Me.colbRetorno = Coluna("colbRetorno", "Retorno", "Fica", 70, False)
        Me.colbRetornoGravado = Coluna("colbRetornoGravado", "RetornoGravado", "Retorno", 70, False)
        Me.colbUnidade = Coluna("colbUnidade", "Unidade", "Un.", 40, True)
        Me.colbValorUnitario = Coluna("colbValorUnitario", "ValorUnitario", "Vl. Unit.", 90, True)
        Me.colbValorUnitarioOriginal = Coluna("colbValorUnitarioOriginal", "ValorUnitarioOriginal", "Vl. Original", 90, False)
        Me.colbDesconto = Coluna("colbDesconto", "Desconto_Perc", "Desc. %", 60, True)
        Me.colbSubtotal = Coluna("colbSubtotal", "Subtotal", "Subtotal", 90, True)
        Me.colbSubTotalOrig = Coluna("colbSubTotalOrig", "SubTotalOrig", "Subtotal Bruto", 90, False)
        Me.colbCodVendedor = Coluna("colbCodVendedor", "CodigoVendedor", "Vd.", 40, True)
        Me.colbVendedor = Coluna("colbVendedor", "NomeVendedor", "Vendedor", 120, True)
        Me.colbCFOP = Coluna("colbCFOP", "CFOP", "CFOP", 50, False)
        Me.colbCST = Coluna("colbCST", "CST", "CST", 50, False)
        Me.colbNCM = Coluna("colbNCM", "NCM", "NCM", 80, False)
        Me.colbNCMDesc = Coluna("colbNCMDesc", "NCMDescricao", "NCM Descrição", 120, False)
        Me.colbBaseICMS = Coluna("colbBaseICMS", "BaseICMS", "Base ICMS", 60, False)
        Me.colbAliquotaICMS = Coluna("colbAliquotaICMS", "AliquotaICMS", "Alíq. ICMS", 60, False)
        Me.colbIValorICMS = Coluna("colbIValorICMS", "ValorICMS", "Valor ICMS", 60, False)
        Me.colbAliquotaICMSST = Coluna("colbAliquotaICMSST", "AliquotaICMSST", "Alíq. ST", 60, False)
        Me.colbMVA = Coluna("colbMVA", "MVA", "MVA", 50, False)
        Me.colbCSTPIS = Coluna("colbCSTPIS", "CSTPIS", "CST PIS", 50, False)
        Me.colbAtacadoPreco = Coluna("colbAtacadoPreco", "AtacadoPreco", "Preço Atacado", 70, False)
        Me.colbAtacadoQtd = Coluna("colbAtacadoQtd", "AtacadoQtd", "Qtd. Atacado", 70, False)
        grdProdutos.Columns.AddRange(New DataGridViewColumn() {colbId, colbItem, colbCodigoProduto, colbDescricao, colbEstoque, colbQuantidade,
            colDigRetorno, colbRetorno, colbRetornoGravado, colbUnidade, colbValorUnitario, colbValorUnitarioOriginal, colbDesconto, colbSubtotal,
            colbSubTotalOrig, colbCodVendedor, colbVendedor, colbCFOP, colbCST, colbNCM, colbNCMDesc, colbBaseICMS, colbAliquotaICMS, colbIValorICMS,
            colbAliquotaICMSST, colbMVA, colbCSTPIS, colbAtacadoPreco, colbAtacadoQtd})
        colbDescricao.ReadOnly = True
        colbEstoque.ReadOnly = True
        colbUnidade.ReadOnly = True
        colbItem.ReadOnly = True
        colbCodVendedor.ReadOnly = True

        ' Payment, totals, notes
        Poe(pnlPagamento, "pnlPagamento", "", pnlBody, 8, 462, 300, 26)
        pnlPagamento.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Poe(Label8, "Label8", "Pagamento", pnlPagamento, 0, 4, 80, 20)
        Poe(lblFormaPgto, "lblFormaPgto", "", pnlPagamento, 80, 4, 220, 20)
        Poe(pnlItens, "pnlItens", "", pnlBody, 310, 462, 95, 26)
        pnlItens.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Poe(Label14, "Label14", "Itens", pnlItens, 0, 4, 40, 20)
        Poe(lblTotItens, "lblTotItens", "0", pnlItens, 40, 4, 55, 20)
        Poe(Label6, "Label6", "Subtotal", pnlBody, 440, 466, 60, 20)
        Poe(lblSubTotal, "lblSubTotal", "0,00", pnlBody, 500, 466, 90, 20)
        Poe(Label5, "Label5", "Desc. R$", pnlBody, 590, 466, 60, 20)
        Poe(txtDescontoRS, "txtDescontoRS", "0,00", pnlBody, 650, 462, 80, 26)
        Poe(Label1, "Label1", "%", pnlBody, 732, 466, 20, 20)
        Poe(txtDscntPrcnt, "txtDscntPrcnt", "0,00", pnlBody, 752, 462, 60, 26)
        Poe(Label7, "Label7", "Total", pnlBody, 814, 466, 40, 20)
        Poe(lblTotalLiquido, "lblTotalLiquido", "0,00", pnlBody, 852, 462, 80, 26)
        lblTotalLiquido.Font = New Font("Segoe UI", 12, FontStyle.Bold)
        For Each vCtl As Control In New Control() {Label6, lblSubTotal, Label5, txtDescontoRS, Label1, txtDscntPrcnt, Label7, lblTotalLiquido}
            vCtl.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Next
        Poe(Label18, "Label18", "Observação", pnlBody, 8, 494, 80, 20)
        Poe(txtObservacao, "txtObservacao", "", pnlBody, 90, 492, 560, 26)
        Poe(chkDesconto, "chkDesconto", "Desconto superior", pnlBody, 660, 494, 150, 22)
        Poe(lblSomaCancelar, "lblSomaCancelar", "", pnlBody, 812, 494, 110, 20)
        For Each vCtl As Control In New Control() {Label18, txtObservacao, chkDesconto, lblSomaCancelar}
            vCtl.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Next

        ' Action buttons
        Poe(btnGravar, "btnGravar", "Pré-Venda", pnlBody, 8, 526, 110, 36)
        Poe(btnDesfazer, "btnDesfazer", "Desfazer", pnlBody, 122, 526, 100, 36)
        Poe(btnImprimir, "btnImprimir", "Imprimir", pnlBody, 226, 526, 100, 36)
        Poe(btnEstorno, "btnEstorno", "Estornar", pnlBody, 330, 526, 100, 36)
        btnEstorno.Visible = False
        Poe(btnFaturar, "btnFaturar", "Faturar", pnlBody, 434, 526, 100, 36)
        btnFaturar.Visible = False
        Poe(btnEntregar, "btnEntregar", "Entregar", pnlBody, 538, 526, 100, 36)
        btnEntregar.Visible = False
        Poe(btnAtualizar, "btnAtualizar", "Atualizar preços", pnlBody, 642, 526, 130, 36)
        btnAtualizar.Visible = False
        Poe(LblVencido, "LblVencido", "Orçamento vencido", pnlBody, 776, 534, 150, 20)
        LblVencido.ForeColor = Color.Firebrick
        LblVencido.Visible = False
        Poe(chkContigencia, "chkContigencia", "Contingência", pnlBody, 8, 566, 120, 22)
        Poe(lblTEF, "lblTEF", "", pnlBody, 130, 568, 500, 20)
        For Each vCtl As Control In New Control() {btnGravar, btnDesfazer, btnImprimir, btnEstorno, btnFaturar, btnEntregar, btnAtualizar, LblVencido, chkContigencia, lblTEF}
            vCtl.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Next

        ' Checkout mode panels (shown by MaximizeCheckOut)
        Poe(pnlLogo, "pnlLogo", "", pnlBody, 930, 128, 0, 330)
        pnlLogo.Visible = False
        Poe(picLogo, "picLogo", "", pnlLogo, 0, 0, 200, 160)
        Poe(pnlSubtotal, "pnlSubtotal", "", pnlBody, 440, 590, 490, 50)
        pnlSubtotal.Visible = False
        Poe(Label11, "Label11", "TOTAL", pnlSubtotal, 8, 10, 100, 30)
        Label11.Font = New Font("Segoe UI", 16, FontStyle.Bold)
        Poe(lblTotalCheckOut, "lblTotalCheckOut", "0,00", pnlSubtotal, 120, 4, 360, 40)
        lblTotalCheckOut.Font = New Font("Segoe UI", 22, FontStyle.Bold)
        lblTotalCheckOut.TextAlign = ContentAlignment.MiddleRight
        Poe(Panel1, "Panel1", "", pnlBody, 0, 0, 0, 0)

        tTip.SetToolTip(btnImprimir, "{F8}")
        tTip.SetToolTip(btnExcluirProduto, "{Del}")

        Me.Name = "fOperacoesInt"
        Me.Text = "Operações Internas"
        Me.ClientSize = New Size(1100, 676)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.KeyPreview = True
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Every control in InitializeComponent goes through here, so each is added to its parent's
    ''' Controls in call order; docking depends on that order, which is why pnlBody, docked Fill, is
    ''' brought to the front after the docked title bar and menu.
    ''' </summary>
    Private Sub Poe(varCtl As Control, varNome As String, varTexto As String, varPai As Control, x As Integer, y As Integer, w As Integer, h As Integer)
        varCtl.Name = varNome
        varCtl.Text = varTexto
        varCtl.Location = New Point(x, y)
        varCtl.Size = New Size(w, h)
        varPai.Controls.Add(varCtl)
    End Sub

    ''' <summary>
    ''' Columns bind by DataPropertyName and cannot be sorted; the hidden ones still carry their
    ''' values (CFOP, NCM, ICMS) for code that reads the rows.
    ''' </summary>
    Private Function Coluna(varNome As String, varPropriedade As String, varTitulo As String, varLargura As Integer, varVisivel As Boolean) As DataGridViewTextBoxColumn
        Dim vCol As New DataGridViewTextBoxColumn
        vCol.Name = varNome
        vCol.DataPropertyName = varPropriedade
        vCol.HeaderText = varTitulo
        vCol.Width = varLargura
        vCol.Visible = varVisivel
        vCol.SortMode = DataGridViewColumnSortMode.NotSortable
        Return vCol
    End Function

End Class
