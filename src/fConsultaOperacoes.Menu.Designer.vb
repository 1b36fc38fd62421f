Partial Class fConsultaOperacoes
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento abaixo é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim DataGridViewCellStyle9 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fConsultaOperacoes))
        Me.dtODataInicio.Size = New System.Drawing.Size(138, 27)
        Me.dtODataInicio.TabIndex = 4585
        Me.dtODataInicio.Tag = ""
        Me.pnlMenuL.BackColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.pnlMenuL.Controls.Add(Me.btnaEmitirNFe)
        Me.pnlMenuL.Controls.Add(Me.btnDuplicar)
        Me.pnlMenuL.Controls.Add(Me.btnAReceber)
        Me.pnlMenuL.Controls.Add(Me.btnACliente)
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuH)
        Me.pnlMenuL.Controls.Add(Me.btnARelatorios)
        Me.pnlMenuL.Controls.Add(Me.btnAVendedores)
        Me.pnlMenuL.Controls.Add(Me.btnACProdutos)
        Me.pnlMenuL.Controls.Add(Me.btnAGrupos)
        Me.pnlMenuL.Controls.Add(Me.btnMFechar)
        Me.pnlMenuL.Controls.Add(Me.btnAGeral)
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuL)
        Me.pnlMenuL.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMenuL.Location = New System.Drawing.Point(0, 58)
        Me.pnlMenuL.Name = "pnlMenuL"
        Me.pnlMenuL.Size = New System.Drawing.Size(188, 567)
        Me.pnlMenuL.TabIndex = 10
        '
        'btnaEmitirNFe
        '
        Me.btnaEmitirNFe.BackColor = System.Drawing.Color.Transparent
        Me.btnaEmitirNFe.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnaEmitirNFe.FlatAppearance.BorderSize = 0
        Me.btnaEmitirNFe.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnaEmitirNFe.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnaEmitirNFe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnaEmitirNFe.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnaEmitirNFe.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnaEmitirNFe.ForeColor = System.Drawing.Color.White
        Me.btnaEmitirNFe.IconChar = FontAwesome.Sharp.IconChar.FileInvoice
        Me.btnaEmitirNFe.IconColor = System.Drawing.Color.White
        Me.btnaEmitirNFe.IconSize = 24
        Me.btnaEmitirNFe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnaEmitirNFe.Location = New System.Drawing.Point(0, 356)
        Me.btnaEmitirNFe.Margin = New System.Windows.Forms.Padding(0)
        Me.btnaEmitirNFe.Name = "btnaEmitirNFe"
        Me.btnaEmitirNFe.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnaEmitirNFe.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnaEmitirNFe.PN_BorderRadius = 0
        Me.btnaEmitirNFe.PN_BorderSize = 0
        Me.btnaEmitirNFe.PN_Checked = False
        Me.btnaEmitirNFe.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnaEmitirNFe.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnaEmitirNFe.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnaEmitirNFe.PN_IsCheck = False
        Me.btnaEmitirNFe.PN_Style = Nothing
        Me.btnaEmitirNFe.Rotation = 0R
        Me.btnaEmitirNFe.Size = New System.Drawing.Size(188, 34)
        Me.btnaEmitirNFe.TabIndex = 223
        Me.btnaEmitirNFe.Text = "Emitir NF-e"
        Me.btnaEmitirNFe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnaEmitirNFe.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnaEmitirNFe.UseVisualStyleBackColor = False
        '
        'btnDuplicar
        '
        Me.btnDuplicar.BackColor = System.Drawing.Color.Transparent
        Me.btnDuplicar.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnDuplicar.FlatAppearance.BorderSize = 0
        Me.btnDuplicar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnDuplicar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnDuplicar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuplicar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnDuplicar.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDuplicar.ForeColor = System.Drawing.Color.White
        Me.btnDuplicar.IconChar = FontAwesome.Sharp.IconChar.Copy
        Me.btnDuplicar.IconColor = System.Drawing.Color.White
        Me.btnDuplicar.IconSize = 24
        Me.btnDuplicar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuplicar.Location = New System.Drawing.Point(0, 322)
        Me.btnDuplicar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDuplicar.Name = "btnDuplicar"
        Me.btnDuplicar.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnDuplicar.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnDuplicar.PN_BorderRadius = 0
        Me.btnDuplicar.PN_BorderSize = 0
        Me.btnDuplicar.PN_Checked = False
        Me.btnDuplicar.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnDuplicar.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnDuplicar.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnDuplicar.PN_IsCheck = False
        Me.btnDuplicar.PN_Style = Nothing
        Me.btnDuplicar.Rotation = 0R
        Me.btnDuplicar.Size = New System.Drawing.Size(188, 34)
        Me.btnDuplicar.TabIndex = 224
        Me.btnDuplicar.Text = "Duplicar"
        Me.btnDuplicar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuplicar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDuplicar.UseVisualStyleBackColor = False
        '
        'btnAReceber
        '
        Me.btnAReceber.BackColor = System.Drawing.Color.Transparent
        Me.btnAReceber.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAReceber.FlatAppearance.BorderSize = 0
        Me.btnAReceber.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAReceber.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAReceber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAReceber.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAReceber.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAReceber.ForeColor = System.Drawing.Color.White
        Me.btnAReceber.IconChar = FontAwesome.Sharp.IconChar.MoneyCheckAlt
        Me.btnAReceber.IconColor = System.Drawing.Color.White
        Me.btnAReceber.IconSize = 24
        Me.btnAReceber.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAReceber.Location = New System.Drawing.Point(0, 288)
        Me.btnAReceber.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAReceber.Name = "btnAReceber"
        Me.btnAReceber.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnAReceber.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnAReceber.PN_BorderRadius = 0
        Me.btnAReceber.PN_BorderSize = 0
        Me.btnAReceber.PN_Checked = False
        Me.btnAReceber.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAReceber.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAReceber.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnAReceber.PN_IsCheck = False
        Me.btnAReceber.PN_Style = Nothing
        Me.btnAReceber.Rotation = 0R
        Me.btnAReceber.Size = New System.Drawing.Size(188, 34)
        Me.btnAReceber.TabIndex = 219
        Me.btnAReceber.Text = "Receber"
        Me.btnAReceber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAReceber.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAReceber.UseVisualStyleBackColor = False
        '
        'btnACliente
        '
        Me.btnACliente.BackColor = System.Drawing.Color.Transparent
        Me.btnACliente.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnACliente.FlatAppearance.BorderSize = 0
        Me.btnACliente.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnACliente.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnACliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnACliente.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnACliente.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnACliente.ForeColor = System.Drawing.Color.White
        Me.btnACliente.IconChar = FontAwesome.Sharp.IconChar.UserCheck
        Me.btnACliente.IconColor = System.Drawing.Color.White
        Me.btnACliente.IconSize = 24
        Me.btnACliente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnACliente.Location = New System.Drawing.Point(0, 254)
        Me.btnACliente.Margin = New System.Windows.Forms.Padding(0)
        Me.btnACliente.Name = "btnACliente"
        Me.btnACliente.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnACliente.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnACliente.PN_BorderRadius = 0
        Me.btnACliente.PN_BorderSize = 0
        Me.btnACliente.PN_Checked = False
        Me.btnACliente.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnACliente.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnACliente.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnACliente.PN_IsCheck = False
        Me.btnACliente.PN_Style = Nothing
        Me.btnACliente.Rotation = 0R
        Me.btnACliente.Size = New System.Drawing.Size(188, 34)
        Me.btnACliente.TabIndex = 221
        Me.btnACliente.Text = "Cliente"
        Me.btnACliente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnACliente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnACliente.UseVisualStyleBackColor = False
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
        Me.btnTitMenuH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnTitMenuH.IconChar = FontAwesome.Sharp.IconChar.WindowRestore
        Me.btnTitMenuH.IconColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnTitMenuH.IconSize = 28
        Me.btnTitMenuH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTitMenuH.Location = New System.Drawing.Point(0, 212)
        Me.btnTitMenuH.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTitMenuH.Name = "btnTitMenuH"
        Me.btnTitMenuH.Rotation = 0R
        Me.btnTitMenuH.Size = New System.Drawing.Size(188, 42)
        Me.btnTitMenuH.TabIndex = 218
        Me.btnTitMenuH.Text = "Atalhos"
        Me.btnTitMenuH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTitMenuH.UseVisualStyleBackColor = False
        '
        'btnARelatorios
        '
        Me.btnARelatorios.BackColor = System.Drawing.Color.Transparent
        Me.btnARelatorios.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnARelatorios.FlatAppearance.BorderSize = 0
        Me.btnARelatorios.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnARelatorios.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnARelatorios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnARelatorios.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnARelatorios.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnARelatorios.ForeColor = System.Drawing.Color.White
        Me.btnARelatorios.IconChar = FontAwesome.Sharp.IconChar.Print
        Me.btnARelatorios.IconColor = System.Drawing.Color.White
        Me.btnARelatorios.IconSize = 24
        Me.btnARelatorios.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnARelatorios.Location = New System.Drawing.Point(0, 178)
        Me.btnARelatorios.Margin = New System.Windows.Forms.Padding(0)
        Me.btnARelatorios.Name = "btnARelatorios"
        Me.btnARelatorios.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnARelatorios.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnARelatorios.PN_BorderRadius = 0
        Me.btnARelatorios.PN_BorderSize = 0
        Me.btnARelatorios.PN_Checked = False
        Me.btnARelatorios.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnARelatorios.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnARelatorios.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnARelatorios.PN_IsCheck = True
        Me.btnARelatorios.PN_Style = Nothing
        Me.btnARelatorios.Rotation = 0R
        Me.btnARelatorios.Size = New System.Drawing.Size(188, 34)
        Me.btnARelatorios.TabIndex = 222
        Me.btnARelatorios.Text = "Relatórios"
        Me.btnARelatorios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnARelatorios.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnARelatorios.UseVisualStyleBackColor = False
        '
        'btnAVendedores
        '
        Me.btnAVendedores.BackColor = System.Drawing.Color.Transparent
        Me.btnAVendedores.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAVendedores.FlatAppearance.BorderSize = 0
        Me.btnAVendedores.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAVendedores.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAVendedores.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAVendedores.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAVendedores.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAVendedores.ForeColor = System.Drawing.Color.White
        Me.btnAVendedores.IconChar = FontAwesome.Sharp.IconChar.IdBadge
        Me.btnAVendedores.IconColor = System.Drawing.Color.White
        Me.btnAVendedores.IconSize = 24
        Me.btnAVendedores.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAVendedores.Location = New System.Drawing.Point(0, 144)
        Me.btnAVendedores.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAVendedores.Name = "btnAVendedores"
        Me.btnAVendedores.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnAVendedores.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnAVendedores.PN_BorderRadius = 0
        Me.btnAVendedores.PN_BorderSize = 0
        Me.btnAVendedores.PN_Checked = False
        Me.btnAVendedores.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAVendedores.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAVendedores.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnAVendedores.PN_IsCheck = True
        Me.btnAVendedores.PN_Style = Nothing
        Me.btnAVendedores.Rotation = 0R
        Me.btnAVendedores.Size = New System.Drawing.Size(188, 34)
        Me.btnAVendedores.TabIndex = 217
        Me.btnAVendedores.Text = "Vendedores"
        Me.btnAVendedores.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAVendedores.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAVendedores.UseVisualStyleBackColor = False
        '
        'btnACProdutos
        '
        Me.btnACProdutos.BackColor = System.Drawing.Color.Transparent
        Me.btnACProdutos.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnACProdutos.FlatAppearance.BorderSize = 0
        Me.btnACProdutos.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnACProdutos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnACProdutos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnACProdutos.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnACProdutos.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnACProdutos.ForeColor = System.Drawing.Color.White
        Me.btnACProdutos.IconChar = FontAwesome.Sharp.IconChar.Gift
        Me.btnACProdutos.IconColor = System.Drawing.Color.White
        Me.btnACProdutos.IconSize = 24
        Me.btnACProdutos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnACProdutos.Location = New System.Drawing.Point(0, 110)
        Me.btnACProdutos.Margin = New System.Windows.Forms.Padding(0)
        Me.btnACProdutos.Name = "btnACProdutos"
        Me.btnACProdutos.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnACProdutos.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnACProdutos.PN_BorderRadius = 0
        Me.btnACProdutos.PN_BorderSize = 0
        Me.btnACProdutos.PN_Checked = False
        Me.btnACProdutos.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnACProdutos.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnACProdutos.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnACProdutos.PN_IsCheck = True
        Me.btnACProdutos.PN_Style = Nothing
        Me.btnACProdutos.Rotation = 0R
        Me.btnACProdutos.Size = New System.Drawing.Size(188, 34)
        Me.btnACProdutos.TabIndex = 212
        Me.btnACProdutos.Text = "Produtos"
        Me.btnACProdutos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnACProdutos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnACProdutos.UseVisualStyleBackColor = False
        '
        'btnAGrupos
        '
        Me.btnAGrupos.BackColor = System.Drawing.Color.Transparent
        Me.btnAGrupos.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAGrupos.FlatAppearance.BorderSize = 0
        Me.btnAGrupos.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAGrupos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAGrupos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAGrupos.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAGrupos.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAGrupos.ForeColor = System.Drawing.Color.White
        Me.btnAGrupos.IconChar = FontAwesome.Sharp.IconChar.Boxes
        Me.btnAGrupos.IconColor = System.Drawing.Color.White
        Me.btnAGrupos.IconSize = 24
        Me.btnAGrupos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAGrupos.Location = New System.Drawing.Point(0, 76)
        Me.btnAGrupos.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAGrupos.Name = "btnAGrupos"
        Me.btnAGrupos.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnAGrupos.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnAGrupos.PN_BorderRadius = 0
        Me.btnAGrupos.PN_BorderSize = 0
        Me.btnAGrupos.PN_Checked = False
        Me.btnAGrupos.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAGrupos.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAGrupos.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnAGrupos.PN_IsCheck = True
        Me.btnAGrupos.PN_Style = Nothing
        Me.btnAGrupos.Rotation = 0R
        Me.btnAGrupos.Size = New System.Drawing.Size(188, 34)
        Me.btnAGrupos.TabIndex = 206
        Me.btnAGrupos.Text = "Grupos"
        Me.btnAGrupos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAGrupos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAGrupos.UseVisualStyleBackColor = False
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
        Me.btnMFechar.IconColor = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnMFechar.IconSize = 24
        Me.btnMFechar.Location = New System.Drawing.Point(148, 107)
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
        Me.btnMFechar.TabIndex = 205
        Me.btnMFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMFechar.UseVisualStyleBackColor = False
        Me.btnMFechar.Visible = False
        '
        'btnAGeral
        '
        Me.btnAGeral.BackColor = System.Drawing.Color.Transparent
        Me.btnAGeral.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAGeral.FlatAppearance.BorderSize = 0
        Me.btnAGeral.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAGeral.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAGeral.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAGeral.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAGeral.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAGeral.ForeColor = System.Drawing.Color.White
        Me.btnAGeral.IconChar = FontAwesome.Sharp.IconChar.List
        Me.btnAGeral.IconColor = System.Drawing.Color.White
        Me.btnAGeral.IconSize = 24
        Me.btnAGeral.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAGeral.Location = New System.Drawing.Point(0, 42)
        Me.btnAGeral.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAGeral.Name = "btnAGeral"
        Me.btnAGeral.Padding = New System.Windows.Forms.Padding(24, 0, 0, 0)
        Me.btnAGeral.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnAGeral.PN_BorderRadius = 0
        Me.btnAGeral.PN_BorderSize = 0
        Me.btnAGeral.PN_Checked = False
        Me.btnAGeral.PN_ColorChecked = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAGeral.PN_ColorCheckedHover = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.btnAGeral.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnAGeral.PN_IsCheck = True
        Me.btnAGeral.PN_Style = Nothing
        Me.btnAGeral.Rotation = 0R
        Me.btnAGeral.Size = New System.Drawing.Size(188, 34)
        Me.btnAGeral.TabIndex = 203
        Me.btnAGeral.Text = "Geral"
        Me.btnAGeral.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAGeral.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAGeral.UseVisualStyleBackColor = False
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
        Me.btnTitMenuL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnTitMenuL.IconChar = FontAwesome.Sharp.IconChar.EllipsisV
        Me.btnTitMenuL.IconColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.btnTitMenuL.IconSize = 28
        Me.btnTitMenuL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTitMenuL.Location = New System.Drawing.Point(0, 0)
        Me.btnTitMenuL.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTitMenuL.Name = "btnTitMenuL"
        Me.btnTitMenuL.Rotation = 0R
        Me.btnTitMenuL.Size = New System.Drawing.Size(188, 42)
        Me.btnTitMenuL.TabIndex = 204
        Me.btnTitMenuL.Text = "Abas"
        Me.btnTitMenuL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTitMenuL.UseVisualStyleBackColor = False
        '
        'grdPgtos
        '
        Me.grdPgtos.AllowUserToOrderColumns = True
        Me.grdPgtos.AllowUserToResizeRows = False
        Me.grdPgtos.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.grdPgtos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdPgtos.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.grdPgtos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(176, Byte), Integer))
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(176, Byte), Integer))
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPgtos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdPgtos.ColumnHeadersHeight = 35
        Me.grdPgtos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdPgtos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.pTipo, Me.pDescricao, Me.pValor})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPgtos.DefaultCellStyle = DataGridViewCellStyle10
        Me.grdPgtos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPgtos.EnableHeadersVisualStyles = False
        Me.grdPgtos.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.grdPgtos.Location = New System.Drawing.Point(20, 32)
        Me.grdPgtos.MultiSelect = False
        Me.grdPgtos.Name = "grdPgtos"
        Me.grdPgtos.ReadOnly = True
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPgtos.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.grdPgtos.RowHeadersVisible = False
        Me.grdPgtos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        Me.grdPgtos.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.grdPgtos.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPgtos.RowTemplate.Height = 28
        Me.grdPgtos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdPgtos.ShowEditingIcon = False
        Me.grdPgtos.Size = New System.Drawing.Size(180, 72)
        Me.grdPgtos.TabIndex = 4678
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DarkGray
        Me.Label9.Location = New System.Drawing.Point(20, 0)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.Label9.Size = New System.Drawing.Size(180, 32)
        Me.Label9.TabIndex = 4679
        Me.Label9.Text = "Pagamentos"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'colbId
        '
        Me.colbId.HeaderText = "Id"
        Me.colbId.Name = "colbId"
        Me.colbId.Visible = False
        '
        'colbItem
        '
        Me.colbItem.HeaderText = "Item"
        Me.colbItem.Name = "colbItem"
        Me.colbItem.Visible = False
        '
        'colbCodigoProduto
        '
        Me.colbCodigoProduto.DataPropertyName = "CodigoProduto"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colbCodigoProduto.DefaultCellStyle = DataGridViewCellStyle13
        Me.colbCodigoProduto.HeaderText = "Código"
        Me.colbCodigoProduto.Name = "colbCodigoProduto"
        Me.colbCodigoProduto.Width = 128
        '
        'colbDescricao
        '
        Me.colbDescricao.DataPropertyName = "DescricaoProduto"
        Me.colbDescricao.HeaderText = "Descrição"
        Me.colbDescricao.Name = "colbDescricao"
        Me.colbDescricao.ReadOnly = True
        Me.colbDescricao.Width = 220
        '
        'colbQuantidade
        '
        Me.colbQuantidade.DataPropertyName = "Quantidade"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colbQuantidade.DefaultCellStyle = DataGridViewCellStyle14
        Me.colbQuantidade.HeaderText = "Quant."
        Me.colbQuantidade.Name = "colbQuantidade"
        Me.colbQuantidade.Width = 60
        '
        'colbUnidade
        '
        Me.colbUnidade.DataPropertyName = "Unidade"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colbUnidade.DefaultCellStyle = DataGridViewCellStyle1
        Me.colbUnidade.HeaderText = "Unid."
        Me.colbUnidade.Name = "colbUnidade"
        Me.colbUnidade.ReadOnly = True
        Me.colbUnidade.Width = 50
        '
        'colbValorUnitario
        '
        Me.colbValorUnitario.DataPropertyName = "ValorUnitario"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.colbValorUnitario.DefaultCellStyle = DataGridViewCellStyle2
        Me.colbValorUnitario.HeaderText = "Vlr. Unit."
        Me.colbValorUnitario.Name = "colbValorUnitario"
        '
        'colbDesconto
        '
        Me.colbDesconto.DataPropertyName = "Desconto_Perc"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        Me.colbDesconto.DefaultCellStyle = DataGridViewCellStyle3
        Me.colbDesconto.HeaderText = "Desc."
        Me.colbDesconto.Name = "colbDesconto"
        Me.colbDesconto.Width = 80
        '
        'colbSubtotal
        '
        Me.colbSubtotal.DataPropertyName = "Subtotal"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        Me.colbSubtotal.DefaultCellStyle = DataGridViewCellStyle4
        Me.colbSubtotal.HeaderText = "Subtotal"
        Me.colbSubtotal.Name = "colbSubtotal"
        '
        'pTipo
        '
        Me.pTipo.HeaderText = "Tipo"
        Me.pTipo.Name = "pTipo"
        Me.pTipo.ReadOnly = True
        Me.pTipo.Visible = False
        '
        'pDescricao
        '
        Me.pDescricao.DataPropertyName = "DescricaoPagamento"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.pDescricao.DefaultCellStyle = DataGridViewCellStyle5
        Me.pDescricao.HeaderText = "Descrição"
        Me.pDescricao.Name = "pDescricao"
        Me.pDescricao.ReadOnly = True
        Me.pDescricao.Width = 180
        '
        'pValor
        '
        Me.pValor.DataPropertyName = "Valor"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        Me.pValor.DefaultCellStyle = DataGridViewCellStyle6
        Me.pValor.HeaderText = "Valor"
        Me.pValor.Name = "pValor"
        Me.pValor.ReadOnly = True
        Me.pValor.Width = 120
        '
        'fConsultaOperacoes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1130, 625)
        Me.Controls.Add(Me.pnlBorda)
        Me.Controls.Add(Me.pnlMenuL)
        Me.Controls.Add(Me.pnlTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fConsultaOperacoes"
        Me.Text = "Consulta Operações"
        Me.pnlTitulo.ResumeLayout(False)
        Me.pnlBorda.ResumeLayout(False)
        Me.pnlBody.ResumeLayout(False)
        Me.tabAbas.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.grdOperacoes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMax.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.grdProdMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPgtos.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.grdGrupos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.grdProdutos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.grdVendedores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.grdProdMes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.grdRelItens, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCliente.ResumeLayout(False)
        Me.pnlCliente.PerformLayout()
        Me.pnlMenuL.ResumeLayout(False)
        CType(Me.grdPgtos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
