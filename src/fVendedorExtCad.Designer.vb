Partial Class fVendedorExtCad
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fVendedorExtCad))
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.tabAbas0 = New PN_Tab()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtObservacao = New PN_Text()
        Me.cboMunicipio = New System.Windows.Forms.ComboBox()
        Me.txtEndereco = New PN_Text()
        Me.txtCPF = New PN_Text()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnGravar = New PN_BtnFA()
        Me.btnDesfazer = New PN_BtnFA()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtInscricaoEstadual = New PN_Text()
        Me.txtNumero = New PN_Text()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboUF = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTelefone = New PN_Text()
        Me.txtBairro = New PN_Text()
        Me.txtEmail = New PN_Text()
        Me.txtComplemento = New PN_Text()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCEP = New PN_Text()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.grdPagamentos = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAtualizar = New PN_BtnFA()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.grdResumoMensal = New System.Windows.Forms.DataGridView()
        Me.colrMesAno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRQuantidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colrValorTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.grdProdutos = New System.Windows.Forms.DataGridView()
        Me.pCodigoProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pDescricaoProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pQtdProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pValorTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdOperacoes = New System.Windows.Forms.DataGridView()
        Me.cId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cTipoOp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDFe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCodSefaz = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.dtODataFinal = New System.Windows.Forms.DateTimePicker()
        Me.dtODataInicio = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblRetornoIncluindo = New System.Windows.Forms.Label()
        Me.LblReceita = New System.Windows.Forms.LinkLabel()
        Me.txtNome = New PN_Text()
        Me.lblID = New System.Windows.Forms.Label()
        Me.chkAtivo = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodigoCliente = New PN_Text()
        Me.btnFindCliente = New PN_BtnFA()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlMenuL = New System.Windows.Forms.Panel()
        Me.btnAVender = New PN_BtnFA()
        Me.btnAReceber = New PN_BtnFA()
        Me.btnTitMenuH = New FontAwesome.Sharp.IconButton()
        Me.btnMFechar = New PN_BtnFA()
        Me.btnAOutros = New PN_BtnFA()
        Me.btnACadastro = New PN_BtnFA()
        Me.btnTitMenuL = New FontAwesome.Sharp.IconButton()
        Me.pnlTitulo = New System.Windows.Forms.Panel()
        Me.btnInfo = New PN_BtnFA()
        Me.btnMenuH = New PN_BtnFA()
        Me.btnFlutuar = New PN_BtnFA()
        Me.btnMin = New PN_BtnFA()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.picIcon = New FontAwesome.Sharp.IconButton()
        Me.btnMax = New PN_BtnFA()
        Me.btnFechar = New PN_BtnFA()
        Me.pnlBody.SuspendLayout()
        Me.tabAbas0.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.grdPagamentos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdResumoMensal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdProdutos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdOperacoes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlMenuL.SuspendLayout()
        Me.pnlTitulo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBody
        '
        Me.pnlBody.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlBody.Controls.Add(Me.tabAbas0)
        Me.pnlBody.Controls.Add(Me.Panel1)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlBody.Location = New System.Drawing.Point(188, 58)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlBody.Size = New System.Drawing.Size(673, 434)
        Me.pnlBody.TabIndex = 10
        Me.pnlBody.Visible = False
        '
        'tabAbas0
        '
        Me.tabAbas0.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabAbas0.Controls.Add(Me.TabPage5)
        Me.tabAbas0.Controls.Add(Me.TabPage6)
        Me.tabAbas0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabAbas0.ItemSize = New System.Drawing.Size(1, 1)
        Me.tabAbas0.Location = New System.Drawing.Point(1, 106)
        Me.tabAbas0.Name = "tabAbas0"
        Me.tabAbas0.PN_MostraAbas = False
        Me.tabAbas0.SelectedIndex = 0
        Me.tabAbas0.Size = New System.Drawing.Size(671, 327)
        Me.tabAbas0.TabIndex = 204
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage5.Controls.Add(Me.txtObservacao)
        Me.TabPage5.Controls.Add(Me.cboMunicipio)
        Me.TabPage5.Controls.Add(Me.txtEndereco)
        Me.TabPage5.Controls.Add(Me.txtCPF)
        Me.TabPage5.Controls.Add(Me.Label24)
        Me.TabPage5.Controls.Add(Me.Panel3)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Controls.Add(Me.Label14)
        Me.TabPage5.Controls.Add(Me.txtInscricaoEstadual)
        Me.TabPage5.Controls.Add(Me.txtNumero)
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Controls.Add(Me.cboUF)
        Me.TabPage5.Controls.Add(Me.Label3)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.Label6)
        Me.TabPage5.Controls.Add(Me.txtTelefone)
        Me.TabPage5.Controls.Add(Me.txtBairro)
        Me.TabPage5.Controls.Add(Me.txtEmail)
        Me.TabPage5.Controls.Add(Me.txtComplemento)
        Me.TabPage5.Controls.Add(Me.Label11)
        Me.TabPage5.Controls.Add(Me.Label13)
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.txtCEP)
        Me.TabPage5.Location = New System.Drawing.Point(0, -4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(671, 331)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "TabPage5"
        '
        'txtObservacao
        '
        Me.txtObservacao.BackColor = System.Drawing.Color.Gainsboro
        Me.txtObservacao.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservacao.Location = New System.Drawing.Point(823, 166)
        Me.txtObservacao.Margin = New System.Windows.Forms.Padding(6)
        Me.txtObservacao.MaxLength = 32767
        Me.txtObservacao.MultiLineScroll = True
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Password = False
        Me.txtObservacao.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtObservacao.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtObservacao.PNFormato = PN_Text.TextFormato.PString
        Me.txtObservacao.ReadOnly2 = False
        Me.txtObservacao.Size = New System.Drawing.Size(248, 96)
        Me.txtObservacao.TabIndex = 328
        Me.txtObservacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'cboMunicipio
        '
        Me.cboMunicipio.BackColor = System.Drawing.Color.White
        Me.cboMunicipio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMunicipio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboMunicipio.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMunicipio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboMunicipio.FormattingEnabled = True
        Me.cboMunicipio.Location = New System.Drawing.Point(268, 101)
        Me.cboMunicipio.Margin = New System.Windows.Forms.Padding(2)
        Me.cboMunicipio.Name = "cboMunicipio"
        Me.cboMunicipio.Size = New System.Drawing.Size(288, 25)
        Me.cboMunicipio.TabIndex = 12
        '
        'txtEndereco
        '
        Me.txtEndereco.BackColor = System.Drawing.Color.Gainsboro
        Me.txtEndereco.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndereco.Location = New System.Drawing.Point(92, 157)
        Me.txtEndereco.Margin = New System.Windows.Forms.Padding(6)
        Me.txtEndereco.MaxLength = 32767
        Me.txtEndereco.MultiLineScroll = False
        Me.txtEndereco.Name = "txtEndereco"
        Me.txtEndereco.Password = False
        Me.txtEndereco.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtEndereco.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtEndereco.PNFormato = PN_Text.TextFormato.PString
        Me.txtEndereco.ReadOnly2 = False
        Me.txtEndereco.Size = New System.Drawing.Size(379, 24)
        Me.txtEndereco.TabIndex = 13
        Me.txtEndereco.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'txtCPF
        '
        Me.txtCPF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCPF.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCPF.Location = New System.Drawing.Point(823, 128)
        Me.txtCPF.Margin = New System.Windows.Forms.Padding(6)
        Me.txtCPF.MaxLength = 32767
        Me.txtCPF.MultiLineScroll = False
        Me.txtCPF.Name = "txtCPF"
        Me.txtCPF.Password = False
        Me.txtCPF.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtCPF.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtCPF.PNFormato = PN_Text.TextFormato.PString
        Me.txtCPF.ReadOnly2 = False
        Me.txtCPF.Size = New System.Drawing.Size(144, 24)
        Me.txtCPF.TabIndex = 1
        Me.txtCPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.DarkGray
        Me.Label24.Location = New System.Drawing.Point(738, 167)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(101, 15)
        Me.Label24.TabIndex = 327
        Me.Label24.Text = "Inscrição Estadual"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Controls.Add(Me.btnGravar)
        Me.Panel3.Controls.Add(Me.btnDesfazer)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 271)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(671, 60)
        Me.Panel3.TabIndex = 199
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
        Me.btnGravar.Location = New System.Drawing.Point(188, 10)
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
        Me.btnGravar.PN_Style = "Success"
        Me.btnGravar.Rotation = 0R
        Me.btnGravar.Size = New System.Drawing.Size(132, 38)
        Me.btnGravar.TabIndex = 17
        Me.btnGravar.Text = "Salvar"
        Me.btnGravar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGravar.UseVisualStyleBackColor = False
        '
        'btnDesfazer
        '
        Me.btnDesfazer.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.btnDesfazer.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.btnDesfazer.FlatAppearance.BorderSize = 0
        Me.btnDesfazer.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(53, Byte), Integer))
        Me.btnDesfazer.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.btnDesfazer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDesfazer.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnDesfazer.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesfazer.ForeColor = System.Drawing.Color.White
        Me.btnDesfazer.IconChar = FontAwesome.Sharp.IconChar.Undo
        Me.btnDesfazer.IconColor = System.Drawing.Color.White
        Me.btnDesfazer.IconSize = 24
        Me.btnDesfazer.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDesfazer.Location = New System.Drawing.Point(345, 10)
        Me.btnDesfazer.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDesfazer.Name = "btnDesfazer"
        Me.btnDesfazer.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnDesfazer.PN_BorderRadius = 4
        Me.btnDesfazer.PN_BorderSize = 1
        Me.btnDesfazer.PN_Checked = False
        Me.btnDesfazer.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnDesfazer.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnDesfazer.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnDesfazer.PN_IsCheck = False
        Me.btnDesfazer.PN_Style = "Warning"
        Me.btnDesfazer.Rotation = 0R
        Me.btnDesfazer.Size = New System.Drawing.Size(132, 38)
        Me.btnDesfazer.TabIndex = 18
        Me.btnDesfazer.Text = "Limpar"
        Me.btnDesfazer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDesfazer.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkGray
        Me.Label10.Location = New System.Drawing.Point(89, 84)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 15)
        Me.Label10.TabIndex = 216
        Me.Label10.Text = "CEP"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DarkGray
        Me.Label14.Location = New System.Drawing.Point(494, 141)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 15)
        Me.Label14.TabIndex = 226
        Me.Label14.Text = "Número"
        '
        'txtInscricaoEstadual
        '
        Me.txtInscricaoEstadual.BackColor = System.Drawing.Color.Gainsboro
        Me.txtInscricaoEstadual.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInscricaoEstadual.Location = New System.Drawing.Point(743, 186)
        Me.txtInscricaoEstadual.Margin = New System.Windows.Forms.Padding(6)
        Me.txtInscricaoEstadual.MaxLength = 32767
        Me.txtInscricaoEstadual.MultiLineScroll = False
        Me.txtInscricaoEstadual.Name = "txtInscricaoEstadual"
        Me.txtInscricaoEstadual.Password = False
        Me.txtInscricaoEstadual.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtInscricaoEstadual.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtInscricaoEstadual.PNFormato = PN_Text.TextFormato.PString
        Me.txtInscricaoEstadual.ReadOnly2 = False
        Me.txtInscricaoEstadual.Size = New System.Drawing.Size(144, 24)
        Me.txtInscricaoEstadual.TabIndex = 6
        Me.txtInscricaoEstadual.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'txtNumero
        '
        Me.txtNumero.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNumero.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumero.Location = New System.Drawing.Point(497, 157)
        Me.txtNumero.Margin = New System.Windows.Forms.Padding(6)
        Me.txtNumero.MaxLength = 32767
        Me.txtNumero.MultiLineScroll = False
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Password = False
        Me.txtNumero.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtNumero.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtNumero.PNFormato = PN_Text.TextFormato.PString
        Me.txtNumero.ReadOnly2 = False
        Me.txtNumero.Size = New System.Drawing.Size(59, 24)
        Me.txtNumero.TabIndex = 14
        Me.txtNumero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkGray
        Me.Label9.Location = New System.Drawing.Point(349, 11)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 15)
        Me.Label9.TabIndex = 214
        Me.Label9.Text = "Telefone"
        '
        'cboUF
        '
        Me.cboUF.BackColor = System.Drawing.Color.White
        Me.cboUF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboUF.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboUF.FormattingEnabled = True
        Me.cboUF.Location = New System.Drawing.Point(191, 100)
        Me.cboUF.Margin = New System.Windows.Forms.Padding(2)
        Me.cboUF.Name = "cboUF"
        Me.cboUF.Size = New System.Drawing.Size(64, 25)
        Me.cboUF.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkGray
        Me.Label3.Location = New System.Drawing.Point(821, 111)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 15)
        Me.Label3.TabIndex = 202
        Me.Label3.Text = "CPF / CNPJ"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkGray
        Me.Label8.Location = New System.Drawing.Point(87, 11)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 15)
        Me.Label8.TabIndex = 212
        Me.Label8.Text = "Email"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkGray
        Me.Label6.Location = New System.Drawing.Point(188, 84)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 15)
        Me.Label6.TabIndex = 218
        Me.Label6.Text = "UF"
        '
        'txtTelefone
        '
        Me.txtTelefone.BackColor = System.Drawing.Color.Gainsboro
        Me.txtTelefone.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTelefone.Location = New System.Drawing.Point(354, 30)
        Me.txtTelefone.Margin = New System.Windows.Forms.Padding(6)
        Me.txtTelefone.MaxLength = 32767
        Me.txtTelefone.MultiLineScroll = False
        Me.txtTelefone.Name = "txtTelefone"
        Me.txtTelefone.Password = False
        Me.txtTelefone.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtTelefone.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtTelefone.PNFormato = PN_Text.TextFormato.PString
        Me.txtTelefone.ReadOnly2 = False
        Me.txtTelefone.Size = New System.Drawing.Size(202, 24)
        Me.txtTelefone.TabIndex = 8
        Me.txtTelefone.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'txtBairro
        '
        Me.txtBairro.BackColor = System.Drawing.Color.Gainsboro
        Me.txtBairro.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBairro.Location = New System.Drawing.Point(343, 209)
        Me.txtBairro.Margin = New System.Windows.Forms.Padding(6)
        Me.txtBairro.MaxLength = 32767
        Me.txtBairro.MultiLineScroll = False
        Me.txtBairro.Name = "txtBairro"
        Me.txtBairro.Password = False
        Me.txtBairro.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtBairro.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtBairro.PNFormato = PN_Text.TextFormato.PString
        Me.txtBairro.ReadOnly2 = False
        Me.txtBairro.Size = New System.Drawing.Size(213, 24)
        Me.txtBairro.TabIndex = 16
        Me.txtBairro.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.Gainsboro
        Me.txtEmail.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(92, 30)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(6)
        Me.txtEmail.MaxLength = 32767
        Me.txtEmail.MultiLineScroll = False
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Password = False
        Me.txtEmail.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtEmail.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtEmail.PNFormato = PN_Text.TextFormato.PString
        Me.txtEmail.ReadOnly2 = False
        Me.txtEmail.Size = New System.Drawing.Size(251, 24)
        Me.txtEmail.TabIndex = 7
        Me.txtEmail.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'txtComplemento
        '
        Me.txtComplemento.BackColor = System.Drawing.Color.Gainsboro
        Me.txtComplemento.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplemento.Location = New System.Drawing.Point(92, 209)
        Me.txtComplemento.Margin = New System.Windows.Forms.Padding(6)
        Me.txtComplemento.MaxLength = 32767
        Me.txtComplemento.MultiLineScroll = False
        Me.txtComplemento.Name = "txtComplemento"
        Me.txtComplemento.Password = False
        Me.txtComplemento.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtComplemento.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtComplemento.PNFormato = PN_Text.TextFormato.PString
        Me.txtComplemento.ReadOnly2 = False
        Me.txtComplemento.Size = New System.Drawing.Size(234, 24)
        Me.txtComplemento.TabIndex = 15
        Me.txtComplemento.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DarkGray
        Me.Label11.Location = New System.Drawing.Point(265, 84)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 15)
        Me.Label11.TabIndex = 220
        Me.Label11.Text = "Município"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DarkGray
        Me.Label13.Location = New System.Drawing.Point(89, 141)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 15)
        Me.Label13.TabIndex = 224
        Me.Label13.Text = "Endereço"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkGray
        Me.Label12.Location = New System.Drawing.Point(340, 194)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 15)
        Me.Label12.TabIndex = 222
        Me.Label12.Text = "Bairro"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkGray
        Me.Label15.Location = New System.Drawing.Point(89, 194)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(84, 15)
        Me.Label15.TabIndex = 228
        Me.Label15.Text = "Complemento"
        '
        'txtCEP
        '
        Me.txtCEP.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCEP.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCEP.Location = New System.Drawing.Point(92, 101)
        Me.txtCEP.Margin = New System.Windows.Forms.Padding(6)
        Me.txtCEP.MaxLength = 32767
        Me.txtCEP.MultiLineScroll = False
        Me.txtCEP.Name = "txtCEP"
        Me.txtCEP.Password = False
        Me.txtCEP.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtCEP.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtCEP.PNFormato = PN_Text.TextFormato.PString
        Me.txtCEP.ReadOnly2 = False
        Me.txtCEP.Size = New System.Drawing.Size(86, 24)
        Me.txtCEP.TabIndex = 10
        Me.txtCEP.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage6.Controls.Add(Me.grdPagamentos)
        Me.TabPage6.Controls.Add(Me.btnAtualizar)
        Me.TabPage6.Controls.Add(Me.Label21)
        Me.TabPage6.Controls.Add(Me.grdResumoMensal)
        Me.TabPage6.Controls.Add(Me.Label25)
        Me.TabPage6.Controls.Add(Me.Label17)
        Me.TabPage6.Controls.Add(Me.grdProdutos)
        Me.TabPage6.Controls.Add(Me.grdOperacoes)
        Me.TabPage6.Controls.Add(Me.dtODataFinal)
        Me.TabPage6.Controls.Add(Me.dtODataInicio)
        Me.TabPage6.Controls.Add(Me.Label5)
        Me.TabPage6.Location = New System.Drawing.Point(0, -4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(671, 331)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Vendas"
        '
        'grdPagamentos
        '
        Me.grdPagamentos.AllowUserToAddRows = False
        Me.grdPagamentos.AllowUserToOrderColumns = True
        Me.grdPagamentos.AllowUserToResizeRows = False
        Me.grdPagamentos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdPagamentos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdPagamentos.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.grdPagamentos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPagamentos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdPagamentos.ColumnHeadersHeight = 35
        Me.grdPagamentos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdPagamentos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPagamentos.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdPagamentos.EnableHeadersVisualStyles = False
        Me.grdPagamentos.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.grdPagamentos.Location = New System.Drawing.Point(643, 289)
        Me.grdPagamentos.MultiSelect = False
        Me.grdPagamentos.Name = "grdPagamentos"
        Me.grdPagamentos.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPagamentos.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdPagamentos.RowHeadersVisible = False
        Me.grdPagamentos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.grdPagamentos.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdPagamentos.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPagamentos.RowTemplate.Height = 28
        Me.grdPagamentos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPagamentos.ShowEditingIcon = False
        Me.grdPagamentos.Size = New System.Drawing.Size(325, 169)
        Me.grdPagamentos.TabIndex = 4684
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "DescricaoPagamento"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn5.HeaderText = "Descrição"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 200
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Valor"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn6.HeaderText = "Valor"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 125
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
        Me.btnAtualizar.IconColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.btnAtualizar.IconSize = 35
        Me.btnAtualizar.Location = New System.Drawing.Point(926, 16)
        Me.btnAtualizar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAtualizar.Name = "btnAtualizar"
        Me.btnAtualizar.PN_BorderBackColor = System.Drawing.Color.WhiteSmoke
        Me.btnAtualizar.PN_BorderRadius = 0
        Me.btnAtualizar.PN_BorderSize = 0
        Me.btnAtualizar.PN_Checked = False
        Me.btnAtualizar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnAtualizar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnAtualizar.PN_IconColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAtualizar.PN_IsCheck = False
        Me.btnAtualizar.PN_Style = Nothing
        Me.btnAtualizar.Rotation = 0R
        Me.btnAtualizar.Size = New System.Drawing.Size(42, 42)
        Me.btnAtualizar.TabIndex = 4683
        Me.btnAtualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAtualizar.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.DarkGray
        Me.Label21.Location = New System.Drawing.Point(640, 65)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(91, 15)
        Me.Label21.TabIndex = 4682
        Me.Label21.Text = "Resumo mensal"
        '
        'grdResumoMensal
        '
        Me.grdResumoMensal.AllowUserToAddRows = False
        Me.grdResumoMensal.AllowUserToOrderColumns = True
        Me.grdResumoMensal.AllowUserToResizeRows = False
        Me.grdResumoMensal.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdResumoMensal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdResumoMensal.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.grdResumoMensal.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdResumoMensal.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdResumoMensal.ColumnHeadersHeight = 35
        Me.grdResumoMensal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdResumoMensal.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colrMesAno, Me.colRQuantidade, Me.colrValorTotal})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdResumoMensal.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdResumoMensal.EnableHeadersVisualStyles = False
        Me.grdResumoMensal.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.grdResumoMensal.Location = New System.Drawing.Point(643, 83)
        Me.grdResumoMensal.MultiSelect = False
        Me.grdResumoMensal.Name = "grdResumoMensal"
        Me.grdResumoMensal.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdResumoMensal.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdResumoMensal.RowHeadersVisible = False
        Me.grdResumoMensal.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        Me.grdResumoMensal.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdResumoMensal.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdResumoMensal.RowTemplate.Height = 28
        Me.grdResumoMensal.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdResumoMensal.ShowEditingIcon = False
        Me.grdResumoMensal.Size = New System.Drawing.Size(325, 169)
        Me.grdResumoMensal.TabIndex = 4681
        '
        'colrMesAno
        '
        Me.colrMesAno.DataPropertyName = "resAnoMes"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colrMesAno.DefaultCellStyle = DataGridViewCellStyle11
        Me.colrMesAno.HeaderText = "Ano / Mês"
        Me.colrMesAno.Name = "colrMesAno"
        Me.colrMesAno.ReadOnly = True
        Me.colrMesAno.Width = 105
        '
        'colRQuantidade
        '
        Me.colRQuantidade.DataPropertyName = "resQuantidade"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colRQuantidade.DefaultCellStyle = DataGridViewCellStyle12
        Me.colRQuantidade.HeaderText = "Quantidade"
        Me.colRQuantidade.Name = "colRQuantidade"
        Me.colRQuantidade.ReadOnly = True
        Me.colRQuantidade.Width = 80
        '
        'colrValorTotal
        '
        Me.colrValorTotal.DataPropertyName = "resTotalLiquido"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        Me.colrValorTotal.DefaultCellStyle = DataGridViewCellStyle13
        Me.colrValorTotal.HeaderText = "Valor Total"
        Me.colrValorTotal.Name = "colrValorTotal"
        Me.colrValorTotal.ReadOnly = True
        Me.colrValorTotal.Width = 120
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.DarkGray
        Me.Label25.Location = New System.Drawing.Point(33, 271)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(55, 15)
        Me.Label25.TabIndex = 4680
        Me.Label25.Text = "Produtos"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkGray
        Me.Label17.Location = New System.Drawing.Point(640, 271)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(98, 15)
        Me.Label17.TabIndex = 4678
        Me.Label17.Text = "Valores recebidos"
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
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdProdutos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdProdutos.ColumnHeadersHeight = 35
        Me.grdProdutos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdProdutos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.pCodigoProduto, Me.pDescricaoProduto, Me.pQtdProd, Me.pValorTotal})
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdProdutos.DefaultCellStyle = DataGridViewCellStyle15
        Me.grdProdutos.EnableHeadersVisualStyles = False
        Me.grdProdutos.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.grdProdutos.Location = New System.Drawing.Point(34, 289)
        Me.grdProdutos.MultiSelect = False
        Me.grdProdutos.Name = "grdProdutos"
        Me.grdProdutos.ReadOnly = True
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdProdutos.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.grdProdutos.RowHeadersVisible = False
        Me.grdProdutos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.Black
        Me.grdProdutos.RowsDefaultCellStyle = DataGridViewCellStyle17
        Me.grdProdutos.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdProdutos.RowTemplate.Height = 28
        Me.grdProdutos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdProdutos.ShowEditingIcon = False
        Me.grdProdutos.Size = New System.Drawing.Size(586, 169)
        Me.grdProdutos.TabIndex = 4631
        '
        'pCodigoProduto
        '
        Me.pCodigoProduto.DataPropertyName = "CodigoProduto"
        Me.pCodigoProduto.HeaderText = "Código"
        Me.pCodigoProduto.Name = "pCodigoProduto"
        Me.pCodigoProduto.ReadOnly = True
        '
        'pDescricaoProduto
        '
        Me.pDescricaoProduto.DataPropertyName = "DescricaoProduto"
        Me.pDescricaoProduto.HeaderText = "Descrição"
        Me.pDescricaoProduto.Name = "pDescricaoProduto"
        Me.pDescricaoProduto.ReadOnly = True
        Me.pDescricaoProduto.Width = 265
        '
        'pQtdProd
        '
        Me.pQtdProd.DataPropertyName = "Quantidade"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.pQtdProd.DefaultCellStyle = DataGridViewCellStyle18
        Me.pQtdProd.HeaderText = "Quantidade"
        Me.pQtdProd.Name = "pQtdProd"
        Me.pQtdProd.ReadOnly = True
        Me.pQtdProd.Width = 80
        '
        'pValorTotal
        '
        Me.pValorTotal.DataPropertyName = "Subtotal"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "N2"
        Me.pValorTotal.DefaultCellStyle = DataGridViewCellStyle19
        Me.pValorTotal.HeaderText = "Valor Total"
        Me.pValorTotal.Name = "pValorTotal"
        Me.pValorTotal.ReadOnly = True
        Me.pValorTotal.Width = 120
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
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdOperacoes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.grdOperacoes.ColumnHeadersHeight = 35
        Me.grdOperacoes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdOperacoes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cId, Me.cTipoOp, Me.colDFe, Me.colCodSefaz, Me.cDataOp, Me.cCodigoVendedor, Me.colVendedor, Me.cCodigoCliente, Me.cNomeCliente, Me.cTotalLiquido, Me.cValorTele, Me.cObservacao, Me.cTotalBruto, Me.cDescontoPerc, Me.cDescontoRS, Me.cSituacao})
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdOperacoes.DefaultCellStyle = DataGridViewCellStyle21
        Me.grdOperacoes.EnableHeadersVisualStyles = False
        Me.grdOperacoes.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.grdOperacoes.Location = New System.Drawing.Point(34, 83)
        Me.grdOperacoes.MultiSelect = False
        Me.grdOperacoes.Name = "grdOperacoes"
        Me.grdOperacoes.ReadOnly = True
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdOperacoes.RowHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.grdOperacoes.RowHeadersVisible = False
        Me.grdOperacoes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.Color.Black
        Me.grdOperacoes.RowsDefaultCellStyle = DataGridViewCellStyle23
        Me.grdOperacoes.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdOperacoes.RowTemplate.Height = 28
        Me.grdOperacoes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdOperacoes.ShowEditingIcon = False
        Me.grdOperacoes.Size = New System.Drawing.Size(586, 176)
        Me.grdOperacoes.TabIndex = 4591
        '
        'cId
        '
        Me.cId.DataPropertyName = "Id"
        Me.cId.HeaderText = "Id"
        Me.cId.Name = "cId"
        Me.cId.ReadOnly = True
        Me.cId.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cId.Visible = False
        '
        'cTipoOp
        '
        Me.cTipoOp.DataPropertyName = "CodigoTipoOp"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.cTipoOp.DefaultCellStyle = DataGridViewCellStyle24
        Me.cTipoOp.HeaderText = "Tipo"
        Me.cTipoOp.Name = "cTipoOp"
        Me.cTipoOp.ReadOnly = True
        Me.cTipoOp.Width = 60
        '
        'colDFe
        '
        Me.colDFe.DataPropertyName = "TipoDFe"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDFe.DefaultCellStyle = DataGridViewCellStyle25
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
        'cDataOp
        '
        Me.cDataOp.DataPropertyName = "DataOperacao"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.Format = "g"
        DataGridViewCellStyle26.NullValue = Nothing
        Me.cDataOp.DefaultCellStyle = DataGridViewCellStyle26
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
        Me.cNomeCliente.Visible = False
        Me.cNomeCliente.Width = 210
        '
        'cTotalLiquido
        '
        Me.cTotalLiquido.DataPropertyName = "TotalLiquido"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "N2"
        DataGridViewCellStyle27.NullValue = Nothing
        Me.cTotalLiquido.DefaultCellStyle = DataGridViewCellStyle27
        Me.cTotalLiquido.HeaderText = "Total Líquido"
        Me.cTotalLiquido.Name = "cTotalLiquido"
        Me.cTotalLiquido.ReadOnly = True
        Me.cTotalLiquido.Width = 125
        '
        'cValorTele
        '
        Me.cValorTele.DataPropertyName = "ValorTele"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "N2"
        DataGridViewCellStyle28.NullValue = Nothing
        Me.cValorTele.DefaultCellStyle = DataGridViewCellStyle28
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
        Me.cObservacao.Visible = False
        Me.cObservacao.Width = 210
        '
        'cTotalBruto
        '
        Me.cTotalBruto.DataPropertyName = "TotalBruto"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "N2"
        DataGridViewCellStyle29.NullValue = Nothing
        Me.cTotalBruto.DefaultCellStyle = DataGridViewCellStyle29
        Me.cTotalBruto.HeaderText = "Total Bruto"
        Me.cTotalBruto.Name = "cTotalBruto"
        Me.cTotalBruto.ReadOnly = True
        Me.cTotalBruto.Visible = False
        Me.cTotalBruto.Width = 120
        '
        'cDescontoPerc
        '
        Me.cDescontoPerc.DataPropertyName = "Desconto_Perc"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.cDescontoPerc.DefaultCellStyle = DataGridViewCellStyle30
        Me.cDescontoPerc.HeaderText = "Desconto (%)"
        Me.cDescontoPerc.Name = "cDescontoPerc"
        Me.cDescontoPerc.ReadOnly = True
        Me.cDescontoPerc.Visible = False
        Me.cDescontoPerc.Width = 120
        '
        'cDescontoRS
        '
        Me.cDescontoRS.DataPropertyName = "Desconto_RS"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "N2"
        DataGridViewCellStyle31.NullValue = Nothing
        Me.cDescontoRS.DefaultCellStyle = DataGridViewCellStyle31
        Me.cDescontoRS.HeaderText = "Desconto (R$)"
        Me.cDescontoRS.Name = "cDescontoRS"
        Me.cDescontoRS.ReadOnly = True
        Me.cDescontoRS.Visible = False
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
        'dtODataFinal
        '
        Me.dtODataFinal.CalendarFont = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtODataFinal.Checked = False
        Me.dtODataFinal.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtODataFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtODataFinal.Location = New System.Drawing.Point(320, 27)
        Me.dtODataFinal.Name = "dtODataFinal"
        Me.dtODataFinal.ShowCheckBox = True
        Me.dtODataFinal.Size = New System.Drawing.Size(138, 27)
        Me.dtODataFinal.TabIndex = 4589
        Me.dtODataFinal.Tag = ""
        '
        'dtODataInicio
        '
        Me.dtODataInicio.CalendarFont = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtODataInicio.Checked = False
        Me.dtODataInicio.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtODataInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtODataInicio.Location = New System.Drawing.Point(163, 27)
        Me.dtODataInicio.Name = "dtODataInicio"
        Me.dtODataInicio.ShowCheckBox = True
        Me.dtODataInicio.Size = New System.Drawing.Size(138, 27)
        Me.dtODataInicio.TabIndex = 4588
        Me.dtODataInicio.Tag = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(29, 24)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Label5.Size = New System.Drawing.Size(102, 29)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Operações"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LblRetornoIncluindo)
        Me.Panel1.Controls.Add(Me.LblReceita)
        Me.Panel1.Controls.Add(Me.txtNome)
        Me.Panel1.Controls.Add(Me.lblID)
        Me.Panel1.Controls.Add(Me.chkAtivo)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtCodigoCliente)
        Me.Panel1.Controls.Add(Me.btnFindCliente)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(671, 105)
        Me.Panel1.TabIndex = 318
        '
        'LblRetornoIncluindo
        '
        Me.LblRetornoIncluindo.AutoSize = True
        Me.LblRetornoIncluindo.BackColor = System.Drawing.Color.Transparent
        Me.LblRetornoIncluindo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRetornoIncluindo.ForeColor = System.Drawing.Color.DarkGray
        Me.LblRetornoIncluindo.Location = New System.Drawing.Point(89, 20)
        Me.LblRetornoIncluindo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblRetornoIncluindo.Name = "LblRetornoIncluindo"
        Me.LblRetornoIncluindo.Size = New System.Drawing.Size(12, 15)
        Me.LblRetornoIncluindo.TabIndex = 331
        Me.LblRetornoIncluindo.Text = "-"
        '
        'LblReceita
        '
        Me.LblReceita.AutoSize = True
        Me.LblReceita.LinkColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.LblReceita.Location = New System.Drawing.Point(440, 54)
        Me.LblReceita.Name = "LblReceita"
        Me.LblReceita.Size = New System.Drawing.Size(142, 13)
        Me.LblReceita.TabIndex = 330
        Me.LblReceita.TabStop = True
        Me.LblReceita.Text = "Pesquisar no site da Receita"
        Me.LblReceita.Visible = False
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNome.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(170, 71)
        Me.txtNome.Margin = New System.Windows.Forms.Padding(6)
        Me.txtNome.MaxLength = 32767
        Me.txtNome.MultiLineScroll = False
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Password = False
        Me.txtNome.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtNome.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtNome.PNFormato = PN_Text.TextFormato.PString
        Me.txtNome.ReadOnly2 = False
        Me.txtNome.Size = New System.Drawing.Size(347, 24)
        Me.txtNome.TabIndex = 2
        Me.txtNome.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblID
        '
        Me.lblID.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.lblID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblID.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.ForeColor = System.Drawing.Color.Silver
        Me.lblID.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblID.Location = New System.Drawing.Point(458, 21)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(27, 20)
        Me.lblID.TabIndex = 192
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblID.Visible = False
        '
        'chkAtivo
        '
        Me.chkAtivo.AutoSize = True
        Me.chkAtivo.Checked = True
        Me.chkAtivo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAtivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAtivo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAtivo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.chkAtivo.Location = New System.Drawing.Point(860, 12)
        Me.chkAtivo.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAtivo.Name = "chkAtivo"
        Me.chkAtivo.Size = New System.Drawing.Size(109, 21)
        Me.chkAtivo.TabIndex = 162
        Me.chkAtivo.Text = "Cadastro ativo"
        Me.chkAtivo.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkGray
        Me.Label2.Location = New System.Drawing.Point(167, 54)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 15)
        Me.Label2.TabIndex = 206
        Me.Label2.Text = "Nome"
        '
        'txtCodigoCliente
        '
        Me.txtCodigoCliente.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCodigoCliente.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoCliente.Location = New System.Drawing.Point(91, 71)
        Me.txtCodigoCliente.Margin = New System.Windows.Forms.Padding(6)
        Me.txtCodigoCliente.MaxLength = 32767
        Me.txtCodigoCliente.MultiLineScroll = False
        Me.txtCodigoCliente.Name = "txtCodigoCliente"
        Me.txtCodigoCliente.Password = False
        Me.txtCodigoCliente.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtCodigoCliente.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtCodigoCliente.PNFormato = PN_Text.TextFormato.PString
        Me.txtCodigoCliente.ReadOnly2 = False
        Me.txtCodigoCliente.Size = New System.Drawing.Size(67, 24)
        Me.txtCodigoCliente.TabIndex = 0
        Me.txtCodigoCliente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnFindCliente
        '
        Me.btnFindCliente.BackColor = System.Drawing.Color.Transparent
        Me.btnFindCliente.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnFindCliente.FlatAppearance.BorderSize = 0
        Me.btnFindCliente.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFindCliente.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFindCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFindCliente.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnFindCliente.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFindCliente.ForeColor = System.Drawing.SystemColors.Control
        Me.btnFindCliente.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindCliente.IconColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.btnFindCliente.IconSize = 24
        Me.btnFindCliente.Location = New System.Drawing.Point(526, 65)
        Me.btnFindCliente.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFindCliente.Name = "btnFindCliente"
        Me.btnFindCliente.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnFindCliente.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnFindCliente.PN_BorderRadius = 0
        Me.btnFindCliente.PN_BorderSize = 0
        Me.btnFindCliente.PN_Checked = False
        Me.btnFindCliente.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnFindCliente.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnFindCliente.PN_IconColorHover = System.Drawing.Color.DarkOrange
        Me.btnFindCliente.PN_IsCheck = False
        Me.btnFindCliente.PN_Style = Nothing
        Me.btnFindCliente.Rotation = 0R
        Me.btnFindCliente.Size = New System.Drawing.Size(30, 30)
        Me.btnFindCliente.TabIndex = 204
        Me.btnFindCliente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFindCliente.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkGray
        Me.Label1.Location = New System.Drawing.Point(89, 54)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 15)
        Me.Label1.TabIndex = 200
        Me.Label1.Text = "Código"
        '
        'pnlMenuL
        '
        Me.pnlMenuL.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.pnlMenuL.Controls.Add(Me.btnAVender)
        Me.pnlMenuL.Controls.Add(Me.btnAReceber)
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuH)
        Me.pnlMenuL.Controls.Add(Me.btnMFechar)
        Me.pnlMenuL.Controls.Add(Me.btnAOutros)
        Me.pnlMenuL.Controls.Add(Me.btnACadastro)
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuL)
        Me.pnlMenuL.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMenuL.Location = New System.Drawing.Point(0, 58)
        Me.pnlMenuL.Name = "pnlMenuL"
        Me.pnlMenuL.Size = New System.Drawing.Size(188, 434)
        Me.pnlMenuL.TabIndex = 9
        '
        'btnAVender
        '
        Me.btnAVender.BackColor = System.Drawing.Color.Transparent
        Me.btnAVender.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAVender.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.btnAVender.FlatAppearance.BorderSize = 0
        Me.btnAVender.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnAVender.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnAVender.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAVender.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAVender.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAVender.ForeColor = System.Drawing.Color.White
        Me.btnAVender.IconChar = FontAwesome.Sharp.IconChar.ShoppingCart
        Me.btnAVender.IconColor = System.Drawing.Color.White
        Me.btnAVender.IconSize = 24
        Me.btnAVender.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAVender.Location = New System.Drawing.Point(0, 186)
        Me.btnAVender.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAVender.Name = "btnAVender"
        Me.btnAVender.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnAVender.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnAVender.PN_BorderRadius = 0
        Me.btnAVender.PN_BorderSize = 0
        Me.btnAVender.PN_Checked = False
        Me.btnAVender.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnAVender.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnAVender.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnAVender.PN_IsCheck = False
        Me.btnAVender.PN_Style = Nothing
        Me.btnAVender.Rotation = 0R
        Me.btnAVender.Size = New System.Drawing.Size(188, 34)
        Me.btnAVender.TabIndex = 203
        Me.btnAVender.Text = "Vendas"
        Me.btnAVender.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAVender.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAVender.UseVisualStyleBackColor = False
        Me.btnAVender.Visible = False
        '
        'btnAReceber
        '
        Me.btnAReceber.BackColor = System.Drawing.Color.Transparent
        Me.btnAReceber.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAReceber.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.btnAReceber.FlatAppearance.BorderSize = 0
        Me.btnAReceber.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnAReceber.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnAReceber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAReceber.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAReceber.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAReceber.ForeColor = System.Drawing.Color.White
        Me.btnAReceber.IconChar = FontAwesome.Sharp.IconChar.MoneyCheckAlt
        Me.btnAReceber.IconColor = System.Drawing.Color.MediumAquamarine
        Me.btnAReceber.IconSize = 24
        Me.btnAReceber.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAReceber.Location = New System.Drawing.Point(0, 152)
        Me.btnAReceber.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAReceber.Name = "btnAReceber"
        Me.btnAReceber.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnAReceber.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnAReceber.PN_BorderRadius = 0
        Me.btnAReceber.PN_BorderSize = 0
        Me.btnAReceber.PN_Checked = False
        Me.btnAReceber.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.btnAReceber.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnAReceber.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnAReceber.PN_IsCheck = False
        Me.btnAReceber.PN_Style = Nothing
        Me.btnAReceber.Rotation = 0R
        Me.btnAReceber.Size = New System.Drawing.Size(188, 34)
        Me.btnAReceber.TabIndex = 204
        Me.btnAReceber.Text = "Receber"
        Me.btnAReceber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAReceber.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAReceber.UseVisualStyleBackColor = False
        Me.btnAReceber.Visible = False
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
        Me.btnTitMenuH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnTitMenuH.IconChar = FontAwesome.Sharp.IconChar.WindowRestore
        Me.btnTitMenuH.IconColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnTitMenuH.IconSize = 28
        Me.btnTitMenuH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTitMenuH.Location = New System.Drawing.Point(0, 110)
        Me.btnTitMenuH.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTitMenuH.Name = "btnTitMenuH"
        Me.btnTitMenuH.Rotation = 0R
        Me.btnTitMenuH.Size = New System.Drawing.Size(188, 42)
        Me.btnTitMenuH.TabIndex = 29
        Me.btnTitMenuH.Text = "Atalhos"
        Me.btnTitMenuH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTitMenuH.UseVisualStyleBackColor = False
        Me.btnTitMenuH.Visible = False
        '
        'btnMFechar
        '
        Me.btnMFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMFechar.BackColor = System.Drawing.Color.Transparent
        Me.btnMFechar.FlatAppearance.BorderSize = 0
        Me.btnMFechar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.btnMFechar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.btnMFechar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMFechar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnMFechar.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMFechar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.btnMFechar.IconChar = FontAwesome.Sharp.IconChar.Times
        Me.btnMFechar.IconColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.btnMFechar.IconSize = 24
        Me.btnMFechar.Location = New System.Drawing.Point(148, 6)
        Me.btnMFechar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMFechar.Name = "btnMFechar"
        Me.btnMFechar.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnMFechar.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnMFechar.PN_BorderRadius = 0
        Me.btnMFechar.PN_BorderSize = 0
        Me.btnMFechar.PN_Checked = False
        Me.btnMFechar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnMFechar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnMFechar.PN_IconColorHover = System.Drawing.Color.DarkOrange
        Me.btnMFechar.PN_IsCheck = False
        Me.btnMFechar.PN_Style = Nothing
        Me.btnMFechar.Rotation = 0R
        Me.btnMFechar.Size = New System.Drawing.Size(30, 30)
        Me.btnMFechar.TabIndex = 28
        Me.btnMFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMFechar.UseVisualStyleBackColor = False
        Me.btnMFechar.Visible = False
        '
        'btnAOutros
        '
        Me.btnAOutros.BackColor = System.Drawing.Color.Transparent
        Me.btnAOutros.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAOutros.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnAOutros.FlatAppearance.BorderSize = 0
        Me.btnAOutros.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnAOutros.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnAOutros.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAOutros.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAOutros.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAOutros.ForeColor = System.Drawing.Color.White
        Me.btnAOutros.IconChar = FontAwesome.Sharp.IconChar.Boxes
        Me.btnAOutros.IconColor = System.Drawing.Color.White
        Me.btnAOutros.IconSize = 24
        Me.btnAOutros.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAOutros.Location = New System.Drawing.Point(0, 76)
        Me.btnAOutros.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAOutros.Name = "btnAOutros"
        Me.btnAOutros.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnAOutros.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnAOutros.PN_BorderRadius = 0
        Me.btnAOutros.PN_BorderSize = 0
        Me.btnAOutros.PN_Checked = False
        Me.btnAOutros.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnAOutros.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnAOutros.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnAOutros.PN_IsCheck = True
        Me.btnAOutros.PN_Style = Nothing
        Me.btnAOutros.Rotation = 0R
        Me.btnAOutros.Size = New System.Drawing.Size(188, 34)
        Me.btnAOutros.TabIndex = 10
        Me.btnAOutros.Text = "Outros"
        Me.btnAOutros.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAOutros.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAOutros.UseVisualStyleBackColor = False
        Me.btnAOutros.Visible = False
        '
        'btnACadastro
        '
        Me.btnACadastro.BackColor = System.Drawing.Color.Transparent
        Me.btnACadastro.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnACadastro.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnACadastro.FlatAppearance.BorderSize = 0
        Me.btnACadastro.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.btnACadastro.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(212, Byte), Integer))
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
        Me.btnACadastro.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnACadastro.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnACadastro.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnACadastro.PN_IsCheck = True
        Me.btnACadastro.PN_Style = Nothing
        Me.btnACadastro.Rotation = 0R
        Me.btnACadastro.Size = New System.Drawing.Size(188, 34)
        Me.btnACadastro.TabIndex = 9
        Me.btnACadastro.Text = "Cadastro"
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
        Me.btnTitMenuL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnTitMenuL.IconChar = FontAwesome.Sharp.IconChar.EllipsisV
        Me.btnTitMenuL.IconColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnTitMenuL.IconSize = 28
        Me.btnTitMenuL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTitMenuL.Location = New System.Drawing.Point(0, 0)
        Me.btnTitMenuL.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTitMenuL.Name = "btnTitMenuL"
        Me.btnTitMenuL.Rotation = 0R
        Me.btnTitMenuL.Size = New System.Drawing.Size(188, 42)
        Me.btnTitMenuL.TabIndex = 20
        Me.btnTitMenuL.Text = "Abas"
        Me.btnTitMenuL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTitMenuL.UseVisualStyleBackColor = False
        '
        'pnlTitulo
        '
        Me.pnlTitulo.BackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.pnlTitulo.Controls.Add(Me.btnInfo)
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
        Me.pnlTitulo.Size = New System.Drawing.Size(861, 58)
        Me.pnlTitulo.TabIndex = 8
        '
        'btnInfo
        '
        Me.btnInfo.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInfo.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.btnInfo.FlatAppearance.BorderSize = 0
        Me.btnInfo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnInfo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnInfo.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfo.ForeColor = System.Drawing.Color.Transparent
        Me.btnInfo.IconChar = FontAwesome.Sharp.IconChar.InfoCircle
        Me.btnInfo.IconColor = System.Drawing.Color.White
        Me.btnInfo.IconSize = 32
        Me.btnInfo.Location = New System.Drawing.Point(607, 0)
        Me.btnInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Padding = New System.Windows.Forms.Padding(0, 10, 1, 0)
        Me.btnInfo.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnInfo.PN_BorderRadius = 0
        Me.btnInfo.PN_BorderSize = 0
        Me.btnInfo.PN_Checked = False
        Me.btnInfo.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnInfo.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnInfo.PN_IconColorHover = System.Drawing.Color.Cyan
        Me.btnInfo.PN_IsCheck = False
        Me.btnInfo.PN_Style = Nothing
        Me.btnInfo.Rotation = 0R
        Me.btnInfo.Size = New System.Drawing.Size(41, 58)
        Me.btnInfo.TabIndex = 9
        Me.btnInfo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInfo.UseVisualStyleBackColor = False
        Me.btnInfo.Visible = False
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
        Me.btnMenuH.Location = New System.Drawing.Point(648, 0)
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
        Me.btnFlutuar.IconChar = FontAwesome.Sharp.IconChar.ExternalLinkAlt
        Me.btnFlutuar.IconColor = System.Drawing.Color.White
        Me.btnFlutuar.IconSize = 32
        Me.btnFlutuar.Location = New System.Drawing.Point(689, 0)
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
        Me.btnMin.Location = New System.Drawing.Point(729, 0)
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
        Me.lblTitulo.Size = New System.Drawing.Size(600, 58)
        Me.lblTitulo.TabIndex = 4
        Me.lblTitulo.Text = "Cadastro de Vendedor Externo"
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
        Me.picIcon.IconChar = FontAwesome.Sharp.IconChar.UserCheck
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
        Me.btnMax.Location = New System.Drawing.Point(771, 0)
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
        Me.btnFechar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnFechar.IconChar = FontAwesome.Sharp.IconChar.TimesCircle
        Me.btnFechar.IconColor = System.Drawing.Color.White
        Me.btnFechar.IconSize = 42
        Me.btnFechar.Location = New System.Drawing.Point(807, 0)
        Me.btnFechar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Padding = New System.Windows.Forms.Padding(0, 4, 5, 0)
        Me.btnFechar.PN_BorderBackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.btnFechar.PN_BorderRadius = 0
        Me.btnFechar.PN_BorderSize = 0
        Me.btnFechar.PN_Checked = False
        Me.btnFechar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnFechar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnFechar.PN_IconColorHover = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.btnFechar.PN_IsCheck = False
        Me.btnFechar.PN_Style = Nothing
        Me.btnFechar.Rotation = 0R
        Me.btnFechar.Size = New System.Drawing.Size(54, 58)
        Me.btnFechar.TabIndex = 2
        Me.btnFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFechar.UseVisualStyleBackColor = False
        '
        'fVendedorExtCad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(861, 492)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlMenuL)
        Me.Controls.Add(Me.pnlTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "fVendedorExtCad"
        Me.Text = "Cadastro de Clientes"
        Me.pnlBody.ResumeLayout(False)
        Me.tabAbas0.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.grdPagamentos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdResumoMensal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdProdutos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdOperacoes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlMenuL.ResumeLayout(False)
        Me.pnlTitulo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
