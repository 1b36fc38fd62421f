Partial Class fConsultaOperacoes
    Inherits System.Windows.Forms.Form

'''<summary>
'''Método necessário para suporte ao Designer - não modifique 
'''o conteúdo deste método com o editor de código.
'''</summary>
<System.Diagnostics.DebuggerStepThrough()>
Private Sub InitializeComponent()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlTitulo = New System.Windows.Forms.Panel()
        Me.btnMenuH = New Lorletia.PN_BtnFA()
        Me.btnFlutuar = New Lorletia.PN_BtnFA()
        Me.btnMin = New Lorletia.PN_BtnFA()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.picIcon = New FontAwesome.Sharp.IconButton()
        Me.btnMax = New Lorletia.PN_BtnFA()
        Me.btnFechar = New Lorletia.PN_BtnFA()
        Me.pnlBorda = New System.Windows.Forms.Panel()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.tabAbas = New Lorletia.PN_Tab()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grdOperacoes = New System.Windows.Forms.DataGridView()
        Me.cId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTipoOp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCodigoOperacao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDFe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCodSefaz = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cNumDFe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDataOp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cCodigoVendedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVendedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cCodigoCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cNomeCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTotalLiquido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorTele = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cObservacao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTotalBruto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDescontoPerc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDescontoRS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cSituacao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlMax = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.grdProdMax = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlPgtos = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btnEditar = New Lorletia.PN_BtnFA()
        Me.btnSomar = New Lorletia.PN_BtnFA()
        Me.lblValorTotalOp = New System.Windows.Forms.Label()
        Me.btnCancelar = New Lorletia.PN_BtnFA()
        Me.lblQtdOp = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblGrupoInternoFt = New System.Windows.Forms.Label()
        Me.btnFindProduto = New Lorletia.PN_BtnFA()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblProduto = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodProduto = New Lorletia.PN_Text()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCodCliente = New Lorletia.PN_Text()
        Me.btnFindVend = New Lorletia.PN_BtnFA()
        Me.txtCPFCliente = New Lorletia.PN_Text()
        Me.lblVendedor = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnFindCliente = New Lorletia.PN_BtnFA()
        Me.txtVendedor = New Lorletia.PN_Text()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lblTotCustoGrupo = New System.Windows.Forms.Label()
        Me.btnProdutosGp = New Lorletia.PN_BtnFA()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblQtdGrupos = New System.Windows.Forms.Label()
        Me.lblValorTotalG = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdGrupos = New System.Windows.Forms.DataGridView()
        Me.gCodigoGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gDescricaoGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gQtdVendas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gValorTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gTotCusto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.btnImprimirProd = New Lorletia.PN_BtnFA()
        Me.btnMensal = New Lorletia.PN_BtnFA()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblQtdProdutos = New System.Windows.Forms.Label()
        Me.lblValorTotalP = New System.Windows.Forms.Label()
        Me.txtGrupoInterno = New Lorletia.PN_Text()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblGrupoInterno = New System.Windows.Forms.Label()
        Me.btnFindGI = New Lorletia.PN_BtnFA()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdProdutos = New System.Windows.Forms.DataGridView()
        Me.pCodigoProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pDescricaoProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pQtdProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pValorTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pCustoTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbEstoque = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btnGruposVd = New Lorletia.PN_BtnFA()
        Me.btnProdutosVd = New Lorletia.PN_BtnFA()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblQtdVendedor = New System.Windows.Forms.Label()
        Me.lblValorTotalV = New System.Windows.Forms.Label()
        Me.LblTituloAba = New System.Windows.Forms.Label()
        Me.grdVendedores = New System.Windows.Forms.DataGridView()
        Me.vCodVendedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vNomeVendedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vQtdC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vQtdItens = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vQtdItensAd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vTotalVendas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vTotalItensAd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vTicketMedio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vParticipacao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnVoltarM = New Lorletia.PN_BtnFA()
        Me.btnFindMProd = New Lorletia.PN_BtnFA()
        Me.lblMProduto = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblQtdMes = New System.Windows.Forms.Label()
        Me.lblValorTotalM = New System.Windows.Forms.Label()
        Me.grdProdMes = New System.Windows.Forms.DataGridView()
        Me.mData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mQuantidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mValorTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.grdRelItens = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cItValorUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboRelatorio = New System.Windows.Forms.ComboBox()
        Me.btnImprimir = New Lorletia.PN_BtnFA()
        Me.pnlCliente = New System.Windows.Forms.Panel()
        Me.lblCarregando = New System.Windows.Forms.Label()
        Me.chkCanceladas = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboTipo = New System.Windows.Forms.ComboBox()
        Me.btnAtualizar = New Lorletia.PN_BtnFA()
        Me.btnFiltro = New Lorletia.PN_BtnFA()
        Me.dtODataFinal = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.dtODataInicio = New System.Windows.Forms.DateTimePicker()
        Me.pnlMenuL = New System.Windows.Forms.Panel()
        Me.btnaEmitirNFe = New Lorletia.PN_BtnFA()
        Me.btnDuplicar = New Lorletia.PN_BtnFA()
        Me.btnAReceber = New Lorletia.PN_BtnFA()
        Me.btnACliente = New Lorletia.PN_BtnFA()
        Me.btnTitMenuH = New FontAwesome.Sharp.IconButton()
        Me.btnARelatorios = New Lorletia.PN_BtnFA()
        Me.btnAVendedores = New Lorletia.PN_BtnFA()
        Me.btnACProdutos = New Lorletia.PN_BtnFA()
        Me.btnAGrupos = New Lorletia.PN_BtnFA()
        Me.btnMFechar = New Lorletia.PN_BtnFA()
        Me.btnAGeral = New Lorletia.PN_BtnFA()
        Me.btnTitMenuL = New FontAwesome.Sharp.IconButton()
        Me.grdPgtos = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.colbId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbItem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbCodigoProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbQuantidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbUnidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbValorUnitario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbDesconto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbSubtotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pValor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlTitulo.SuspendLayout()
        Me.pnlBorda.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.tabAbas.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grdOperacoes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMax.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.grdProdMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPgtos.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.grdGrupos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.grdProdutos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.grdVendedores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.grdProdMes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.grdRelItens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCliente.SuspendLayout()
        Me.pnlMenuL.SuspendLayout()
        CType(Me.grdPgtos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTitulo
        '
        Me.pnlTitulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.pnlTitulo.Controls.Add(Me.btnMenuH)
        Me.pnlTitulo.Controls.Add(Me.btnFlutuar)
        Me.pnlTitulo.Controls.Add(Me.btnMin)
        Me.pnlTitulo.Controls.Add(Me.lblTitulo)
        Me.pnlTitulo.Controls.Add(Me.picIcon)
        Me.pnlTitulo.Controls.Add(Me.btnMax)
        Me.pnlTitulo.Controls.Add(Me.btnFechar)
        Me.pnlTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitulo.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitulo.Name = "pnlTitulo"
        Me.pnlTitulo.Size = New System.Drawing.Size(1130, 58)
        Me.pnlTitulo.TabIndex = 9
        '
        'btnMenuH
        '
        Me.btnMenuH.BackColor = System.Drawing.Color.Transparent
        Me.btnMenuH.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMenuH.FlatAppearance.BorderSize = 0
        Me.btnMenuH.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnMenuH.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnMenuH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMenuH.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnMenuH.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenuH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnMenuH.IconChar = FontAwesome.Sharp.IconChar.Bars
        Me.btnMenuH.IconColor = System.Drawing.Color.White
        Me.btnMenuH.IconSize = 32
        Me.btnMenuH.Location = New System.Drawing.Point(917, 0)
        Me.btnMenuH.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMenuH.Name = "btnMenuH"
        Me.btnMenuH.Padding = New System.Windows.Forms.Padding(0, 10, 1, 0)
        Me.btnMenuH.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnMenuH.PN_BorderRadius = 0
        Me.btnMenuH.PN_BorderSize = 0
        Me.btnMenuH.PN_Checked = False
        Me.btnMenuH.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnMenuH.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnMenuH.PN_IconColorHover = System.Drawing.Color.DarkOrange
        Me.btnMenuH.PN_IsCheck = False
        Me.btnMenuH.PN_Style = Nothing
        Me.btnMenuH.Rotation = 0R
        Me.btnMenuH.Size = New System.Drawing.Size(41, 58)
        Me.btnMenuH.TabIndex = 7
        Me.btnMenuH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMenuH.UseVisualStyleBackColor = False
        Me.btnMenuH.Visible = False
        '
        'btnFlutuar
        '
        Me.btnFlutuar.BackColor = System.Drawing.Color.Transparent
        Me.btnFlutuar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnFlutuar.FlatAppearance.BorderSize = 0
        Me.btnFlutuar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFlutuar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFlutuar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFlutuar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnFlutuar.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFlutuar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnFlutuar.IconChar = FontAwesome.Sharp.IconChar.UpRightFromSquare
        Me.btnFlutuar.IconColor = System.Drawing.Color.White
        Me.btnFlutuar.IconSize = 32
        Me.btnFlutuar.Location = New System.Drawing.Point(958, 0)
        Me.btnFlutuar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFlutuar.Name = "btnFlutuar"
        Me.btnFlutuar.Padding = New System.Windows.Forms.Padding(0, 5, 1, 0)
        Me.btnFlutuar.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnFlutuar.PN_BorderRadius = 0
        Me.btnFlutuar.PN_BorderSize = 0
        Me.btnFlutuar.PN_Checked = False
        Me.btnFlutuar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnFlutuar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnFlutuar.PN_IconColorHover = System.Drawing.Color.DarkOrange
        Me.btnFlutuar.PN_IsCheck = False
        Me.btnFlutuar.PN_Style = Nothing
        Me.btnFlutuar.Rotation = 0R
        Me.btnFlutuar.Size = New System.Drawing.Size(40, 58)
        Me.btnFlutuar.TabIndex = 8
        Me.btnFlutuar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFlutuar.UseVisualStyleBackColor = False
        Me.btnFlutuar.Visible = False
        '
        'btnMin
        '
        Me.btnMin.BackColor = System.Drawing.Color.Transparent
        Me.btnMin.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMin.FlatAppearance.BorderSize = 0
        Me.btnMin.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnMin.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMin.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnMin.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnMin.IconChar = FontAwesome.Sharp.IconChar.Minus
        Me.btnMin.IconColor = System.Drawing.Color.White
        Me.btnMin.IconSize = 32
        Me.btnMin.Location = New System.Drawing.Point(998, 0)
        Me.btnMin.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Padding = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.btnMin.PN_BorderBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnMin.PN_BorderRadius = 0
        Me.btnMin.PN_BorderSize = 0
        Me.btnMin.PN_Checked = False
        Me.btnMin.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnMin.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnMin.PN_IconColorHover = System.Drawing.Color.DarkTurquoise
        Me.btnMin.PN_IsCheck = False
        Me.btnMin.PN_Style = Nothing
        Me.btnMin.Rotation = 0R
        Me.btnMin.Size = New System.Drawing.Size(42, 58)
        Me.btnMin.TabIndex = 6
        Me.btnMin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMin.UseVisualStyleBackColor = False
        Me.btnMin.Visible = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(58, 0)
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.lblTitulo.Size = New System.Drawing.Size(508, 58)
        Me.lblTitulo.TabIndex = 4
        Me.lblTitulo.Text = "Consulta Operações"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'picIcon
        '
        Me.picIcon.BackColor = System.Drawing.Color.Transparent
        Me.picIcon.Dock = System.Windows.Forms.DockStyle.Left
        Me.picIcon.FlatAppearance.BorderSize = 0
        Me.picIcon.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.picIcon.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.picIcon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.picIcon.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.picIcon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.picIcon.IconChar = FontAwesome.Sharp.IconChar.CartShopping
        Me.picIcon.IconColor = System.Drawing.Color.White
        Me.picIcon.IconSize = 54
        Me.picIcon.Location = New System.Drawing.Point(0, 0)
        Me.picIcon.Margin = New System.Windows.Forms.Padding(0)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.picIcon.Rotation = 0R
        Me.picIcon.Size = New System.Drawing.Size(58, 58)
        Me.picIcon.TabIndex = 5
        Me.picIcon.UseVisualStyleBackColor = False
        '
        'btnMax
        '
        Me.btnMax.BackColor = System.Drawing.Color.Transparent
        Me.btnMax.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMax.FlatAppearance.BorderSize = 0
        Me.btnMax.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnMax.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnMax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMax.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnMax.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnMax.IconChar = FontAwesome.Sharp.IconChar.WindowMaximize
        Me.btnMax.IconColor = System.Drawing.Color.White
        Me.btnMax.IconSize = 32
        Me.btnMax.Location = New System.Drawing.Point(1040, 0)
        Me.btnMax.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMax.Name = "btnMax"
        Me.btnMax.Padding = New System.Windows.Forms.Padding(0, 5, 1, 0)
        Me.btnMax.PN_BorderBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnMax.PN_BorderRadius = 0
        Me.btnMax.PN_BorderSize = 0
        Me.btnMax.PN_Checked = False
        Me.btnMax.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnMax.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnMax.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnMax.PN_IsCheck = False
        Me.btnMax.PN_Style = Nothing
        Me.btnMax.Rotation = 0R
        Me.btnMax.Size = New System.Drawing.Size(36, 58)
        Me.btnMax.TabIndex = 3
        Me.btnMax.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMax.UseVisualStyleBackColor = False
        '
        'btnFechar
        '
        Me.btnFechar.BackColor = System.Drawing.Color.Transparent
        Me.btnFechar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnFechar.FlatAppearance.BorderSize = 0
        Me.btnFechar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFechar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFechar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFechar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnFechar.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnFechar.IconChar = FontAwesome.Sharp.IconChar.CircleXmark
        Me.btnFechar.IconColor = System.Drawing.Color.White
        Me.btnFechar.IconSize = 42
        Me.btnFechar.Location = New System.Drawing.Point(1076, 0)
        Me.btnFechar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Padding = New System.Windows.Forms.Padding(0, 4, 5, 0)
        Me.btnFechar.PN_BorderBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnFechar.PN_BorderRadius = 0
        Me.btnFechar.PN_BorderSize = 0
        Me.btnFechar.PN_Checked = False
        Me.btnFechar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnFechar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnFechar.PN_IconColorHover = System.Drawing.Color.Brown
        Me.btnFechar.PN_IsCheck = False
        Me.btnFechar.PN_Style = Nothing
        Me.btnFechar.Rotation = 0R
        Me.btnFechar.Size = New System.Drawing.Size(54, 58)
        Me.btnFechar.TabIndex = 2
        Me.btnFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFechar.UseVisualStyleBackColor = False
        '
        'pnlBorda
        '
        Me.pnlBorda.BackColor = System.Drawing.Color.Silver
        Me.pnlBorda.Controls.Add(Me.pnlBody)
        Me.pnlBorda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBorda.Location = New System.Drawing.Point(188, 58)
        Me.pnlBorda.Name = "pnlBorda"
        Me.pnlBorda.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlBorda.Size = New System.Drawing.Size(942, 567)
        Me.pnlBorda.TabIndex = 4609
        '
        'pnlBody
        '
        Me.pnlBody.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlBody.Controls.Add(Me.tabAbas)
        Me.pnlBody.Controls.Add(Me.pnlCliente)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlBody.Location = New System.Drawing.Point(1, 1)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlBody.Size = New System.Drawing.Size(940, 565)
        Me.pnlBody.TabIndex = 11
        '
        'tabAbas
        '
        Me.tabAbas.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabAbas.Controls.Add(Me.TabPage1)
        Me.tabAbas.Controls.Add(Me.TabPage2)
        Me.tabAbas.Controls.Add(Me.TabPage3)
        Me.tabAbas.Controls.Add(Me.TabPage4)
        Me.tabAbas.Controls.Add(Me.TabPage5)
        Me.tabAbas.Controls.Add(Me.TabPage6)
        Me.tabAbas.Controls.Add(Me.TabPage7)
        Me.tabAbas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabAbas.ItemSize = New System.Drawing.Size(20, 20)
        Me.tabAbas.Location = New System.Drawing.Point(1, 120)
        Me.tabAbas.Name = "tabAbas"
        Me.tabAbas.PN_MostraAbas = True
        Me.tabAbas.SelectedIndex = 0
        Me.tabAbas.Size = New System.Drawing.Size(938, 444)
        Me.tabAbas.TabIndex = 207
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1.Controls.Add(Me.grdOperacoes)
        Me.TabPage1.Controls.Add(Me.pnlMax)
        Me.TabPage1.Controls.Add(Me.Panel8)
        Me.TabPage1.Location = New System.Drawing.Point(0, -4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(10, 4, 10, 0)
        Me.TabPage1.Size = New System.Drawing.Size(938, 429)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "TabPage1"
        '
        'grdOperacoes
        '
        Me.grdOperacoes.AllowUserToAddRows = False
        Me.grdOperacoes.AllowUserToOrderColumns = True
        Me.grdOperacoes.AllowUserToResizeRows = False
        Me.grdOperacoes.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdOperacoes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdOperacoes.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.grdOperacoes.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdOperacoes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdOperacoes.ColumnHeadersHeight = 35
        Me.grdOperacoes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdOperacoes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cId, Me.cTipoOp, Me.colCodigoOperacao, Me.colDFe, Me.colCodSefaz, Me.cNumDFe, Me.cDataOp, Me.cCodigoVendedor, Me.colVendedor, Me.cCodigoCliente, Me.cNomeCliente, Me.cTotalLiquido, Me.cValorTele, Me.cObservacao, Me.cTotalBruto, Me.cDescontoPerc, Me.cDescontoRS, Me.cSituacao})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdOperacoes.DefaultCellStyle = DataGridViewCellStyle7
        Me.grdOperacoes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOperacoes.EnableHeadersVisualStyles = False
        Me.grdOperacoes.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.grdOperacoes.Location = New System.Drawing.Point(10, 4)
        Me.grdOperacoes.MultiSelect = False
        Me.grdOperacoes.Name = "grdOperacoes"
        Me.grdOperacoes.ReadOnly = True
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdOperacoes.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdOperacoes.RowHeadersVisible = False
        Me.grdOperacoes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle38.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.Color.Black
        Me.grdOperacoes.RowsDefaultCellStyle = DataGridViewCellStyle38
        Me.grdOperacoes.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdOperacoes.RowTemplate.Height = 28
        Me.grdOperacoes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdOperacoes.ShowEditingIcon = False
        Me.grdOperacoes.Size = New System.Drawing.Size(918, 251)
        Me.grdOperacoes.TabIndex = 4566
        '
        'cId
        '
        Me.cId.DataPropertyName = "Id"
        Me.cId.HeaderText = "ID"
        Me.cId.Name = "cId"
        Me.cId.ReadOnly = True
        Me.cId.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cId.Visible = False
        '
        'cTipoOp
        '
        Me.cTipoOp.DataPropertyName = "CodigoTipoOp"
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cTipoOp.DefaultCellStyle = DataGridViewCellStyle39
        Me.cTipoOp.HeaderText = "Tipo"
        Me.cTipoOp.Name = "cTipoOp"
        Me.cTipoOp.ReadOnly = True
        Me.cTipoOp.Width = 60
        '
        'colCodigoOperacao
        '
        Me.colCodigoOperacao.DataPropertyName = "Id"
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colCodigoOperacao.DefaultCellStyle = DataGridViewCellStyle40
        Me.colCodigoOperacao.HeaderText = "Código"
        Me.colCodigoOperacao.Name = "colCodigoOperacao"
        Me.colCodigoOperacao.ReadOnly = True
        Me.colCodigoOperacao.Visible = False
        '
        'colDFe
        '
        Me.colDFe.DataPropertyName = "TipoDFe"
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDFe.DefaultCellStyle = DataGridViewCellStyle41
        Me.colDFe.HeaderText = "DF-e"
        Me.colDFe.Name = "colDFe"
        Me.colDFe.ReadOnly = True
        Me.colDFe.Width = 50
        '
        'colCodSefaz
        '
        Me.colCodSefaz.DataPropertyName = "CodigoRetornoSEFAZ"
        Me.colCodSefaz.HeaderText = "colCodSefaz"
        Me.colCodSefaz.Name = "colCodSefaz"
        Me.colCodSefaz.ReadOnly = True
        Me.colCodSefaz.Visible = False
        '
        'cNumDFe
        '
        Me.cNumDFe.DataPropertyName = "NumeroDFe"
        Me.cNumDFe.HeaderText = "cNumDFe"
        Me.cNumDFe.Name = "cNumDFe"
        Me.cNumDFe.ReadOnly = True
        Me.cNumDFe.Visible = False
        '
        'cDataOp
        '
        Me.cDataOp.DataPropertyName = "DataOperacao"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle42.Format = "g"
        DataGridViewCellStyle42.NullValue = Nothing
        Me.cDataOp.DefaultCellStyle = DataGridViewCellStyle42
        Me.cDataOp.HeaderText = "Data"
        Me.cDataOp.Name = "cDataOp"
        Me.cDataOp.ReadOnly = True
        Me.cDataOp.Width = 180
        '
        'cCodigoVendedor
        '
        Me.cCodigoVendedor.DataPropertyName = "CodigoVendedor"
        Me.cCodigoVendedor.HeaderText = "CodVendedor"
        Me.cCodigoVendedor.Name = "cCodigoVendedor"
        Me.cCodigoVendedor.ReadOnly = True
        Me.cCodigoVendedor.Visible = False
        '
        'colVendedor
        '
        Me.colVendedor.DataPropertyName = "NomeVendedor"
        Me.colVendedor.HeaderText = "Vend. responsável"
        Me.colVendedor.Name = "colVendedor"
        Me.colVendedor.ReadOnly = True
        Me.colVendedor.Width = 150
        '
        'cCodigoCliente
        '
        Me.cCodigoCliente.DataPropertyName = "CodigoCliente"
        Me.cCodigoCliente.HeaderText = "CodCliente"
        Me.cCodigoCliente.Name = "cCodigoCliente"
        Me.cCodigoCliente.ReadOnly = True
        Me.cCodigoCliente.Visible = False
        '
        'cNomeCliente
        '
        Me.cNomeCliente.DataPropertyName = "NomeCliente"
        Me.cNomeCliente.HeaderText = "Cliente"
        Me.cNomeCliente.Name = "cNomeCliente"
        Me.cNomeCliente.ReadOnly = True
        Me.cNomeCliente.Width = 210
        '
        'cTotalLiquido
        '
        Me.cTotalLiquido.DataPropertyName = "TotalLiquido"
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle43.Format = "N2"
        DataGridViewCellStyle43.NullValue = Nothing
        Me.cTotalLiquido.DefaultCellStyle = DataGridViewCellStyle43
        Me.cTotalLiquido.HeaderText = "Total Líquido"
        Me.cTotalLiquido.Name = "cTotalLiquido"
        Me.cTotalLiquido.ReadOnly = True
        Me.cTotalLiquido.Width = 120
        '
        'cValorTele
        '
        Me.cValorTele.DataPropertyName = "ValorTele"
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle44.Format = "N2"
        DataGridViewCellStyle44.NullValue = Nothing
        Me.cValorTele.DefaultCellStyle = DataGridViewCellStyle44
        Me.cValorTele.HeaderText = "Valor Tele"
        Me.cValorTele.Name = "cValorTele"
        Me.cValorTele.ReadOnly = True
        Me.cValorTele.Visible = False
        Me.cValorTele.Width = 130
        '
        'cObservacao
        '
        Me.cObservacao.DataPropertyName = "Observacao"
        Me.cObservacao.HeaderText = "Observação"
        Me.cObservacao.Name = "cObservacao"
        Me.cObservacao.ReadOnly = True
        Me.cObservacao.Width = 210
        '
        'cTotalBruto
        '
        Me.cTotalBruto.DataPropertyName = "TotalBruto"
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle45.Format = "N2"
        DataGridViewCellStyle45.NullValue = Nothing
        Me.cTotalBruto.DefaultCellStyle = DataGridViewCellStyle45
        Me.cTotalBruto.HeaderText = "Total Bruto"
        Me.cTotalBruto.Name = "cTotalBruto"
        Me.cTotalBruto.ReadOnly = True
        Me.cTotalBruto.Width = 120
        '
        'cDescontoPerc
        '
        Me.cDescontoPerc.DataPropertyName = "Desconto_Perc"
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.cDescontoPerc.DefaultCellStyle = DataGridViewCellStyle46
        Me.cDescontoPerc.HeaderText = "Desconto (%)"
        Me.cDescontoPerc.Name = "cDescontoPerc"
        Me.cDescontoPerc.ReadOnly = True
        Me.cDescontoPerc.Visible = False
        Me.cDescontoPerc.Width = 120
        '
        'cDescontoRS
        '
        Me.cDescontoRS.DataPropertyName = "Desconto_RS"
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle47.Format = "N2"
        DataGridViewCellStyle47.NullValue = Nothing
        Me.cDescontoRS.DefaultCellStyle = DataGridViewCellStyle47
        Me.cDescontoRS.HeaderText = "Desconto (R$)"
        Me.cDescontoRS.Name = "cDescontoRS"
        Me.cDescontoRS.ReadOnly = True
        Me.cDescontoRS.Width = 120
        '
        'cSituacao
        '
        Me.cSituacao.DataPropertyName = "Situacao"
        Me.cSituacao.HeaderText = "Situação"
        Me.cSituacao.Name = "cSituacao"
        Me.cSituacao.ReadOnly = True
        Me.cSituacao.Visible = False
        '
        'pnlMax
        '
        Me.pnlMax.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlMax.Controls.Add(Me.Panel6)
        Me.pnlMax.Controls.Add(Me.pnlPgtos)
        Me.pnlMax.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMax.Location = New System.Drawing.Point(10, 255)
        Me.pnlMax.Name = "pnlMax"
        Me.pnlMax.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.pnlMax.Size = New System.Drawing.Size(918, 114)
        Me.pnlMax.TabIndex = 4659
        Me.pnlMax.Visible = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel6.Controls.Add(Me.grdProdMax)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(718, 104)
        Me.Panel6.TabIndex = 4660
        '
        'grdProdMax
        '
        Me.grdProdMax.AllowUserToDeleteRows = False
        Me.grdProdMax.AllowUserToResizeRows = False
        Me.grdProdMax.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdProdMax.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdProdMax.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.grdProdMax.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle48.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(176, Byte), Integer))
        DataGridViewCellStyle48.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle48.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(176, Byte), Integer))
        DataGridViewCellStyle48.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdProdMax.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle48
        Me.grdProdMax.ColumnHeadersHeight = 35
        Me.grdProdMax.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdProdMax.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colbId, Me.colbItem, Me.colbCodigoProduto, Me.colbDescricao, Me.colbQuantidade, Me.colbUnidade, Me.colbValorUnitario, Me.colbDesconto, Me.colbSubtotal})
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle49.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle49.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle49.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle49.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle49.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdProdMax.DefaultCellStyle = DataGridViewCellStyle49
        Me.grdProdMax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdProdMax.EnableHeadersVisualStyles = False
        Me.grdProdMax.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.grdProdMax.Location = New System.Drawing.Point(0, 32)
        Me.grdProdMax.MultiSelect = False
        Me.grdProdMax.Name = "grdProdMax"
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle50.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdProdMax.RowHeadersDefaultCellStyle = DataGridViewCellStyle50
        Me.grdProdMax.RowHeadersVisible = False
        Me.grdProdMax.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.Color.Black
        Me.grdProdMax.RowsDefaultCellStyle = DataGridViewCellStyle51
        Me.grdProdMax.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdProdMax.RowTemplate.Height = 28
        Me.grdProdMax.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdProdMax.ShowEditingIcon = False
        Me.grdProdMax.Size = New System.Drawing.Size(718, 72)
        Me.grdProdMax.TabIndex = 4633
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkGray
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.Label8.Size = New System.Drawing.Size(718, 32)
        Me.Label8.TabIndex = 4632
        Me.Label8.Text = "Produtos"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlPgtos
        '
        Me.pnlPgtos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlPgtos.Controls.Add(Me.grdPgtos)
        Me.pnlPgtos.Controls.Add(Me.Label9)
        Me.pnlPgtos.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlPgtos.Location = New System.Drawing.Point(718, 0)
        Me.pnlPgtos.Name = "pnlPgtos"
        Me.pnlPgtos.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.pnlPgtos.Size = New System.Drawing.Size(200, 104)
        Me.pnlPgtos.TabIndex = 4661
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.btnEditar)
        Me.Panel8.Controls.Add(Me.btnSomar)
        Me.Panel8.Controls.Add(Me.lblValorTotalOp)
        Me.Panel8.Controls.Add(Me.btnCancelar)
        Me.Panel8.Controls.Add(Me.lblQtdOp)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel8.Location = New System.Drawing.Point(10, 369)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(918, 60)
        Me.Panel8.TabIndex = 4661
        '
        'btnEditar
        '
        Me.btnEditar.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnEditar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnEditar.FlatAppearance.BorderSize = 0
        Me.btnEditar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnEditar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnEditar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnEditar.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditar.ForeColor = System.Drawing.Color.White
        Me.btnEditar.IconChar = FontAwesome.Sharp.IconChar.PenToSquare
        Me.btnEditar.IconColor = System.Drawing.Color.White
        Me.btnEditar.IconSize = 24
        Me.btnEditar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEditar.Location = New System.Drawing.Point(20, 10)
        Me.btnEditar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnEditar.PN_BorderRadius = 4
        Me.btnEditar.PN_BorderSize = 1
        Me.btnEditar.PN_Checked = False
        Me.btnEditar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnEditar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnEditar.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnEditar.PN_IsCheck = False
        Me.btnEditar.PN_Style = "Info"
        Me.btnEditar.Rotation = 0R
        Me.btnEditar.Size = New System.Drawing.Size(132, 38)
        Me.btnEditar.TabIndex = 4612
        Me.btnEditar.Text = "Editar"
        Me.btnEditar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEditar.UseVisualStyleBackColor = False
        '
        'btnSomar
        '
        Me.btnSomar.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnSomar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnSomar.FlatAppearance.BorderSize = 0
        Me.btnSomar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnSomar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnSomar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSomar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnSomar.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSomar.ForeColor = System.Drawing.Color.White
        Me.btnSomar.IconChar = FontAwesome.Sharp.IconChar.Copy
        Me.btnSomar.IconColor = System.Drawing.Color.White
        Me.btnSomar.IconSize = 24
        Me.btnSomar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSomar.Location = New System.Drawing.Point(359, 10)
        Me.btnSomar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSomar.Name = "btnSomar"
        Me.btnSomar.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnSomar.PN_BorderRadius = 4
        Me.btnSomar.PN_BorderSize = 1
        Me.btnSomar.PN_Checked = False
        Me.btnSomar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnSomar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnSomar.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnSomar.PN_IsCheck = False
        Me.btnSomar.PN_Style = "Info"
        Me.btnSomar.Rotation = 0R
        Me.btnSomar.Size = New System.Drawing.Size(132, 38)
        Me.btnSomar.TabIndex = 4658
        Me.btnSomar.Text = "Juntar"
        Me.btnSomar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSomar.UseVisualStyleBackColor = False
        Me.btnSomar.Visible = False
        '
        'lblValorTotalOp
        '
        Me.lblValorTotalOp.AutoSize = True
        Me.lblValorTotalOp.BackColor = System.Drawing.Color.Transparent
        Me.lblValorTotalOp.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorTotalOp.ForeColor = System.Drawing.Color.Black
        Me.lblValorTotalOp.Location = New System.Drawing.Point(845, 5)
        Me.lblValorTotalOp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblValorTotalOp.Name = "lblValorTotalOp"
        Me.lblValorTotalOp.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblValorTotalOp.Size = New System.Drawing.Size(41, 26)
        Me.lblValorTotalOp.TabIndex = 4613
        Me.lblValorTotalOp.Text = "0,00"
        Me.lblValorTotalOp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.btnCancelar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.btnCancelar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
