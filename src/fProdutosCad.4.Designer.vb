Partial Public Class fProdutosCad
    Inherits System.Windows.Forms.Form

    ' Lista de vendas, compras e movimentos do produto (página TabPage12).
    Friend WithEvents grdLista As DataGridView

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Function NovoLbl(nome As String, texto As String, pai As Control, x As Integer, y As Integer) As Label
        Dim c As New Label With {.Name = nome, .Text = texto, .AutoSize = True, .Location = New Point(x, y), .ForeColor = Color.DimGray}
        pai.Controls.Add(c)
        Return c
    End Function
    Private Function NovoTxt(nome As String, pai As Control, x As Integer, y As Integer, w As Integer, Optional vNumero As Boolean = False) As PN_Text
        Dim c As New PN_Text
        c.Name = nome
        c.Location = New Point(x, y)
        c.Size = New Size(w, 24)
        If vNumero Then
            c.PNFormato = PN_Text.TextFormato.PDouble
            c.TextAlign = HorizontalAlignment.Right
        End If
        pai.Controls.Add(c)
        Return c
    End Function
    Private Function NovoBtn(nome As String, texto As String, pai As Control, x As Integer, y As Integer, w As Integer, Optional vIcone As FontAwesome.Sharp.IconChar = FontAwesome.Sharp.IconChar.None) As PN_BtnFA
        Dim c As New PN_BtnFA
        c.Name = nome
        c.Text = texto
        c.IconChar = vIcone
        c.IconSize = 20
        c.TextImageRelation = TextImageRelation.ImageBeforeText
        c.Location = New Point(x, y)
        c.Size = New Size(w, 28)
        pai.Controls.Add(c)
        Return c
    End Function
    Private Function NovoMenu(nome As String, texto As String) As PN_BtnFA
        Dim c As New PN_BtnFA With {.Name = nome, .Text = texto, .Dock = DockStyle.Top, .Height = 34, .ForeColor = Color.White, .FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft}
        c.FlatAppearance.BorderSize = 0
        pnlMenuL.Controls.Add(c)
        c.BringToFront()
        Return c
    End Function
    Private Function NovaPagina(nome As String, texto As String, tab As TabControl) As TabPage
        Dim c As New TabPage With {.Name = nome, .Text = texto, .BackColor = Color.WhiteSmoke}
        tab.TabPages.Add(c)
        Return c
    End Function
    Private Function NovoGrid(nome As String, pai As Control, x As Integer, y As Integer, w As Integer, h As Integer) As DataGridView
        Dim c As New DataGridView With {.Name = nome, .Location = New Point(x, y), .Size = New Size(w, h), .AllowUserToResizeRows = False,
            .RowHeadersVisible = False, .BackgroundColor = Color.White, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        pai.Controls.Add(c)
        Return c
    End Function
    Private Function NovaColuna(nome As String, texto As String, grd As DataGridView, w As Integer, Optional vSomenteLeitura As Boolean = True) As DataGridViewTextBoxColumn
        Dim c As New DataGridViewTextBoxColumn With {.Name = nome, .HeaderText = texto, .Width = w, .ReadOnly = vSomenteLeitura, .DataPropertyName = nome}
        grd.Columns.Add(c)
        Return c
    End Function

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()
        Me.ClientSize = New Size(1100, 620)
        Me.tTip = New ToolTip(Me.components)

        '--- Título
        Me.pnlTitulo = New Panel With {.Name = "pnlTitulo", .Dock = DockStyle.Top, .Size = New Size(1100, 58), .BackColor = Color.FromArgb(30, 158, 172)}
        Me.picIcon = New FontAwesome.Sharp.IconButton With {.Name = "picIcon", .IconChar = FontAwesome.Sharp.IconChar.Boxes, .IconColor = Color.White, .IconSize = 32, .FlatStyle = FlatStyle.Flat, .Location = New Point(6, 6), .Size = New Size(46, 46)}
        Me.picIcon.FlatAppearance.BorderSize = 0
        Me.lblTitulo = New Label With {.Name = "lblTitulo", .Text = "Cadastro de Produtos", .Font = New Font("Segoe UI", 20.0!), .ForeColor = Color.White, .AutoSize = True, .Location = New Point(56, 10)}
        Me.pnlTitulo.Controls.AddRange(New Control() {Me.picIcon, Me.lblTitulo})
        Me.btnFechar = NovoBtn("btnFechar", "", pnlTitulo, 1040, 2, 54, FontAwesome.Sharp.IconChar.Times)
        Me.btnMax = NovoBtn("btnMax", "", pnlTitulo, 986, 2, 54, FontAwesome.Sharp.IconChar.WindowMaximize)
        Me.btnMin = NovoBtn("btnMin", "", pnlTitulo, 932, 2, 54, FontAwesome.Sharp.IconChar.Minus)
        Me.btnFlutuar = NovoBtn("btnFlutuar", "", pnlTitulo, 878, 2, 54, FontAwesome.Sharp.IconChar.WindowRestore)
        Me.btnMenuH = NovoBtn("btnMenuH", "", pnlTitulo, 824, 2, 54, FontAwesome.Sharp.IconChar.Bars)
        For Each b As PN_BtnFA In New PN_BtnFA() {btnFechar, btnMax, btnMin, btnFlutuar, btnMenuH}
            b.Height = 54
            b.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            b.IconColor = Color.White
        Next

        '--- Menu lateral (BringToFront põe cada botão com Dock Top abaixo dos anteriores)
        Me.pnlMenuL = New Panel With {.Name = "pnlMenuL", .Dock = DockStyle.Left, .Width = 188, .BackColor = Color.FromArgb(30, 158, 172), .Visible = False}
        Me.btnTitMenuL = New FontAwesome.Sharp.IconButton With {.Name = "btnTitMenuL", .Text = "Produto", .Dock = DockStyle.Top, .Height = 40, .ForeColor = Color.White, .FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft}
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuL)
        Me.btnACadastro = NovoMenu("btnACadastro", "Cadastro")
        Me.btnAEstoque = NovoMenu("btnAEstoque", "Estoque")
        Me.btnAPromocao = NovoMenu("btnAPromocao", "Promoção")
        Me.btnAVendas = NovoMenu("btnAVendas", "Vendas")
        Me.btnACompras = NovoMenu("btnACompras", "Compras")
        Me.btnAEdicao = NovoMenu("btnAEdicao", "Composição (kit)")
        Me.btnAFornecedores = NovoMenu("btnAFornecedores", "Fornecedores")
        Me.btnAFornecedores.Enabled = False
        Me.btnTitMenuH = New FontAwesome.Sharp.IconButton With {.Name = "btnTitMenuH", .Text = "Ações", .Dock = DockStyle.Top, .Height = 40, .ForeColor = Color.White, .FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft}
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuH)
        Me.btnTitMenuH.BringToFront()
        Me.btnMFechar = NovoMenu("btnMFechar", "Fechar menu")

        '--- Corpo
        Me.pnlBorda = New Panel With {.Name = "pnlBorda", .Dock = DockStyle.Fill, .BackColor = Color.Silver, .Padding = New Padding(1)}
        Me.pnlBody = New Panel With {.Name = "pnlBody", .Dock = DockStyle.Fill, .BackColor = Color.WhiteSmoke}
        Me.pnlBorda.Controls.Add(Me.pnlBody)

        ' Cabeçalho: código, descrição e ações do registro
        Me.Label2 = NovoLbl("Label2", "Código", pnlBody, 10, 6)
        Me.txtCodigoProduto = NovoTxt("txtCodigoProduto", pnlBody, 10, 24, 90)
        Me.btnFind = NovoBtn("btnFind", "", pnlBody, 102, 22, 34, FontAwesome.Sharp.IconChar.Search)
        Me.Label3 = NovoLbl("Label3", "Descrição", pnlBody, 145, 6)
        Me.txtDescricao = NovoTxt("txtDescricao", pnlBody, 145, 24, 400)
        Me.chkAtivo = New CheckBox With {.Name = "chkAtivo", .Text = "Ativo", .Checked = True, .AutoSize = True, .Location = New Point(555, 27)}
        Me.pnlBody.Controls.Add(Me.chkAtivo)
        Me.lblID = NovoLbl("lblID", "", pnlBody, 10, 52)
        Me.lblID.Visible = False
        Me.btnGravar = NovoBtn("btnGravar", "Gravar", pnlBody, 620, 22, 90, FontAwesome.Sharp.IconChar.Check)
        Me.btnDesfazer = NovoBtn("btnDesfazer", "Desfazer", pnlBody, 712, 22, 96, FontAwesome.Sharp.IconChar.Undo)
        Me.btnRelatorio = NovoBtn("btnRelatorio", "Relatório", pnlBody, 810, 22, 96, FontAwesome.Sharp.IconChar.Print)
        Me.btnEtiquetas = NovoBtn("btnEtiquetas", "Etiquetas", pnlBody, 908, 22, 96, FontAwesome.Sharp.IconChar.Print)
        Me.btnBalanca = NovoBtn("btnBalanca", "Balança", pnlBody, 810, 52, 96, FontAwesome.Sharp.IconChar.Calculator)
        Me.btnPromocao = NovoBtn("btnPromocao", "Promoção", pnlBody, 908, 52, 96, FontAwesome.Sharp.IconChar.Gift)

        ' Abas principais
        Me.tabAbas = New PN_Tab With {.Name = "tabAbas", .Location = New Point(6, 84), .Size = New Size(892, 470), .PN_MostraAbas = True}
        Me.pnlBody.Controls.Add(Me.tabAbas)
        Me.TabPage1 = NovaPagina("TabPage1", "Cadastro", tabAbas)
        Me.TabPage2 = NovaPagina("TabPage2", "Estoque", tabAbas)
        Me.TabPage7 = NovaPagina("TabPage7", "Promoção", tabAbas)
        Me.TabPage11 = NovaPagina("TabPage11", "Composição", tabAbas)
        Me.TabPage12 = NovaPagina("TabPage12", "Movimentos", tabAbas)

        '--- TabPage1: cadastro
        Me.Label1 = NovoLbl("Label1", "Código de barras", TabPage1, 10, 8)
        Me.txtCodigoBarras = NovoTxt("txtCodigoBarras", TabPage1, 10, 26, 180)
        Me.chkCodBarras = New CheckBox With {.Name = "chkCodBarras", .Text = "Balança", .AutoSize = True, .Location = New Point(196, 29)}
        Me.TabPage1.Controls.Add(Me.chkCodBarras)
        Me.Label41 = NovoLbl("Label41", "Referência", TabPage1, 280, 8)
        Me.txtReferencia = NovoTxt("txtReferencia", TabPage1, 280, 26, 140)
        Me.Label5 = NovoLbl("Label5", "Unidade", TabPage1, 430, 8)
        Me.cboUnidade = New ComboBox With {.Name = "cboUnidade", .Location = New Point(430, 26), .Size = New Size(80, 24)}
        Me.TabPage1.Controls.Add(Me.cboUnidade)
        Me.Label42 = NovoLbl("Label42", "Tipo do item", TabPage1, 520, 8)
        Me.cboTipoItem = New ComboBox With {.Name = "cboTipoItem", .Location = New Point(520, 26), .Size = New Size(200, 24), .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.TabPage1.Controls.Add(Me.cboTipoItem)

        Me.Label6 = NovoLbl("Label6", "NCM", TabPage1, 10, 60)
        Me.txtNCM = NovoTxt("txtNCM", TabPage1, 10, 78, 100)
        Me.btnFindNCM = NovoBtn("btnFindNCM", "", TabPage1, 112, 76, 34, FontAwesome.Sharp.IconChar.Search)
        Me.lblNCM = NovoLbl("lblNCM", "", TabPage1, 150, 82)
        Me.Label7 = NovoLbl("Label7", "Tributação ICMS", TabPage1, 430, 60)
        Me.cboTributacao = New ComboBox With {.Name = "cboTributacao", .Location = New Point(430, 78), .Size = New Size(290, 24), .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.TabPage1.Controls.Add(Me.cboTributacao)

        Me.Label12 = NovoLbl("Label12", "Marca / fabricante", TabPage1, 10, 112)
        Me.txtFabricante = NovoTxt("txtFabricante", TabPage1, 10, 130, 100)
        Me.btnFindM = NovoBtn("btnFindM", "", TabPage1, 112, 128, 34, FontAwesome.Sharp.IconChar.Search)
        Me.btnAddM = NovoBtn("btnAddM", "+", TabPage1, 148, 128, 34)
        Me.lblFabricante = NovoLbl("lblFabricante", "", TabPage1, 186, 134)
        Me.Label10 = NovoLbl("Label10", "Grupo", TabPage1, 430, 112)
        Me.txtGrupoInterno = NovoTxt("txtGrupoInterno", TabPage1, 430, 130, 100)
        Me.btnFindGI = NovoBtn("btnFindGI", "", TabPage1, 532, 128, 34, FontAwesome.Sharp.IconChar.Search)
        Me.btnAddGrupo = NovoBtn("btnAddGrupo", "+", TabPage1, 568, 128, 34)
        Me.lblGrupo = NovoLbl("lblGrupo", "", TabPage1, 606, 134)

        Me.Label8 = NovoLbl("Label8", "Observação", TabPage1, 10, 164)
        Me.txtObservacao = NovoTxt("txtObservacao", TabPage1, 10, 182, 600)
        Me.Label40 = NovoLbl("Label40", "Estoque mínimo", TabPage1, 620, 164)
        Me.txtMinimo = NovoTxt("txtMinimo", TabPage1, 620, 182, 100, True)

        ' Preços, códigos de barras e balança
        Me.tabTopo = New PN_Tab With {.Name = "tabTopo", .Location = New Point(6, 216), .Size = New Size(870, 220), .PN_MostraAbas = True}
        Me.TabPage1.Controls.Add(Me.tabTopo)
        Me.TabPage8 = NovaPagina("TabPage8", "Preços", tabTopo)
        Me.TabPage9 = NovaPagina("TabPage9", "Códigos de barras", tabTopo)
        Me.TabPage10 = NovaPagina("TabPage10", "Balança", tabTopo)

        Me.Label9 = NovoLbl("Label9", "Custo", TabPage8, 10, 8)
        Me.txtCusto = NovoTxt("txtCusto", TabPage8, 10, 26, 110, True)
        Me.Label21 = NovoLbl("Label21", "Margem %", TabPage8, 130, 8)
        Me.txtMargem = NovoTxt("txtMargem", TabPage8, 130, 26, 90, True)
        Me.Label4 = NovoLbl("Label4", "Preço de venda", TabPage8, 230, 8)
        Me.txtPrecoVenda = NovoTxt("txtPrecoVenda", TabPage8, 230, 26, 120, True)
        Me.Label23 = NovoLbl("Label23", "Custo médio", TabPage8, 10, 62)
        Me.lblCustoMed = NovoLbl("lblCustoMed", "0,00", TabPage8, 100, 62)
        Me.Label25 = NovoLbl("Label25", "Último custo", TabPage8, 10, 84)
        Me.lblCustoUlt = NovoLbl("lblCustoUlt", "0,00", TabPage8, 100, 84)
        Me.Label13 = NovoLbl("Label13", "Preço anterior e data da alteração ficam no histórico de preços.", TabPage8, 10, 110)
        Me.btnSetaOK = NovoBtn("btnSetaOK", "", TabPage8, 360, 24, 30, FontAwesome.Sharp.IconChar.Check)
        Me.btnSetaBan = NovoBtn("btnSetaBan", "", TabPage8, 392, 24, 30, FontAwesome.Sharp.IconChar.Times)
        Me.btnSetaOK.Visible = False
        Me.btnSetaBan.Visible = False
        Me.Panel2 = New Panel With {.Name = "Panel2", .Location = New Point(440, 4), .Size = New Size(410, 90)}
        Me.TabPage8.Controls.Add(Me.Panel2)
        Me.pnlAtacado = New Panel With {.Name = "pnlAtacado", .Dock = DockStyle.Fill}
        Me.Panel2.Controls.Add(Me.pnlAtacado)
        Me.Label44 = NovoLbl("Label44", "Atacado", pnlAtacado, 4, 4)
        Me.Label45 = NovoLbl("Label45", "A partir de (qtd.)", pnlAtacado, 4, 22)
        Me.txtAtacadoQtd = NovoTxt("txtAtacadoQtd", pnlAtacado, 4, 40, 100, True)
        Me.Label46 = NovoLbl("Label46", "Preço atacado", pnlAtacado, 120, 22)
        Me.txtAtacadoPreco = NovoTxt("txtAtacadoPreco", pnlAtacado, 120, 40, 110, True)

        Me.grdCB = NovoGrid("grdCB", TabPage9, 10, 10, 300, 150)
        Me.colCodigoBarras = NovaColuna("colCodigoBarras", "Código de barras", grdCB, 270, False)
        Me.btnOutros = NovoBtn("btnOutros", "Outros códigos", TabPage9, 320, 10, 140)
        Me.btnSalvarCBar = NovoBtn("btnSalvarCBar", "Salvar códigos", TabPage9, 320, 42, 140)
        Me.btnAdd = NovoBtn("btnAdd", "+", TabPage9, 320, 74, 40)
        Me.btnMinus = NovoBtn("btnMinus", "-", TabPage9, 364, 74, 40)

        Me.Label24 = NovoLbl("Label24", "Balanças (etiqueta: 2 + código(6) + preço em centavos(5))", TabPage10, 10, 10)
        Me.Label39 = NovoLbl("Label39", "Filizola: exporta os produtos com código de barras de balança", TabPage10, 10, 36)
        Me.btnFilizola = NovoBtn("btnFilizola", "Exportar Filizola", TabPage10, 10, 60, 160, FontAwesome.Sharp.IconChar.Sync)
        Me.lblStatusBalancas = NovoLbl("lblStatusBalancas", "", TabPage10, 10, 100)

        '--- TabPage2: estoque
        Me.btnEAlteracao = NovoBtn("btnEAlteracao", "Correção", TabPage2, 10, 8, 110, FontAwesome.Sharp.IconChar.Edit)
        Me.btnETransferir = NovoBtn("btnETransferir", "Transferência", TabPage2, 124, 8, 130, FontAwesome.Sharp.IconChar.Retweet)
        Me.btnBaixar = NovoBtn("btnBaixar", "Baixa", TabPage2, 258, 8, 100, FontAwesome.Sharp.IconChar.TrashAlt)
        Me.btnDetEstoque = NovoBtn("btnDetEstoque", "Estoque por loja", TabPage2, 362, 8, 150, FontAwesome.Sharp.IconChar.Boxes)
        Me.btnLConsEstoque = NovoBtn("btnLConsEstoque", "Movimentos", TabPage2, 516, 8, 130, FontAwesome.Sharp.IconChar.List)
        Me.tabEstoque = New PN_Tab With {.Name = "tabEstoque", .Location = New Point(6, 44), .Size = New Size(870, 390), .PN_MostraAbas = True}
        Me.TabPage2.Controls.Add(Me.tabEstoque)
        Me.TabPage3 = NovaPagina("TabPage3", "Correção", tabEstoque)
        Me.TabPage4 = NovaPagina("TabPage4", "Transferência", tabEstoque)
        Me.TabPage5 = NovaPagina("TabPage5", "Baixa", tabEstoque)
        Me.TabPage6 = NovaPagina("TabPage6", "Estoque por loja", tabEstoque)

        ' Correção da contagem
        Me.Label11 = NovoLbl("Label11", "Local (loja)", TabPage3, 10, 8)
        Me.txtECLocal = NovoTxt("txtECLocal", TabPage3, 10, 26, 90)
        Me.btnFindECLocal = NovoBtn("btnFindECLocal", "", TabPage3, 102, 24, 34, FontAwesome.Sharp.IconChar.Search)
        Me.lblECLocal = NovoLbl("lblECLocal", "", TabPage3, 140, 30)
        Me.Label16 = NovoLbl("Label16", "Estoque atual", TabPage3, 10, 60)
        Me.lblECEstoque = NovoLbl("lblECEstoque", "", TabPage3, 110, 60)
        Me.Label17 = NovoLbl("Label17", "Estoque contado", TabPage3, 10, 86)
        Me.txtECEstoqueCont = NovoTxt("txtECEstoqueCont", TabPage3, 10, 104, 110, True)
        Me.Label20 = NovoLbl("Label20", "Complemento", TabPage3, 130, 86)
        Me.txtECComplemento = NovoTxt("txtECComplemento", TabPage3, 130, 104, 400)
        Me.btnECCorrigir = NovoBtn("btnECCorrigir", "Corrigir", TabPage3, 540, 102, 110, FontAwesome.Sharp.IconChar.Check)

        ' Transferência entre lojas
        Me.Label15 = NovoLbl("Label15", "Origem", TabPage4, 10, 8)
        Me.txtETLocalOrig = NovoTxt("txtETLocalOrig", TabPage4, 10, 26, 90)
        Me.btnFindETLocalOrig = NovoBtn("btnFindETLocalOrig", "", TabPage4, 102, 24, 34, FontAwesome.Sharp.IconChar.Search)
        Me.lblETLocalOrig = NovoLbl("lblETLocalOrig", "", TabPage4, 140, 30)
        Me.Label27 = NovoLbl("Label27", "Estoque", TabPage4, 330, 30)
        Me.lblETEstoqOrig = NovoLbl("lblETEstoqOrig", "", TabPage4, 390, 30)
        Me.Label18 = NovoLbl("Label18", "Destino", TabPage4, 10, 60)
        Me.txtETLocalDest = NovoTxt("txtETLocalDest", TabPage4, 10, 78, 90)
        Me.btnFindETLocalDest = NovoBtn("btnFindETLocalDest", "", TabPage4, 102, 76, 34, FontAwesome.Sharp.IconChar.Search)
        Me.lblETLocalDest = NovoLbl("lblETLocalDest", "", TabPage4, 140, 82)
        Me.Label31 = NovoLbl("Label31", "Estoque", TabPage4, 330, 82)
        Me.lblETEstoqDest = NovoLbl("lblETEstoqDest", "", TabPage4, 390, 82)
        Me.Label22 = NovoLbl("Label22", "Quantidade", TabPage4, 10, 112)
        Me.txtETQuantidade = NovoTxt("txtETQuantidade", TabPage4, 10, 130, 110, True)
        Me.Label43 = NovoLbl("Label43", "Complemento", TabPage4, 130, 112)
        Me.txtETComplemento = NovoTxt("txtETComplemento", TabPage4, 130, 130, 400)
        Me.btnETTransferir = NovoBtn("btnETTransferir", "Transferir", TabPage4, 540, 128, 120, FontAwesome.Sharp.IconChar.Retweet)

        ' Baixa de estoque com lançamento no caixa
        Me.Label19 = NovoLbl("Label19", "Local (loja)", TabPage5, 10, 8)
        Me.txtEBLocal = NovoTxt("txtEBLocal", TabPage5, 10, 26, 90)
        Me.btnFindEBLocal = NovoBtn("btnFindEBLocal", "", TabPage5, 102, 24, 34, FontAwesome.Sharp.IconChar.Search)
        Me.lblEBLocal = NovoLbl("lblEBLocal", "", TabPage5, 140, 30)
        Me.Label28 = NovoLbl("Label28", "Estoque", TabPage5, 330, 30)
        Me.lblEBEstoqueA = NovoLbl("lblEBEstoqueA", "", TabPage5, 390, 30)
        Me.Label26 = NovoLbl("Label26", "Custo", TabPage5, 480, 30)
        Me.lblEBCusto = NovoLbl("lblEBCusto", "", TabPage5, 530, 30)
        Me.Label29 = NovoLbl("Label29", "Quantidade", TabPage5, 10, 60)
        Me.txtEBQuantidade = NovoTxt("txtEBQuantidade", TabPage5, 10, 78, 110, True)
        Me.Label30 = NovoLbl("Label30", "Motivo", TabPage5, 130, 60)
        Me.txtEBMotivo = NovoTxt("txtEBMotivo", TabPage5, 130, 78, 400)
        Me.Label34 = NovoLbl("Label34", "Plano de contas", TabPage5, 10, 112)
        Me.txtEBPlanoContas = NovoTxt("txtEBPlanoContas", TabPage5, 10, 130, 90)
        Me.btnFindEBPC = NovoBtn("btnFindEBPC", "", TabPage5, 102, 128, 34, FontAwesome.Sharp.IconChar.Search)
        Me.lblEBPlanoContas = NovoLbl("lblEBPlanoContas", "", TabPage5, 140, 134)
        Me.Label33 = NovoLbl("Label33", "Centro de custo", TabPage5, 10, 164)
        Me.txtEBCentroCusto = NovoTxt("txtEBCentroCusto", TabPage5, 10, 182, 90)
        Me.btnFindEBCC = NovoBtn("btnFindEBCC", "", TabPage5, 102, 180, 34, FontAwesome.Sharp.IconChar.Search)
        Me.lblEBCentroCusto = NovoLbl("lblEBCentroCusto", "", TabPage5, 140, 186)
        Me.Label35 = NovoLbl("Label35", "Caixa", TabPage5, 10, 216)
        Me.txtEBCaixaInc = NovoTxt("txtEBCaixaInc", TabPage5, 10, 234, 90)
        Me.btnFindEBCaixaInc = NovoBtn("btnFindEBCaixaInc", "", TabPage5, 102, 232, 34, FontAwesome.Sharp.IconChar.Search)
        Me.lblEBCaixaInc = NovoLbl("lblEBCaixaInc", "", TabPage5, 140, 238)
        Me.btnEBBaixar = NovoBtn("btnEBBaixar", "Baixar", TabPage5, 540, 232, 110, FontAwesome.Sharp.IconChar.TrashAlt)

        ' Estoque por loja
        Me.Label36 = NovoLbl("Label36", "Estoque por loja", TabPage6, 10, 8)
        Me.grdEstoque = NovoGrid("grdEstoque", TabPage6, 10, 28, 420, 200)
        Me.colLocal = NovaColuna("colLocal", "Local", grdEstoque, 260)
        Me.colQuantidade = NovaColuna("colQuantidade", "Quantidade", grdEstoque, 130)
        Me.grdEstoque.ReadOnly = True
        Me.grdEstoque.AllowUserToAddRows = False

        '--- TabPage7: promoção
        Me.Label38 = NovoLbl("Label38", "Preço promocional", TabPage7, 10, 8)
        Me.txtPromocao = NovoTxt("txtPromocao", TabPage7, 10, 26, 120, True)
        Me.Label14 = NovoLbl("Label14", "Início", TabPage7, 140, 8)
        Me.dtPDataInicio = New DateTimePicker With {.Name = "dtPDataInicio", .Format = DateTimePickerFormat.Short, .Location = New Point(140, 26), .Size = New Size(120, 24)}
        Me.Label37 = NovoLbl("Label37", "Fim", TabPage7, 270, 8)
        Me.dtPDataFinal = New DateTimePicker With {.Name = "dtPDataFinal", .Format = DateTimePickerFormat.Short, .Location = New Point(270, 26), .Size = New Size(120, 24)}
        Me.TabPage7.Controls.AddRange(New Control() {Me.dtPDataInicio, Me.dtPDataFinal})
        Me.btnSalvarPromocao = NovoBtn("btnSalvarPromocao", "Salvar promoção", TabPage7, 10, 62, 160, FontAwesome.Sharp.IconChar.Check)
        Me.btnLimparPromocao = NovoBtn("btnLimparPromocao", "Limpar promoção", TabPage7, 176, 62, 160, FontAwesome.Sharp.IconChar.Times)
        Me.Label32 = NovoLbl("Label32", "", TabPage7, 10, 100)

        '--- TabPage11: composição do kit (subprodutos)
        Me.Label47 = NovoLbl("Label47", "Componentes do kit (digite o código; Del remove a linha)", TabPage11, 10, 8)
        Me.grdProdutos = NovoGrid("grdProdutos", TabPage11, 10, 28, 860, 330)
        Me.grdProdutos.AllowUserToAddRows = True
        Me.grdProdutos.SelectionMode = DataGridViewSelectionMode.CellSelect
        Me.colbCodigoProduto = NovaColuna("colbCodigoProduto", "Código", grdProdutos, 90, False)
        Me.colbDescricao = NovaColuna("colbDescricao", "Descrição", grdProdutos, 360)
        Me.colbQuantidade = NovaColuna("colbQuantidade", "Quantidade", grdProdutos, 100, False)
        Me.colbUnidade = NovaColuna("colbUnidade", "Un.", grdProdutos, 50)
        Me.colbValorUnitario = NovaColuna("colbValorUnitario", "Valor unit.", grdProdutos, 100)
        Me.colbSubtotal = NovaColuna("colbSubtotal", "Subtotal", grdProdutos, 110)
        Me.Label48 = NovoLbl("Label48", "Total", TabPage11, 640, 368)
        Me.lblSubTotal = NovoLbl("lblSubTotal", "0,00", TabPage11, 690, 368)
        Me.Label49 = NovoLbl("Label49", "", TabPage11, 10, 400)
        Me.btnSalvarSub = NovoBtn("btnSalvarSub", "Salvar kit", TabPage11, 10, 364, 120, FontAwesome.Sharp.IconChar.Check)
        Me.btnDesfazSub = NovoBtn("btnDesfazSub", "Desfazer", TabPage11, 134, 364, 110, FontAwesome.Sharp.IconChar.Undo)
        Me.btnLimpar2 = NovoBtn("btnLimpar2", "Limpar", TabPage11, 248, 364, 110, FontAwesome.Sharp.IconChar.TrashAlt)

        '--- TabPage12: vendas, compras e movimentos
        Me.Label50 = NovoLbl("Label50", "", TabPage12, 10, 8)
        Me.grdLista = NovoGrid("grdLista", TabPage12, 10, 28, 860, 400)
        Me.grdLista.ReadOnly = True
        Me.grdLista.AllowUserToAddRows = False

        '--- Form
        Me.Controls.Add(Me.pnlBorda)
        Me.Controls.Add(Me.pnlMenuL)
        Me.Controls.Add(Me.pnlTitulo)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "fProdutosCad"
        Me.Text = "Cadastro de Produtos"
        Me.ResumeLayout(False)
    End Sub
End Class
