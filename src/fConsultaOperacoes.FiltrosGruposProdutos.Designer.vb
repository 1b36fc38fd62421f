Partial Class fConsultaOperacoes
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnCancelar.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.White
        Me.btnCancelar.IconChar = FontAwesome.Sharp.IconChar.PowerOff
        Me.btnCancelar.IconColor = System.Drawing.Color.White
        Me.btnCancelar.IconSize = 24
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.Location = New System.Drawing.Point(185, 10)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.PN_BorderRadius = 4
        Me.btnCancelar.PN_BorderSize = 1
        Me.btnCancelar.PN_Checked = False
        Me.btnCancelar.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnCancelar.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnCancelar.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnCancelar.PN_IsCheck = False
        Me.btnCancelar.PN_Style = "Danger"
        Me.btnCancelar.Rotation = 0R
        Me.btnCancelar.Size = New System.Drawing.Size(132, 38)
        Me.btnCancelar.TabIndex = 4657
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'lblQtdOp
        '
        Me.lblQtdOp.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdOp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtdOp.ForeColor = System.Drawing.Color.DimGray
        Me.lblQtdOp.Location = New System.Drawing.Point(493, 5)
        Me.lblQtdOp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblQtdOp.Name = "lblQtdOp"
        Me.lblQtdOp.Size = New System.Drawing.Size(355, 32)
        Me.lblQtdOp.TabIndex = 4614
        Me.lblQtdOp.Text = ".."
        Me.lblQtdOp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.lblGrupoInternoFt)
        Me.TabPage2.Controls.Add(Me.btnFindProduto)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.lblProduto)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.txtCodProduto)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.txtCodCliente)
        Me.TabPage2.Controls.Add(Me.btnFindVend)
        Me.TabPage2.Controls.Add(Me.txtCPFCliente)
        Me.TabPage2.Controls.Add(Me.lblVendedor)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.btnFindCliente)
        Me.TabPage2.Controls.Add(Me.txtVendedor)
        Me.TabPage2.Controls.Add(Me.lblCliente)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Location = New System.Drawing.Point(0, -4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(938, 429)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "TabPage2"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.DarkGray
        Me.Label19.Location = New System.Drawing.Point(268, 231)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 15)
        Me.Label19.TabIndex = 4603
        Me.Label19.Text = "Grupo Interno"
        Me.Label19.Visible = False
        '
        'lblGrupoInternoFt
        '
        Me.lblGrupoInternoFt.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lblGrupoInternoFt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGrupoInternoFt.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.lblGrupoInternoFt.ForeColor = System.Drawing.Color.Black
        Me.lblGrupoInternoFt.Location = New System.Drawing.Point(267, 246)
        Me.lblGrupoInternoFt.Name = "lblGrupoInternoFt"
        Me.lblGrupoInternoFt.Size = New System.Drawing.Size(199, 24)
        Me.lblGrupoInternoFt.TabIndex = 4604
        Me.lblGrupoInternoFt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGrupoInternoFt.Visible = False
        '
        'btnFindProduto
        '
        Me.btnFindProduto.BackColor = System.Drawing.Color.Transparent
        Me.btnFindProduto.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnFindProduto.FlatAppearance.BorderSize = 0
        Me.btnFindProduto.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFindProduto.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFindProduto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFindProduto.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnFindProduto.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFindProduto.ForeColor = System.Drawing.SystemColors.Control
        Me.btnFindProduto.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindProduto.IconColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.btnFindProduto.IconSize = 24
        Me.btnFindProduto.Location = New System.Drawing.Point(715, 99)
        Me.btnFindProduto.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFindProduto.Name = "btnFindProduto"
        Me.btnFindProduto.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnFindProduto.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnFindProduto.PN_BorderRadius = 0
        Me.btnFindProduto.PN_BorderSize = 0
        Me.btnFindProduto.PN_Checked = False
        Me.btnFindProduto.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnFindProduto.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnFindProduto.PN_IconColorHover = System.Drawing.Color.DarkOrange
        Me.btnFindProduto.PN_IsCheck = False
        Me.btnFindProduto.PN_Style = Nothing
        Me.btnFindProduto.Rotation = 0R
        Me.btnFindProduto.Size = New System.Drawing.Size(30, 30)
        Me.btnFindProduto.TabIndex = 336
        Me.btnFindProduto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFindProduto.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DarkGray
        Me.Label13.Location = New System.Drawing.Point(254, 149)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 15)
        Me.Label13.TabIndex = 4599
        Me.Label13.Text = "Cliente"
        '
        'lblProduto
        '
        Me.lblProduto.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lblProduto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProduto.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.lblProduto.ForeColor = System.Drawing.Color.Black
        Me.lblProduto.Location = New System.Drawing.Point(461, 105)
        Me.lblProduto.Name = "lblProduto"
        Me.lblProduto.Size = New System.Drawing.Size(251, 24)
        Me.lblProduto.TabIndex = 335
        Me.lblProduto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkGray
        Me.Label2.Location = New System.Drawing.Point(396, 88)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 15)
        Me.Label2.TabIndex = 334
        Me.Label2.Text = "Produto"
        '
        'txtCodProduto
        '
        Me.txtCodProduto.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCodProduto.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodProduto.Location = New System.Drawing.Point(399, 105)
        Me.txtCodProduto.Margin = New System.Windows.Forms.Padding(6)
        Me.txtCodProduto.MaxLength = 32767
        Me.txtCodProduto.MultiLineScroll = False
        Me.txtCodProduto.Name = "txtCodProduto"
        Me.txtCodProduto.Password = False
        Me.txtCodProduto.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtCodProduto.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtCodProduto.PNFormato = PN_Text.TextFormato.PInteiro
        Me.txtCodProduto.ReadOnly2 = False
        Me.txtCodProduto.Size = New System.Drawing.Size(59, 24)
        Me.txtCodProduto.TabIndex = 333
        Me.txtCodProduto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkGray
        Me.Label15.Location = New System.Drawing.Point(32, 149)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(46, 15)
        Me.Label15.TabIndex = 4594
        Me.Label15.Text = "Código"
        '
        'txtCodCliente
        '
        Me.txtCodCliente.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCodCliente.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodCliente.Location = New System.Drawing.Point(35, 166)
        Me.txtCodCliente.Margin = New System.Windows.Forms.Padding(6)
        Me.txtCodCliente.MaxLength = 32767
        Me.txtCodCliente.MultiLineScroll = False
        Me.txtCodCliente.Name = "txtCodCliente"
        Me.txtCodCliente.Password = False
        Me.txtCodCliente.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtCodCliente.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtCodCliente.PNFormato = PN_Text.TextFormato.PInteiro
        Me.txtCodCliente.ReadOnly2 = False
        Me.txtCodCliente.Size = New System.Drawing.Size(66, 24)
        Me.txtCodCliente.TabIndex = 4593
        Me.txtCodCliente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnFindVend
        '
        Me.btnFindVend.BackColor = System.Drawing.Color.Transparent
        Me.btnFindVend.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnFindVend.FlatAppearance.BorderSize = 0
        Me.btnFindVend.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFindVend.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFindVend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFindVend.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnFindVend.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFindVend.ForeColor = System.Drawing.SystemColors.Control
        Me.btnFindVend.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindVend.IconColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.btnFindVend.IconSize = 24
        Me.btnFindVend.Location = New System.Drawing.Point(351, 99)
        Me.btnFindVend.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFindVend.Name = "btnFindVend"
        Me.btnFindVend.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnFindVend.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnFindVend.PN_BorderRadius = 0
        Me.btnFindVend.PN_BorderSize = 0
        Me.btnFindVend.PN_Checked = False
        Me.btnFindVend.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnFindVend.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnFindVend.PN_IconColorHover = System.Drawing.Color.DarkOrange
        Me.btnFindVend.PN_IsCheck = False
        Me.btnFindVend.PN_Style = Nothing
        Me.btnFindVend.Rotation = 0R
        Me.btnFindVend.Size = New System.Drawing.Size(30, 30)
        Me.btnFindVend.TabIndex = 332
        Me.btnFindVend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFindVend.UseVisualStyleBackColor = False
        '
        'txtCPFCliente
        '
        Me.txtCPFCliente.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCPFCliente.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCPFCliente.Location = New System.Drawing.Point(107, 166)
        Me.txtCPFCliente.Margin = New System.Windows.Forms.Padding(6)
        Me.txtCPFCliente.MaxLength = 32767
        Me.txtCPFCliente.MultiLineScroll = False
        Me.txtCPFCliente.Name = "txtCPFCliente"
        Me.txtCPFCliente.Password = False
        Me.txtCPFCliente.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtCPFCliente.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtCPFCliente.PNFormato = PN_Text.TextFormato.PString
        Me.txtCPFCliente.ReadOnly2 = False
        Me.txtCPFCliente.Size = New System.Drawing.Size(140, 24)
        Me.txtCPFCliente.TabIndex = 4597
        Me.txtCPFCliente.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'lblVendedor
        '
        Me.lblVendedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lblVendedor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVendedor.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.lblVendedor.ForeColor = System.Drawing.Color.Black
        Me.lblVendedor.Location = New System.Drawing.Point(97, 105)
        Me.lblVendedor.Name = "lblVendedor"
        Me.lblVendedor.Size = New System.Drawing.Size(251, 24)
        Me.lblVendedor.TabIndex = 331
        Me.lblVendedor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkGray
        Me.Label17.Location = New System.Drawing.Point(104, 149)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 15)
        Me.Label17.TabIndex = 4598
        Me.Label17.Text = "CPF / CNPJ"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.DarkGray
        Me.Label12.Location = New System.Drawing.Point(32, 88)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 15)
        Me.Label12.TabIndex = 330
        Me.Label12.Text = "Vendedor"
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
        Me.btnFindCliente.IconColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.btnFindCliente.IconSize = 24
        Me.btnFindCliente.Location = New System.Drawing.Point(572, 159)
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
        Me.btnFindCliente.TabIndex = 4595
        Me.btnFindCliente.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFindCliente.UseVisualStyleBackColor = False
        '
        'txtVendedor
        '
        Me.txtVendedor.BackColor = System.Drawing.Color.Gainsboro
        Me.txtVendedor.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVendedor.Location = New System.Drawing.Point(35, 105)
        Me.txtVendedor.Margin = New System.Windows.Forms.Padding(6)
        Me.txtVendedor.MaxLength = 32767
        Me.txtVendedor.MultiLineScroll = False
        Me.txtVendedor.Name = "txtVendedor"
        Me.txtVendedor.Password = False
        Me.txtVendedor.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtVendedor.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtVendedor.PNFormato = PN_Text.TextFormato.PInteiro
        Me.txtVendedor.ReadOnly2 = False
        Me.txtVendedor.Size = New System.Drawing.Size(59, 24)
        Me.txtVendedor.TabIndex = 329
        Me.txtVendedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCliente
        '
        Me.lblCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lblCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCliente.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.ForeColor = System.Drawing.Color.Black
        Me.lblCliente.Location = New System.Drawing.Point(256, 166)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(313, 24)
        Me.lblCliente.TabIndex = 4596
        Me.lblCliente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 20.0!)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(28, 8)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Label6.Size = New System.Drawing.Size(223, 41)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Filtros Avançados"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage3.Controls.Add(Me.lblTotCustoGrupo)
        Me.TabPage3.Controls.Add(Me.btnProdutosGp)
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.grdGrupos)
        Me.TabPage3.Location = New System.Drawing.Point(0, -4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(938, 429)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        '
        'lblTotCustoGrupo
        '
        Me.lblTotCustoGrupo.BackColor = System.Drawing.Color.Transparent
        Me.lblTotCustoGrupo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotCustoGrupo.ForeColor = System.Drawing.Color.DimGray
        Me.lblTotCustoGrupo.Location = New System.Drawing.Point(492, 404)
        Me.lblTotCustoGrupo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotCustoGrupo.Name = "lblTotCustoGrupo"
        Me.lblTotCustoGrupo.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblTotCustoGrupo.Size = New System.Drawing.Size(245, 21)
        Me.lblTotCustoGrupo.TabIndex = 4660
        Me.lblTotCustoGrupo.Text = "0,00"
        Me.lblTotCustoGrupo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnProdutosGp
        '
        Me.btnProdutosGp.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnProdutosGp.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnProdutosGp.FlatAppearance.BorderSize = 0
        Me.btnProdutosGp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnProdutosGp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnProdutosGp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProdutosGp.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnProdutosGp.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProdutosGp.ForeColor = System.Drawing.Color.White
        Me.btnProdutosGp.IconChar = FontAwesome.Sharp.IconChar.Gift
        Me.btnProdutosGp.IconColor = System.Drawing.Color.White
        Me.btnProdutosGp.IconSize = 24
        Me.btnProdutosGp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnProdutosGp.Location = New System.Drawing.Point(788, 78)
        Me.btnProdutosGp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnProdutosGp.Name = "btnProdutosGp"
        Me.btnProdutosGp.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnProdutosGp.PN_BorderRadius = 4
        Me.btnProdutosGp.PN_BorderSize = 1
        Me.btnProdutosGp.PN_Checked = False
        Me.btnProdutosGp.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnProdutosGp.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnProdutosGp.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnProdutosGp.PN_IsCheck = False
        Me.btnProdutosGp.PN_Style = Nothing
        Me.btnProdutosGp.Rotation = 0R
        Me.btnProdutosGp.Size = New System.Drawing.Size(132, 38)
        Me.btnProdutosGp.TabIndex = 4641
        Me.btnProdutosGp.Text = "Produtos"
        Me.btnProdutosGp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProdutosGp.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblQtdGrupos)
        Me.Panel1.Controls.Add(Me.lblValorTotalG)
        Me.Panel1.Location = New System.Drawing.Point(353, 375)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(396, 32)
        Me.Panel1.TabIndex = 4632
        '
        'lblQtdGrupos
        '
        Me.lblQtdGrupos.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdGrupos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblQtdGrupos.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtdGrupos.ForeColor = System.Drawing.Color.DimGray
        Me.lblQtdGrupos.Location = New System.Drawing.Point(0, 0)
        Me.lblQtdGrupos.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblQtdGrupos.Name = "lblQtdGrupos"
        Me.lblQtdGrupos.Size = New System.Drawing.Size(355, 32)
        Me.lblQtdGrupos.TabIndex = 4631
        Me.lblQtdGrupos.Text = ".."
        Me.lblQtdGrupos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblValorTotalG
        '
        Me.lblValorTotalG.AutoSize = True
        Me.lblValorTotalG.BackColor = System.Drawing.Color.Transparent
        Me.lblValorTotalG.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblValorTotalG.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorTotalG.ForeColor = System.Drawing.Color.Black
        Me.lblValorTotalG.Location = New System.Drawing.Point(355, 0)
        Me.lblValorTotalG.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblValorTotalG.Name = "lblValorTotalG"
        Me.lblValorTotalG.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblValorTotalG.Size = New System.Drawing.Size(41, 26)
        Me.lblValorTotalG.TabIndex = 4630
        Me.lblValorTotalG.Text = "0,00"
        Me.lblValorTotalG.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(21, 27)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Label1.Size = New System.Drawing.Size(188, 34)
        Me.Label1.TabIndex = 4629
        Me.Label1.Text = "Grupo de Produtos"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'grdGrupos
        '
        Me.grdGrupos.AllowUserToAddRows = False
        Me.grdGrupos.AllowUserToOrderColumns = True
        Me.grdGrupos.AllowUserToResizeRows = False
        Me.grdGrupos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdGrupos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdGrupos.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.grdGrupos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGrupos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.grdGrupos.ColumnHeadersHeight = 35
        Me.grdGrupos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdGrupos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.gCodigoGrupo, Me.gDescricaoGrupo, Me.gQtdVendas, Me.gValorTotal, Me.gTotCusto})
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdGrupos.DefaultCellStyle = DataGridViewCellStyle32
        Me.grdGrupos.EnableHeadersVisualStyles = False
        Me.grdGrupos.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.grdGrupos.Location = New System.Drawing.Point(26, 78)
        Me.grdGrupos.MultiSelect = False
        Me.grdGrupos.Name = "grdGrupos"
        Me.grdGrupos.ReadOnly = True
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGrupos.RowHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.grdGrupos.RowHeadersVisible = False
        Me.grdGrupos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle34.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle34.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.Color.Black
        Me.grdGrupos.RowsDefaultCellStyle = DataGridViewCellStyle34
        Me.grdGrupos.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGrupos.RowTemplate.Height = 28
        Me.grdGrupos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdGrupos.ShowEditingIcon = False
        Me.grdGrupos.Size = New System.Drawing.Size(750, 284)
        Me.grdGrupos.TabIndex = 4628
        '
        'gCodigoGrupo
        '
        Me.gCodigoGrupo.DataPropertyName = "CodigoGrupo"
        Me.gCodigoGrupo.HeaderText = "Código"
        Me.gCodigoGrupo.Name = "gCodigoGrupo"
        Me.gCodigoGrupo.ReadOnly = True
        Me.gCodigoGrupo.Width = 140
        '
        'gDescricaoGrupo
        '
        Me.gDescricaoGrupo.DataPropertyName = "DescricaoGrupo"
        Me.gDescricaoGrupo.HeaderText = "Descrição"
        Me.gDescricaoGrupo.Name = "gDescricaoGrupo"
        Me.gDescricaoGrupo.ReadOnly = True
        Me.gDescricaoGrupo.Width = 230
        '
        'gQtdVendas
        '
        Me.gQtdVendas.DataPropertyName = "QtdVendasG"
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.gQtdVendas.DefaultCellStyle = DataGridViewCellStyle35
        Me.gQtdVendas.HeaderText = "Quantidade"
        Me.gQtdVendas.Name = "gQtdVendas"
        Me.gQtdVendas.ReadOnly = True
        Me.gQtdVendas.Width = 80
        '
        'gValorTotal
        '
        Me.gValorTotal.DataPropertyName = "TotalVendasG"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.Format = "N2"
        Me.gValorTotal.DefaultCellStyle = DataGridViewCellStyle36
        Me.gValorTotal.HeaderText = "Valor Total"
        Me.gValorTotal.Name = "gValorTotal"
        Me.gValorTotal.ReadOnly = True
        Me.gValorTotal.Width = 140
        '
        'gTotCusto
        '
        Me.gTotCusto.DataPropertyName = "TotCusto"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle37.Format = "N2"
        Me.gTotCusto.DefaultCellStyle = DataGridViewCellStyle37
        Me.gTotCusto.HeaderText = "Custo"
        Me.gTotCusto.Name = "gTotCusto"
        Me.gTotCusto.ReadOnly = True
        Me.gTotCusto.Width = 140
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage4.Controls.Add(Me.btnImprimirProd)
        Me.TabPage4.Controls.Add(Me.btnMensal)
        Me.TabPage4.Controls.Add(Me.Panel2)
        Me.TabPage4.Controls.Add(Me.txtGrupoInterno)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.lblGrupoInterno)
        Me.TabPage4.Controls.Add(Me.btnFindGI)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.grdProdutos)
        Me.TabPage4.Location = New System.Drawing.Point(0, -4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(938, 429)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "TabPage4"
        '
        'btnImprimirProd
        '
        Me.btnImprimirProd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImprimirProd.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnImprimirProd.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnImprimirProd.FlatAppearance.BorderSize = 0
        Me.btnImprimirProd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnImprimirProd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnImprimirProd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImprimirProd.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnImprimirProd.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImprimirProd.ForeColor = System.Drawing.Color.White
        Me.btnImprimirProd.IconChar = FontAwesome.Sharp.IconChar.Print
        Me.btnImprimirProd.IconColor = System.Drawing.Color.White
        Me.btnImprimirProd.IconSize = 24
        Me.btnImprimirProd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnImprimirProd.Location = New System.Drawing.Point(788, 157)
        Me.btnImprimirProd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnImprimirProd.Name = "btnImprimirProd"
        Me.btnImprimirProd.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnImprimirProd.PN_BorderRadius = 4
        Me.btnImprimirProd.PN_BorderSize = 1
        Me.btnImprimirProd.PN_Checked = False
        Me.btnImprimirProd.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnImprimirProd.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnImprimirProd.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnImprimirProd.PN_IsCheck = False
        Me.btnImprimirProd.PN_Style = Nothing
        Me.btnImprimirProd.Rotation = 0R
        Me.btnImprimirProd.Size = New System.Drawing.Size(132, 38)
        Me.btnImprimirProd.TabIndex = 4644
        Me.btnImprimirProd.Text = "Imprimir"
        Me.btnImprimirProd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImprimirProd.UseVisualStyleBackColor = False
        '
        'btnMensal
        '
        Me.btnMensal.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnMensal.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnMensal.FlatAppearance.BorderSize = 0
        Me.btnMensal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.btnMensal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnMensal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMensal.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnMensal.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnMensal.ForeColor = System.Drawing.Color.White
        Me.btnMensal.IconChar = FontAwesome.Sharp.IconChar.Gift
        Me.btnMensal.IconColor = System.Drawing.Color.White
        Me.btnMensal.IconSize = 24
        Me.btnMensal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMensal.Location = New System.Drawing.Point(788, 78)
        Me.btnMensal.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMensal.Name = "btnMensal"
        Me.btnMensal.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnMensal.PN_BorderRadius = 4
        Me.btnMensal.PN_BorderSize = 1
        Me.btnMensal.PN_Checked = False
        Me.btnMensal.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnMensal.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnMensal.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnMensal.PN_IsCheck = False
        Me.btnMensal.PN_Style = Nothing
        Me.btnMensal.Rotation = 0R
        Me.btnMensal.Size = New System.Drawing.Size(132, 38)
        Me.btnMensal.TabIndex = 4643
        Me.btnMensal.Text = "Mensal"
        Me.btnMensal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMensal.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblQtdProdutos)
        Me.Panel2.Controls.Add(Me.lblValorTotalP)
        Me.Panel2.Location = New System.Drawing.Point(364, 390)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(396, 32)
        Me.Panel2.TabIndex = 4638
        '
        'lblQtdProdutos
        '
        Me.lblQtdProdutos.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdProdutos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblQtdProdutos.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtdProdutos.ForeColor = System.Drawing.Color.DimGray
        Me.lblQtdProdutos.Location = New System.Drawing.Point(0, 0)
        Me.lblQtdProdutos.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblQtdProdutos.Name = "lblQtdProdutos"
        Me.lblQtdProdutos.Size = New System.Drawing.Size(355, 32)
        Me.lblQtdProdutos.TabIndex = 4633
        Me.lblQtdProdutos.Text = ".."
        Me.lblQtdProdutos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblValorTotalP
        '
        Me.lblValorTotalP.AutoSize = True
        Me.lblValorTotalP.BackColor = System.Drawing.Color.Transparent
        Me.lblValorTotalP.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblValorTotalP.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorTotalP.ForeColor = System.Drawing.Color.Black
        Me.lblValorTotalP.Location = New System.Drawing.Point(355, 0)
        Me.lblValorTotalP.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblValorTotalP.Name = "lblValorTotalP"
        Me.lblValorTotalP.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblValorTotalP.Size = New System.Drawing.Size(41, 26)
        Me.lblValorTotalP.TabIndex = 4632
        Me.lblValorTotalP.Text = "0,00"
        Me.lblValorTotalP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGrupoInterno
        '
        Me.txtGrupoInterno.BackColor = System.Drawing.Color.Gainsboro
        Me.txtGrupoInterno.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrupoInterno.Location = New System.Drawing.Point(202, 37)
        Me.txtGrupoInterno.Margin = New System.Windows.Forms.Padding(6)
        Me.txtGrupoInterno.MaxLength = 32767
        Me.txtGrupoInterno.MultiLineScroll = False
        Me.txtGrupoInterno.Name = "txtGrupoInterno"
        Me.txtGrupoInterno.Password = False
        Me.txtGrupoInterno.PN_BackColorText = System.Drawing.SystemColors.Window
        Me.txtGrupoInterno.PN_BorderColorOn = System.Drawing.Color.MediumTurquoise
        Me.txtGrupoInterno.PNFormato = PN_Text.TextFormato.PString
        Me.txtGrupoInterno.ReadOnly2 = False
        Me.txtGrupoInterno.Size = New System.Drawing.Size(78, 24)
        Me.txtGrupoInterno.TabIndex = 4634
        Me.txtGrupoInterno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkGray
        Me.Label10.Location = New System.Drawing.Point(198, 19)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 15)
        Me.Label10.TabIndex = 4635
        Me.Label10.Text = "Grupo Interno"
        '
        'lblGrupoInterno
        '
        Me.lblGrupoInterno.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.lblGrupoInterno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGrupoInterno.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.lblGrupoInterno.ForeColor = System.Drawing.Color.Black
        Me.lblGrupoInterno.Location = New System.Drawing.Point(281, 37)
        Me.lblGrupoInterno.Name = "lblGrupoInterno"
        Me.lblGrupoInterno.Size = New System.Drawing.Size(256, 24)
        Me.lblGrupoInterno.TabIndex = 4636
        Me.lblGrupoInterno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindGI
        '
        Me.btnFindGI.BackColor = System.Drawing.Color.Transparent
        Me.btnFindGI.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnFindGI.FlatAppearance.BorderSize = 0
        Me.btnFindGI.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFindGI.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFindGI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFindGI.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnFindGI.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFindGI.ForeColor = System.Drawing.SystemColors.Control
        Me.btnFindGI.IconChar = FontAwesome.Sharp.IconChar.Search
        Me.btnFindGI.IconColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.btnFindGI.IconSize = 24
        Me.btnFindGI.Location = New System.Drawing.Point(540, 31)
        Me.btnFindGI.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFindGI.Name = "btnFindGI"
        Me.btnFindGI.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.btnFindGI.PN_BorderBackColor = System.Drawing.Color.Transparent
        Me.btnFindGI.PN_BorderRadius = 0
        Me.btnFindGI.PN_BorderSize = 0
        Me.btnFindGI.PN_Checked = False
        Me.btnFindGI.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnFindGI.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnFindGI.PN_IconColorHover = System.Drawing.Color.DarkOrange
        Me.btnFindGI.PN_IsCheck = False
        Me.btnFindGI.PN_Style = Nothing
        Me.btnFindGI.Rotation = 0R
        Me.btnFindGI.Size = New System.Drawing.Size(30, 30)
        Me.btnFindGI.TabIndex = 4637
        Me.btnFindGI.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFindGI.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(21, 27)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Label3.Size = New System.Drawing.Size(96, 34)
        Me.Label3.TabIndex = 4631
        Me.Label3.Text = "Produtos"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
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
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(184, Byte), Integer))
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdProdutos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle38
        Me.grdProdutos.ColumnHeadersHeight = 35
        Me.grdProdutos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdProdutos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.pCodigoProduto, Me.pDescricaoProduto, Me.pQtdProd, Me.pValorTotal, Me.pCustoTotal, Me.colbEstoque})
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle39.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdProdutos.DefaultCellStyle = DataGridViewCellStyle39
        Me.grdProdutos.EnableHeadersVisualStyles = False
        Me.grdProdutos.GridColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.grdProdutos.Location = New System.Drawing.Point(24, 78)
        Me.grdProdutos.MultiSelect = False
        Me.grdProdutos.Name = "grdProdutos"
        Me.grdProdutos.ReadOnly = True
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle40.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle40.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdProdutos.RowHeadersDefaultCellStyle = DataGridViewCellStyle40
        Me.grdProdutos.RowHeadersVisible = False
        Me.grdProdutos.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle41.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle41.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(248, Byte), Integer))
        DataGridViewCellStyle41.SelectionForeColor = System.Drawing.Color.Black
        Me.grdProdutos.RowsDefaultCellStyle = DataGridViewCellStyle41
        Me.grdProdutos.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdProdutos.RowTemplate.Height = 28
        Me.grdProdutos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdProdutos.ShowEditingIcon = False
        Me.grdProdutos.Size = New System.Drawing.Size(751, 304)
        Me.grdProdutos.TabIndex = 4630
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
        Me.pDescricaoProduto.Width = 200
        '
        'pQtdProd
        '
        Me.pQtdProd.DataPropertyName = "QtdVendasP"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.pQtdProd.DefaultCellStyle = DataGridViewCellStyle42
        Me.pQtdProd.HeaderText = "Quantidade"
        Me.pQtdProd.Name = "pQtdProd"
        Me.pQtdProd.ReadOnly = True
        Me.pQtdProd.Width = 80
        '
        'pValorTotal
        '
        Me.pValorTotal.DataPropertyName = "TotalVendasP"
    End Sub

End Class
