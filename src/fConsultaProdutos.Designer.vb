Partial Class fConsultaProdutos
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim CellStyleId As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim CellStyleCodigo As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fConsultaProdutos))
        Me.pnlTitulo = New System.Windows.Forms.Panel()
        Me.btnMenuH = New Lorletia.PN_BtnFA()
        Me.btnFlutuar = New Lorletia.PN_BtnFA()
        Me.btnMin = New Lorletia.PN_BtnFA()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.picIcon = New FontAwesome.Sharp.IconButton()
        Me.btnMax = New Lorletia.PN_BtnFA()
        Me.btnFechar = New Lorletia.PN_BtnFA()
        Me.pnlMenuL = New System.Windows.Forms.Panel()
        Me.btnAFornecedores = New Lorletia.PN_BtnFA()
        Me.btnTitMenuH = New FontAwesome.Sharp.IconButton()
        Me.btnAPrecoVenda = New Lorletia.PN_BtnFA()
        Me.btnACadastro = New Lorletia.PN_BtnFA()
        Me.btnTitMenuL = New FontAwesome.Sharp.IconButton()
        Me.pnlBorda = New System.Windows.Forms.Panel()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.pnlConf = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtCor = New Lorletia.PN_Text()
        Me.cboTamanho = New System.Windows.Forms.ComboBox()
        Me.txtMarca = New Lorletia.PN_Text()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtGrupo = New Lorletia.PN_Text()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.lblCodigo = New System.Windows.Forms.Label()
        Me.tabAbas = New Lorletia.PN_Tab()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tabEdit = New Lorletia.PN_Tab()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnFaltas = New Lorletia.PN_BtnFA()
        Me.btnSelecionar = New Lorletia.PN_BtnFA()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnGravar = New Lorletia.PN_BtnFA()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboTributacao = New System.Windows.Forms.ComboBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboCusto = New System.Windows.Forms.ComboBox()
        Me.btnCalcular = New Lorletia.PN_BtnFA()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPerc = New Lorletia.PN_Text()
        Me.btnSalvarPreco = New Lorletia.PN_BtnFA()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboMargem = New System.Windows.Forms.ComboBox()
        Me.lblCarregando = New System.Windows.Forms.Label()
        Me.grdProdutos = New System.Windows.Forms.DataGridView()
        Me.cId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cReferencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cNCM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cNCMDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cNCMDataFim = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cICMS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMarca = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cCor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cUnidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cCusto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMargem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cPrecoVenda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cPrecoAtacado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cGravar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEstLoja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEstDeposito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEstDisponivel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEstTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEstComprometido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTipoItem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtObservacao = New Lorletia.PN_Text()
        Me.chkNCMErros = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboTipoFind = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNCM = New Lorletia.PN_Text()
        Me.chkAtivo = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnAtualizar = New Lorletia.PN_BtnFA()
        Me.btnFiltro = New Lorletia.PN_BtnFA()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDescricao = New Lorletia.PN_Text()
        Me.pnlTitulo.SuspendLayout()
        Me.pnlMenuL.SuspendLayout()
        Me.pnlBorda.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.pnlConf.SuspendLayout()
        Me.tabAbas.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tabEdit.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.grdProdutos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitulo
        '
        Me.pnlTitulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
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
        Me.pnlTitulo.Size = New System.Drawing.Size(1209, 58)
        Me.pnlTitulo.TabIndex = 3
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
        Me.btnMenuH.Location = New System.Drawing.Point(996, 0)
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
        Me.btnFlutuar.IconChar = FontAwesome.Sharp.IconChar.ExternalLinkAlt
        Me.btnFlutuar.IconColor = System.Drawing.Color.White
        Me.btnFlutuar.IconSize = 32
        Me.btnFlutuar.Location = New System.Drawing.Point(1037, 0)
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
        Me.btnMin.Location = New System.Drawing.Point(1077, 0)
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
        Me.lblTitulo.Size = New System.Drawing.Size(341, 58)
        Me.lblTitulo.TabIndex = 4
        Me.lblTitulo.Text = "Consulta de Produtos"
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
        Me.picIcon.IconChar = FontAwesome.Sharp.IconChar.Gift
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
        Me.btnMax.Location = New System.Drawing.Point(1119, 0)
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
        Me.btnMax.Visible = False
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
        Me.btnFechar.IconChar = FontAwesome.Sharp.IconChar.TimesCircle
        Me.btnFechar.IconColor = System.Drawing.Color.White
        Me.btnFechar.IconSize = 42
        Me.btnFechar.Location = New System.Drawing.Point(1155, 0)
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
        'pnlMenuL
        '
        Me.pnlMenuL.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.pnlMenuL.Controls.Add(Me.btnAFornecedores)
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuH)
        Me.pnlMenuL.Controls.Add(Me.btnAPrecoVenda)
        Me.pnlMenuL.Controls.Add(Me.btnACadastro)
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuL)
        Me.pnlMenuL.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMenuL.Location = New System.Drawing.Point(0, 58)
        Me.pnlMenuL.Name = "pnlMenuL"
        Me.pnlMenuL.Size = New System.Drawing.Size(188, 472)
        Me.pnlMenuL.TabIndex = 12
        Me.pnlMenuL.Visible = False
        '
        'btnAFornecedores
        '
        Me.btnAFornecedores.BackColor = System.Drawing.Color.Transparent
        Me.btnAFornecedores.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAFornecedores.Enabled = False
        Me.btnAFornecedores.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnAFornecedores.FlatAppearance.BorderSize = 0
        Me.btnAFornecedores.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnAFornecedores.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnAFornecedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAFornecedores.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAFornecedores.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAFornecedores.ForeColor = System.Drawing.Color.White
        Me.btnAFornecedores.IconChar = FontAwesome.Sharp.IconChar.Truck
        Me.btnAFornecedores.IconColor = System.Drawing.Color.White
        Me.btnAFornecedores.IconSize = 24
        Me.btnAFornecedores.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAFornecedores.Location = New System.Drawing.Point(0, 152)
        Me.btnAFornecedores.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAFornecedores.Name = "btnAFornecedores"
        Me.btnAFornecedores.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnAFornecedores.PN_BorderBackColor = System.Drawing.Color.Empty
        Me.btnAFornecedores.PN_BorderRadius = 0
        Me.btnAFornecedores.PN_BorderSize = 0
        Me.btnAFornecedores.PN_Checked = False
        Me.btnAFornecedores.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnAFornecedores.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnAFornecedores.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnAFornecedores.PN_IsCheck = False
        Me.btnAFornecedores.PN_Style = Nothing
        Me.btnAFornecedores.Rotation = 0R
        Me.btnAFornecedores.Size = New System.Drawing.Size(188, 34)
        Me.btnAFornecedores.TabIndex = 36
        Me.btnAFornecedores.Text = "Fornecedores"
        Me.btnAFornecedores.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAFornecedores.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAFornecedores.UseVisualStyleBackColor = False
        '
        'btnTitMenuH
        '
        Me.btnTitMenuH.BackColor = System.Drawing.Color.Transparent
        Me.btnTitMenuH.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTitMenuH.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.btnTitMenuH.FlatAppearance.BorderSize = 0
        Me.btnTitMenuH.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnTitMenuH.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnTitMenuH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTitMenuH.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnTitMenuH.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTitMenuH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.btnTitMenuH.IconChar = FontAwesome.Sharp.IconChar.Bars
        Me.btnTitMenuH.IconColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.btnTitMenuH.IconSize = 28
        Me.btnTitMenuH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTitMenuH.Location = New System.Drawing.Point(0, 110)
        Me.btnTitMenuH.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTitMenuH.Name = "btnTitMenuH"
        Me.btnTitMenuH.Rotation = 0R
        Me.btnTitMenuH.Size = New System.Drawing.Size(188, 42)
        Me.btnTitMenuH.TabIndex = 35
        Me.btnTitMenuH.Text = "Atalhos"
        Me.btnTitMenuH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTitMenuH.UseVisualStyleBackColor = False
        '
        'btnAPrecoVenda
        '
        Me.btnAPrecoVenda.BackColor = System.Drawing.Color.Transparent
        Me.btnAPrecoVenda.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAPrecoVenda.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnAPrecoVenda.FlatAppearance.BorderSize = 0
        Me.btnAPrecoVenda.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnAPrecoVenda.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnAPrecoVenda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAPrecoVenda.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAPrecoVenda.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAPrecoVenda.ForeColor = System.Drawing.Color.White
        Me.btnAPrecoVenda.IconChar = FontAwesome.Sharp.IconChar.Edit
        Me.btnAPrecoVenda.IconColor = System.Drawing.Color.White
        Me.btnAPrecoVenda.IconSize = 24
        Me.btnAPrecoVenda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAPrecoVenda.Location = New System.Drawing.Point(0, 76)
        Me.btnAPrecoVenda.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAPrecoVenda.Name = "btnAPrecoVenda"
        Me.btnAPrecoVenda.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnAPrecoVenda.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnAPrecoVenda.PN_BorderRadius = 0
        Me.btnAPrecoVenda.PN_BorderSize = 0
        Me.btnAPrecoVenda.PN_Checked = False
        Me.btnAPrecoVenda.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnAPrecoVenda.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnAPrecoVenda.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnAPrecoVenda.PN_IsCheck = True
        Me.btnAPrecoVenda.PN_Style = Nothing
        Me.btnAPrecoVenda.Rotation = 0R
        Me.btnAPrecoVenda.Size = New System.Drawing.Size(188, 34)
        Me.btnAPrecoVenda.TabIndex = 37
        Me.btnAPrecoVenda.Text = "Edição Preços"
        Me.btnAPrecoVenda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAPrecoVenda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAPrecoVenda.UseVisualStyleBackColor = False
        '
        'btnACadastro
        '
        Me.btnACadastro.BackColor = System.Drawing.Color.Transparent
        Me.btnACadastro.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnACadastro.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnACadastro.FlatAppearance.BorderSize = 0
        Me.btnACadastro.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnACadastro.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnACadastro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnACadastro.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnACadastro.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnACadastro.ForeColor = System.Drawing.Color.White
        Me.btnACadastro.IconChar = FontAwesome.Sharp.IconChar.Edit
        Me.btnACadastro.IconColor = System.Drawing.Color.White
        Me.btnACadastro.IconSize = 24
        Me.btnACadastro.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnACadastro.Location = New System.Drawing.Point(0, 42)
        Me.btnACadastro.Margin = New System.Windows.Forms.Padding(0)
        Me.btnACadastro.Name = "btnACadastro"
        Me.btnACadastro.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnACadastro.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnACadastro.PN_BorderRadius = 0
        Me.btnACadastro.PN_BorderSize = 0
        Me.btnACadastro.PN_Checked = False
        Me.btnACadastro.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnACadastro.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnACadastro.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnACadastro.PN_IsCheck = True
        Me.btnACadastro.PN_Style = Nothing
        Me.btnACadastro.Rotation = 0R
        Me.btnACadastro.Size = New System.Drawing.Size(188, 34)
        Me.btnACadastro.TabIndex = 33
        Me.btnACadastro.Text = "Edição Fiscal"
        Me.btnACadastro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnACadastro.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnACadastro.UseVisualStyleBackColor = False
        '
        'btnTitMenuL
        '
        Me.btnTitMenuL.BackColor = System.Drawing.Color.Transparent
        Me.btnTitMenuL.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTitMenuL.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.btnTitMenuL.FlatAppearance.BorderSize = 0
        Me.btnTitMenuL.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnTitMenuL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnTitMenuL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTitMenuL.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnTitMenuL.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTitMenuL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.btnTitMenuL.IconChar = FontAwesome.Sharp.IconChar.EllipsisV
        Me.btnTitMenuL.IconColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(202, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.btnTitMenuL.IconSize = 28
        Me.btnTitMenuL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTitMenuL.Location = New System.Drawing.Point(0, 0)
        Me.btnTitMenuL.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTitMenuL.Name = "btnTitMenuL"
        Me.btnTitMenuL.Rotation = 0R
        Me.btnTitMenuL.Size = New System.Drawing.Size(188, 42)
        Me.btnTitMenuL.TabIndex = 34
        Me.btnTitMenuL.Text = "Abas"
        Me.btnTitMenuL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTitMenuL.UseVisualStyleBackColor = False
        '
        'pnlBorda
        '
        Me.pnlBorda.BackColor = System.Drawing.Color.Silver
        Me.pnlBorda.Controls.Add(Me.pnlBody)
        Me.pnlBorda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBorda.Location = New System.Drawing.Point(188, 58)
        Me.pnlBorda.Name = "pnlBorda"
        Me.pnlBorda.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlBorda.Size = New System.Drawing.Size(1021, 472)
        Me.pnlBorda.TabIndex = 4631
        '
        'pnlBody
        '
        Me.pnlBody.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlBody.Controls.Add(Me.pnlConf)
        Me.pnlBody.Controls.Add(Me.txtMarca)
        Me.pnlBody.Controls.Add(Me.Label1)
        Me.pnlBody.Controls.Add(Me.txtGrupo)
        Me.pnlBody.Controls.Add(Me.Label10)
        Me.pnlBody.Controls.Add(Me.lblDescricao)
        Me.pnlBody.Controls.Add(Me.lblCodigo)
        Me.pnlBody.Controls.Add(Me.tabAbas)
        Me.pnlBody.Controls.Add(Me.btnAtualizar)
        Me.pnlBody.Controls.Add(Me.btnFiltro)
        Me.pnlBody.Controls.Add(Me.Label3)
        Me.pnlBody.Controls.Add(Me.txtDescricao)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(1, 1)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.pnlBody.Size = New System.Drawing.Size(1019, 470)
        Me.pnlBody.TabIndex = 8
        '
        'pnlConf
        '
        Me.pnlConf.Controls.Add(Me.Label42)
        Me.pnlConf.Controls.Add(Me.Label43)
        Me.pnlConf.Controls.Add(Me.txtCor)
        Me.pnlConf.Controls.Add(Me.cboTamanho)
        Me.pnlConf.Location = New System.Drawing.Point(760, 13)
        Me.pnlConf.Name = "pnlConf"
        Me.pnlConf.Size = New System.Drawing.Size(214, 57)
        Me.pnlConf.TabIndex = 4677
        Me.pnlConf.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.DarkGray
        Me.Label42.Location = New System.Drawing.Point(2, 12)
        Me.Label42.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(94, 15)
        Me.Label42.TabIndex = 4671
        Me.Label42.Text = "Cor / Tonalidade"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.DarkGray
        Me.Label43.Location = New System.Drawing.Point(121, 12)
        Me.Label43.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(56, 15)
        Me.Label43.TabIndex = 4676
        Me.Label43.Text = "Tamanho"
        '
        'txtCor
        '
        Me.txtCor.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCor.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCor.Location = New System.Drawing.Point(4, 28)
        Me.txtCor.Margin = New System.Windows.Forms.Padding(6)
        Me.txtCor.MaxLength = 32767
        Me.txtCor.MultiLineScroll = False
        Me.txtCor.Name = "txtCor"
        Me.txtCor.Password = False
        Me.txtCor.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtCor.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtCor.PNFormato = Lorletia.PN_Text.TextFormato.PString
        Me.txtCor.ReadOnly2 = False
        Me.txtCor.Size = New System.Drawing.Size(109, 24)
        Me.txtCor.TabIndex = 4670
        Me.txtCor.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'cboTamanho
        '
        Me.cboTamanho.BackColor = System.Drawing.Color.White
        Me.cboTamanho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTamanho.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTamanho.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTamanho.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboTamanho.FormattingEnabled = True
        Me.cboTamanho.Location = New System.Drawing.Point(123, 30)
        Me.cboTamanho.Margin = New System.Windows.Forms.Padding(2)
        Me.cboTamanho.Name = "cboTamanho"
        Me.cboTamanho.Size = New System.Drawing.Size(85, 25)
        Me.cboTamanho.TabIndex = 4675
        '
        'txtMarca
        '
        Me.txtMarca.BackColor = System.Drawing.Color.Gainsboro
        Me.txtMarca.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMarca.Location = New System.Drawing.Point(621, 42)
        Me.txtMarca.Margin = New System.Windows.Forms.Padding(6)
        Me.txtMarca.MaxLength = 32767
        Me.txtMarca.MultiLineScroll = False
        Me.txtMarca.Name = "txtMarca"
        Me.txtMarca.Password = False
        Me.txtMarca.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtMarca.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtMarca.PNFormato = Lorletia.PN_Text.TextFormato.PString
        Me.txtMarca.ReadOnly2 = False
        Me.txtMarca.Size = New System.Drawing.Size(130, 24)
        Me.txtMarca.TabIndex = 4606
        Me.txtMarca.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkGray
        Me.Label1.Location = New System.Drawing.Point(619, 26)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 15)
        Me.Label1.TabIndex = 4607
        Me.Label1.Text = "Marca"
        '
        'txtGrupo
        '
        Me.txtGrupo.BackColor = System.Drawing.Color.Gainsboro
        Me.txtGrupo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrupo.Location = New System.Drawing.Point(477, 42)
        Me.txtGrupo.Margin = New System.Windows.Forms.Padding(6)
        Me.txtGrupo.MaxLength = 32767
        Me.txtGrupo.MultiLineScroll = False
        Me.txtGrupo.Name = "txtGrupo"
        Me.txtGrupo.Password = False
        Me.txtGrupo.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtGrupo.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtGrupo.PNFormato = Lorletia.PN_Text.TextFormato.PString
        Me.txtGrupo.ReadOnly2 = False
        Me.txtGrupo.Size = New System.Drawing.Size(130, 24)
        Me.txtGrupo.TabIndex = 4604
        Me.txtGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkGray
        Me.Label10.Location = New System.Drawing.Point(475, 26)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 15)
        Me.Label10.TabIndex = 4605
        Me.Label10.Text = "Grupo"
        '
        'lblDescricao
        '
        Me.lblDescricao.AutoSize = True
        Me.lblDescricao.BackColor = System.Drawing.Color.Transparent
        Me.lblDescricao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricao.ForeColor = System.Drawing.Color.Black
        Me.lblDescricao.Location = New System.Drawing.Point(267, 5)
        Me.lblDescricao.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(27, 15)
        Me.lblDescricao.TabIndex = 4603
        Me.lblDescricao.Text = "----"
        Me.lblDescricao.Visible = False
        '
        'lblCodigo
        '
        Me.lblCodigo.AutoSize = True
        Me.lblCodigo.BackColor = System.Drawing.Color.Transparent
        Me.lblCodigo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigo.ForeColor = System.Drawing.Color.Black
        Me.lblCodigo.Location = New System.Drawing.Point(221, 3)
        Me.lblCodigo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCodigo.Name = "lblCodigo"
        Me.lblCodigo.Size = New System.Drawing.Size(12, 15)
        Me.lblCodigo.TabIndex = 4602
        Me.lblCodigo.Text = ""
        Me.lblCodigo.Visible = False
        '
        'tabAbas
        '
        Me.tabAbas.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabAbas.Controls.Add(Me.TabPage1)
        Me.tabAbas.Controls.Add(Me.TabPage2)
        Me.tabAbas.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tabAbas.ItemSize = New System.Drawing.Size(20, 20)
        Me.tabAbas.Location = New System.Drawing.Point(0, 88)
        Me.tabAbas.Name = "tabAbas"
        Me.tabAbas.PN_MostraAbas = True
        Me.tabAbas.SelectedIndex = 0
        Me.tabAbas.Size = New System.Drawing.Size(1019, 379)
        Me.tabAbas.TabIndex = 4601
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1.Controls.Add(Me.tabEdit)
        Me.TabPage1.Controls.Add(Me.lblCarregando)
        Me.TabPage1.Controls.Add(Me.grdProdutos)
        Me.TabPage1.Location = New System.Drawing.Point(0, -4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(10, 4, 10, 0)
        Me.TabPage1.Size = New System.Drawing.Size(1019, 364)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "TabPage1"
        '
        'tabEdit
        '
        Me.tabEdit.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabEdit.Controls.Add(Me.TabPage3)
        Me.tabEdit.Controls.Add(Me.TabPage4)
        Me.tabEdit.Controls.Add(Me.TabPage5)
        Me.tabEdit.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tabEdit.ItemSize = New System.Drawing.Size(20, 20)
        Me.tabEdit.Location = New System.Drawing.Point(10, 298)
        Me.tabEdit.Name = "tabEdit"
        Me.tabEdit.PN_MostraAbas = True
        Me.tabEdit.SelectedIndex = 0
        Me.tabEdit.Size = New System.Drawing.Size(999, 66)
        Me.tabEdit.TabIndex = 4585
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage3.Controls.Add(Me.btnFaltas)
        Me.TabPage3.Controls.Add(Me.btnSelecionar)
        Me.TabPage3.Location = New System.Drawing.Point(0, -4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(999, 51)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "TabPage3"
        '
        'btnFaltas
        '
        Me.btnFaltas.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnFaltas.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnFaltas.FlatAppearance.BorderSize = 0
        Me.btnFaltas.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnFaltas.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnFaltas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFaltas.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnFaltas.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFaltas.ForeColor = System.Drawing.Color.White
        Me.btnFaltas.IconChar = FontAwesome.Sharp.IconChar.ExclamationTriangle
        Me.btnFaltas.IconColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.btnFaltas.IconSize = 16
        Me.btnFaltas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFaltas.Location = New System.Drawing.Point(32, 25)
        Me.btnFaltas.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFaltas.Name = "btnFaltas"
        Me.btnFaltas.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnFaltas.PN_BorderRadius = 4
        Me.btnFaltas.PN_BorderSize = 1
        Me.btnFaltas.PN_Checked = False
        Me.btnFaltas.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnFaltas.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnFaltas.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnFaltas.PN_IsCheck = False
        Me.btnFaltas.PN_Style = "Info"
        Me.btnFaltas.Rotation = 0R
        Me.btnFaltas.Size = New System.Drawing.Size(132, 24)
        Me.btnFaltas.TabIndex = 4584
        Me.btnFaltas.Text = "Produtos Faltas"
        Me.btnFaltas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFaltas.UseVisualStyleBackColor = False
        '
        'btnSelecionar
        '
        Me.btnSelecionar.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnSelecionar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnSelecionar.FlatAppearance.BorderSize = 0
        Me.btnSelecionar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnSelecionar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnSelecionar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelecionar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnSelecionar.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelecionar.ForeColor = System.Drawing.Color.White
        Me.btnSelecionar.IconChar = FontAwesome.Sharp.IconChar.ArrowLeft
        Me.btnSelecionar.IconColor = System.Drawing.Color.White
        Me.btnSelecionar.IconSize = 24
        Me.btnSelecionar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSelecionar.Location = New System.Drawing.Point(464, 11)
        Me.btnSelecionar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSelecionar.Name = "btnSelecionar"
        Me.btnSelecionar.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnSelecionar.PN_BorderRadius = 4
        Me.btnSelecionar.PN_BorderSize = 1
        Me.btnSelecionar.PN_Checked = False
        Me.btnSelecionar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnSelecionar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnSelecionar.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnSelecionar.PN_IsCheck = False
        Me.btnSelecionar.PN_Style = "Info"
        Me.btnSelecionar.Rotation = 0R
        Me.btnSelecionar.Size = New System.Drawing.Size(132, 38)
        Me.btnSelecionar.TabIndex = 4583
        Me.btnSelecionar.Text = "Selecionar"
        Me.btnSelecionar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelecionar.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.btnGravar)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Controls.Add(Me.cboTributacao)
        Me.TabPage4.Location = New System.Drawing.Point(0, -4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(820, 51)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "TabPage4"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(14, 19)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Label9.Size = New System.Drawing.Size(268, 29)
        Me.Label9.TabIndex = 4588
        Me.Label9.Text = "Trocar toda esta pesquisa para"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnGravar.FlatAppearance.BorderColor = System.Drawing.Color.SeaGreen
        Me.btnGravar.FlatAppearance.BorderSize = 0
        Me.btnGravar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.btnGravar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.btnGravar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGravar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnGravar.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.White
        Me.btnGravar.IconChar = FontAwesome.Sharp.IconChar.Check
        Me.btnGravar.IconColor = System.Drawing.Color.White
        Me.btnGravar.IconSize = 24
        Me.btnGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGravar.Location = New System.Drawing.Point(464, 13)
        Me.btnGravar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnGravar.PN_BorderRadius = 4
        Me.btnGravar.PN_BorderSize = 1
        Me.btnGravar.PN_Checked = False
        Me.btnGravar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnGravar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnGravar.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnGravar.PN_IsCheck = False
        Me.btnGravar.PN_Style = Nothing
        Me.btnGravar.Rotation = 0R
        Me.btnGravar.Size = New System.Drawing.Size(250, 38)
        Me.btnGravar.TabIndex = 4587
        Me.btnGravar.Text = "Trocar tributação ICMS"
        Me.btnGravar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGravar.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkGray
        Me.Label8.Location = New System.Drawing.Point(304, 7)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 15)
        Me.Label8.TabIndex = 4586
        Me.Label8.Text = "Tributação"
        '
        'cboTributacao
        '
        Me.cboTributacao.BackColor = System.Drawing.Color.White
        Me.cboTributacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTributacao.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTributacao.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTributacao.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboTributacao.FormattingEnabled = True
        Me.cboTributacao.Location = New System.Drawing.Point(306, 25)
        Me.cboTributacao.Margin = New System.Windows.Forms.Padding(2)
        Me.cboTributacao.Name = "cboTributacao"
        Me.cboTributacao.Size = New System.Drawing.Size(120, 25)
        Me.cboTributacao.TabIndex = 4585
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me.cboCusto)
        Me.TabPage5.Controls.Add(Me.btnCalcular)
        Me.TabPage5.Controls.Add(Me.Label4)
        Me.TabPage5.Controls.Add(Me.txtPerc)
        Me.TabPage5.Controls.Add(Me.btnSalvarPreco)
        Me.TabPage5.Controls.Add(Me.Label2)
        Me.TabPage5.Controls.Add(Me.cboMargem)
        Me.TabPage5.Location = New System.Drawing.Point(0, -4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(820, 51)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "TabPage5"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkGray
        Me.Label5.Location = New System.Drawing.Point(7, 4)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 15)
        Me.Label5.TabIndex = 4665
        Me.Label5.Text = "Quanto ao custo"
        '
        'cboCusto
        '
        Me.cboCusto.BackColor = System.Drawing.Color.White
        Me.cboCusto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCusto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboCusto.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCusto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboCusto.FormattingEnabled = True
        Me.cboCusto.Location = New System.Drawing.Point(10, 22)
        Me.cboCusto.Margin = New System.Windows.Forms.Padding(2)
        Me.cboCusto.Name = "cboCusto"
        Me.cboCusto.Size = New System.Drawing.Size(139, 25)
        Me.cboCusto.TabIndex = 4664
        '
        'btnCalcular
        '
        Me.btnCalcular.BackColor = System.Drawing.Color.Transparent
        Me.btnCalcular.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnCalcular.FlatAppearance.BorderSize = 0
        Me.btnCalcular.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnCalcular.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnCalcular.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalcular.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnCalcular.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalcular.ForeColor = System.Drawing.SystemColors.Control
        Me.btnCalcular.IconChar = FontAwesome.Sharp.IconChar.Calculator
        Me.btnCalcular.IconColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.btnCalcular.IconSize = 28
        Me.btnCalcular.Location = New System.Drawing.Point(451, 16)
        Me.btnCalcular.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCalcular.Name = "btnCalcular"
        Me.btnCalcular.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnCalcular.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnCalcular.PN_BorderRadius = 0
        Me.btnCalcular.PN_BorderSize = 0
        Me.btnCalcular.PN_Checked = False
        Me.btnCalcular.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnCalcular.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnCalcular.PN_IconColorHover = System.Drawing.Color.DarkOrange
        Me.btnCalcular.PN_IsCheck = False
        Me.btnCalcular.PN_Style = Nothing
        Me.btnCalcular.Rotation = 0R
        Me.btnCalcular.Size = New System.Drawing.Size(30, 30)
        Me.btnCalcular.TabIndex = 4637
        Me.btnCalcular.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCalcular.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkGray
        Me.Label4.Location = New System.Drawing.Point(389, 3)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 15)
        Me.Label4.TabIndex = 4592
        Me.Label4.Text = "?? %"
        '
        'txtPerc
        '
        Me.txtPerc.BackColor = System.Drawing.Color.Gainsboro
        Me.txtPerc.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerc.Location = New System.Drawing.Point(391, 21)
        Me.txtPerc.Margin = New System.Windows.Forms.Padding(6)
        Me.txtPerc.MaxLength = 32767
        Me.txtPerc.MultiLineScroll = False
        Me.txtPerc.Name = "txtPerc"
        Me.txtPerc.Password = False
        Me.txtPerc.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtPerc.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtPerc.PNFormato = Lorletia.PN_Text.TextFormato.PDouble
        Me.txtPerc.ReadOnly2 = False
        Me.txtPerc.Size = New System.Drawing.Size(39, 24)
        Me.txtPerc.TabIndex = 4591
        Me.txtPerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSalvarPreco
        '
        Me.btnSalvarPreco.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnSalvarPreco.FlatAppearance.BorderColor = System.Drawing.Color.SeaGreen
        Me.btnSalvarPreco.FlatAppearance.BorderSize = 0
        Me.btnSalvarPreco.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.btnSalvarPreco.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.btnSalvarPreco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalvarPreco.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnSalvarPreco.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvarPreco.ForeColor = System.Drawing.Color.White
        Me.btnSalvarPreco.IconChar = FontAwesome.Sharp.IconChar.Check
        Me.btnSalvarPreco.IconColor = System.Drawing.Color.White
        Me.btnSalvarPreco.IconSize = 24
        Me.btnSalvarPreco.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSalvarPreco.Location = New System.Drawing.Point(659, 9)
        Me.btnSalvarPreco.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSalvarPreco.Name = "btnSalvarPreco"
        Me.btnSalvarPreco.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnSalvarPreco.PN_BorderRadius = 4
        Me.btnSalvarPreco.PN_BorderSize = 1
        Me.btnSalvarPreco.PN_Checked = False
        Me.btnSalvarPreco.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnSalvarPreco.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnSalvarPreco.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnSalvarPreco.PN_IsCheck = False
        Me.btnSalvarPreco.PN_Style = Nothing
        Me.btnSalvarPreco.Rotation = 0R
        Me.btnSalvarPreco.Size = New System.Drawing.Size(132, 38)
        Me.btnSalvarPreco.TabIndex = 4590
        Me.btnSalvarPreco.Text = "Salvar"
        Me.btnSalvarPreco.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSalvarPreco.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkGray
        Me.Label2.Location = New System.Drawing.Point(163, 3)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 4589
        Me.Label2.Text = "Recalcular"
        '
        'cboMargem
        '
        Me.cboMargem.BackColor = System.Drawing.Color.White
        Me.cboMargem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMargem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboMargem.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMargem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboMargem.FormattingEnabled = True
        Me.cboMargem.Location = New System.Drawing.Point(165, 21)
        Me.cboMargem.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMargem.Name = "cboMargem"
        Me.cboMargem.Size = New System.Drawing.Size(215, 25)
        Me.cboMargem.TabIndex = 4588
        '
        'lblCarregando
        '
        Me.lblCarregando.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCarregando.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.lblCarregando.Location = New System.Drawing.Point(368, 144)
        Me.lblCarregando.Name = "lblCarregando"
        Me.lblCarregando.Padding = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.lblCarregando.Size = New System.Drawing.Size(379, 59)
        Me.lblCarregando.TabIndex = 4582
        Me.lblCarregando.Tag = ""
        Me.lblCarregando.Text = "Carregando.."
        Me.lblCarregando.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCarregando.Visible = False
        '
        'grdProdutos
        '
        Me.grdProdutos.AllowUserToAddRows = False
        Me.grdProdutos.AllowUserToOrderColumns = True
        Me.grdProdutos.AllowUserToResizeRows = False
        Me.grdProdutos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdProdutos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdProdutos.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.grdProdutos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdProdutos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.grdProdutos.ColumnHeadersHeight = 35
        Me.grdProdutos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdProdutos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cId, Me.cCodigo, Me.cReferencia, Me.cDescricao, Me.cGrupo, Me.cNCM, Me.cNCMDesc, Me.cNCMDataFim, Me.cICMS, Me.cMarca, Me.cCor, Me.cTam, Me.cUnidade, Me.cCusto, Me.cMargem, Me.cPrecoVenda, Me.cPrecoAtacado, Me.cGravar, Me.cEstLoja, Me.cEstDeposito, Me.cEstDisponivel, Me.cEstTotal, Me.cEstComprometido, Me.colTipoItem})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdProdutos.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdProdutos.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdProdutos.EnableHeadersVisualStyles = False
        Me.grdProdutos.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.grdProdutos.Location = New System.Drawing.Point(10, 4)
        Me.grdProdutos.MultiSelect = False
        Me.grdProdutos.Name = "grdProdutos"
        Me.grdProdutos.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdProdutos.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdProdutos.RowHeadersVisible = False
        Me.grdProdutos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.grdProdutos.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdProdutos.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdProdutos.RowTemplate.Height = 28
        Me.grdProdutos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdProdutos.ShowEditingIcon = False
        Me.grdProdutos.Size = New System.Drawing.Size(999, 309)
        Me.grdProdutos.TabIndex = 4566
        '
        'cId
        '
        Me.cId.DataPropertyName = "Id"
        CellStyleId.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.cId.DefaultCellStyle = CellStyleId
        Me.cId.HeaderText = "Id"
        Me.cId.Name = "cId"
        Me.cId.ReadOnly = True
        Me.cId.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cId.Visible = False
        '
        'cCodigo
        '
        Me.cCodigo.DataPropertyName = "CodigoProduto"
        CellStyleCodigo.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cCodigo.DefaultCellStyle = CellStyleCodigo
        Me.cCodigo.HeaderText = "Código"
        Me.cCodigo.Name = "cCodigo"
        Me.cCodigo.ReadOnly = True
        Me.cCodigo.Width = 110
        '
        'cReferencia
        '
        Me.cReferencia.DataPropertyName = "UReferencia"
        Me.cReferencia.HeaderText = "Referência"
        Me.cReferencia.Name = "cReferencia"
        Me.cReferencia.ReadOnly = True
        '
        'cDescricao
        '
        Me.cDescricao.DataPropertyName = "Descricao"
        Me.cDescricao.HeaderText = "Descrição"
        Me.cDescricao.Name = "cDescricao"
        Me.cDescricao.ReadOnly = True
        Me.cDescricao.Width = 360
        '
        'cGrupo
        '
        Me.cGrupo.DataPropertyName = "NomeGrupo"
        Me.cGrupo.HeaderText = "Grupo"
        Me.cGrupo.Name = "cGrupo"
        Me.cGrupo.ReadOnly = True
        '
        'cNCM
        '
        Me.cNCM.DataPropertyName = "NCM_SH"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cNCM.DefaultCellStyle = DataGridViewCellStyle7
        Me.cNCM.HeaderText = "NCM"
        Me.cNCM.Name = "cNCM"
        Me.cNCM.ReadOnly = True
        Me.cNCM.Visible = False
        '
        'cNCMDesc
        '
        Me.cNCMDesc.DataPropertyName = "NCMDescricao"
        Me.cNCMDesc.HeaderText = "cNCMDesc"
        Me.cNCMDesc.Name = "cNCMDesc"
        Me.cNCMDesc.ReadOnly = True
        Me.cNCMDesc.Visible = False
        '
        'cNCMDataFim
        '
        Me.cNCMDataFim.DataPropertyName = "NCMDataFim"
        Me.cNCMDataFim.HeaderText = "cNCMDataFim"
        Me.cNCMDataFim.Name = "cNCMDataFim"
        Me.cNCMDataFim.ReadOnly = True
        Me.cNCMDataFim.Visible = False
        '
        'cICMS
        '
        Me.cICMS.DataPropertyName = "DescricaoICMS"
        Me.cICMS.HeaderText = "ICMS"
        Me.cICMS.Name = "cICMS"
        Me.cICMS.ReadOnly = True
        Me.cICMS.Visible = False
        Me.cICMS.Width = 120
        '
        'cMarca
        '
        Me.cMarca.DataPropertyName = "NomeMarca"
        Me.cMarca.HeaderText = "Marca"
        Me.cMarca.Name = "cMarca"
        Me.cMarca.ReadOnly = True
        '
        'cCor
        '
        Me.cCor.DataPropertyName = "NomeCor"
        Me.cCor.HeaderText = "Cor"
        Me.cCor.Name = "cCor"
        Me.cCor.ReadOnly = True
        Me.cCor.Visible = False
        '
        'cTam
        '
        Me.cTam.DataPropertyName = "NomeTam"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cTam.DefaultCellStyle = DataGridViewCellStyle16
        Me.cTam.HeaderText = "Tamanho"
        Me.cTam.Name = "cTam"
        Me.cTam.ReadOnly = True
        Me.cTam.Visible = False
        '
        'cUnidade
        '
        Me.cUnidade.DataPropertyName = "Unidade"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cUnidade.DefaultCellStyle = DataGridViewCellStyle9
        Me.cUnidade.HeaderText = "Unidade"
        Me.cUnidade.Name = "cUnidade"
        Me.cUnidade.ReadOnly = True
        '
        'cCusto
        '
        Me.cCusto.DataPropertyName = "bdCusto"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "N2"
        Me.cCusto.DefaultCellStyle = DataGridViewCellStyle1
        Me.cCusto.HeaderText = "Custo"
        Me.cCusto.Name = "cCusto"
        Me.cCusto.ReadOnly = True
        Me.cCusto.Visible = False
        '
        'cMargem
        '
        Me.cMargem.DataPropertyName = "bdMargem"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.cMargem.DefaultCellStyle = DataGridViewCellStyle14
        Me.cMargem.HeaderText = "Margem"
        Me.cMargem.Name = "cMargem"
        Me.cMargem.ReadOnly = True
        Me.cMargem.Visible = False
        Me.cMargem.Width = 70
        '
        'cPrecoVenda
        '
        Me.cPrecoVenda.DataPropertyName = "PrecoVenda"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.cPrecoVenda.DefaultCellStyle = DataGridViewCellStyle10
        Me.cPrecoVenda.HeaderText = "Preço Venda"
        Me.cPrecoVenda.Name = "cPrecoVenda"
        Me.cPrecoVenda.ReadOnly = True
        Me.cPrecoVenda.Width = 120
        '
        'cPrecoAtacado
        '
        Me.cPrecoAtacado.DataPropertyName = "AtacadoPreco"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N2"
        Me.cPrecoAtacado.DefaultCellStyle = DataGridViewCellStyle17
        Me.cPrecoAtacado.HeaderText = "Atacado"
        Me.cPrecoAtacado.Name = "cPrecoAtacado"
        Me.cPrecoAtacado.ReadOnly = True
        Me.cPrecoAtacado.Visible = False
        Me.cPrecoAtacado.Width = 120
        '
        'cGravar
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "N2"
        Me.cGravar.DefaultCellStyle = DataGridViewCellStyle15
        Me.cGravar.HeaderText = "a Salvar"
        Me.cGravar.Name = "cGravar"
        Me.cGravar.ReadOnly = True
        Me.cGravar.Visible = False
        '
        'cEstLoja
        '
        Me.cEstLoja.DataPropertyName = "EstQuantidade_000001"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.NullValue = "0"
        Me.cEstLoja.DefaultCellStyle = DataGridViewCellStyle2
        Me.cEstLoja.HeaderText = "Loja"
        Me.cEstLoja.Name = "cEstLoja"
        Me.cEstLoja.ReadOnly = True
        Me.cEstLoja.Visible = False
        Me.cEstLoja.Width = 110
        '
        'cEstDeposito
        '
        Me.cEstDeposito.DataPropertyName = "EstQuantidade_000002"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.NullValue = "0"
        Me.cEstDeposito.DefaultCellStyle = DataGridViewCellStyle8
        Me.cEstDeposito.HeaderText = "Depósito"
        Me.cEstDeposito.Name = "cEstDeposito"
        Me.cEstDeposito.ReadOnly = True
        Me.cEstDeposito.Visible = False
        Me.cEstDeposito.Width = 110
        '
        'cEstDisponivel
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.cEstDisponivel.DefaultCellStyle = DataGridViewCellStyle3
        Me.cEstDisponivel.HeaderText = "Disponível"
        Me.cEstDisponivel.Name = "cEstDisponivel"
        Me.cEstDisponivel.ReadOnly = True
        Me.cEstDisponivel.Visible = False
        Me.cEstDisponivel.Width = 90
        '
        'cEstTotal
        '
        Me.cEstTotal.DataPropertyName = "estoquetotal"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.cEstTotal.DefaultCellStyle = DataGridViewCellStyle11
        Me.cEstTotal.HeaderText = "Estoque"
        Me.cEstTotal.Name = "cEstTotal"
        Me.cEstTotal.ReadOnly = True
        Me.cEstTotal.Width = 90
        '
        'cEstComprometido
        '
        Me.cEstComprometido.DataPropertyName = "EstoqueComprometido"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.cEstComprometido.DefaultCellStyle = DataGridViewCellStyle12
        Me.cEstComprometido.HeaderText = "Reservas"
        Me.cEstComprometido.Name = "cEstComprometido"
        Me.cEstComprometido.ReadOnly = True
        Me.cEstComprometido.Visible = False
        Me.cEstComprometido.Width = 90
        '
        'colTipoItem
        '
        Me.colTipoItem.DataPropertyName = "TipoItem"
        Me.colTipoItem.HeaderText = "colTipoItem"
        Me.colTipoItem.Name = "colTipoItem"
        Me.colTipoItem.ReadOnly = True
        Me.colTipoItem.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.txtObservacao)
        Me.TabPage2.Controls.Add(Me.chkNCMErros)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.cboTipoFind)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.txtNCM)
        Me.TabPage2.Controls.Add(Me.chkAtivo)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Location = New System.Drawing.Point(0, -4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(840, 364)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "TabPage2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkGray
        Me.Label12.Location = New System.Drawing.Point(242, 173)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 15)
        Me.Label12.TabIndex = 4670
        Me.Label12.Text = "Observação"
        '
        'txtObservacao
        '
        Me.txtObservacao.BackColor = System.Drawing.Color.Gainsboro
        Me.txtObservacao.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservacao.Location = New System.Drawing.Point(244, 191)
        Me.txtObservacao.Margin = New System.Windows.Forms.Padding(6)
        Me.txtObservacao.MaxLength = 32767
        Me.txtObservacao.MultiLineScroll = False
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Password = False
        Me.txtObservacao.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtObservacao.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtObservacao.PNFormato = Lorletia.PN_Text.TextFormato.PString
        Me.txtObservacao.ReadOnly2 = False
        Me.txtObservacao.Size = New System.Drawing.Size(210, 24)
        Me.txtObservacao.TabIndex = 4669
        Me.txtObservacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'chkNCMErros
        '
        Me.chkNCMErros.AutoSize = True
        Me.chkNCMErros.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkNCMErros.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNCMErros.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.chkNCMErros.Location = New System.Drawing.Point(246, 133)
        Me.chkNCMErros.Margin = New System.Windows.Forms.Padding(2)
        Me.chkNCMErros.Name = "chkNCMErros"
        Me.chkNCMErros.Size = New System.Drawing.Size(162, 25)
        Me.chkNCMErros.TabIndex = 4668
        Me.chkNCMErros.Text = "com NCM inválidos"
        Me.chkNCMErros.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkGray
        Me.Label11.Location = New System.Drawing.Point(71, 110)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 15)
        Me.Label11.TabIndex = 4667
        Me.Label11.Text = "Forma de pesquisa"
        '
        'cboTipoFind
        '
        Me.cboTipoFind.BackColor = System.Drawing.Color.White
        Me.cboTipoFind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTipoFind.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboTipoFind.FormattingEnabled = True
        Me.cboTipoFind.Location = New System.Drawing.Point(74, 128)
        Me.cboTipoFind.Margin = New System.Windows.Forms.Padding(2)
        Me.cboTipoFind.Name = "cboTipoFind"
        Me.cboTipoFind.Size = New System.Drawing.Size(139, 25)
        Me.cboTipoFind.TabIndex = 4666
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkGray
        Me.Label7.Location = New System.Drawing.Point(243, 83)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 15)
        Me.Label7.TabIndex = 182
        Me.Label7.Text = "NCM"
        '
        'txtNCM
        '
        Me.txtNCM.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNCM.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNCM.Location = New System.Drawing.Point(245, 101)
        Me.txtNCM.Margin = New System.Windows.Forms.Padding(6)
        Me.txtNCM.MaxLength = 32767
        Me.txtNCM.MultiLineScroll = False
        Me.txtNCM.Name = "txtNCM"
        Me.txtNCM.Password = False
        Me.txtNCM.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtNCM.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtNCM.PNFormato = Lorletia.PN_Text.TextFormato.PString
        Me.txtNCM.ReadOnly2 = False
        Me.txtNCM.Size = New System.Drawing.Size(100, 24)
        Me.txtNCM.TabIndex = 181
        Me.txtNCM.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'chkAtivo
        '
        Me.chkAtivo.AutoSize = True
        Me.chkAtivo.Checked = True
        Me.chkAtivo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAtivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAtivo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAtivo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.chkAtivo.Location = New System.Drawing.Point(74, 76)
        Me.chkAtivo.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAtivo.Name = "chkAtivo"
        Me.chkAtivo.Size = New System.Drawing.Size(120, 25)
        Me.chkAtivo.TabIndex = 163
        Me.chkAtivo.Text = "Produto ativo"
        Me.chkAtivo.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 20.0!)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(28, 8)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Label6.Size = New System.Drawing.Size(299, 58)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Filtros Avançados"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnAtualizar
        '
        Me.btnAtualizar.BackColor = System.Drawing.Color.Transparent
        Me.btnAtualizar.FlatAppearance.BorderSize = 0
        Me.btnAtualizar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnAtualizar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnAtualizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAtualizar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAtualizar.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAtualizar.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.btnAtualizar.IconChar = FontAwesome.Sharp.IconChar.Sync
        Me.btnAtualizar.IconColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.btnAtualizar.IconSize = 35
        Me.btnAtualizar.Location = New System.Drawing.Point(412, 33)
        Me.btnAtualizar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAtualizar.Name = "btnAtualizar"
        Me.btnAtualizar.PN_BorderBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnAtualizar.PN_BorderRadius = 0
        Me.btnAtualizar.PN_BorderSize = 0
        Me.btnAtualizar.PN_Checked = False
        Me.btnAtualizar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnAtualizar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnAtualizar.PN_IconColorHover = System.Drawing.Color.DarkOrange
        Me.btnAtualizar.PN_IsCheck = False
        Me.btnAtualizar.PN_Style = Nothing
        Me.btnAtualizar.Rotation = 0R
        Me.btnAtualizar.Size = New System.Drawing.Size(42, 42)
        Me.btnAtualizar.TabIndex = 4600
        Me.btnAtualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAtualizar.UseVisualStyleBackColor = False
        '
        'btnFiltro
        '
        Me.btnFiltro.BackColor = System.Drawing.Color.Transparent
        Me.btnFiltro.FlatAppearance.BorderSize = 0
        Me.btnFiltro.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFiltro.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFiltro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltro.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnFiltro.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltro.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.btnFiltro.IconChar = FontAwesome.Sharp.IconChar.Filter
        Me.btnFiltro.IconColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.btnFiltro.IconSize = 35
        Me.btnFiltro.Location = New System.Drawing.Point(970, 33)
        Me.btnFiltro.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFiltro.Name = "btnFiltro"
        Me.btnFiltro.PN_BorderBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnFiltro.PN_BorderRadius = 0
        Me.btnFiltro.PN_BorderSize = 0
        Me.btnFiltro.PN_Checked = False
        Me.btnFiltro.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnFiltro.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnFiltro.PN_IconColorHover = System.Drawing.Color.DarkOrange
        Me.btnFiltro.PN_IsCheck = False
        Me.btnFiltro.PN_Style = Nothing
        Me.btnFiltro.Rotation = 0R
        Me.btnFiltro.Size = New System.Drawing.Size(42, 42)
        Me.btnFiltro.TabIndex = 4599
        Me.btnFiltro.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFiltro.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkGray
        Me.Label3.Location = New System.Drawing.Point(17, 27)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 15)
        Me.Label3.TabIndex = 185
        Me.Label3.Text = "Descrição"
        '
        'txtDescricao
        '
        Me.txtDescricao.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDescricao.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricao.Location = New System.Drawing.Point(20, 44)
        Me.txtDescricao.Margin = New System.Windows.Forms.Padding(6)
        Me.txtDescricao.MaxLength = 32767
        Me.txtDescricao.MultiLineScroll = False
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Password = False
        Me.txtDescricao.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtDescricao.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtDescricao.PNFormato = Lorletia.PN_Text.TextFormato.PString
        Me.txtDescricao.ReadOnly2 = False
        Me.txtDescricao.Size = New System.Drawing.Size(386, 24)
        Me.txtDescricao.TabIndex = 0
        Me.txtDescricao.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'fConsultaProdutos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1209, 530)
        Me.Controls.Add(Me.pnlBorda)
        Me.Controls.Add(Me.pnlMenuL)
        Me.Controls.Add(Me.pnlTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fConsultaProdutos"
        Me.Text = "Consulta Produtos"
        Me.pnlTitulo.ResumeLayout(False)
        Me.pnlMenuL.ResumeLayout(False)
        Me.pnlBorda.ResumeLayout(False)
        Me.pnlBody.ResumeLayout(False)
        Me.pnlBody.PerformLayout()
        Me.pnlConf.ResumeLayout(False)
        Me.pnlConf.PerformLayout()
        Me.tabAbas.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.tabEdit.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.grdProdutos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
