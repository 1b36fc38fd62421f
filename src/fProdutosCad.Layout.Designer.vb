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

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlBorda = New System.Windows.Forms.Panel()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodigoProduto = New Lorletia.PN_Text()
        Me.btnFind = New Lorletia.PN_BtnFA()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDescricao = New Lorletia.PN_Text()
        Me.chkAtivo = New System.Windows.Forms.CheckBox()
        Me.lblID = New System.Windows.Forms.Label()
        Me.btnGravar = New Lorletia.PN_BtnFA()
        Me.btnDesfazer = New Lorletia.PN_BtnFA()
        Me.btnRelatorio = New Lorletia.PN_BtnFA()
        Me.btnEtiquetas = New Lorletia.PN_BtnFA()
        Me.btnBalanca = New Lorletia.PN_BtnFA()
        Me.btnPromocao = New Lorletia.PN_BtnFA()
        Me.tabAbas = New Lorletia.PN_Tab()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCodigoBarras = New Lorletia.PN_Text()
        Me.chkCodBarras = New System.Windows.Forms.CheckBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtReferencia = New Lorletia.PN_Text()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboUnidade = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cboTipoItem = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNCM = New Lorletia.PN_Text()
        Me.btnFindNCM = New Lorletia.PN_BtnFA()
        Me.lblNCM = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboTributacao = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFabricante = New Lorletia.PN_Text()
        Me.btnFindM = New Lorletia.PN_BtnFA()
        Me.btnAddM = New Lorletia.PN_BtnFA()
        Me.lblFabricante = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtGrupoInterno = New Lorletia.PN_Text()
        Me.btnFindGI = New Lorletia.PN_BtnFA()
        Me.btnAddGrupo = New Lorletia.PN_BtnFA()
        Me.lblGrupo = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtObservacao = New Lorletia.PN_Text()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtMinimo = New Lorletia.PN_Text()
        Me.tabTopo = New Lorletia.PN_Tab()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCusto = New Lorletia.PN_Text()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtMargem = New Lorletia.PN_Text()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPrecoVenda = New Lorletia.PN_Text()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblCustoMed = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblCustoUlt = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnSetaOK = New Lorletia.PN_BtnFA()
        Me.btnSetaBan = New Lorletia.PN_BtnFA()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlAtacado = New System.Windows.Forms.Panel()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtAtacadoQtd = New Lorletia.PN_Text()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtAtacadoPreco = New Lorletia.PN_Text()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.grdCB = New System.Windows.Forms.DataGridView()
        Me.colCodigoBarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnOutros = New Lorletia.PN_BtnFA()
        Me.btnSalvarCBar = New Lorletia.PN_BtnFA()
        Me.btnAdd = New Lorletia.PN_BtnFA()
        Me.btnMinus = New Lorletia.PN_BtnFA()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.btnFilizola = New Lorletia.PN_BtnFA()
        Me.lblStatusBalancas = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnEAlteracao = New Lorletia.PN_BtnFA()
        Me.btnETransferir = New Lorletia.PN_BtnFA()
        Me.btnBaixar = New Lorletia.PN_BtnFA()
        Me.btnDetEstoque = New Lorletia.PN_BtnFA()
        Me.btnLConsEstoque = New Lorletia.PN_BtnFA()
        Me.tabEstoque = New Lorletia.PN_Tab()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtECLocal = New Lorletia.PN_Text()
        Me.btnFindECLocal = New Lorletia.PN_BtnFA()
        Me.lblECLocal = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblECEstoque = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtECEstoqueCont = New Lorletia.PN_Text()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtECComplemento = New Lorletia.PN_Text()
        Me.btnECCorrigir = New Lorletia.PN_BtnFA()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtETLocalOrig = New Lorletia.PN_Text()
        Me.btnFindETLocalOrig = New Lorletia.PN_BtnFA()
        Me.lblETLocalOrig = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblETEstoqOrig = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtETLocalDest = New Lorletia.PN_Text()
        Me.btnFindETLocalDest = New Lorletia.PN_BtnFA()
        Me.lblETLocalDest = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblETEstoqDest = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtETQuantidade = New Lorletia.PN_Text()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtETComplemento = New Lorletia.PN_Text()
        Me.btnETTransferir = New Lorletia.PN_BtnFA()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtEBLocal = New Lorletia.PN_Text()
        Me.btnFindEBLocal = New Lorletia.PN_BtnFA()
        Me.lblEBLocal = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblEBEstoqueA = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblEBCusto = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtEBQuantidade = New Lorletia.PN_Text()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtEBMotivo = New Lorletia.PN_Text()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtEBPlanoContas = New Lorletia.PN_Text()
        Me.btnFindEBPC = New Lorletia.PN_BtnFA()
        Me.lblEBPlanoContas = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtEBCentroCusto = New Lorletia.PN_Text()
        Me.btnFindEBCC = New Lorletia.PN_BtnFA()
        Me.lblEBCentroCusto = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtEBCaixaInc = New Lorletia.PN_Text()
        Me.btnFindEBCaixaInc = New Lorletia.PN_BtnFA()
        Me.lblEBCaixaInc = New System.Windows.Forms.Label()
        Me.btnEBBaixar = New Lorletia.PN_BtnFA()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.grdEstoque = New System.Windows.Forms.DataGridView()
        Me.colLocal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colQuantidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtPromocao = New Lorletia.PN_Text()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.dtPDataInicio = New System.Windows.Forms.DateTimePicker()
        Me.dtPDataFinal = New System.Windows.Forms.DateTimePicker()
        Me.btnSalvarPromocao = New Lorletia.PN_BtnFA()
        Me.btnLimparPromocao = New Lorletia.PN_BtnFA()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.grdProdutos = New System.Windows.Forms.DataGridView()
        Me.colbCodigoProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbQuantidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbUnidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbValorUnitario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbSubtotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lblSubTotal = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.btnSalvarSub = New Lorletia.PN_BtnFA()
        Me.btnDesfazSub = New Lorletia.PN_BtnFA()
        Me.btnLimpar2 = New Lorletia.PN_BtnFA()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.grdLista = New System.Windows.Forms.DataGridView()
        Me.pnlMenuL = New System.Windows.Forms.Panel()
        Me.btnMFechar = New Lorletia.PN_BtnFA()
        Me.btnTitMenuH = New FontAwesome.Sharp.IconButton()
        Me.btnAFornecedores = New Lorletia.PN_BtnFA()
        Me.btnAEdicao = New Lorletia.PN_BtnFA()
        Me.btnACompras = New Lorletia.PN_BtnFA()
        Me.btnAVendas = New Lorletia.PN_BtnFA()
        Me.btnAPromocao = New Lorletia.PN_BtnFA()
        Me.btnAEstoque = New Lorletia.PN_BtnFA()
        Me.btnACadastro = New Lorletia.PN_BtnFA()
        Me.btnTitMenuL = New FontAwesome.Sharp.IconButton()
        Me.pnlTitulo = New System.Windows.Forms.Panel()
        Me.picIcon = New FontAwesome.Sharp.IconButton()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.btnFechar = New Lorletia.PN_BtnFA()
        Me.btnMax = New Lorletia.PN_BtnFA()
        Me.btnMin = New Lorletia.PN_BtnFA()
        Me.btnFlutuar = New Lorletia.PN_BtnFA()
        Me.btnMenuH = New Lorletia.PN_BtnFA()
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlBorda.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.tabAbas.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tabTopo.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlAtacado.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.grdCB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.tabEstoque.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.grdEstoque, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        CType(Me.grdProdutos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        CType(Me.grdLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMenuL.SuspendLayout()
        Me.pnlTitulo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBorda
        '
        Me.pnlBorda.BackColor = System.Drawing.Color.Silver
        Me.pnlBorda.Controls.Add(Me.pnlBody)
        Me.pnlBorda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBorda.Name = "pnlBorda"
        Me.pnlBorda.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlBorda.TabIndex = 0
        '
        'pnlBody
        '
        Me.pnlBody.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlBody.Controls.Add(Me.Label2)
        Me.pnlBody.Controls.Add(Me.txtCodigoProduto)
        Me.pnlBody.Controls.Add(Me.btnFind)
        Me.pnlBody.Controls.Add(Me.Label3)
        Me.pnlBody.Controls.Add(Me.txtDescricao)
        Me.pnlBody.Controls.Add(Me.chkAtivo)
        Me.pnlBody.Controls.Add(Me.lblID)
        Me.pnlBody.Controls.Add(Me.btnGravar)
        Me.pnlBody.Controls.Add(Me.btnDesfazer)
        Me.pnlBody.Controls.Add(Me.btnRelatorio)
        Me.pnlBody.Controls.Add(Me.btnEtiquetas)
        Me.pnlBody.Controls.Add(Me.btnBalanca)
        Me.pnlBody.Controls.Add(Me.btnPromocao)
        Me.pnlBody.Controls.Add(Me.tabAbas)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(10, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Código"
        '
        'txtCodigoProduto
        '
        Me.txtCodigoProduto.Location = New System.Drawing.Point(10, 24)
        Me.txtCodigoProduto.Name = "txtCodigoProduto"
        Me.txtCodigoProduto.Size = New System.Drawing.Size(90, 24)
        Me.txtCodigoProduto.TabIndex = 1
        '
        'btnFind
        '
        Me.btnFind.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFind.IconSize = 20
        Me.btnFind.Location = New System.Drawing.Point(102, 22)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(34, 28)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = ""
        Me.btnFind.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(145, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Descrição"
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(145, 24)
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(400, 24)
        Me.txtDescricao.TabIndex = 4
        '
        'chkAtivo
        '
        Me.chkAtivo.AutoSize = True
        Me.chkAtivo.Checked = True
        Me.chkAtivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAtivo.Location = New System.Drawing.Point(555, 27)
        Me.chkAtivo.Name = "chkAtivo"
        Me.chkAtivo.TabIndex = 5
        Me.chkAtivo.Text = "Ativo"
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.ForeColor = System.Drawing.Color.DimGray
        Me.lblID.Location = New System.Drawing.Point(10, 52)
        Me.lblID.Name = "lblID"
        Me.lblID.TabIndex = 6
        Me.lblID.Text = ""
        Me.lblID.Visible = False
        '
        'btnGravar
        '
        Me.btnGravar.IconChar = FontAwesome.Sharp.IconChar.Check
        Me.btnGravar.IconSize = 20
        Me.btnGravar.Location = New System.Drawing.Point(620, 22)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(90, 28)
        Me.btnGravar.TabIndex = 7
        Me.btnGravar.Text = "Gravar"
        Me.btnGravar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnDesfazer
        '
        Me.btnDesfazer.IconChar = FontAwesome.Sharp.IconChar.Undo
        Me.btnDesfazer.IconSize = 20
        Me.btnDesfazer.Location = New System.Drawing.Point(712, 22)
        Me.btnDesfazer.Name = "btnDesfazer"
        Me.btnDesfazer.Size = New System.Drawing.Size(96, 28)
        Me.btnDesfazer.TabIndex = 8
        Me.btnDesfazer.Text = "Desfazer"
        Me.btnDesfazer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnRelatorio
        '
        Me.btnRelatorio.IconChar = FontAwesome.Sharp.IconChar.Print
        Me.btnRelatorio.IconSize = 20
        Me.btnRelatorio.Location = New System.Drawing.Point(810, 22)
        Me.btnRelatorio.Name = "btnRelatorio"
        Me.btnRelatorio.Size = New System.Drawing.Size(96, 28)
        Me.btnRelatorio.TabIndex = 9
        Me.btnRelatorio.Text = "Relatório"
        Me.btnRelatorio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEtiquetas
        '
        Me.btnEtiquetas.IconChar = FontAwesome.Sharp.IconChar.Print
        Me.btnEtiquetas.IconSize = 20
        Me.btnEtiquetas.Location = New System.Drawing.Point(908, 22)
        Me.btnEtiquetas.Name = "btnEtiquetas"
        Me.btnEtiquetas.Size = New System.Drawing.Size(96, 28)
        Me.btnEtiquetas.TabIndex = 10
        Me.btnEtiquetas.Text = "Etiquetas"
        Me.btnEtiquetas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnBalanca
        '
        Me.btnBalanca.IconChar = FontAwesome.Sharp.IconChar.Calculator
        Me.btnBalanca.IconSize = 20
        Me.btnBalanca.Location = New System.Drawing.Point(810, 52)
        Me.btnBalanca.Name = "btnBalanca"
        Me.btnBalanca.Size = New System.Drawing.Size(96, 28)
        Me.btnBalanca.TabIndex = 11
        Me.btnBalanca.Text = "Balança"
        Me.btnBalanca.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnPromocao
        '
        Me.btnPromocao.IconChar = FontAwesome.Sharp.IconChar.Gift
        Me.btnPromocao.IconSize = 20
        Me.btnPromocao.Location = New System.Drawing.Point(908, 52)
        Me.btnPromocao.Name = "btnPromocao"
        Me.btnPromocao.Size = New System.Drawing.Size(96, 28)
        Me.btnPromocao.TabIndex = 12
        Me.btnPromocao.Text = "Promoção"
        Me.btnPromocao.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tabAbas
        '
        Me.tabAbas.Controls.Add(Me.TabPage1)
        Me.tabAbas.Controls.Add(Me.TabPage2)
        Me.tabAbas.Controls.Add(Me.TabPage7)
        Me.tabAbas.Controls.Add(Me.TabPage11)
        Me.tabAbas.Controls.Add(Me.TabPage12)
        Me.tabAbas.Location = New System.Drawing.Point(6, 84)
        Me.tabAbas.Name = "tabAbas"
        Me.tabAbas.PN_MostraAbas = True
        Me.tabAbas.Size = New System.Drawing.Size(892, 470)
        Me.tabAbas.TabIndex = 13
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtCodigoBarras)
        Me.TabPage1.Controls.Add(Me.chkCodBarras)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.txtReferencia)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.cboUnidade)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.cboTipoItem)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtNCM)
        Me.TabPage1.Controls.Add(Me.btnFindNCM)
        Me.TabPage1.Controls.Add(Me.lblNCM)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.cboTributacao)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.txtFabricante)
        Me.TabPage1.Controls.Add(Me.btnFindM)
        Me.TabPage1.Controls.Add(Me.btnAddM)
        Me.TabPage1.Controls.Add(Me.lblFabricante)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtGrupoInterno)
        Me.TabPage1.Controls.Add(Me.btnFindGI)
        Me.TabPage1.Controls.Add(Me.btnAddGrupo)
        Me.TabPage1.Controls.Add(Me.lblGrupo)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtObservacao)
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.txtMinimo)
        Me.TabPage1.Controls.Add(Me.tabTopo)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Cadastro"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(10, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Código de barras"
        '
        'txtCodigoBarras
        '
        Me.txtCodigoBarras.Location = New System.Drawing.Point(10, 26)
        Me.txtCodigoBarras.Name = "txtCodigoBarras"
        Me.txtCodigoBarras.Size = New System.Drawing.Size(180, 24)
        Me.txtCodigoBarras.TabIndex = 1
        '
        'chkCodBarras
        '
        Me.chkCodBarras.AutoSize = True
        Me.chkCodBarras.Location = New System.Drawing.Point(196, 29)
        Me.chkCodBarras.Name = "chkCodBarras"
        Me.chkCodBarras.TabIndex = 2
        Me.chkCodBarras.Text = "Balança"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.ForeColor = System.Drawing.Color.DimGray
        Me.Label41.Location = New System.Drawing.Point(280, 8)
        Me.Label41.Name = "Label41"
        Me.Label41.TabIndex = 3
        Me.Label41.Text = "Referência"
        '
        'txtReferencia
        '
        Me.txtReferencia.Location = New System.Drawing.Point(280, 26)
        Me.txtReferencia.Name = "txtReferencia"
        Me.txtReferencia.Size = New System.Drawing.Size(140, 24)
        Me.txtReferencia.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(430, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Unidade"
        '
        'cboUnidade
        '
        Me.cboUnidade.Location = New System.Drawing.Point(430, 26)
        Me.cboUnidade.Name = "cboUnidade"
        Me.cboUnidade.Size = New System.Drawing.Size(80, 24)
        Me.cboUnidade.TabIndex = 6
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.ForeColor = System.Drawing.Color.DimGray
        Me.Label42.Location = New System.Drawing.Point(520, 8)
        Me.Label42.Name = "Label42"
        Me.Label42.TabIndex = 7
        Me.Label42.Text = "Tipo do item"
        '
        'cboTipoItem
        '
        Me.cboTipoItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoItem.Location = New System.Drawing.Point(520, 26)
        Me.cboTipoItem.Name = "cboTipoItem"
        Me.cboTipoItem.Size = New System.Drawing.Size(200, 24)
        Me.cboTipoItem.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.DimGray
        Me.Label6.Location = New System.Drawing.Point(10, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "NCM"
        '
        'txtNCM
        '
        Me.txtNCM.Location = New System.Drawing.Point(10, 78)
        Me.txtNCM.Name = "txtNCM"
        Me.txtNCM.Size = New System.Drawing.Size(100, 24)
        Me.txtNCM.TabIndex = 10
        '
        'btnFindNCM
        '
        Me.btnFindNCM.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindNCM.IconSize = 20
        Me.btnFindNCM.Location = New System.Drawing.Point(112, 76)
        Me.btnFindNCM.Name = "btnFindNCM"
        Me.btnFindNCM.Size = New System.Drawing.Size(34, 28)
        Me.btnFindNCM.TabIndex = 11
        Me.btnFindNCM.Text = ""
        Me.btnFindNCM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblNCM
        '
        Me.lblNCM.AutoSize = True
        Me.lblNCM.ForeColor = System.Drawing.Color.DimGray
        Me.lblNCM.Location = New System.Drawing.Point(150, 82)
        Me.lblNCM.Name = "lblNCM"
        Me.lblNCM.TabIndex = 12
        Me.lblNCM.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.DimGray
        Me.Label7.Location = New System.Drawing.Point(430, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Tributação ICMS"
        '
        'cboTributacao
        '
        Me.cboTributacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTributacao.Location = New System.Drawing.Point(430, 78)
        Me.cboTributacao.Name = "cboTributacao"
        Me.cboTributacao.Size = New System.Drawing.Size(290, 24)
        Me.cboTributacao.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.DimGray
        Me.Label12.Location = New System.Drawing.Point(10, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Marca / fabricante"
        '
        'txtFabricante
        '
        Me.txtFabricante.Location = New System.Drawing.Point(10, 130)
        Me.txtFabricante.Name = "txtFabricante"
        Me.txtFabricante.Size = New System.Drawing.Size(100, 24)
        Me.txtFabricante.TabIndex = 16
        '
        'btnFindM
        '
        Me.btnFindM.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindM.IconSize = 20
        Me.btnFindM.Location = New System.Drawing.Point(112, 128)
        Me.btnFindM.Name = "btnFindM"
        Me.btnFindM.Size = New System.Drawing.Size(34, 28)
        Me.btnFindM.TabIndex = 17
        Me.btnFindM.Text = ""
        Me.btnFindM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAddM
        '
        Me.btnAddM.IconChar = FontAwesome.Sharp.IconChar.None
        Me.btnAddM.IconSize = 20
        Me.btnAddM.Location = New System.Drawing.Point(148, 128)
        Me.btnAddM.Name = "btnAddM"
        Me.btnAddM.Size = New System.Drawing.Size(34, 28)
        Me.btnAddM.TabIndex = 18
        Me.btnAddM.Text = "+"
        Me.btnAddM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblFabricante
        '
        Me.lblFabricante.AutoSize = True
        Me.lblFabricante.ForeColor = System.Drawing.Color.DimGray
        Me.lblFabricante.Location = New System.Drawing.Point(186, 134)
        Me.lblFabricante.Name = "lblFabricante"
        Me.lblFabricante.TabIndex = 19
        Me.lblFabricante.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.DimGray
        Me.Label10.Location = New System.Drawing.Point(430, 112)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Grupo"
        '
        'txtGrupoInterno
        '
        Me.txtGrupoInterno.Location = New System.Drawing.Point(430, 130)
        Me.txtGrupoInterno.Name = "txtGrupoInterno"
        Me.txtGrupoInterno.Size = New System.Drawing.Size(100, 24)
        Me.txtGrupoInterno.TabIndex = 21
        '
        'btnFindGI
        '
        Me.btnFindGI.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindGI.IconSize = 20
        Me.btnFindGI.Location = New System.Drawing.Point(532, 128)
        Me.btnFindGI.Name = "btnFindGI"
        Me.btnFindGI.Size = New System.Drawing.Size(34, 28)
        Me.btnFindGI.TabIndex = 22
        Me.btnFindGI.Text = ""
        Me.btnFindGI.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAddGrupo
        '
        Me.btnAddGrupo.IconChar = FontAwesome.Sharp.IconChar.None
        Me.btnAddGrupo.IconSize = 20
        Me.btnAddGrupo.Location = New System.Drawing.Point(568, 128)
        Me.btnAddGrupo.Name = "btnAddGrupo"
        Me.btnAddGrupo.Size = New System.Drawing.Size(34, 28)
        Me.btnAddGrupo.TabIndex = 23
        Me.btnAddGrupo.Text = "+"
        Me.btnAddGrupo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblGrupo
        '
        Me.lblGrupo.AutoSize = True
        Me.lblGrupo.ForeColor = System.Drawing.Color.DimGray
        Me.lblGrupo.Location = New System.Drawing.Point(606, 134)
        Me.lblGrupo.Name = "lblGrupo"
        Me.lblGrupo.TabIndex = 24
        Me.lblGrupo.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.DimGray
        Me.Label8.Location = New System.Drawing.Point(10, 164)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Observação"
        '
        'txtObservacao
        '
        Me.txtObservacao.Location = New System.Drawing.Point(10, 182)
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Size = New System.Drawing.Size(600, 24)
        Me.txtObservacao.TabIndex = 26
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ForeColor = System.Drawing.Color.DimGray
        Me.Label40.Location = New System.Drawing.Point(620, 164)
        Me.Label40.Name = "Label40"
        Me.Label40.TabIndex = 27
        Me.Label40.Text = "Estoque mínimo"
        '
        'txtMinimo
        '
        Me.txtMinimo.Location = New System.Drawing.Point(620, 182)
        Me.txtMinimo.Name = "txtMinimo"
        Me.txtMinimo.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtMinimo.Size = New System.Drawing.Size(100, 24)
        Me.txtMinimo.TabIndex = 28
        Me.txtMinimo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tabTopo
        '
        Me.tabTopo.Controls.Add(Me.TabPage8)
        Me.tabTopo.Controls.Add(Me.TabPage9)
        Me.tabTopo.Controls.Add(Me.TabPage10)
        Me.tabTopo.Location = New System.Drawing.Point(6, 216)
        Me.tabTopo.Name = "tabTopo"
        Me.tabTopo.PN_MostraAbas = True
        Me.tabTopo.Size = New System.Drawing.Size(870, 220)
        Me.tabTopo.TabIndex = 29
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage8.Controls.Add(Me.Label9)
        Me.TabPage8.Controls.Add(Me.txtCusto)
        Me.TabPage8.Controls.Add(Me.Label21)
        Me.TabPage8.Controls.Add(Me.txtMargem)
        Me.TabPage8.Controls.Add(Me.Label4)
        Me.TabPage8.Controls.Add(Me.txtPrecoVenda)
        Me.TabPage8.Controls.Add(Me.Label23)
        Me.TabPage8.Controls.Add(Me.lblCustoMed)
        Me.TabPage8.Controls.Add(Me.Label25)
        Me.TabPage8.Controls.Add(Me.lblCustoUlt)
        Me.TabPage8.Controls.Add(Me.Label13)
        Me.TabPage8.Controls.Add(Me.btnSetaOK)
        Me.TabPage8.Controls.Add(Me.btnSetaBan)
        Me.TabPage8.Controls.Add(Me.Panel2)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Preços"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.DimGray
        Me.Label9.Location = New System.Drawing.Point(10, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Custo"
        '
        'txtCusto
        '
        Me.txtCusto.Location = New System.Drawing.Point(10, 26)
        Me.txtCusto.Name = "txtCusto"
        Me.txtCusto.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtCusto.Size = New System.Drawing.Size(110, 24)
        Me.txtCusto.TabIndex = 1
        Me.txtCusto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.DimGray
        Me.Label21.Location = New System.Drawing.Point(130, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Margem %"
        '
        'txtMargem
        '
        Me.txtMargem.Location = New System.Drawing.Point(130, 26)
        Me.txtMargem.Name = "txtMargem"
        Me.txtMargem.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtMargem.Size = New System.Drawing.Size(90, 24)
        Me.txtMargem.TabIndex = 3
        Me.txtMargem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(230, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Preço de venda"
        '
        'txtPrecoVenda
        '
        Me.txtPrecoVenda.Location = New System.Drawing.Point(230, 26)
        Me.txtPrecoVenda.Name = "txtPrecoVenda"
        Me.txtPrecoVenda.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtPrecoVenda.Size = New System.Drawing.Size(120, 24)
        Me.txtPrecoVenda.TabIndex = 5
        Me.txtPrecoVenda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.DimGray
        Me.Label23.Location = New System.Drawing.Point(10, 62)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Custo médio"
        '
        'lblCustoMed
        '
        Me.lblCustoMed.AutoSize = True
        Me.lblCustoMed.ForeColor = System.Drawing.Color.DimGray
        Me.lblCustoMed.Location = New System.Drawing.Point(100, 62)
        Me.lblCustoMed.Name = "lblCustoMed"
        Me.lblCustoMed.TabIndex = 7
        Me.lblCustoMed.Text = "0,00"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.DimGray
        Me.Label25.Location = New System.Drawing.Point(10, 84)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 8
        Me.Label25.Text = "Último custo"
        '
        'lblCustoUlt
        '
        Me.lblCustoUlt.AutoSize = True
        Me.lblCustoUlt.ForeColor = System.Drawing.Color.DimGray
        Me.lblCustoUlt.Location = New System.Drawing.Point(100, 84)
        Me.lblCustoUlt.Name = "lblCustoUlt"
        Me.lblCustoUlt.TabIndex = 9
        Me.lblCustoUlt.Text = "0,00"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.DimGray
        Me.Label13.Location = New System.Drawing.Point(10, 110)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Preço anterior e data da alteração ficam no histórico de preços."
        '
        'btnSetaOK
        '
        Me.btnSetaOK.IconChar = FontAwesome.Sharp.IconChar.Check
        Me.btnSetaOK.IconSize = 20
        Me.btnSetaOK.Location = New System.Drawing.Point(360, 24)
        Me.btnSetaOK.Name = "btnSetaOK"
        Me.btnSetaOK.Size = New System.Drawing.Size(30, 28)
        Me.btnSetaOK.TabIndex = 11
        Me.btnSetaOK.Text = ""
        Me.btnSetaOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetaOK.Visible = False
        '
        'btnSetaBan
        '
        Me.btnSetaBan.IconChar = FontAwesome.Sharp.IconChar.Times
        Me.btnSetaBan.IconSize = 20
        Me.btnSetaBan.Location = New System.Drawing.Point(392, 24)
        Me.btnSetaBan.Name = "btnSetaBan"
        Me.btnSetaBan.Size = New System.Drawing.Size(30, 28)
        Me.btnSetaBan.TabIndex = 12
        Me.btnSetaBan.Text = ""
        Me.btnSetaBan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetaBan.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.pnlAtacado)
        Me.Panel2.Location = New System.Drawing.Point(440, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(410, 90)
        Me.Panel2.TabIndex = 13
        '
        'pnlAtacado
        '
        Me.pnlAtacado.Controls.Add(Me.Label44)
        Me.pnlAtacado.Controls.Add(Me.Label45)
        Me.pnlAtacado.Controls.Add(Me.txtAtacadoQtd)
        Me.pnlAtacado.Controls.Add(Me.Label46)
        Me.pnlAtacado.Controls.Add(Me.txtAtacadoPreco)
        Me.pnlAtacado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAtacado.Name = "pnlAtacado"
        Me.pnlAtacado.TabIndex = 0
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.Color.DimGray
        Me.Label44.Location = New System.Drawing.Point(4, 4)
        Me.Label44.Name = "Label44"
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Atacado"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.ForeColor = System.Drawing.Color.DimGray
        Me.Label45.Location = New System.Drawing.Point(4, 22)
        Me.Label45.Name = "Label45"
        Me.Label45.TabIndex = 1
        Me.Label45.Text = "A partir de (qtd.)"
        '
        'txtAtacadoQtd
        '
        Me.txtAtacadoQtd.Location = New System.Drawing.Point(4, 40)
        Me.txtAtacadoQtd.Name = "txtAtacadoQtd"
        Me.txtAtacadoQtd.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtAtacadoQtd.Size = New System.Drawing.Size(100, 24)
        Me.txtAtacadoQtd.TabIndex = 2
        Me.txtAtacadoQtd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.ForeColor = System.Drawing.Color.DimGray
        Me.Label46.Location = New System.Drawing.Point(120, 22)
        Me.Label46.Name = "Label46"
        Me.Label46.TabIndex = 3
        Me.Label46.Text = "Preço atacado"
        '
        'txtAtacadoPreco
        '
        Me.txtAtacadoPreco.Location = New System.Drawing.Point(120, 40)
        Me.txtAtacadoPreco.Name = "txtAtacadoPreco"
        Me.txtAtacadoPreco.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtAtacadoPreco.Size = New System.Drawing.Size(110, 24)
        Me.txtAtacadoPreco.TabIndex = 4
        Me.txtAtacadoPreco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage9.Controls.Add(Me.grdCB)
        Me.TabPage9.Controls.Add(Me.btnOutros)
        Me.TabPage9.Controls.Add(Me.btnSalvarCBar)
        Me.TabPage9.Controls.Add(Me.btnAdd)
        Me.TabPage9.Controls.Add(Me.btnMinus)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "Códigos de barras"
        '
        'grdCB
        '
        Me.grdCB.AllowUserToResizeRows = False
        Me.grdCB.BackgroundColor = System.Drawing.Color.White
        Me.grdCB.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCodigoBarras})
        Me.grdCB.Location = New System.Drawing.Point(10, 10)
        Me.grdCB.MultiSelect = False
        Me.grdCB.Name = "grdCB"
        Me.grdCB.RowHeadersVisible = False
        Me.grdCB.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCB.Size = New System.Drawing.Size(300, 150)
        Me.grdCB.TabIndex = 0
        '
        'colCodigoBarras
        '
        Me.colCodigoBarras.DataPropertyName = "colCodigoBarras"
        Me.colCodigoBarras.HeaderText = "Código de barras"
        Me.colCodigoBarras.Name = "colCodigoBarras"
        Me.colCodigoBarras.ReadOnly = False
        Me.colCodigoBarras.Width = 270
        '
        'btnOutros
        '
        Me.btnOutros.IconChar = FontAwesome.Sharp.IconChar.None
        Me.btnOutros.IconSize = 20
        Me.btnOutros.Location = New System.Drawing.Point(320, 10)
        Me.btnOutros.Name = "btnOutros"
        Me.btnOutros.Size = New System.Drawing.Size(140, 28)
        Me.btnOutros.TabIndex = 1
        Me.btnOutros.Text = "Outros códigos"
        Me.btnOutros.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSalvarCBar
        '
        Me.btnSalvarCBar.IconChar = FontAwesome.Sharp.IconChar.None
        Me.btnSalvarCBar.IconSize = 20
        Me.btnSalvarCBar.Location = New System.Drawing.Point(320, 42)
        Me.btnSalvarCBar.Name = "btnSalvarCBar"
        Me.btnSalvarCBar.Size = New System.Drawing.Size(140, 28)
        Me.btnSalvarCBar.TabIndex = 2
        Me.btnSalvarCBar.Text = "Salvar códigos"
        Me.btnSalvarCBar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAdd
        '
        Me.btnAdd.IconChar = FontAwesome.Sharp.IconChar.None
        Me.btnAdd.IconSize = 20
        Me.btnAdd.Location = New System.Drawing.Point(320, 74)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(40, 28)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "+"
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnMinus
        '
        Me.btnMinus.IconChar = FontAwesome.Sharp.IconChar.None
        Me.btnMinus.IconSize = 20
        Me.btnMinus.Location = New System.Drawing.Point(364, 74)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Size = New System.Drawing.Size(40, 28)
        Me.btnMinus.TabIndex = 4
        Me.btnMinus.Text = "-"
        Me.btnMinus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage10.Controls.Add(Me.Label24)
        Me.TabPage10.Controls.Add(Me.Label39)
        Me.TabPage10.Controls.Add(Me.btnFilizola)
        Me.TabPage10.Controls.Add(Me.lblStatusBalancas)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.TabIndex = 2
        Me.TabPage10.Text = "Balança"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.DimGray
        Me.Label24.Location = New System.Drawing.Point(10, 10)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Balanças (etiqueta: 2 + código(6) + preço em centavos(5))"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ForeColor = System.Drawing.Color.DimGray
        Me.Label39.Location = New System.Drawing.Point(10, 36)
        Me.Label39.Name = "Label39"
        Me.Label39.TabIndex = 1
        Me.Label39.Text = "Filizola: exporta os produtos com código de barras de balança"
        '
        'btnFilizola
        '
        Me.btnFilizola.IconChar = FontAwesome.Sharp.IconChar.Sync
        Me.btnFilizola.IconSize = 20
        Me.btnFilizola.Location = New System.Drawing.Point(10, 60)
        Me.btnFilizola.Name = "btnFilizola"
        Me.btnFilizola.Size = New System.Drawing.Size(160, 28)
        Me.btnFilizola.TabIndex = 2
        Me.btnFilizola.Text = "Exportar Filizola"
        Me.btnFilizola.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblStatusBalancas
        '
        Me.lblStatusBalancas.AutoSize = True
        Me.lblStatusBalancas.ForeColor = System.Drawing.Color.DimGray
        Me.lblStatusBalancas.Location = New System.Drawing.Point(10, 100)
        Me.lblStatusBalancas.Name = "lblStatusBalancas"
        Me.lblStatusBalancas.TabIndex = 3
        Me.lblStatusBalancas.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Controls.Add(Me.btnEAlteracao)
        Me.TabPage2.Controls.Add(Me.btnETransferir)
        Me.TabPage2.Controls.Add(Me.btnBaixar)
        Me.TabPage2.Controls.Add(Me.btnDetEstoque)
        Me.TabPage2.Controls.Add(Me.btnLConsEstoque)
        Me.TabPage2.Controls.Add(Me.tabEstoque)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Estoque"
        '
        'btnEAlteracao
        '
        Me.btnEAlteracao.IconChar = FontAwesome.Sharp.IconChar.Edit
        Me.btnEAlteracao.IconSize = 20
        Me.btnEAlteracao.Location = New System.Drawing.Point(10, 8)
        Me.btnEAlteracao.Name = "btnEAlteracao"
        Me.btnEAlteracao.Size = New System.Drawing.Size(110, 28)
        Me.btnEAlteracao.TabIndex = 0
        Me.btnEAlteracao.Text = "Correção"
        Me.btnEAlteracao.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnETransferir
        '
        Me.btnETransferir.IconChar = FontAwesome.Sharp.IconChar.Retweet
        Me.btnETransferir.IconSize = 20
        Me.btnETransferir.Location = New System.Drawing.Point(124, 8)
        Me.btnETransferir.Name = "btnETransferir"
        Me.btnETransferir.Size = New System.Drawing.Size(130, 28)
        Me.btnETransferir.TabIndex = 1
        Me.btnETransferir.Text = "Transferência"
        Me.btnETransferir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnBaixar
        '
        Me.btnBaixar.IconChar = FontAwesome.Sharp.IconChar.TrashAlt
        Me.btnBaixar.IconSize = 20
        Me.btnBaixar.Location = New System.Drawing.Point(258, 8)
        Me.btnBaixar.Name = "btnBaixar"
        Me.btnBaixar.Size = New System.Drawing.Size(100, 28)
        Me.btnBaixar.TabIndex = 2
        Me.btnBaixar.Text = "Baixa"
        Me.btnBaixar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnDetEstoque
        '
        Me.btnDetEstoque.IconChar = FontAwesome.Sharp.IconChar.Boxes
        Me.btnDetEstoque.IconSize = 20
        Me.btnDetEstoque.Location = New System.Drawing.Point(362, 8)
        Me.btnDetEstoque.Name = "btnDetEstoque"
        Me.btnDetEstoque.Size = New System.Drawing.Size(150, 28)
        Me.btnDetEstoque.TabIndex = 3
        Me.btnDetEstoque.Text = "Estoque por loja"
        Me.btnDetEstoque.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnLConsEstoque
        '
        Me.btnLConsEstoque.IconChar = FontAwesome.Sharp.IconChar.List
        Me.btnLConsEstoque.IconSize = 20
        Me.btnLConsEstoque.Location = New System.Drawing.Point(516, 8)
        Me.btnLConsEstoque.Name = "btnLConsEstoque"
        Me.btnLConsEstoque.Size = New System.Drawing.Size(130, 28)
        Me.btnLConsEstoque.TabIndex = 4
        Me.btnLConsEstoque.Text = "Movimentos"
        Me.btnLConsEstoque.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'tabEstoque
        '
        Me.tabEstoque.Controls.Add(Me.TabPage3)
        Me.tabEstoque.Controls.Add(Me.TabPage4)
        Me.tabEstoque.Controls.Add(Me.TabPage5)
        Me.tabEstoque.Controls.Add(Me.TabPage6)
        Me.tabEstoque.Location = New System.Drawing.Point(6, 44)
        Me.tabEstoque.Name = "tabEstoque"
        Me.tabEstoque.PN_MostraAbas = True
        Me.tabEstoque.Size = New System.Drawing.Size(870, 390)
        Me.tabEstoque.TabIndex = 5
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.txtECLocal)
        Me.TabPage3.Controls.Add(Me.btnFindECLocal)
        Me.TabPage3.Controls.Add(Me.lblECLocal)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.lblECEstoque)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.txtECEstoqueCont)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.txtECComplemento)
        Me.TabPage3.Controls.Add(Me.btnECCorrigir)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Correção"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.DimGray
        Me.Label11.Location = New System.Drawing.Point(10, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Local (loja)"
        '
        'txtECLocal
        '
        Me.txtECLocal.Location = New System.Drawing.Point(10, 26)
        Me.txtECLocal.Name = "txtECLocal"
        Me.txtECLocal.Size = New System.Drawing.Size(90, 24)
        Me.txtECLocal.TabIndex = 1
        '
        'btnFindECLocal
        '
        Me.btnFindECLocal.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindECLocal.IconSize = 20
        Me.btnFindECLocal.Location = New System.Drawing.Point(102, 24)
        Me.btnFindECLocal.Name = "btnFindECLocal"
        Me.btnFindECLocal.Size = New System.Drawing.Size(34, 28)
        Me.btnFindECLocal.TabIndex = 2
        Me.btnFindECLocal.Text = ""
        Me.btnFindECLocal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblECLocal
        '
        Me.lblECLocal.AutoSize = True
        Me.lblECLocal.ForeColor = System.Drawing.Color.DimGray
        Me.lblECLocal.Location = New System.Drawing.Point(140, 30)
        Me.lblECLocal.Name = "lblECLocal"
        Me.lblECLocal.TabIndex = 3
        Me.lblECLocal.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.DimGray
        Me.Label16.Location = New System.Drawing.Point(10, 60)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Estoque atual"
        '
        'lblECEstoque
        '
        Me.lblECEstoque.AutoSize = True
        Me.lblECEstoque.ForeColor = System.Drawing.Color.DimGray
        Me.lblECEstoque.Location = New System.Drawing.Point(110, 60)
        Me.lblECEstoque.Name = "lblECEstoque"
        Me.lblECEstoque.TabIndex = 5
        Me.lblECEstoque.Text = ""
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.DimGray
        Me.Label17.Location = New System.Drawing.Point(10, 86)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Estoque contado"
        '
        'txtECEstoqueCont
        '
        Me.txtECEstoqueCont.Location = New System.Drawing.Point(10, 104)
        Me.txtECEstoqueCont.Name = "txtECEstoqueCont"
        Me.txtECEstoqueCont.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtECEstoqueCont.Size = New System.Drawing.Size(110, 24)
        Me.txtECEstoqueCont.TabIndex = 7
        Me.txtECEstoqueCont.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.DimGray
        Me.Label20.Location = New System.Drawing.Point(130, 86)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "Complemento"
        '
        'txtECComplemento
        '
        Me.txtECComplemento.Location = New System.Drawing.Point(130, 104)
        Me.txtECComplemento.Name = "txtECComplemento"
        Me.txtECComplemento.Size = New System.Drawing.Size(400, 24)
        Me.txtECComplemento.TabIndex = 9
        '
        'btnECCorrigir
        '
        Me.btnECCorrigir.IconChar = FontAwesome.Sharp.IconChar.Check
        Me.btnECCorrigir.IconSize = 20
        Me.btnECCorrigir.Location = New System.Drawing.Point(540, 102)
        Me.btnECCorrigir.Name = "btnECCorrigir"
        Me.btnECCorrigir.Size = New System.Drawing.Size(110, 28)
        Me.btnECCorrigir.TabIndex = 10
        Me.btnECCorrigir.Text = "Corrigir"
        Me.btnECCorrigir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.txtETLocalOrig)
        Me.TabPage4.Controls.Add(Me.btnFindETLocalOrig)
        Me.TabPage4.Controls.Add(Me.lblETLocalOrig)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.lblETEstoqOrig)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.txtETLocalDest)
        Me.TabPage4.Controls.Add(Me.btnFindETLocalDest)
        Me.TabPage4.Controls.Add(Me.lblETLocalDest)
        Me.TabPage4.Controls.Add(Me.Label31)
        Me.TabPage4.Controls.Add(Me.lblETEstoqDest)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.txtETQuantidade)
        Me.TabPage4.Controls.Add(Me.Label43)
        Me.TabPage4.Controls.Add(Me.txtETComplemento)
        Me.TabPage4.Controls.Add(Me.btnETTransferir)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Transferência"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.DimGray
        Me.Label15.Location = New System.Drawing.Point(10, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Origem"
        '
        'txtETLocalOrig
        '
        Me.txtETLocalOrig.Location = New System.Drawing.Point(10, 26)
        Me.txtETLocalOrig.Name = "txtETLocalOrig"
        Me.txtETLocalOrig.Size = New System.Drawing.Size(90, 24)
        Me.txtETLocalOrig.TabIndex = 1
        '
        'btnFindETLocalOrig
        '
        Me.btnFindETLocalOrig.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindETLocalOrig.IconSize = 20
        Me.btnFindETLocalOrig.Location = New System.Drawing.Point(102, 24)
        Me.btnFindETLocalOrig.Name = "btnFindETLocalOrig"
        Me.btnFindETLocalOrig.Size = New System.Drawing.Size(34, 28)
        Me.btnFindETLocalOrig.TabIndex = 2
        Me.btnFindETLocalOrig.Text = ""
        Me.btnFindETLocalOrig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblETLocalOrig
        '
        Me.lblETLocalOrig.AutoSize = True
        Me.lblETLocalOrig.ForeColor = System.Drawing.Color.DimGray
        Me.lblETLocalOrig.Location = New System.Drawing.Point(140, 30)
        Me.lblETLocalOrig.Name = "lblETLocalOrig"
        Me.lblETLocalOrig.TabIndex = 3
        Me.lblETLocalOrig.Text = ""
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.DimGray
        Me.Label27.Location = New System.Drawing.Point(330, 30)
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "Estoque"
        '
        'lblETEstoqOrig
        '
        Me.lblETEstoqOrig.AutoSize = True
        Me.lblETEstoqOrig.ForeColor = System.Drawing.Color.DimGray
        Me.lblETEstoqOrig.Location = New System.Drawing.Point(390, 30)
        Me.lblETEstoqOrig.Name = "lblETEstoqOrig"
        Me.lblETEstoqOrig.TabIndex = 5
        Me.lblETEstoqOrig.Text = ""
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.DimGray
        Me.Label18.Location = New System.Drawing.Point(10, 60)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Destino"
        '
        'txtETLocalDest
        '
        Me.txtETLocalDest.Location = New System.Drawing.Point(10, 78)
        Me.txtETLocalDest.Name = "txtETLocalDest"
        Me.txtETLocalDest.Size = New System.Drawing.Size(90, 24)
        Me.txtETLocalDest.TabIndex = 7
        '
        'btnFindETLocalDest
        '
        Me.btnFindETLocalDest.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindETLocalDest.IconSize = 20
        Me.btnFindETLocalDest.Location = New System.Drawing.Point(102, 76)
        Me.btnFindETLocalDest.Name = "btnFindETLocalDest"
        Me.btnFindETLocalDest.Size = New System.Drawing.Size(34, 28)
        Me.btnFindETLocalDest.TabIndex = 8
        Me.btnFindETLocalDest.Text = ""
        Me.btnFindETLocalDest.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblETLocalDest
        '
        Me.lblETLocalDest.AutoSize = True
        Me.lblETLocalDest.ForeColor = System.Drawing.Color.DimGray
        Me.lblETLocalDest.Location = New System.Drawing.Point(140, 82)
        Me.lblETLocalDest.Name = "lblETLocalDest"
        Me.lblETLocalDest.TabIndex = 9
        Me.lblETLocalDest.Text = ""
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.DimGray
        Me.Label31.Location = New System.Drawing.Point(330, 82)
        Me.Label31.Name = "Label31"
        Me.Label31.TabIndex = 10
        Me.Label31.Text = "Estoque"
        '
        'lblETEstoqDest
        '
        Me.lblETEstoqDest.AutoSize = True
        Me.lblETEstoqDest.ForeColor = System.Drawing.Color.DimGray
        Me.lblETEstoqDest.Location = New System.Drawing.Point(390, 82)
        Me.lblETEstoqDest.Name = "lblETEstoqDest"
        Me.lblETEstoqDest.TabIndex = 11
        Me.lblETEstoqDest.Text = ""
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.DimGray
        Me.Label22.Location = New System.Drawing.Point(10, 112)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "Quantidade"
        '
        'txtETQuantidade
        '
        Me.txtETQuantidade.Location = New System.Drawing.Point(10, 130)
        Me.txtETQuantidade.Name = "txtETQuantidade"
        Me.txtETQuantidade.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtETQuantidade.Size = New System.Drawing.Size(110, 24)
        Me.txtETQuantidade.TabIndex = 13
        Me.txtETQuantidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.ForeColor = System.Drawing.Color.DimGray
        Me.Label43.Location = New System.Drawing.Point(130, 112)
        Me.Label43.Name = "Label43"
        Me.Label43.TabIndex = 14
        Me.Label43.Text = "Complemento"
        '
        'txtETComplemento
        '
        Me.txtETComplemento.Location = New System.Drawing.Point(130, 130)
        Me.txtETComplemento.Name = "txtETComplemento"
        Me.txtETComplemento.Size = New System.Drawing.Size(400, 24)
        Me.txtETComplemento.TabIndex = 15
        '
        'btnETTransferir
        '
        Me.btnETTransferir.IconChar = FontAwesome.Sharp.IconChar.Retweet
        Me.btnETTransferir.IconSize = 20
        Me.btnETTransferir.Location = New System.Drawing.Point(540, 128)
        Me.btnETTransferir.Name = "btnETTransferir"
        Me.btnETTransferir.Size = New System.Drawing.Size(120, 28)
        Me.btnETTransferir.TabIndex = 16
        Me.btnETTransferir.Text = "Transferir"
        Me.btnETTransferir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage5.Controls.Add(Me.Label19)
        Me.TabPage5.Controls.Add(Me.txtEBLocal)
        Me.TabPage5.Controls.Add(Me.btnFindEBLocal)
        Me.TabPage5.Controls.Add(Me.lblEBLocal)
        Me.TabPage5.Controls.Add(Me.Label28)
        Me.TabPage5.Controls.Add(Me.lblEBEstoqueA)
        Me.TabPage5.Controls.Add(Me.Label26)
        Me.TabPage5.Controls.Add(Me.lblEBCusto)
        Me.TabPage5.Controls.Add(Me.Label29)
        Me.TabPage5.Controls.Add(Me.txtEBQuantidade)
        Me.TabPage5.Controls.Add(Me.Label30)
        Me.TabPage5.Controls.Add(Me.txtEBMotivo)
        Me.TabPage5.Controls.Add(Me.Label34)
        Me.TabPage5.Controls.Add(Me.txtEBPlanoContas)
        Me.TabPage5.Controls.Add(Me.btnFindEBPC)
        Me.TabPage5.Controls.Add(Me.lblEBPlanoContas)
        Me.TabPage5.Controls.Add(Me.Label33)
        Me.TabPage5.Controls.Add(Me.txtEBCentroCusto)
        Me.TabPage5.Controls.Add(Me.btnFindEBCC)
        Me.TabPage5.Controls.Add(Me.lblEBCentroCusto)
        Me.TabPage5.Controls.Add(Me.Label35)
        Me.TabPage5.Controls.Add(Me.txtEBCaixaInc)
        Me.TabPage5.Controls.Add(Me.btnFindEBCaixaInc)
        Me.TabPage5.Controls.Add(Me.lblEBCaixaInc)
        Me.TabPage5.Controls.Add(Me.btnEBBaixar)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Baixa"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.DimGray
        Me.Label19.Location = New System.Drawing.Point(10, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Local (loja)"
        '
        'txtEBLocal
        '
        Me.txtEBLocal.Location = New System.Drawing.Point(10, 26)
        Me.txtEBLocal.Name = "txtEBLocal"
        Me.txtEBLocal.Size = New System.Drawing.Size(90, 24)
        Me.txtEBLocal.TabIndex = 1
        '
        'btnFindEBLocal
        '
        Me.btnFindEBLocal.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindEBLocal.IconSize = 20
        Me.btnFindEBLocal.Location = New System.Drawing.Point(102, 24)
        Me.btnFindEBLocal.Name = "btnFindEBLocal"
        Me.btnFindEBLocal.Size = New System.Drawing.Size(34, 28)
        Me.btnFindEBLocal.TabIndex = 2
        Me.btnFindEBLocal.Text = ""
        Me.btnFindEBLocal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblEBLocal
        '
        Me.lblEBLocal.AutoSize = True
        Me.lblEBLocal.ForeColor = System.Drawing.Color.DimGray
        Me.lblEBLocal.Location = New System.Drawing.Point(140, 30)
        Me.lblEBLocal.Name = "lblEBLocal"
        Me.lblEBLocal.TabIndex = 3
        Me.lblEBLocal.Text = ""
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.DimGray
        Me.Label28.Location = New System.Drawing.Point(330, 30)
        Me.Label28.Name = "Label28"
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Estoque"
        '
        'lblEBEstoqueA
        '
        Me.lblEBEstoqueA.AutoSize = True
        Me.lblEBEstoqueA.ForeColor = System.Drawing.Color.DimGray
        Me.lblEBEstoqueA.Location = New System.Drawing.Point(390, 30)
        Me.lblEBEstoqueA.Name = "lblEBEstoqueA"
        Me.lblEBEstoqueA.TabIndex = 5
        Me.lblEBEstoqueA.Text = ""
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.DimGray
        Me.Label26.Location = New System.Drawing.Point(480, 30)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "Custo"
        '
        'lblEBCusto
        '
        Me.lblEBCusto.AutoSize = True
        Me.lblEBCusto.ForeColor = System.Drawing.Color.DimGray
        Me.lblEBCusto.Location = New System.Drawing.Point(530, 30)
        Me.lblEBCusto.Name = "lblEBCusto"
        Me.lblEBCusto.TabIndex = 7
        Me.lblEBCusto.Text = ""
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.DimGray
        Me.Label29.Location = New System.Drawing.Point(10, 60)
        Me.Label29.Name = "Label29"
        Me.Label29.TabIndex = 8
        Me.Label29.Text = "Quantidade"
        '
        'txtEBQuantidade
        '
        Me.txtEBQuantidade.Location = New System.Drawing.Point(10, 78)
        Me.txtEBQuantidade.Name = "txtEBQuantidade"
        Me.txtEBQuantidade.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtEBQuantidade.Size = New System.Drawing.Size(110, 24)
        Me.txtEBQuantidade.TabIndex = 9
        Me.txtEBQuantidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.DimGray
        Me.Label30.Location = New System.Drawing.Point(130, 60)
        Me.Label30.Name = "Label30"
        Me.Label30.TabIndex = 10
        Me.Label30.Text = "Motivo"
        '
        'txtEBMotivo
        '
        Me.txtEBMotivo.Location = New System.Drawing.Point(130, 78)
        Me.txtEBMotivo.Name = "txtEBMotivo"
        Me.txtEBMotivo.Size = New System.Drawing.Size(400, 24)
        Me.txtEBMotivo.TabIndex = 11
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.Color.DimGray
        Me.Label34.Location = New System.Drawing.Point(10, 112)
        Me.Label34.Name = "Label34"
        Me.Label34.TabIndex = 12
        Me.Label34.Text = "Plano de contas"
        '
        'txtEBPlanoContas
        '
        Me.txtEBPlanoContas.Location = New System.Drawing.Point(10, 130)
        Me.txtEBPlanoContas.Name = "txtEBPlanoContas"
        Me.txtEBPlanoContas.Size = New System.Drawing.Size(90, 24)
        Me.txtEBPlanoContas.TabIndex = 13
        '
        'btnFindEBPC
        '
        Me.btnFindEBPC.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindEBPC.IconSize = 20
        Me.btnFindEBPC.Location = New System.Drawing.Point(102, 128)
        Me.btnFindEBPC.Name = "btnFindEBPC"
        Me.btnFindEBPC.Size = New System.Drawing.Size(34, 28)
        Me.btnFindEBPC.TabIndex = 14
        Me.btnFindEBPC.Text = ""
        Me.btnFindEBPC.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblEBPlanoContas
        '
        Me.lblEBPlanoContas.AutoSize = True
        Me.lblEBPlanoContas.ForeColor = System.Drawing.Color.DimGray
        Me.lblEBPlanoContas.Location = New System.Drawing.Point(140, 134)
        Me.lblEBPlanoContas.Name = "lblEBPlanoContas"
        Me.lblEBPlanoContas.TabIndex = 15
        Me.lblEBPlanoContas.Text = ""
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.Color.DimGray
        Me.Label33.Location = New System.Drawing.Point(10, 164)
        Me.Label33.Name = "Label33"
        Me.Label33.TabIndex = 16
        Me.Label33.Text = "Centro de custo"
        '
        'txtEBCentroCusto
        '
        Me.txtEBCentroCusto.Location = New System.Drawing.Point(10, 182)
        Me.txtEBCentroCusto.Name = "txtEBCentroCusto"
        Me.txtEBCentroCusto.Size = New System.Drawing.Size(90, 24)
        Me.txtEBCentroCusto.TabIndex = 17
        '
        'btnFindEBCC
        '
        Me.btnFindEBCC.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindEBCC.IconSize = 20
        Me.btnFindEBCC.Location = New System.Drawing.Point(102, 180)
        Me.btnFindEBCC.Name = "btnFindEBCC"
        Me.btnFindEBCC.Size = New System.Drawing.Size(34, 28)
        Me.btnFindEBCC.TabIndex = 18
        Me.btnFindEBCC.Text = ""
        Me.btnFindEBCC.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblEBCentroCusto
        '
        Me.lblEBCentroCusto.AutoSize = True
        Me.lblEBCentroCusto.ForeColor = System.Drawing.Color.DimGray
        Me.lblEBCentroCusto.Location = New System.Drawing.Point(140, 186)
        Me.lblEBCentroCusto.Name = "lblEBCentroCusto"
        Me.lblEBCentroCusto.TabIndex = 19
        Me.lblEBCentroCusto.Text = ""
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.DimGray
        Me.Label35.Location = New System.Drawing.Point(10, 216)
        Me.Label35.Name = "Label35"
        Me.Label35.TabIndex = 20
        Me.Label35.Text = "Caixa"
        '
        'txtEBCaixaInc
        '
        Me.txtEBCaixaInc.Location = New System.Drawing.Point(10, 234)
        Me.txtEBCaixaInc.Name = "txtEBCaixaInc"
        Me.txtEBCaixaInc.Size = New System.Drawing.Size(90, 24)
        Me.txtEBCaixaInc.TabIndex = 21
        '
        'btnFindEBCaixaInc
        '
        Me.btnFindEBCaixaInc.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindEBCaixaInc.IconSize = 20
        Me.btnFindEBCaixaInc.Location = New System.Drawing.Point(102, 232)
        Me.btnFindEBCaixaInc.Name = "btnFindEBCaixaInc"
        Me.btnFindEBCaixaInc.Size = New System.Drawing.Size(34, 28)
        Me.btnFindEBCaixaInc.TabIndex = 22
        Me.btnFindEBCaixaInc.Text = ""
        Me.btnFindEBCaixaInc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblEBCaixaInc
        '
        Me.lblEBCaixaInc.AutoSize = True
        Me.lblEBCaixaInc.ForeColor = System.Drawing.Color.DimGray
        Me.lblEBCaixaInc.Location = New System.Drawing.Point(140, 238)
        Me.lblEBCaixaInc.Name = "lblEBCaixaInc"
        Me.lblEBCaixaInc.TabIndex = 23
        Me.lblEBCaixaInc.Text = ""
        '
        'btnEBBaixar
        '
        Me.btnEBBaixar.IconChar = FontAwesome.Sharp.IconChar.TrashAlt
        Me.btnEBBaixar.IconSize = 20
        Me.btnEBBaixar.Location = New System.Drawing.Point(540, 232)
        Me.btnEBBaixar.Name = "btnEBBaixar"
        Me.btnEBBaixar.Size = New System.Drawing.Size(110, 28)
        Me.btnEBBaixar.TabIndex = 24
        Me.btnEBBaixar.Text = "Baixar"
        Me.btnEBBaixar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage6.Controls.Add(Me.Label36)
        Me.TabPage6.Controls.Add(Me.grdEstoque)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "Estoque por loja"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.DimGray
        Me.Label36.Location = New System.Drawing.Point(10, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Estoque por loja"
        '
        'grdEstoque
        '
        Me.grdEstoque.AllowUserToAddRows = False
        Me.grdEstoque.AllowUserToResizeRows = False
        Me.grdEstoque.BackgroundColor = System.Drawing.Color.White
        Me.grdEstoque.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLocal, Me.colQuantidade})
        Me.grdEstoque.Location = New System.Drawing.Point(10, 28)
        Me.grdEstoque.MultiSelect = False
        Me.grdEstoque.Name = "grdEstoque"
        Me.grdEstoque.ReadOnly = True
        Me.grdEstoque.RowHeadersVisible = False
        Me.grdEstoque.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEstoque.Size = New System.Drawing.Size(420, 200)
        Me.grdEstoque.TabIndex = 1
        '
        'colLocal
        '
        Me.colLocal.DataPropertyName = "colLocal"
        Me.colLocal.HeaderText = "Local"
        Me.colLocal.Name = "colLocal"
        Me.colLocal.ReadOnly = True
        Me.colLocal.Width = 260
        '
        'colQuantidade
        '
        Me.colQuantidade.DataPropertyName = "colQuantidade"
        Me.colQuantidade.HeaderText = "Quantidade"
        Me.colQuantidade.Name = "colQuantidade"
        Me.colQuantidade.ReadOnly = True
        Me.colQuantidade.Width = 130
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage7.Controls.Add(Me.Label38)
        Me.TabPage7.Controls.Add(Me.txtPromocao)
        Me.TabPage7.Controls.Add(Me.Label14)
        Me.TabPage7.Controls.Add(Me.Label37)
        Me.TabPage7.Controls.Add(Me.dtPDataInicio)
        Me.TabPage7.Controls.Add(Me.dtPDataFinal)
        Me.TabPage7.Controls.Add(Me.btnSalvarPromocao)
        Me.TabPage7.Controls.Add(Me.btnLimparPromocao)
        Me.TabPage7.Controls.Add(Me.Label32)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = "Promoção"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ForeColor = System.Drawing.Color.DimGray
        Me.Label38.Location = New System.Drawing.Point(10, 8)
        Me.Label38.Name = "Label38"
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Preço promocional"
        '
        'txtPromocao
        '
        Me.txtPromocao.Location = New System.Drawing.Point(10, 26)
        Me.txtPromocao.Name = "txtPromocao"
        Me.txtPromocao.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtPromocao.Size = New System.Drawing.Size(120, 24)
        Me.txtPromocao.TabIndex = 1
        Me.txtPromocao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.DimGray
        Me.Label14.Location = New System.Drawing.Point(140, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Início"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.DimGray
        Me.Label37.Location = New System.Drawing.Point(270, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "Fim"
        '
        'dtPDataInicio
        '
        Me.dtPDataInicio.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtPDataInicio.Location = New System.Drawing.Point(140, 26)
        Me.dtPDataInicio.Name = "dtPDataInicio"
        Me.dtPDataInicio.Size = New System.Drawing.Size(120, 24)
        Me.dtPDataInicio.TabIndex = 4
        '
        'dtPDataFinal
        '
        Me.dtPDataFinal.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtPDataFinal.Location = New System.Drawing.Point(270, 26)
        Me.dtPDataFinal.Name = "dtPDataFinal"
        Me.dtPDataFinal.Size = New System.Drawing.Size(120, 24)
        Me.dtPDataFinal.TabIndex = 5
        '
        'btnSalvarPromocao
        '
        Me.btnSalvarPromocao.IconChar = FontAwesome.Sharp.IconChar.Check
        Me.btnSalvarPromocao.IconSize = 20
        Me.btnSalvarPromocao.Location = New System.Drawing.Point(10, 62)
        Me.btnSalvarPromocao.Name = "btnSalvarPromocao"
        Me.btnSalvarPromocao.Size = New System.Drawing.Size(160, 28)
        Me.btnSalvarPromocao.TabIndex = 6
        Me.btnSalvarPromocao.Text = "Salvar promoção"
        Me.btnSalvarPromocao.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnLimparPromocao
        '
        Me.btnLimparPromocao.IconChar = FontAwesome.Sharp.IconChar.Times
        Me.btnLimparPromocao.IconSize = 20
        Me.btnLimparPromocao.Location = New System.Drawing.Point(176, 62)
        Me.btnLimparPromocao.Name = "btnLimparPromocao"
        Me.btnLimparPromocao.Size = New System.Drawing.Size(160, 28)
        Me.btnLimparPromocao.TabIndex = 7
        Me.btnLimparPromocao.Text = "Limpar promoção"
        Me.btnLimparPromocao.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.Color.DimGray
        Me.Label32.Location = New System.Drawing.Point(10, 100)
        Me.Label32.Name = "Label32"
        Me.Label32.TabIndex = 8
        Me.Label32.Text = ""
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage11.Controls.Add(Me.Label47)
        Me.TabPage11.Controls.Add(Me.grdProdutos)
        Me.TabPage11.Controls.Add(Me.Label48)
        Me.TabPage11.Controls.Add(Me.lblSubTotal)
        Me.TabPage11.Controls.Add(Me.Label49)
        Me.TabPage11.Controls.Add(Me.btnSalvarSub)
        Me.TabPage11.Controls.Add(Me.btnDesfazSub)
        Me.TabPage11.Controls.Add(Me.btnLimpar2)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.TabIndex = 3
        Me.TabPage11.Text = "Composição"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.Color.DimGray
        Me.Label47.Location = New System.Drawing.Point(10, 8)
        Me.Label47.Name = "Label47"
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Componentes do kit (digite o código; Del remove a linha)"
        '
        'grdProdutos
        '
        Me.grdProdutos.AllowUserToAddRows = True
        Me.grdProdutos.AllowUserToResizeRows = False
        Me.grdProdutos.BackgroundColor = System.Drawing.Color.White
        Me.grdProdutos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colbCodigoProduto, Me.colbDescricao, Me.colbQuantidade, Me.colbUnidade, Me.colbValorUnitario, Me.colbSubtotal})
        Me.grdProdutos.Location = New System.Drawing.Point(10, 28)
        Me.grdProdutos.MultiSelect = False
        Me.grdProdutos.Name = "grdProdutos"
        Me.grdProdutos.RowHeadersVisible = False
        Me.grdProdutos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdProdutos.Size = New System.Drawing.Size(860, 330)
        Me.grdProdutos.TabIndex = 1
        '
        'colbCodigoProduto
        '
        Me.colbCodigoProduto.DataPropertyName = "colbCodigoProduto"
        Me.colbCodigoProduto.HeaderText = "Código"
        Me.colbCodigoProduto.Name = "colbCodigoProduto"
        Me.colbCodigoProduto.ReadOnly = False
        Me.colbCodigoProduto.Width = 90
        '
        'colbDescricao
        '
        Me.colbDescricao.DataPropertyName = "colbDescricao"
        Me.colbDescricao.HeaderText = "Descrição"
        Me.colbDescricao.Name = "colbDescricao"
        Me.colbDescricao.ReadOnly = True
        Me.colbDescricao.Width = 360
        '
        'colbQuantidade
        '
        Me.colbQuantidade.DataPropertyName = "colbQuantidade"
        Me.colbQuantidade.HeaderText = "Quantidade"
        Me.colbQuantidade.Name = "colbQuantidade"
        Me.colbQuantidade.ReadOnly = False
        Me.colbQuantidade.Width = 100
        '
        'colbUnidade
        '
        Me.colbUnidade.DataPropertyName = "colbUnidade"
        Me.colbUnidade.HeaderText = "Un."
        Me.colbUnidade.Name = "colbUnidade"
        Me.colbUnidade.ReadOnly = True
        Me.colbUnidade.Width = 50
        '
        'colbValorUnitario
        '
        Me.colbValorUnitario.DataPropertyName = "colbValorUnitario"
        Me.colbValorUnitario.HeaderText = "Valor unit."
        Me.colbValorUnitario.Name = "colbValorUnitario"
        Me.colbValorUnitario.ReadOnly = True
        Me.colbValorUnitario.Width = 100
        '
        'colbSubtotal
        '
        Me.colbSubtotal.DataPropertyName = "colbSubtotal"
        Me.colbSubtotal.HeaderText = "Subtotal"
        Me.colbSubtotal.Name = "colbSubtotal"
        Me.colbSubtotal.ReadOnly = True
        Me.colbSubtotal.Width = 110
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.ForeColor = System.Drawing.Color.DimGray
        Me.Label48.Location = New System.Drawing.Point(640, 368)
        Me.Label48.Name = "Label48"
        Me.Label48.TabIndex = 2
        Me.Label48.Text = "Total"
        '
        'lblSubTotal
        '
        Me.lblSubTotal.AutoSize = True
        Me.lblSubTotal.ForeColor = System.Drawing.Color.DimGray
        Me.lblSubTotal.Location = New System.Drawing.Point(690, 368)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.TabIndex = 3
        Me.lblSubTotal.Text = "0,00"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.ForeColor = System.Drawing.Color.DimGray
        Me.Label49.Location = New System.Drawing.Point(10, 400)
        Me.Label49.Name = "Label49"
        Me.Label49.TabIndex = 4
        Me.Label49.Text = ""
        '
        'btnSalvarSub
        '
        Me.btnSalvarSub.IconChar = FontAwesome.Sharp.IconChar.Check
        Me.btnSalvarSub.IconSize = 20
        Me.btnSalvarSub.Location = New System.Drawing.Point(10, 364)
        Me.btnSalvarSub.Name = "btnSalvarSub"
        Me.btnSalvarSub.Size = New System.Drawing.Size(120, 28)
        Me.btnSalvarSub.TabIndex = 5
        Me.btnSalvarSub.Text = "Salvar kit"
        Me.btnSalvarSub.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnDesfazSub
        '
        Me.btnDesfazSub.IconChar = FontAwesome.Sharp.IconChar.Undo
        Me.btnDesfazSub.IconSize = 20
        Me.btnDesfazSub.Location = New System.Drawing.Point(134, 364)
        Me.btnDesfazSub.Name = "btnDesfazSub"
        Me.btnDesfazSub.Size = New System.Drawing.Size(110, 28)
        Me.btnDesfazSub.TabIndex = 6
        Me.btnDesfazSub.Text = "Desfazer"
        Me.btnDesfazSub.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnLimpar2
        '
        Me.btnLimpar2.IconChar = FontAwesome.Sharp.IconChar.TrashAlt
        Me.btnLimpar2.IconSize = 20
        Me.btnLimpar2.Location = New System.Drawing.Point(248, 364)
        Me.btnLimpar2.Name = "btnLimpar2"
        Me.btnLimpar2.Size = New System.Drawing.Size(110, 28)
        Me.btnLimpar2.TabIndex = 7
        Me.btnLimpar2.Text = "Limpar"
        Me.btnLimpar2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage12.Controls.Add(Me.Label50)
        Me.TabPage12.Controls.Add(Me.grdLista)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.TabIndex = 4
        Me.TabPage12.Text = "Movimentos"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.ForeColor = System.Drawing.Color.DimGray
        Me.Label50.Location = New System.Drawing.Point(10, 8)
        Me.Label50.Name = "Label50"
        Me.Label50.TabIndex = 0
        Me.Label50.Text = ""
        '
        'grdLista
        '
        Me.grdLista.AllowUserToAddRows = False
        Me.grdLista.AllowUserToResizeRows = False
        Me.grdLista.BackgroundColor = System.Drawing.Color.White
        Me.grdLista.Location = New System.Drawing.Point(10, 28)
        Me.grdLista.MultiSelect = False
        Me.grdLista.Name = "grdLista"
        Me.grdLista.ReadOnly = True
        Me.grdLista.RowHeadersVisible = False
        Me.grdLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLista.Size = New System.Drawing.Size(860, 400)
        Me.grdLista.TabIndex = 1
        '
        'pnlMenuL
        '
        Me.pnlMenuL.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.pnlMenuL.Controls.Add(Me.btnMFechar)
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuH)
        Me.pnlMenuL.Controls.Add(Me.btnAFornecedores)
        Me.pnlMenuL.Controls.Add(Me.btnAEdicao)
        Me.pnlMenuL.Controls.Add(Me.btnACompras)
        Me.pnlMenuL.Controls.Add(Me.btnAVendas)
        Me.pnlMenuL.Controls.Add(Me.btnAPromocao)
        Me.pnlMenuL.Controls.Add(Me.btnAEstoque)
        Me.pnlMenuL.Controls.Add(Me.btnACadastro)
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuL)
        Me.pnlMenuL.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMenuL.Name = "pnlMenuL"
        Me.pnlMenuL.Size = New System.Drawing.Size(188, 100)
        Me.pnlMenuL.TabIndex = 1
        Me.pnlMenuL.Visible = False
        '
        'btnMFechar
        '
        Me.btnMFechar.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnMFechar.FlatAppearance.BorderSize = 0
        Me.btnMFechar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMFechar.ForeColor = System.Drawing.Color.White
        Me.btnMFechar.Name = "btnMFechar"
        Me.btnMFechar.Size = New System.Drawing.Size(75, 34)
        Me.btnMFechar.TabIndex = 9
        Me.btnMFechar.Text = "Fechar menu"
        Me.btnMFechar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnTitMenuH
        '
        Me.btnTitMenuH.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTitMenuH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTitMenuH.ForeColor = System.Drawing.Color.White
        Me.btnTitMenuH.Name = "btnTitMenuH"
        Me.btnTitMenuH.Size = New System.Drawing.Size(75, 40)
        Me.btnTitMenuH.TabIndex = 8
        Me.btnTitMenuH.Text = "Ações"
        Me.btnTitMenuH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAFornecedores
        '
        Me.btnAFornecedores.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAFornecedores.Enabled = False
        Me.btnAFornecedores.FlatAppearance.BorderSize = 0
        Me.btnAFornecedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAFornecedores.ForeColor = System.Drawing.Color.White
        Me.btnAFornecedores.Name = "btnAFornecedores"
        Me.btnAFornecedores.Size = New System.Drawing.Size(75, 34)
        Me.btnAFornecedores.TabIndex = 7
        Me.btnAFornecedores.Text = "Fornecedores"
        Me.btnAFornecedores.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAEdicao
        '
        Me.btnAEdicao.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAEdicao.FlatAppearance.BorderSize = 0
        Me.btnAEdicao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAEdicao.ForeColor = System.Drawing.Color.White
        Me.btnAEdicao.Name = "btnAEdicao"
        Me.btnAEdicao.Size = New System.Drawing.Size(75, 34)
        Me.btnAEdicao.TabIndex = 6
        Me.btnAEdicao.Text = "Composição (kit)"
        Me.btnAEdicao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnACompras
        '
        Me.btnACompras.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnACompras.FlatAppearance.BorderSize = 0
        Me.btnACompras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnACompras.ForeColor = System.Drawing.Color.White
        Me.btnACompras.Name = "btnACompras"
        Me.btnACompras.Size = New System.Drawing.Size(75, 34)
        Me.btnACompras.TabIndex = 5
        Me.btnACompras.Text = "Compras"
        Me.btnACompras.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAVendas
        '
        Me.btnAVendas.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAVendas.FlatAppearance.BorderSize = 0
        Me.btnAVendas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAVendas.ForeColor = System.Drawing.Color.White
        Me.btnAVendas.Name = "btnAVendas"
        Me.btnAVendas.Size = New System.Drawing.Size(75, 34)
        Me.btnAVendas.TabIndex = 4
        Me.btnAVendas.Text = "Vendas"
        Me.btnAVendas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAPromocao
        '
        Me.btnAPromocao.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAPromocao.FlatAppearance.BorderSize = 0
        Me.btnAPromocao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAPromocao.ForeColor = System.Drawing.Color.White
        Me.btnAPromocao.Name = "btnAPromocao"
        Me.btnAPromocao.Size = New System.Drawing.Size(75, 34)
        Me.btnAPromocao.TabIndex = 3
        Me.btnAPromocao.Text = "Promoção"
        Me.btnAPromocao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAEstoque
        '
        Me.btnAEstoque.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAEstoque.FlatAppearance.BorderSize = 0
        Me.btnAEstoque.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAEstoque.ForeColor = System.Drawing.Color.White
        Me.btnAEstoque.Name = "btnAEstoque"
        Me.btnAEstoque.Size = New System.Drawing.Size(75, 34)
        Me.btnAEstoque.TabIndex = 2
        Me.btnAEstoque.Text = "Estoque"
        Me.btnAEstoque.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnACadastro
        '
        Me.btnACadastro.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnACadastro.FlatAppearance.BorderSize = 0
        Me.btnACadastro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnACadastro.ForeColor = System.Drawing.Color.White
        Me.btnACadastro.Name = "btnACadastro"
        Me.btnACadastro.Size = New System.Drawing.Size(75, 34)
        Me.btnACadastro.TabIndex = 1
        Me.btnACadastro.Text = "Cadastro"
        Me.btnACadastro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnTitMenuL
        '
        Me.btnTitMenuL.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTitMenuL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTitMenuL.ForeColor = System.Drawing.Color.White
        Me.btnTitMenuL.Name = "btnTitMenuL"
        Me.btnTitMenuL.Size = New System.Drawing.Size(75, 40)
        Me.btnTitMenuL.TabIndex = 0
        Me.btnTitMenuL.Text = "Produto"
        Me.btnTitMenuL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTitulo
        '
        Me.pnlTitulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.pnlTitulo.Controls.Add(Me.picIcon)
        Me.pnlTitulo.Controls.Add(Me.lblTitulo)
        Me.pnlTitulo.Controls.Add(Me.btnFechar)
        Me.pnlTitulo.Controls.Add(Me.btnMax)
        Me.pnlTitulo.Controls.Add(Me.btnMin)
        Me.pnlTitulo.Controls.Add(Me.btnFlutuar)
        Me.pnlTitulo.Controls.Add(Me.btnMenuH)
        Me.pnlTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitulo.Name = "pnlTitulo"
        Me.pnlTitulo.Size = New System.Drawing.Size(1100, 58)
        Me.pnlTitulo.TabIndex = 2
        '
        'picIcon
        '
        Me.picIcon.FlatAppearance.BorderSize = 0
        Me.picIcon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.picIcon.IconChar = FontAwesome.Sharp.IconChar.Boxes
        Me.picIcon.IconColor = System.Drawing.Color.White
        Me.picIcon.IconSize = 32
        Me.picIcon.Location = New System.Drawing.Point(6, 6)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(46, 46)
        Me.picIcon.TabIndex = 0
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 20.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(56, 10)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "Cadastro de Produtos"
        '
        'btnFechar
        '
        Me.btnFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFechar.IconChar = FontAwesome.Sharp.IconChar.Times
        Me.btnFechar.IconColor = System.Drawing.Color.White
        Me.btnFechar.IconSize = 20
        Me.btnFechar.Location = New System.Drawing.Point(1040, 2)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(54, 54)
        Me.btnFechar.TabIndex = 2
        Me.btnFechar.Text = ""
        Me.btnFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnMax
        '
        Me.btnMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMax.IconChar = FontAwesome.Sharp.IconChar.WindowMaximize
        Me.btnMax.IconColor = System.Drawing.Color.White
        Me.btnMax.IconSize = 20
        Me.btnMax.Location = New System.Drawing.Point(986, 2)
        Me.btnMax.Name = "btnMax"
        Me.btnMax.Size = New System.Drawing.Size(54, 54)
        Me.btnMax.TabIndex = 3
        Me.btnMax.Text = ""
        Me.btnMax.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnMin
        '
        Me.btnMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMin.IconChar = FontAwesome.Sharp.IconChar.Minus
        Me.btnMin.IconColor = System.Drawing.Color.White
        Me.btnMin.IconSize = 20
        Me.btnMin.Location = New System.Drawing.Point(932, 2)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Size = New System.Drawing.Size(54, 54)
        Me.btnMin.TabIndex = 4
        Me.btnMin.Text = ""
        Me.btnMin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnFlutuar
        '
        Me.btnFlutuar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFlutuar.IconChar = FontAwesome.Sharp.IconChar.WindowRestore
        Me.btnFlutuar.IconColor = System.Drawing.Color.White
        Me.btnFlutuar.IconSize = 20
        Me.btnFlutuar.Location = New System.Drawing.Point(878, 2)
        Me.btnFlutuar.Name = "btnFlutuar"
        Me.btnFlutuar.Size = New System.Drawing.Size(54, 54)
        Me.btnFlutuar.TabIndex = 5
        Me.btnFlutuar.Text = ""
        Me.btnFlutuar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnMenuH
        '
        Me.btnMenuH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMenuH.IconChar = FontAwesome.Sharp.IconChar.Bars
        Me.btnMenuH.IconColor = System.Drawing.Color.White
        Me.btnMenuH.IconSize = 20
        Me.btnMenuH.Location = New System.Drawing.Point(824, 2)
        Me.btnMenuH.Name = "btnMenuH"
        Me.btnMenuH.Size = New System.Drawing.Size(54, 54)
        Me.btnMenuH.TabIndex = 6
        Me.btnMenuH.Text = ""
        Me.btnMenuH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'fProdutosCad
        '
        Me.ClientSize = New System.Drawing.Size(1100, 620)
        Me.Controls.Add(Me.pnlBorda)
        Me.Controls.Add(Me.pnlMenuL)
        Me.Controls.Add(Me.pnlTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "fProdutosCad"
        Me.Text = "Cadastro de Produtos"
        Me.pnlBorda.ResumeLayout(False)
        Me.pnlBorda.PerformLayout()
        Me.pnlBody.ResumeLayout(False)
        Me.pnlBody.PerformLayout()
        Me.tabAbas.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tabTopo.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlAtacado.ResumeLayout(False)
        Me.pnlAtacado.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.grdCB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.tabEstoque.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.grdEstoque, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        CType(Me.grdProdutos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        CType(Me.grdLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMenuL.ResumeLayout(False)
        Me.pnlMenuL.PerformLayout()
        Me.pnlTitulo.ResumeLayout(False)
        Me.pnlTitulo.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class
