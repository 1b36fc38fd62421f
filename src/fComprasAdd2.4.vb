Partial Public Class fComprasAdd2
    Inherits System.Windows.Forms.Form

    ' Layout of the purchase entry (written in plain form: the first commit has the control fields
    ' but no InitializeComponent). Page 1 "Início": XML, invoice and supplier; page 2 "Produtos":
    ' the lines; page 3 "Resumo": totals, installments, plan of accounts and save.
    Friend WithEvents TabPage2 As TabPage

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()

        'Título
        Me.pnlTitulo = New Panel With {.Name = "pnlTitulo", .Dock = DockStyle.Top, .Size = New Size(1200, 58), .BackColor = Color.White}
        Me.picIcon = New FontAwesome.Sharp.IconButton With {.Name = "picIcon", .Location = New Point(0, 0), .Size = New Size(58, 58), .FlatStyle = FlatStyle.Flat}
        Me.picIcon.FlatAppearance.BorderSize = 0
        Me.picIcon.IconChar = FontAwesome.Sharp.IconChar.CartShopping
        Me.lblTitulo = New Label With {.Name = "lblTitulo", .Text = "Entrada de Compras", .Location = New Point(58, 0), .Size = New Size(420, 58), .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font("DejaVu Sans", 14.0!)}
        Me.btnMenuH = New PN_BtnFA With {.Name = "btnMenuH", .Text = "Menu", .Location = New Point(1080, 12), .Size = New Size(60, 34), .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        Me.btnFlutuar = New PN_BtnFA With {.Name = "btnFlutuar", .Text = "", .Location = New Point(1060, 12), .Size = New Size(34, 34), .Visible = False}
        Me.btnMin = New PN_BtnFA With {.Name = "btnMin", .Text = "_", .Location = New Point(1065, 12), .Size = New Size(34, 34), .Visible = False}
        Me.btnMax = New PN_BtnFA With {.Name = "btnMax", .Text = "[]", .Location = New Point(1100, 12), .Size = New Size(34, 34), .Visible = False}
        Me.btnFechar = New PN_BtnFA With {.Name = "btnFechar", .Text = "X", .Location = New Point(1145, 12), .Size = New Size(40, 34), .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        Me.pnlTitulo.Controls.AddRange(New Control() {Me.picIcon, Me.lblTitulo, Me.btnMenuH, Me.btnFlutuar, Me.btnMin, Me.btnMax, Me.btnFechar})

        'Menu lateral: abas e atalhos
        Me.pnlMenuL = New Panel With {.Name = "pnlMenuL", .Dock = DockStyle.Left, .Width = 188, .BackColor = Color.WhiteSmoke}
        Me.btnTitMenuL = New FontAwesome.Sharp.IconButton With {.Name = "btnTitMenuL", .Text = "Abas", .Location = New Point(0, 0), .Size = New Size(188, 36), .FlatStyle = FlatStyle.Flat}
        Me.btnAInicio = New PN_BtnFA With {.Name = "btnAInicio", .Text = "Início", .Location = New Point(0, 40), .Size = New Size(188, 30)}
        Me.btnAProdutos = New PN_BtnFA With {.Name = "btnAProdutos", .Text = "Produtos", .Location = New Point(0, 72), .Size = New Size(188, 30)}
        Me.btnAResumo = New PN_BtnFA With {.Name = "btnAResumo", .Text = "Resumo", .Location = New Point(0, 104), .Size = New Size(188, 30)}
        Me.btnMFechar = New PN_BtnFA With {.Name = "btnMFechar", .Text = "Fechar menu", .Location = New Point(0, 136), .Size = New Size(188, 30)}
        Me.btnTitMenuH = New FontAwesome.Sharp.IconButton With {.Name = "btnTitMenuH", .Text = "Atalhos", .Location = New Point(0, 180), .Size = New Size(188, 36), .FlatStyle = FlatStyle.Flat}
        Me.btnProdutos = New FontAwesome.Sharp.IconButton With {.Name = "btnProdutos", .Text = "Produtos", .Location = New Point(0, 218), .Size = New Size(188, 30), .FlatStyle = FlatStyle.Flat}
        Me.btnAConsCompras = New FontAwesome.Sharp.IconButton With {.Name = "btnAConsCompras", .Text = "Consulta Compras", .Location = New Point(0, 250), .Size = New Size(188, 30), .FlatStyle = FlatStyle.Flat}
        Me.btnLPagar = New FontAwesome.Sharp.IconButton With {.Name = "btnLPagar", .Text = "Contas a Pagar", .Location = New Point(0, 282), .Size = New Size(188, 30), .FlatStyle = FlatStyle.Flat}
        Me.btnMeuXML = New FontAwesome.Sharp.IconButton With {.Name = "btnMeuXML", .Text = "MeuXML", .Location = New Point(0, 314), .Size = New Size(188, 30), .FlatStyle = FlatStyle.Flat}
        Me.pnlMenuL.Controls.AddRange(New Control() {Me.btnTitMenuL, Me.btnAInicio, Me.btnAProdutos, Me.btnAResumo, Me.btnMFechar, Me.btnTitMenuH, Me.btnProdutos, Me.btnAConsCompras, Me.btnLPagar, Me.btnMeuXML})

        'Corpo
        Me.pnlBorda = New Panel With {.Name = "pnlBorda", .Dock = DockStyle.Fill, .Padding = New Padding(1)}
        Me.pnlBody = New Panel With {.Name = "pnlBody", .Dock = DockStyle.Fill}
        Me.tabAbas = New PN_Tab With {.Name = "tabAbas", .Dock = DockStyle.Fill}
        Me.TabPage1 = New TabPage With {.Name = "TabPage1", .Text = "Início"}
        Me.TabPage2 = New TabPage With {.Name = "TabPage2", .Text = "Produtos"}
        Me.TabPage3 = New TabPage With {.Name = "TabPage3", .Text = "Resumo"}
        Me.tabAbas.Controls.AddRange(New Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3})
        Me.pnlBody.Controls.Add(Me.tabAbas)
        Me.pnlBorda.Controls.Add(Me.pnlBody)

        'Página 1: XML, nota e fornecedor
        Me.Label1 = New Label With {.Name = "Label1", .Text = "Entrada de Mercadorias (NF-e)", .Location = New Point(20, 12), .AutoSize = True, .Font = New Font("DejaVu Sans", 13.0!)}
        Me.btnFindXml = New PN_BtnFA With {.Name = "btnFindXml", .Text = "Importar XML", .Location = New Point(20, 52), .Size = New Size(140, 30)}
        Me.btnBaixar = New PN_BtnFA With {.Name = "btnBaixar", .Text = "Baixar XML", .Location = New Point(170, 52), .Size = New Size(120, 30), .Visible = False}
        Me.lblXml = New Label With {.Name = "lblXml", .Text = "", .Location = New Point(170, 58), .Size = New Size(760, 20)}
        Me.Label13 = New Label With {.Name = "Label13", .Text = "Chave de acesso", .Location = New Point(20, 94), .AutoSize = True}
        Me.lblChaveXml = New Label With {.Name = "lblChaveXml", .Text = "", .Location = New Point(20, 112), .Size = New Size(460, 20), .Cursor = Cursors.Hand}
        Me.Label5 = New Label With {.Name = "Label5", .Text = "Nota Fiscal", .Location = New Point(20, 146), .AutoSize = True}
        Me.txtNotaFiscal = New PN_Text With {.Name = "txtNotaFiscal", .Location = New Point(20, 164), .Size = New Size(120, 27)}
        Me.Label19 = New Label With {.Name = "Label19", .Text = "Emissão", .Location = New Point(160, 146), .AutoSize = True}
        Me.dtpEmissao = New DateTimePicker With {.Name = "dtpEmissao", .Format = DateTimePickerFormat.Short, .Location = New Point(160, 164), .Size = New Size(130, 27)}
        Me.Label8 = New Label With {.Name = "Label8", .Text = "Recebimento", .Location = New Point(310, 146), .AutoSize = True}
        Me.dtpRecebimento = New DateTimePicker With {.Name = "dtpRecebimento", .Format = DateTimePickerFormat.Short, .Location = New Point(310, 164), .Size = New Size(130, 27)}
        Me.Label7 = New Label With {.Name = "Label7", .Text = "Tipo de Entrada", .Location = New Point(460, 146), .AutoSize = True}
        Me.cboEntrada = New ComboBox With {.Name = "cboEntrada", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(460, 164), .Size = New Size(180, 27)}
        Me.Label2 = New Label With {.Name = "Label2", .Text = "Fornecedor", .Location = New Point(20, 206), .AutoSize = True}
        Me.txtCodigoFornec = New PN_Text With {.Name = "txtCodigoFornec", .Location = New Point(20, 224), .Size = New Size(90, 27)}
        Me.Label3 = New Label With {.Name = "Label3", .Text = "CPF / CNPJ", .Location = New Point(120, 206), .AutoSize = True}
        Me.txtCPF = New PN_Text With {.Name = "txtCPF", .Location = New Point(120, 224), .Size = New Size(170, 27)}
        Me.btnFindFornec = New PN_BtnFA With {.Name = "btnFindFornec", .Text = "...", .Location = New Point(295, 224), .Size = New Size(34, 27)}
        Me.lblFornecedor = New Label With {.Name = "lblFornecedor", .Text = "", .Location = New Point(340, 229), .Size = New Size(400, 20)}
        Me.lblUF = New Label With {.Name = "lblUF", .Text = "", .Location = New Point(745, 229), .Size = New Size(40, 20)}
        Me.LblNovo = New Label With {.Name = "LblNovo", .Text = "Fornecedor novo (será cadastrado)", .Location = New Point(790, 229), .AutoSize = True, .ForeColor = Color.Red, .Visible = False}
        Me.Label31 = New Label With {.Name = "Label31", .Text = "Custo", .Location = New Point(20, 266), .AutoSize = True}
        Me.cboCusto = New ComboBox With {.Name = "cboCusto", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(20, 284), .Size = New Size(150, 27)}
        Me.lblLoja = New Label With {.Name = "lblLoja", .Text = "", .Location = New Point(190, 289), .Size = New Size(200, 20)}
        Me.chkMargem = New CheckBox With {.Name = "chkMargem", .Text = "Margem do grupo", .Location = New Point(20, 326), .AutoSize = True}
        Me.chkCodigoBarras = New CheckBox With {.Name = "chkCodigoBarras", .Text = "Vincular pelo código de barras", .Location = New Point(200, 326), .AutoSize = True, .Checked = True}
        Me.chkNCM = New CheckBox With {.Name = "chkNCM", .Text = "Atualizar NCM do cadastro", .Location = New Point(470, 326), .AutoSize = True}
        Me.btnDesfazer = New PN_BtnFA With {.Name = "btnDesfazer", .Text = "Desfazer", .Location = New Point(20, 370), .Size = New Size(120, 34)}
        Me.btnMProdutos = New PN_BtnFA With {.Name = "btnMProdutos", .Text = "Produtos >", .Location = New Point(150, 370), .Size = New Size(120, 34)}
        Me.lblStatus = New Label With {.Name = "lblStatus", .Text = "", .Location = New Point(20, 420), .Size = New Size(700, 20)}
        Me.lblCarregando = New Label With {.Name = "lblCarregando", .Text = "Carregando...", .Location = New Point(300, 378), .AutoSize = True, .Visible = False}
        Me.TabPage1.Controls.AddRange(New Control() {Me.Label1, Me.btnFindXml, Me.btnBaixar, Me.lblXml, Me.Label13, Me.lblChaveXml, Me.Label5, Me.txtNotaFiscal, Me.Label19, Me.dtpEmissao,
            Me.Label8, Me.dtpRecebimento, Me.Label7, Me.cboEntrada, Me.Label2, Me.txtCodigoFornec, Me.Label3, Me.txtCPF, Me.btnFindFornec, Me.lblFornecedor, Me.lblUF, Me.LblNovo,
            Me.Label31, Me.cboCusto, Me.lblLoja, Me.chkMargem, Me.chkCodigoBarras, Me.chkNCM, Me.btnDesfazer, Me.btnMProdutos, Me.lblStatus, Me.lblCarregando})

        'Página 2: produtos
        Me.grdProdutos = New DataGridView With {.Name = "grdProdutos", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.CellSelect}
        Me.colbItem = New DataGridViewTextBoxColumn With {.Name = "colbItem", .HeaderText = "Item", .Width = 40, .ReadOnly = True}
        Me.colProdutoValido = New DataGridViewTextBoxColumn With {.Name = "colProdutoValido", .HeaderText = "Válido", .Width = 40, .ReadOnly = True}
        Me.colbCodigoProduto = New DataGridViewTextBoxColumn With {.Name = "colbCodigoProduto", .HeaderText = "Código", .Width = 70, .ReadOnly = False}
        Me.colbCodigoFornecedor = New DataGridViewTextBoxColumn With {.Name = "colbCodigoFornecedor", .HeaderText = "Cód. Fornec.", .Width = 90, .ReadOnly = True}
        Me.colbCodigoBarras = New DataGridViewTextBoxColumn With {.Name = "colbCodigoBarras", .HeaderText = "Cód. Barras", .Width = 110, .ReadOnly = True}
        Me.colxCodigoBarras = New DataGridViewTextBoxColumn With {.Name = "colxCodigoBarras", .HeaderText = "Cód. Barras XML", .Width = 110, .ReadOnly = True}
        Me.colbDescricao = New DataGridViewTextBoxColumn With {.Name = "colbDescricao", .HeaderText = "Descrição", .Width = 260, .ReadOnly = True}
        Me.colbDescricaoXML = New DataGridViewTextBoxColumn With {.Name = "colbDescricaoXML", .HeaderText = "Descrição XML", .Width = 260, .ReadOnly = True}
        Me.colbDescricaoProd = New DataGridViewTextBoxColumn With {.Name = "colbDescricaoProd", .HeaderText = "Descrição Cadastro", .Width = 260, .ReadOnly = True}
        Me.colbQuantidade = New DataGridViewTextBoxColumn With {.Name = "colbQuantidade", .HeaderText = "Qtd", .Width = 60, .ReadOnly = False}
        Me.colbQtdEmb = New DataGridViewTextBoxColumn With {.Name = "colbQtdEmb", .HeaderText = "Qtd Emb.", .Width = 60, .ReadOnly = False}
        Me.colbQtdTotal = New DataGridViewTextBoxColumn With {.Name = "colbQtdTotal", .HeaderText = "Qtd Total", .Width = 70, .ReadOnly = True}
        Me.colConferido = New DataGridViewTextBoxColumn With {.Name = "colConferido", .HeaderText = "Conferido", .Width = 70, .ReadOnly = False}
        Me.colbUnidade = New DataGridViewTextBoxColumn With {.Name = "colbUnidade", .HeaderText = "Un", .Width = 40, .ReadOnly = True}
        Me.colbValorUnitario = New DataGridViewTextBoxColumn With {.Name = "colbValorUnitario", .HeaderText = "Unitário", .Width = 80, .ReadOnly = False}
        Me.colbDescontos = New DataGridViewTextBoxColumn With {.Name = "colbDescontos", .HeaderText = "Descontos", .Width = 80, .ReadOnly = False}
        Me.colbSubtotal = New DataGridViewTextBoxColumn With {.Name = "colbSubtotal", .HeaderText = "Subtotal", .Width = 90, .ReadOnly = False}
        Me.colbEstoque = New DataGridViewTextBoxColumn With {.Name = "colbEstoque", .HeaderText = "Estoque", .Width = 70, .ReadOnly = True}
        Me.colfCustoXML = New DataGridViewTextBoxColumn With {.Name = "colfCustoXML", .HeaderText = "Custo XML", .Width = 80, .ReadOnly = True}
        Me.colfCustoFinal = New DataGridViewTextBoxColumn With {.Name = "colfCustoFinal", .HeaderText = "Custo Final", .Width = 80, .ReadOnly = True}
        Me.colfCustoMedio = New DataGridViewTextBoxColumn With {.Name = "colfCustoMedio", .HeaderText = "Custo Médio Novo", .Width = 90, .ReadOnly = True}
        Me.colbCustoMedio = New DataGridViewTextBoxColumn With {.Name = "colbCustoMedio", .HeaderText = "Custo Atual", .Width = 80, .ReadOnly = True}
        Me.colfMargem = New DataGridViewTextBoxColumn With {.Name = "colfMargem", .HeaderText = "Margem %", .Width = 70, .ReadOnly = False}
        Me.colfSugestao = New DataGridViewTextBoxColumn With {.Name = "colfSugestao", .HeaderText = "Sugestão", .Width = 80, .ReadOnly = False}
        Me.colfValorAtual = New DataGridViewTextBoxColumn With {.Name = "colfValorAtual", .HeaderText = "Preço Atual", .Width = 80, .ReadOnly = True}
        Me.colfPrecoGravar = New DataGridViewTextBoxColumn With {.Name = "colfPrecoGravar", .HeaderText = "Preço a Gravar", .Width = 90, .ReadOnly = False}
        Me.coltNCMProd = New DataGridViewTextBoxColumn With {.Name = "coltNCMProd", .HeaderText = "NCM Cad.", .Width = 80, .ReadOnly = True}
        Me.coltNCM_XML = New DataGridViewTextBoxColumn With {.Name = "coltNCM_XML", .HeaderText = "NCM XML", .Width = 80, .ReadOnly = True}
        Me.coltCFOP = New DataGridViewTextBoxColumn With {.Name = "coltCFOP", .HeaderText = "CFOP", .Width = 50, .ReadOnly = True}
        Me.coltCST_ICMSCad = New DataGridViewTextBoxColumn With {.Name = "coltCST_ICMSCad", .HeaderText = "CST Cad.", .Width = 60, .ReadOnly = True}
        Me.coltCST_ICMSXml = New DataGridViewTextBoxColumn With {.Name = "coltCST_ICMSXml", .HeaderText = "CST XML", .Width = 60, .ReadOnly = True}
        Me.coltDescICMS = New DataGridViewTextBoxColumn With {.Name = "coltDescICMS", .HeaderText = "Tributação", .Width = 120, .ReadOnly = True}
        Me.coltCST_PISProd = New DataGridViewTextBoxColumn With {.Name = "coltCST_PISProd", .HeaderText = "CST PIS Cad.", .Width = 70, .ReadOnly = True}
        Me.coltCST_PISXML = New DataGridViewTextBoxColumn With {.Name = "coltCST_PISXML", .HeaderText = "CST PIS XML", .Width = 70, .ReadOnly = True}
        Me.coltDescPIS_Cofins = New DataGridViewTextBoxColumn With {.Name = "coltDescPIS_Cofins", .HeaderText = "PIS/Cofins", .Width = 100, .ReadOnly = True}
        Me.colxValorPIS = New DataGridViewTextBoxColumn With {.Name = "colxValorPIS", .HeaderText = "PIS", .Width = 70, .ReadOnly = True}
        Me.colxValorCofins = New DataGridViewTextBoxColumn With {.Name = "colxValorCofins", .HeaderText = "Cofins", .Width = 70, .ReadOnly = True}
        Me.coltPercIPI = New DataGridViewTextBoxColumn With {.Name = "coltPercIPI", .HeaderText = "% IPI", .Width = 50, .ReadOnly = True}
        Me.coltValorIPI = New DataGridViewTextBoxColumn With {.Name = "coltValorIPI", .HeaderText = "IPI", .Width = 70, .ReadOnly = True}
        Me.coltBaseICMSNormal = New DataGridViewTextBoxColumn With {.Name = "coltBaseICMSNormal", .HeaderText = "Base ICMS", .Width = 80, .ReadOnly = True}
        Me.coltPercICMSNormal = New DataGridViewTextBoxColumn With {.Name = "coltPercICMSNormal", .HeaderText = "% ICMS", .Width = 50, .ReadOnly = True}
        Me.coltValorICMSNormal = New DataGridViewTextBoxColumn With {.Name = "coltValorICMSNormal", .HeaderText = "ICMS", .Width = 70, .ReadOnly = True}
        Me.coltBaseICMSST = New DataGridViewTextBoxColumn With {.Name = "coltBaseICMSST", .HeaderText = "Base ST", .Width = 80, .ReadOnly = True}
        Me.coltPercICMSST = New DataGridViewTextBoxColumn With {.Name = "coltPercICMSST", .HeaderText = "% ST", .Width = 50, .ReadOnly = True}
        Me.coltValorICMSST = New DataGridViewTextBoxColumn With {.Name = "coltValorICMSST", .HeaderText = "ICMS ST", .Width = 70, .ReadOnly = True}
        Me.colteDespesaST = New DataGridViewTextBoxColumn With {.Name = "colteDespesaST", .HeaderText = "Despesa ST", .Width = 70, .ReadOnly = True}
        Me.coltDifICMS = New DataGridViewTextBoxColumn With {.Name = "coltDifICMS", .HeaderText = "Dif. ICMS", .Width = 70, .ReadOnly = True}
        Me.colteFCPST = New DataGridViewTextBoxColumn With {.Name = "colteFCPST", .HeaderText = "FCP ST", .Width = 60, .ReadOnly = True}
        Me.colxFrete = New DataGridViewTextBoxColumn With {.Name = "colxFrete", .HeaderText = "Frete XML", .Width = 70, .ReadOnly = True}
        Me.coleFrete = New DataGridViewTextBoxColumn With {.Name = "coleFrete", .HeaderText = "Frete", .Width = 70, .ReadOnly = True}
        Me.colxDespesaXML = New DataGridViewTextBoxColumn With {.Name = "colxDespesaXML", .HeaderText = "Despesas XML", .Width = 80, .ReadOnly = True}
        Me.coleDespesa = New DataGridViewTextBoxColumn With {.Name = "coleDespesa", .HeaderText = "Despesas", .Width = 70, .ReadOnly = False}
        Me.cEspaco = New DataGridViewTextBoxColumn With {.Name = "cEspaco", .HeaderText = "", .Width = 20, .ReadOnly = True}
        Me.grdProdutos.Columns.AddRange(New DataGridViewColumn() {Me.colbItem, Me.colProdutoValido, Me.colbCodigoProduto, Me.colbCodigoFornecedor, Me.colbCodigoBarras, Me.colxCodigoBarras, Me.colbDescricao, Me.colbDescricaoXML, Me.colbDescricaoProd, Me.colbQuantidade, Me.colbQtdEmb, Me.colbQtdTotal, Me.colConferido, Me.colbUnidade, Me.colbValorUnitario, Me.colbDescontos, Me.colbSubtotal, Me.colbEstoque, Me.colfCustoXML, Me.colfCustoFinal, Me.colfCustoMedio, Me.colbCustoMedio, Me.colfMargem, Me.colfSugestao, Me.colfValorAtual, Me.colfPrecoGravar, Me.coltNCMProd, Me.coltNCM_XML, Me.coltCFOP, Me.coltCST_ICMSCad, Me.coltCST_ICMSXml, Me.coltDescICMS, Me.coltCST_PISProd, Me.coltCST_PISXML, Me.coltDescPIS_Cofins, Me.colxValorPIS, Me.colxValorCofins, Me.coltPercIPI, Me.coltValorIPI, Me.coltBaseICMSNormal, Me.coltPercICMSNormal, Me.coltValorICMSNormal, Me.coltBaseICMSST, Me.coltPercICMSST, Me.coltValorICMSST, Me.colteDespesaST, Me.coltDifICMS, Me.colteFCPST, Me.colxFrete, Me.coleFrete, Me.colxDespesaXML, Me.coleDespesa, Me.cEspaco})
        Me.colProdutoValido.Visible = False
        Me.cEspaco.Visible = False
        Me.Panel5 = New Panel With {.Name = "Panel5", .Dock = DockStyle.Top, .Height = 40}
        Me.btnViewBasico = New PN_BtnFA With {.Name = "btnViewBasico", .Text = "Básico", .Location = New Point(8, 4), .Size = New Size(110, 30)}
        Me.btnViewPrecoVenda = New PN_BtnFA With {.Name = "btnViewPrecoVenda", .Text = "Preço de Venda", .Location = New Point(123, 4), .Size = New Size(130, 30)}
        Me.PN_BtnFA3 = New PN_BtnFA With {.Name = "PN_BtnFA3", .Text = "Impostos", .Location = New Point(258, 4), .Size = New Size(110, 30)}
        Me.btnViewCompleto = New PN_BtnFA With {.Name = "btnViewCompleto", .Text = "Completo", .Location = New Point(373, 4), .Size = New Size(110, 30)}
        Me.Panel5.Controls.AddRange(New Control() {Me.btnViewBasico, Me.btnViewPrecoVenda, Me.PN_BtnFA3, Me.btnViewCompleto})
        Me.Panel6 = New Panel With {.Name = "Panel6", .Dock = DockStyle.Bottom, .Height = 96}
        Me.btnFindProd = New PN_BtnFA With {.Name = "btnFindProd", .Text = "Procurar Produto", .Location = New Point(8, 6), .Size = New Size(140, 30)}
        Me.btnProdutoAdd = New PN_BtnFA With {.Name = "btnProdutoAdd", .Text = "Cadastrar Produto", .Location = New Point(153, 6), .Size = New Size(150, 30)}
        Me.btnExcluirItem = New PN_BtnFA With {.Name = "btnExcluirItem", .Text = "Excluir Item", .Location = New Point(308, 6), .Size = New Size(120, 30), .Enabled = False}
        Me.chkDifEstatual = New CheckBox With {.Name = "chkDifEstatual", .Text = "Diferencial de alíquota ICMS", .Location = New Point(440, 11), .AutoSize = True}
        Me.chkExtras = New CheckBox With {.Name = "chkExtras", .Text = "Ratear frete e despesas", .Location = New Point(8, 48), .AutoSize = True}
        Me.Label14 = New Label With {.Name = "Label14", .Text = "Frete", .Location = New Point(200, 42), .AutoSize = True}
        Me.txtFrete = New PN_Text With {.Name = "txtFrete", .Location = New Point(200, 60), .Size = New Size(90, 27), .Enabled = False}
        Me.Label15 = New Label With {.Name = "Label15", .Text = "Despesas", .Location = New Point(300, 42), .AutoSize = True}
        Me.txtDespesas = New PN_Text With {.Name = "txtDespesas", .Location = New Point(300, 60), .Size = New Size(90, 27), .Enabled = False}
        Me.Label34 = New Label With {.Name = "Label34", .Text = "ST a pagar", .Location = New Point(400, 42), .AutoSize = True}
        Me.txtDespesasST = New PN_Text With {.Name = "txtDespesasST", .Location = New Point(400, 60), .Size = New Size(90, 27), .Enabled = False}
        Me.btnCalcSTPF = New PN_BtnFA With {.Name = "btnCalcSTPF", .Text = "Calcular", .Location = New Point(500, 58), .Size = New Size(90, 30)}
        Me.btnMFinalizar = New PN_BtnFA With {.Name = "btnMFinalizar", .Text = "Finalizar >", .Location = New Point(700, 52), .Size = New Size(130, 34)}
        Me.Panel6.Controls.AddRange(New Control() {Me.btnFindProd, Me.btnProdutoAdd, Me.btnExcluirItem, Me.chkDifEstatual, Me.chkExtras, Me.Label14, Me.txtFrete, Me.Label15, Me.txtDespesas,
            Me.Label34, Me.txtDespesasST, Me.btnCalcSTPF, Me.btnMFinalizar})
        Me.TabPage2.Controls.AddRange(New Control() {Me.grdProdutos, Me.Panel5, Me.Panel6})

        'Página 3: resumo, vencimentos e gravação
        Me.Panel2 = New Panel With {.Name = "Panel2", .Dock = DockStyle.Top, .Height = 110}
        Me.Label17 = New Label With {.Name = "Label17", .Text = "Total Produtos", .Location = New Point(10, 8), .AutoSize = True}
        Me.lblTotalProdutos = New Label With {.Name = "lblTotalProdutos", .Text = "0,00", .Location = New Point(10, 26), .Size = New Size(110, 20)}
        Me.Label18 = New Label With {.Name = "Label18", .Text = "Base ICMS", .Location = New Point(130, 8), .AutoSize = True}
        Me.lblBaseICMS = New Label With {.Name = "lblBaseICMS", .Text = "0,00", .Location = New Point(130, 26), .Size = New Size(110, 20)}
        Me.Label21 = New Label With {.Name = "Label21", .Text = "ICMS", .Location = New Point(250, 8), .AutoSize = True}
        Me.lblTotICMS = New Label With {.Name = "lblTotICMS", .Text = "0,00", .Location = New Point(250, 26), .Size = New Size(110, 20)}
        Me.Label22 = New Label With {.Name = "Label22", .Text = "Base ST", .Location = New Point(370, 8), .AutoSize = True}
        Me.lblBaseST = New Label With {.Name = "lblBaseST", .Text = "0,00", .Location = New Point(370, 26), .Size = New Size(110, 20)}
        Me.Label23 = New Label With {.Name = "Label23", .Text = "ICMS ST", .Location = New Point(490, 8), .AutoSize = True}
        Me.lblTotST = New Label With {.Name = "lblTotST", .Text = "0,00", .Location = New Point(490, 26), .Size = New Size(110, 20)}
        Me.Label24 = New Label With {.Name = "Label24", .Text = "IPI", .Location = New Point(610, 8), .AutoSize = True}
        Me.lblTotIPI = New Label With {.Name = "lblTotIPI", .Text = "0,00", .Location = New Point(610, 26), .Size = New Size(110, 20)}
        Me.Label20 = New Label With {.Name = "Label20", .Text = "Frete", .Location = New Point(10, 56), .AutoSize = True}
        Me.lblFrete = New Label With {.Name = "lblFrete", .Text = "0,00", .Location = New Point(10, 74), .Size = New Size(110, 20)}
        Me.Label29 = New Label With {.Name = "Label29", .Text = "Outras Despesas", .Location = New Point(130, 56), .AutoSize = True}
        Me.lblDespesas = New Label With {.Name = "lblDespesas", .Text = "0,00", .Location = New Point(130, 74), .Size = New Size(110, 20)}
        Me.Label33 = New Label With {.Name = "Label33", .Text = "Descontos", .Location = New Point(250, 56), .AutoSize = True}
        Me.lblDescontos = New Label With {.Name = "lblDescontos", .Text = "0,00", .Location = New Point(250, 74), .Size = New Size(110, 20)}
        Me.Label30 = New Label With {.Name = "Label30", .Text = "PIS", .Location = New Point(370, 56), .AutoSize = True}
        Me.lblPIS = New Label With {.Name = "lblPIS", .Text = "0,00", .Location = New Point(370, 74), .Size = New Size(110, 20)}
        Me.Label32 = New Label With {.Name = "Label32", .Text = "Cofins", .Location = New Point(490, 56), .AutoSize = True}
        Me.lblCofins = New Label With {.Name = "lblCofins", .Text = "0,00", .Location = New Point(490, 74), .Size = New Size(110, 20)}
        Me.Label9 = New Label With {.Name = "Label9", .Text = "Total da Nota", .Location = New Point(720, 8), .AutoSize = True}
        Me.lblTotalFinal = New Label With {.Name = "lblTotalFinal", .Text = "0,00", .Location = New Point(720, 26), .Size = New Size(140, 24), .Font = New Font("DejaVu Sans", 12.0!)}
        Me.Panel2.Controls.AddRange(New Control() {Me.Label17, Me.lblTotalProdutos, Me.Label18, Me.lblBaseICMS, Me.Label21, Me.lblTotICMS, Me.Label22, Me.lblBaseST, Me.Label23, Me.lblTotST,
            Me.Label24, Me.lblTotIPI, Me.Label20, Me.lblFrete, Me.Label29, Me.lblDespesas, Me.Label33, Me.lblDescontos, Me.Label30, Me.lblPIS, Me.Label32, Me.lblCofins, Me.Label9, Me.lblTotalFinal})
        Me.Panel1 = New Panel With {.Name = "Panel1", .Dock = DockStyle.Fill}
        Me.Label26 = New Label With {.Name = "Label26", .Text = "Forma de Pagamento", .Location = New Point(10, 6), .AutoSize = True}
        Me.cboFormaPgto = New ComboBox With {.Name = "cboFormaPgto", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(10, 24), .Size = New Size(170, 27)}
        Me.Label25 = New Label With {.Name = "Label25", .Text = "Parcelas", .Location = New Point(190, 6), .AutoSize = True}
        Me.txtParcelas = New PN_Text With {.Name = "txtParcelas", .Location = New Point(190, 24), .Size = New Size(60, 27)}
        Me.btnGerar = New PN_BtnFA With {.Name = "btnGerar", .Text = "Gerar", .Location = New Point(260, 22), .Size = New Size(80, 30)}
        Me.grdVencimentos = New DataGridView With {.Name = "grdVencimentos", .Location = New Point(10, 62), .Size = New Size(420, 230), .AllowUserToAddRows = False, .RowHeadersVisible = False, .ReadOnly = True}
        Me.colrBoleto = New DataGridViewTextBoxColumn With {.Name = "colrBoleto", .HeaderText = "Documento", .Width = 150}
        Me.colrVencimento = New DataGridViewTextBoxColumn With {.Name = "colrVencimento", .HeaderText = "Vencimento", .Width = 120}
        Me.colrValor = New DataGridViewTextBoxColumn With {.Name = "colrValor", .HeaderText = "Valor", .Width = 120}
        Me.grdVencimentos.Columns.AddRange(New DataGridViewColumn() {Me.colrBoleto, Me.colrVencimento, Me.colrValor})
        Me.Label28 = New Label With {.Name = "Label28", .Text = "Plano de Contas", .Location = New Point(450, 62), .AutoSize = True}
        Me.txtPlanoContas = New PN_Text With {.Name = "txtPlanoContas", .Location = New Point(450, 80), .Size = New Size(110, 27)}
        Me.btnFindPC = New PN_BtnFA With {.Name = "btnFindPC", .Text = "...", .Location = New Point(565, 80), .Size = New Size(34, 27)}
        Me.lblPlanoContas = New Label With {.Name = "lblPlanoContas", .Text = "", .Location = New Point(605, 85), .Size = New Size(360, 20)}
        Me.Label27 = New Label With {.Name = "Label27", .Text = "Centro de Custo", .Location = New Point(450, 122), .AutoSize = True}
        Me.txtCentroCusto = New PN_Text With {.Name = "txtCentroCusto", .Location = New Point(450, 140), .Size = New Size(110, 27)}
        Me.btnFindCC = New PN_BtnFA With {.Name = "btnFindCC", .Text = "...", .Location = New Point(565, 140), .Size = New Size(34, 27)}
        Me.lblCentroCusto = New Label With {.Name = "lblCentroCusto", .Text = "", .Location = New Point(605, 145), .Size = New Size(360, 20)}
        Me.Panel1.Controls.AddRange(New Control() {Me.Label26, Me.cboFormaPgto, Me.Label25, Me.txtParcelas, Me.btnGerar, Me.grdVencimentos, Me.Label28, Me.txtPlanoContas, Me.btnFindPC,
            Me.lblPlanoContas, Me.Label27, Me.txtCentroCusto, Me.btnFindCC, Me.lblCentroCusto})
        Me.Panel3 = New Panel With {.Name = "Panel3", .Dock = DockStyle.Bottom, .Height = 60}
        Me.Label4 = New Label With {.Name = "Label4", .Text = "Total a Pagar", .Location = New Point(300, 22), .AutoSize = True}
        Me.lblTotalPagar = New Label With {.Name = "lblTotalPagar", .Text = "0,00", .Location = New Point(420, 18), .Size = New Size(160, 26), .Font = New Font("DejaVu Sans", 12.0!)}
        Me.btnGravar = New PN_BtnFA With {.Name = "btnGravar", .Text = "Gravar Compra", .Location = New Point(600, 12), .Size = New Size(180, 38)}
        Me.Panel3.Controls.AddRange(New Control() {Me.Label4, Me.lblTotalPagar, Me.btnGravar})
        Me.TabPage3.Controls.AddRange(New Control() {Me.Panel1, Me.Panel2, Me.Panel3})

        'Formulário
        Me.AutoScaleMode = AutoScaleMode.None
        Me.ClientSize = New Size(1200, 680)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Name = "fComprasAdd2"
        Me.Text = "Entrada de Compras"
        Me.Controls.Add(Me.pnlBorda)
        Me.Controls.Add(Me.pnlMenuL)
        Me.Controls.Add(Me.pnlTitulo)
        Me.ResumeLayout(False)
    End Sub

End Class
