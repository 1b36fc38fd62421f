<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fBodyVendas
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnMeuDia = New FontAwesome.Sharp.IconButton()
        Me.grdVendDiario = New System.Windows.Forms.DataGridView()
        Me.colmId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colmVendedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colmMetaDiaria = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colmVendaDiaria = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colmTicket = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colmItemAdicional = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colmValorAdicional = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblQtdReceberVencidas = New System.Windows.Forms.Label()
        Me.LblTRVencidas = New System.Windows.Forms.Label()
        Me.lblValorReceberVencidas = New System.Windows.Forms.Label()
        Me.pnlCRec = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblQtdCondicional = New System.Windows.Forms.Label()
        Me.lblValorCondicional = New System.Windows.Forms.Label()
        Me.pnlCond = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnVender = New Lorletia.PN_BtnFA()
        Me.btnAtualizar = New Lorletia.PN_BtnFA()
        CType(Me.grdVendDiario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnMeuDia
        '
        Me.btnMeuDia.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnMeuDia.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnMeuDia.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.btnMeuDia.FlatAppearance.BorderSize = 0
        Me.btnMeuDia.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnMeuDia.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnMeuDia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMeuDia.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnMeuDia.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMeuDia.ForeColor = System.Drawing.Color.Gray
        Me.btnMeuDia.IconChar = CType(61555, FontAwesome.Sharp.IconChar)
        Me.btnMeuDia.IconColor = System.Drawing.Color.Gray
        Me.btnMeuDia.IconSize = 28
        Me.btnMeuDia.Location = New System.Drawing.Point(0, 0)
        Me.btnMeuDia.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMeuDia.Name = "btnMeuDia"
        Me.btnMeuDia.Padding = New System.Windows.Forms.Padding(0, 0, 105, 0)
        Me.btnMeuDia.Rotation = 0R
        Me.btnMeuDia.Size = New System.Drawing.Size(1183, 40)
        Me.btnMeuDia.TabIndex = 4578
        Me.btnMeuDia.Text = "Meu dia - Vendas"
        Me.btnMeuDia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMeuDia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMeuDia.UseVisualStyleBackColor = False
        '
        'grdVendDiario
        '
        Me.grdVendDiario.AllowUserToAddRows = False
        Me.grdVendDiario.AllowUserToDeleteRows = False
        Me.grdVendDiario.AllowUserToResizeColumns = False
        Me.grdVendDiario.AllowUserToResizeRows = False
        Me.grdVendDiario.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.grdVendDiario.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdVendDiario.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.grdVendDiario.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.749999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(190, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdVendDiario.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdVendDiario.ColumnHeadersHeight = 35
        Me.grdVendDiario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdVendDiario.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colmId, Me.colmVendedor, Me.colmMetaDiaria, Me.colmVendaDiaria, Me.colmTicket, Me.colmItemAdicional, Me.colmValorAdicional})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Gray
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Gray
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdVendDiario.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdVendDiario.EnableHeadersVisualStyles = False
        Me.grdVendDiario.GridColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.grdVendDiario.Location = New System.Drawing.Point(35, 111)
        Me.grdVendDiario.MultiSelect = False
        Me.grdVendDiario.Name = "grdVendDiario"
        Me.grdVendDiario.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdVendDiario.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdVendDiario.RowHeadersVisible = False
        Me.grdVendDiario.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Gray
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Gray
        Me.grdVendDiario.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdVendDiario.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVendDiario.RowTemplate.Height = 28
        Me.grdVendDiario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdVendDiario.ShowEditingIcon = False
        Me.grdVendDiario.Size = New System.Drawing.Size(683, 273)
        Me.grdVendDiario.TabIndex = 4714
        Me.grdVendDiario.Visible = False
        '
        'colmId
        '
        Me.colmId.DataPropertyName = "IdVendedor"
        Me.colmId.HeaderText = "Id"
        Me.colmId.Name = "colmId"
        Me.colmId.ReadOnly = True
        Me.colmId.Visible = False
        '
        'colmVendedor
        '
        Me.colmVendedor.DataPropertyName = "NomeVendedor"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colmVendedor.DefaultCellStyle = DataGridViewCellStyle7
        Me.colmVendedor.HeaderText = "Vendedor"
        Me.colmVendedor.Name = "colmVendedor"
        Me.colmVendedor.ReadOnly = True
        Me.colmVendedor.Width = 180
        '
        'colmMetaDiaria
        '
        Me.colmMetaDiaria.DataPropertyName = "MetaDiaria"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        Me.colmMetaDiaria.DefaultCellStyle = DataGridViewCellStyle8
        Me.colmMetaDiaria.HeaderText = "Meta Diária"
        Me.colmMetaDiaria.Name = "colmMetaDiaria"
        Me.colmMetaDiaria.ReadOnly = True
        '
        'colmVendaDiaria
        '
        Me.colmVendaDiaria.DataPropertyName = "TotalVendas"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        Me.colmVendaDiaria.DefaultCellStyle = DataGridViewCellStyle9
        Me.colmVendaDiaria.HeaderText = "Vendas "
        Me.colmVendaDiaria.Name = "colmVendaDiaria"
        Me.colmVendaDiaria.ReadOnly = True
        '
        'colmTicket
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        Me.colmTicket.DefaultCellStyle = DataGridViewCellStyle10
        Me.colmTicket.HeaderText = "Ticket Médio"
        Me.colmTicket.Name = "colmTicket"
        Me.colmTicket.ReadOnly = True
        '
        'colmItemAdicional
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "N2"
        Me.colmItemAdicional.DefaultCellStyle = DataGridViewCellStyle1
        Me.colmItemAdicional.HeaderText = "Item Adicional"
        Me.colmItemAdicional.Name = "colmItemAdicional"
        Me.colmItemAdicional.ReadOnly = True
        '
        'colmValorAdicional
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N2"
        Me.colmValorAdicional.DefaultCellStyle = DataGridViewCellStyle2
        Me.colmValorAdicional.HeaderText = "Valor Adicional"
        Me.colmValorAdicional.Name = "colmValorAdicional"
        Me.colmValorAdicional.ReadOnly = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(35, 82)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Label9.Size = New System.Drawing.Size(147, 29)
        Me.Label9.TabIndex = 4715
        Me.Label9.Text = "Meta de Vendas"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label9.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblQtdReceberVencidas)
        Me.Panel1.Controls.Add(Me.LblTRVencidas)
        Me.Panel1.Controls.Add(Me.lblValorReceberVencidas)
        Me.Panel1.Controls.Add(Me.pnlCRec)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(40, 481)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.Panel1.Size = New System.Drawing.Size(238, 110)
        Me.Panel1.TabIndex = 4718
        Me.Panel1.Tag = ""
        Me.Panel1.Visible = False
        '
        'lblQtdReceberVencidas
        '
        Me.lblQtdReceberVencidas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblQtdReceberVencidas.Font = New System.Drawing.Font("Verdana", 24.0!)
        Me.lblQtdReceberVencidas.ForeColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.lblQtdReceberVencidas.Location = New System.Drawing.Point(105, 5)
        Me.lblQtdReceberVencidas.Name = "lblQtdReceberVencidas"
        Me.lblQtdReceberVencidas.Size = New System.Drawing.Size(128, 64)
        Me.lblQtdReceberVencidas.TabIndex = 292
        Me.lblQtdReceberVencidas.Text = "0"
        Me.lblQtdReceberVencidas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTRVencidas
        '
        Me.LblTRVencidas.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblTRVencidas.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.LblTRVencidas.ForeColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.LblTRVencidas.Location = New System.Drawing.Point(6, 5)
        Me.LblTRVencidas.Name = "LblTRVencidas"
        Me.LblTRVencidas.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.LblTRVencidas.Size = New System.Drawing.Size(99, 64)
        Me.LblTRVencidas.TabIndex = 291
        Me.LblTRVencidas.Text = "Vencidas"
        Me.LblTRVencidas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblValorReceberVencidas
        '
        Me.lblValorReceberVencidas.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblValorReceberVencidas.Font = New System.Drawing.Font("Verdana", 11.75!)
        Me.lblValorReceberVencidas.ForeColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.lblValorReceberVencidas.Location = New System.Drawing.Point(6, 69)
        Me.lblValorReceberVencidas.Name = "lblValorReceberVencidas"
        Me.lblValorReceberVencidas.Size = New System.Drawing.Size(227, 36)
        Me.lblValorReceberVencidas.TabIndex = 294
        Me.lblValorReceberVencidas.Text = "0,00"
        Me.lblValorReceberVencidas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlCRec
        '
        Me.pnlCRec.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.pnlCRec.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCRec.ForeColor = System.Drawing.Color.Black
        Me.pnlCRec.Location = New System.Drawing.Point(0, 5)
        Me.pnlCRec.Name = "pnlCRec"
        Me.pnlCRec.Size = New System.Drawing.Size(6, 100)
        Me.pnlCRec.TabIndex = 286
        Me.pnlCRec.Tag = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 14.25!)
        Me.Label5.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label5.Location = New System.Drawing.Point(36, 456)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(157, 25)
        Me.Label5.TabIndex = 4717
        Me.Label5.Text = "Contas a Receber"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label5.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Silver
        Me.Label1.Location = New System.Drawing.Point(184, 591)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 17)
        Me.Label1.TabIndex = 4720
        Me.Label1.Text = "(deste usuário)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Silver
        Me.Label2.Location = New System.Drawing.Point(452, 591)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 4723
        Me.Label2.Text = "(deste usuário)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label2.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.lblQtdCondicional)
        Me.Panel2.Controls.Add(Me.lblValorCondicional)
        Me.Panel2.Controls.Add(Me.pnlCond)
        Me.Panel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.ForeColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(308, 481)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.Panel2.Size = New System.Drawing.Size(238, 110)
        Me.Panel2.TabIndex = 4722
        Me.Panel2.Tag = ""
        Me.Panel2.Visible = False
        '
        'lblQtdCondicional
        '
        Me.lblQtdCondicional.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblQtdCondicional.Font = New System.Drawing.Font("Verdana", 24.0!)
        Me.lblQtdCondicional.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.lblQtdCondicional.Location = New System.Drawing.Point(6, 5)
        Me.lblQtdCondicional.Name = "lblQtdCondicional"
        Me.lblQtdCondicional.Size = New System.Drawing.Size(227, 64)
        Me.lblQtdCondicional.TabIndex = 292
        Me.lblQtdCondicional.Text = "0"
        Me.lblQtdCondicional.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblValorCondicional
        '
        Me.lblValorCondicional.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblValorCondicional.Font = New System.Drawing.Font("Verdana", 11.75!)
        Me.lblValorCondicional.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.lblValorCondicional.Location = New System.Drawing.Point(6, 69)
        Me.lblValorCondicional.Name = "lblValorCondicional"
        Me.lblValorCondicional.Size = New System.Drawing.Size(227, 36)
        Me.lblValorCondicional.TabIndex = 294
        Me.lblValorCondicional.Text = "0,00"
        Me.lblValorCondicional.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlCond
        '
        Me.pnlCond.BackColor = System.Drawing.Color.DarkGoldenrod
        Me.pnlCond.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCond.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCond.ForeColor = System.Drawing.Color.Black
        Me.pnlCond.Location = New System.Drawing.Point(0, 5)
        Me.pnlCond.Name = "pnlCond"
        Me.pnlCond.Size = New System.Drawing.Size(6, 100)
        Me.pnlCond.TabIndex = 286
        Me.pnlCond.Tag = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 14.25!)
        Me.Label7.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.Label7.Location = New System.Drawing.Point(304, 456)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(142, 25)
        Me.Label7.TabIndex = 4721
        Me.Label7.Text = "Vendas Reserva"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label7.Visible = False
        '
        'btnVender
        '
        Me.btnVender.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.btnVender.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.btnVender.FlatAppearance.BorderSize = 0
        Me.btnVender.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.btnVender.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(137, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.btnVender.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVender.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnVender.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVender.ForeColor = System.Drawing.Color.White
        Me.btnVender.IconChar = CType(61562, FontAwesome.Sharp.IconChar)
        Me.btnVender.IconColor = System.Drawing.Color.White
        Me.btnVender.IconSize = 24
        Me.btnVender.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVender.Location = New System.Drawing.Point(787, 111)
        Me.btnVender.Margin = New System.Windows.Forms.Padding(0)
        Me.btnVender.Name = "btnVender"
        Me.btnVender.PN_BorderBackColor = System.Drawing.SystemColors.Control
        Me.btnVender.PN_BorderRadius = 4
        Me.btnVender.PN_BorderSize = 1
        Me.btnVender.PN_Checked = False
        Me.btnVender.PN_ColorChecked = System.Drawing.Color.Empty
        Me.btnVender.PN_ColorCheckedHover = System.Drawing.Color.Empty
        Me.btnVender.PN_IconColorHover = System.Drawing.Color.Empty
        Me.btnVender.PN_IsCheck = False
        Me.btnVender.Rotation = 0R
        Me.btnVender.Size = New System.Drawing.Size(132, 38)
        Me.btnVender.TabIndex = 4716
        Me.btnVender.Text = "Vender..."
        Me.btnVender.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnVender.UseVisualStyleBackColor = False
        Me.btnVender.Visible = False
        '
        'btnAtualizar
        '
        Me.btnAtualizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAtualizar.BackColor = System.Drawing.Color.Transparent
        Me.btnAtualizar.FlatAppearance.BorderSize = 0
        Me.btnAtualizar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnAtualizar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnAtualizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAtualizar.Flip = FontAwesome.Sharp.FlipOrientation.Normal
        Me.btnAtualizar.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAtualizar.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.btnAtualizar.IconChar = CType(61473, FontAwesome.Sharp.IconChar)
        Me.btnAtualizar.IconColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.btnAtualizar.IconSize = 35
        Me.btnAtualizar.Location = New System.Drawing.Point(1132, 46)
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
        Me.btnAtualizar.Rotation = 0R
        Me.btnAtualizar.Size = New System.Drawing.Size(42, 42)
        Me.btnAtualizar.TabIndex = 4575
        Me.btnAtualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAtualizar.UseVisualStyleBackColor = False
        '
        'fBodyVendas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1183, 656)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnVender)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.grdVendDiario)
        Me.Controls.Add(Me.btnMeuDia)
        Me.Controls.Add(Me.btnAtualizar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "fBodyVendas"
        Me.ShowInTaskbar = False
        CType(Me.grdVendDiario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnMeuDia As FontAwesome.Sharp.IconButton
    Friend WithEvents btnAtualizar As PN_BtnFA
    Friend WithEvents grdVendDiario As DataGridView
    Friend WithEvents Label9 As Label
    Friend WithEvents btnVender As PN_BtnFA
    Friend WithEvents colmId As DataGridViewTextBoxColumn
    Friend WithEvents colmVendedor As DataGridViewTextBoxColumn
    Friend WithEvents colmMetaDiaria As DataGridViewTextBoxColumn
    Friend WithEvents colmVendaDiaria As DataGridViewTextBoxColumn
    Friend WithEvents colmTicket As DataGridViewTextBoxColumn
    Friend WithEvents colmItemAdicional As DataGridViewTextBoxColumn
    Friend WithEvents colmValorAdicional As DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblQtdReceberVencidas As Label
    Friend WithEvents LblTRVencidas As Label
    Friend WithEvents lblValorReceberVencidas As Label
    Friend WithEvents pnlCRec As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblQtdCondicional As Label
    Friend WithEvents lblValorCondicional As Label
    Friend WithEvents pnlCond As Panel
    Friend WithEvents Label7 As Label
End Class
