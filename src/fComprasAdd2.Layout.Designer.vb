Partial Public Class fComprasAdd2
    Inherits System.Windows.Forms.Form

    ' Layout of the purchase entry. Page 1 "Início": XML, invoice and supplier; page 2 "Produtos":
    ' the lines; page 3 "Resumo": totals, installments, plan of accounts and save.
    Friend WithEvents TabPage2 As TabPage

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlBorda = New System.Windows.Forms.Panel()
        Me.pnlBody = New System.Windows.Forms.Panel()
        Me.tabAbas = New Lorletia.PN_Tab()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnFindXml = New Lorletia.PN_BtnFA()
        Me.btnBaixar = New Lorletia.PN_BtnFA()
        Me.lblXml = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblChaveXml = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNotaFiscal = New Lorletia.PN_Text()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.dtpEmissao = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpRecebimento = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboEntrada = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodigoFornec = New Lorletia.PN_Text()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCPF = New Lorletia.PN_Text()
        Me.btnFindFornec = New Lorletia.PN_BtnFA()
        Me.lblFornecedor = New System.Windows.Forms.Label()
        Me.lblUF = New System.Windows.Forms.Label()
        Me.LblNovo = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cboCusto = New System.Windows.Forms.ComboBox()
        Me.lblLoja = New System.Windows.Forms.Label()
        Me.chkMargem = New System.Windows.Forms.CheckBox()
        Me.chkCodigoBarras = New System.Windows.Forms.CheckBox()
        Me.chkNCM = New System.Windows.Forms.CheckBox()
        Me.btnDesfazer = New Lorletia.PN_BtnFA()
        Me.btnMProdutos = New Lorletia.PN_BtnFA()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblCarregando = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grdProdutos = New System.Windows.Forms.DataGridView()
        Me.colbItem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProdutoValido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbCodigoProduto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbCodigoFornecedor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbCodigoBarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colxCodigoBarras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbDescricaoXML = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbDescricaoProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbQuantidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbQtdEmb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbQtdTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colConferido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbUnidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbValorUnitario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbDescontos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbSubtotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbEstoque = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colfCustoXML = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colfCustoFinal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colfCustoMedio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colbCustoMedio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colfMargem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colfSugestao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colfValorAtual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colfPrecoGravar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltNCMProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltNCM_XML = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltCFOP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltCST_ICMSCad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltCST_ICMSXml = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltDescICMS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltCST_PISProd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltCST_PISXML = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltDescPIS_Cofins = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colxValorPIS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colxValorCofins = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltPercIPI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltValorIPI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltBaseICMSNormal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltPercICMSNormal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltValorICMSNormal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltBaseICMSST = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltPercICMSST = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltValorICMSST = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colteDespesaST = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coltDifICMS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colteFCPST = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colxFrete = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coleFrete = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colxDespesaXML = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.coleDespesa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEspaco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnViewBasico = New Lorletia.PN_BtnFA()
        Me.btnViewPrecoVenda = New Lorletia.PN_BtnFA()
        Me.PN_BtnFA3 = New Lorletia.PN_BtnFA()
        Me.btnViewCompleto = New Lorletia.PN_BtnFA()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnFindProd = New Lorletia.PN_BtnFA()
        Me.btnProdutoAdd = New Lorletia.PN_BtnFA()
        Me.btnExcluirItem = New Lorletia.PN_BtnFA()
        Me.chkDifEstatual = New System.Windows.Forms.CheckBox()
        Me.chkExtras = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtFrete = New Lorletia.PN_Text()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDespesas = New Lorletia.PN_Text()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtDespesasST = New Lorletia.PN_Text()
        Me.btnCalcSTPF = New Lorletia.PN_BtnFA()
        Me.btnMFinalizar = New Lorletia.PN_BtnFA()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cboFormaPgto = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtParcelas = New Lorletia.PN_Text()
        Me.btnGerar = New Lorletia.PN_BtnFA()
        Me.grdVencimentos = New System.Windows.Forms.DataGridView()
        Me.colrBoleto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colrVencimento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colrValor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtPlanoContas = New Lorletia.PN_Text()
        Me.btnFindPC = New Lorletia.PN_BtnFA()
        Me.lblPlanoContas = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtCentroCusto = New Lorletia.PN_Text()
        Me.btnFindCC = New Lorletia.PN_BtnFA()
        Me.lblCentroCusto = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblTotalProdutos = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblBaseICMS = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblTotICMS = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblBaseST = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblTotST = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblTotIPI = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblFrete = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblDespesas = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lblDescontos = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblPIS = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblCofins = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTotalFinal = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTotalPagar = New System.Windows.Forms.Label()
        Me.btnGravar = New Lorletia.PN_BtnFA()
        Me.pnlMenuL = New System.Windows.Forms.Panel()
        Me.btnTitMenuL = New FontAwesome.Sharp.IconButton()
        Me.btnAInicio = New Lorletia.PN_BtnFA()
        Me.btnAProdutos = New Lorletia.PN_BtnFA()
        Me.btnAResumo = New Lorletia.PN_BtnFA()
        Me.btnMFechar = New Lorletia.PN_BtnFA()
        Me.btnTitMenuH = New FontAwesome.Sharp.IconButton()
        Me.btnProdutos = New FontAwesome.Sharp.IconButton()
        Me.btnAConsCompras = New FontAwesome.Sharp.IconButton()
        Me.btnLPagar = New FontAwesome.Sharp.IconButton()
        Me.btnMeuXML = New FontAwesome.Sharp.IconButton()
        Me.pnlTitulo = New System.Windows.Forms.Panel()
        Me.picIcon = New FontAwesome.Sharp.IconButton()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.btnMenuH = New Lorletia.PN_BtnFA()
        Me.btnFlutuar = New Lorletia.PN_BtnFA()
        Me.btnMin = New Lorletia.PN_BtnFA()
        Me.btnMax = New Lorletia.PN_BtnFA()
        Me.btnFechar = New Lorletia.PN_BtnFA()
        Me.pnlBorda.SuspendLayout()
        Me.pnlBody.SuspendLayout()
        Me.tabAbas.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.grdProdutos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.grdVencimentos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlMenuL.SuspendLayout()
        Me.pnlTitulo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBorda
        '
        Me.pnlBorda.Controls.Add(Me.pnlBody)
        Me.pnlBorda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBorda.Name = "pnlBorda"
        Me.pnlBorda.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlBorda.TabIndex = 0
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.tabAbas)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.TabIndex = 0
        '
        'tabAbas
        '
        Me.tabAbas.Controls.Add(Me.TabPage1)
        Me.tabAbas.Controls.Add(Me.TabPage2)
        Me.tabAbas.Controls.Add(Me.TabPage3)
        Me.tabAbas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabAbas.Name = "tabAbas"
        Me.tabAbas.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.btnFindXml)
        Me.TabPage1.Controls.Add(Me.btnBaixar)
        Me.TabPage1.Controls.Add(Me.lblXml)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.lblChaveXml)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtNotaFiscal)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.dtpEmissao)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.dtpRecebimento)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.cboEntrada)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtCodigoFornec)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtCPF)
        Me.TabPage1.Controls.Add(Me.btnFindFornec)
        Me.TabPage1.Controls.Add(Me.lblFornecedor)
        Me.TabPage1.Controls.Add(Me.lblUF)
        Me.TabPage1.Controls.Add(Me.LblNovo)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.cboCusto)
        Me.TabPage1.Controls.Add(Me.lblLoja)
        Me.TabPage1.Controls.Add(Me.chkMargem)
        Me.TabPage1.Controls.Add(Me.chkCodigoBarras)
        Me.TabPage1.Controls.Add(Me.chkNCM)
        Me.TabPage1.Controls.Add(Me.btnDesfazer)
        Me.TabPage1.Controls.Add(Me.btnMProdutos)
        Me.TabPage1.Controls.Add(Me.lblStatus)
        Me.TabPage1.Controls.Add(Me.lblCarregando)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Início"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 13.0!)
        Me.Label1.Location = New System.Drawing.Point(20, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Entrada de Mercadorias (NF-e)"
        '
        'btnFindXml
        '
        Me.btnFindXml.Location = New System.Drawing.Point(20, 52)
        Me.btnFindXml.Name = "btnFindXml"
        Me.btnFindXml.Size = New System.Drawing.Size(140, 30)
        Me.btnFindXml.TabIndex = 1
        Me.btnFindXml.Text = "Importar XML"
        '
        'btnBaixar
        '
        Me.btnBaixar.Location = New System.Drawing.Point(170, 52)
        Me.btnBaixar.Name = "btnBaixar"
        Me.btnBaixar.Size = New System.Drawing.Size(120, 30)
        Me.btnBaixar.TabIndex = 2
        Me.btnBaixar.Text = "Baixar XML"
        Me.btnBaixar.Visible = False
        '
        'lblXml
        '
        Me.lblXml.Location = New System.Drawing.Point(170, 58)
        Me.lblXml.Name = "lblXml"
        Me.lblXml.Size = New System.Drawing.Size(760, 20)
        Me.lblXml.TabIndex = 3
        Me.lblXml.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(20, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Chave de acesso"
        '
        'lblChaveXml
        '
        Me.lblChaveXml.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblChaveXml.Location = New System.Drawing.Point(20, 112)
        Me.lblChaveXml.Name = "lblChaveXml"
        Me.lblChaveXml.Size = New System.Drawing.Size(460, 20)
        Me.lblChaveXml.TabIndex = 5
        Me.lblChaveXml.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Nota Fiscal"
        '
        'txtNotaFiscal
        '
        Me.txtNotaFiscal.Location = New System.Drawing.Point(20, 164)
        Me.txtNotaFiscal.Name = "txtNotaFiscal"
        Me.txtNotaFiscal.Size = New System.Drawing.Size(120, 27)
        Me.txtNotaFiscal.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(160, 146)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Emissão"
        '
        'dtpEmissao
        '
        Me.dtpEmissao.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEmissao.Location = New System.Drawing.Point(160, 164)
        Me.dtpEmissao.Name = "dtpEmissao"
        Me.dtpEmissao.Size = New System.Drawing.Size(130, 27)
        Me.dtpEmissao.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(310, 146)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Recebimento"
        '
        'dtpRecebimento
        '
        Me.dtpRecebimento.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpRecebimento.Location = New System.Drawing.Point(310, 164)
        Me.dtpRecebimento.Name = "dtpRecebimento"
        Me.dtpRecebimento.Size = New System.Drawing.Size(130, 27)
        Me.dtpRecebimento.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(460, 146)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Tipo de Entrada"
        '
        'cboEntrada
        '
        Me.cboEntrada.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEntrada.Location = New System.Drawing.Point(460, 164)
        Me.cboEntrada.Name = "cboEntrada"
        Me.cboEntrada.Size = New System.Drawing.Size(180, 27)
        Me.cboEntrada.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 206)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Fornecedor"
        '
        'txtCodigoFornec
        '
        Me.txtCodigoFornec.Location = New System.Drawing.Point(20, 224)
        Me.txtCodigoFornec.Name = "txtCodigoFornec"
        Me.txtCodigoFornec.Size = New System.Drawing.Size(90, 27)
        Me.txtCodigoFornec.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(120, 206)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "CPF / CNPJ"
        '
        'txtCPF
        '
        Me.txtCPF.Location = New System.Drawing.Point(120, 224)
        Me.txtCPF.Name = "txtCPF"
        Me.txtCPF.Size = New System.Drawing.Size(170, 27)
        Me.txtCPF.TabIndex = 17
        '
        'btnFindFornec
        '
        Me.btnFindFornec.Location = New System.Drawing.Point(295, 224)
        Me.btnFindFornec.Name = "btnFindFornec"
        Me.btnFindFornec.Size = New System.Drawing.Size(34, 27)
        Me.btnFindFornec.TabIndex = 18
        Me.btnFindFornec.Text = "..."
        '
        'lblFornecedor
        '
        Me.lblFornecedor.Location = New System.Drawing.Point(340, 229)
        Me.lblFornecedor.Name = "lblFornecedor"
        Me.lblFornecedor.Size = New System.Drawing.Size(400, 20)
        Me.lblFornecedor.TabIndex = 19
        Me.lblFornecedor.Text = ""
        '
        'lblUF
        '
        Me.lblUF.Location = New System.Drawing.Point(745, 229)
        Me.lblUF.Name = "lblUF"
        Me.lblUF.Size = New System.Drawing.Size(40, 20)
        Me.lblUF.TabIndex = 20
        Me.lblUF.Text = ""
        '
        'LblNovo
        '
        Me.LblNovo.AutoSize = True
        Me.LblNovo.ForeColor = System.Drawing.Color.Red
        Me.LblNovo.Location = New System.Drawing.Point(790, 229)
        Me.LblNovo.Name = "LblNovo"
        Me.LblNovo.TabIndex = 21
        Me.LblNovo.Text = "Fornecedor novo (será cadastrado)"
        Me.LblNovo.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(20, 266)
        Me.Label31.Name = "Label31"
        Me.Label31.TabIndex = 22
        Me.Label31.Text = "Custo"
        '
        'cboCusto
        '
        Me.cboCusto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCusto.Location = New System.Drawing.Point(20, 284)
        Me.cboCusto.Name = "cboCusto"
        Me.cboCusto.Size = New System.Drawing.Size(150, 27)
        Me.cboCusto.TabIndex = 23
        '
        'lblLoja
        '
        Me.lblLoja.Location = New System.Drawing.Point(190, 289)
        Me.lblLoja.Name = "lblLoja"
        Me.lblLoja.Size = New System.Drawing.Size(200, 20)
        Me.lblLoja.TabIndex = 24
        Me.lblLoja.Text = ""
        '
        'chkMargem
        '
        Me.chkMargem.AutoSize = True
        Me.chkMargem.Location = New System.Drawing.Point(20, 326)
        Me.chkMargem.Name = "chkMargem"
        Me.chkMargem.TabIndex = 25
        Me.chkMargem.Text = "Margem do grupo"
        '
        'chkCodigoBarras
        '
        Me.chkCodigoBarras.AutoSize = True
        Me.chkCodigoBarras.Checked = True
        Me.chkCodigoBarras.Location = New System.Drawing.Point(200, 326)
        Me.chkCodigoBarras.Name = "chkCodigoBarras"
        Me.chkCodigoBarras.TabIndex = 26
        Me.chkCodigoBarras.Text = "Vincular pelo código de barras"
        '
        'chkNCM
        '
        Me.chkNCM.AutoSize = True
        Me.chkNCM.Location = New System.Drawing.Point(470, 326)
        Me.chkNCM.Name = "chkNCM"
        Me.chkNCM.TabIndex = 27
        Me.chkNCM.Text = "Atualizar NCM do cadastro"
        '
        'btnDesfazer
        '
        Me.btnDesfazer.Location = New System.Drawing.Point(20, 370)
        Me.btnDesfazer.Name = "btnDesfazer"
        Me.btnDesfazer.Size = New System.Drawing.Size(120, 34)
        Me.btnDesfazer.TabIndex = 28
        Me.btnDesfazer.Text = "Desfazer"
        '
        'btnMProdutos
        '
        Me.btnMProdutos.Location = New System.Drawing.Point(150, 370)
        Me.btnMProdutos.Name = "btnMProdutos"
        Me.btnMProdutos.Size = New System.Drawing.Size(120, 34)
        Me.btnMProdutos.TabIndex = 29
        Me.btnMProdutos.Text = "Produtos >"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(20, 420)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(700, 20)
        Me.lblStatus.TabIndex = 30
        Me.lblStatus.Text = ""
        '
        'lblCarregando
        '
        Me.lblCarregando.AutoSize = True
        Me.lblCarregando.Location = New System.Drawing.Point(300, 378)
        Me.lblCarregando.Name = "lblCarregando"
        Me.lblCarregando.TabIndex = 31
        Me.lblCarregando.Text = "Carregando..."
        Me.lblCarregando.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grdProdutos)
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.Controls.Add(Me.Panel6)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Produtos"
        '
        'grdProdutos
        '
        Me.grdProdutos.AllowUserToAddRows = False
        Me.grdProdutos.AllowUserToDeleteRows = False
        Me.grdProdutos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colbItem, Me.colProdutoValido, Me.colbCodigoProduto, Me.colbCodigoFornecedor, Me.colbCodigoBarras, Me.colxCodigoBarras, Me.colbDescricao, Me.colbDescricaoXML, Me.colbDescricaoProd, Me.colbQuantidade, Me.colbQtdEmb, Me.colbQtdTotal, Me.colConferido, Me.colbUnidade, Me.colbValorUnitario, Me.colbDescontos, Me.colbSubtotal, Me.colbEstoque, Me.colfCustoXML, Me.colfCustoFinal, Me.colfCustoMedio, Me.colbCustoMedio, Me.colfMargem, Me.colfSugestao, Me.colfValorAtual, Me.colfPrecoGravar, Me.coltNCMProd, Me.coltNCM_XML, Me.coltCFOP, Me.coltCST_ICMSCad, Me.coltCST_ICMSXml, Me.coltDescICMS, Me.coltCST_PISProd, Me.coltCST_PISXML, Me.coltDescPIS_Cofins, Me.colxValorPIS, Me.colxValorCofins, Me.coltPercIPI, Me.coltValorIPI, Me.coltBaseICMSNormal, Me.coltPercICMSNormal, Me.coltValorICMSNormal, Me.coltBaseICMSST, Me.coltPercICMSST, Me.coltValorICMSST, Me.colteDespesaST, Me.coltDifICMS, Me.colteFCPST, Me.colxFrete, Me.coleFrete, Me.colxDespesaXML, Me.coleDespesa, Me.cEspaco})
        Me.grdProdutos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdProdutos.Name = "grdProdutos"
        Me.grdProdutos.RowHeadersVisible = False
        Me.grdProdutos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdProdutos.TabIndex = 0
        '
        'colbItem
        '
        Me.colbItem.HeaderText = "Item"
        Me.colbItem.Name = "colbItem"
        Me.colbItem.ReadOnly = True
        Me.colbItem.Width = 40
        '
        'colProdutoValido
        '
        Me.colProdutoValido.HeaderText = "Válido"
        Me.colProdutoValido.Name = "colProdutoValido"
        Me.colProdutoValido.ReadOnly = True
        Me.colProdutoValido.Visible = False
        Me.colProdutoValido.Width = 40
        '
        'colbCodigoProduto
        '
        Me.colbCodigoProduto.HeaderText = "Código"
        Me.colbCodigoProduto.Name = "colbCodigoProduto"
        Me.colbCodigoProduto.ReadOnly = False
        Me.colbCodigoProduto.Width = 70
        '
        'colbCodigoFornecedor
        '
        Me.colbCodigoFornecedor.HeaderText = "Cód. Fornec."
        Me.colbCodigoFornecedor.Name = "colbCodigoFornecedor"
        Me.colbCodigoFornecedor.ReadOnly = True
        Me.colbCodigoFornecedor.Width = 90
        '
        'colbCodigoBarras
        '
        Me.colbCodigoBarras.HeaderText = "Cód. Barras"
        Me.colbCodigoBarras.Name = "colbCodigoBarras"
        Me.colbCodigoBarras.ReadOnly = True
        Me.colbCodigoBarras.Width = 110
        '
        'colxCodigoBarras
        '
        Me.colxCodigoBarras.HeaderText = "Cód. Barras XML"
        Me.colxCodigoBarras.Name = "colxCodigoBarras"
        Me.colxCodigoBarras.ReadOnly = True
        Me.colxCodigoBarras.Width = 110
        '
        'colbDescricao
        '
        Me.colbDescricao.HeaderText = "Descrição"
        Me.colbDescricao.Name = "colbDescricao"
        Me.colbDescricao.ReadOnly = True
        Me.colbDescricao.Width = 260
        '
        'colbDescricaoXML
        '
        Me.colbDescricaoXML.HeaderText = "Descrição XML"
        Me.colbDescricaoXML.Name = "colbDescricaoXML"
        Me.colbDescricaoXML.ReadOnly = True
        Me.colbDescricaoXML.Width = 260
        '
        'colbDescricaoProd
        '
        Me.colbDescricaoProd.HeaderText = "Descrição Cadastro"
        Me.colbDescricaoProd.Name = "colbDescricaoProd"
        Me.colbDescricaoProd.ReadOnly = True
        Me.colbDescricaoProd.Width = 260
        '
        'colbQuantidade
        '
        Me.colbQuantidade.HeaderText = "Qtd"
        Me.colbQuantidade.Name = "colbQuantidade"
        Me.colbQuantidade.ReadOnly = False
        Me.colbQuantidade.Width = 60
        '
        'colbQtdEmb
        '
        Me.colbQtdEmb.HeaderText = "Qtd Emb."
        Me.colbQtdEmb.Name = "colbQtdEmb"
        Me.colbQtdEmb.ReadOnly = False
        Me.colbQtdEmb.Width = 60
        '
        'colbQtdTotal
        '
        Me.colbQtdTotal.HeaderText = "Qtd Total"
        Me.colbQtdTotal.Name = "colbQtdTotal"
        Me.colbQtdTotal.ReadOnly = True
        Me.colbQtdTotal.Width = 70
        '
        'colConferido
        '
        Me.colConferido.HeaderText = "Conferido"
        Me.colConferido.Name = "colConferido"
        Me.colConferido.ReadOnly = False
        Me.colConferido.Width = 70
        '
        'colbUnidade
        '
        Me.colbUnidade.HeaderText = "Un"
        Me.colbUnidade.Name = "colbUnidade"
        Me.colbUnidade.ReadOnly = True
        Me.colbUnidade.Width = 40
        '
        'colbValorUnitario
        '
        Me.colbValorUnitario.HeaderText = "Unitário"
        Me.colbValorUnitario.Name = "colbValorUnitario"
        Me.colbValorUnitario.ReadOnly = False
        Me.colbValorUnitario.Width = 80
        '
        'colbDescontos
        '
        Me.colbDescontos.HeaderText = "Descontos"
        Me.colbDescontos.Name = "colbDescontos"
        Me.colbDescontos.ReadOnly = False
        Me.colbDescontos.Width = 80
        '
        'colbSubtotal
        '
        Me.colbSubtotal.HeaderText = "Subtotal"
        Me.colbSubtotal.Name = "colbSubtotal"
        Me.colbSubtotal.ReadOnly = False
        Me.colbSubtotal.Width = 90
        '
        'colbEstoque
        '
        Me.colbEstoque.HeaderText = "Estoque"
        Me.colbEstoque.Name = "colbEstoque"
        Me.colbEstoque.ReadOnly = True
        Me.colbEstoque.Width = 70
        '
        'colfCustoXML
        '
        Me.colfCustoXML.HeaderText = "Custo XML"
        Me.colfCustoXML.Name = "colfCustoXML"
        Me.colfCustoXML.ReadOnly = True
        Me.colfCustoXML.Width = 80
        '
        'colfCustoFinal
        '
        Me.colfCustoFinal.HeaderText = "Custo Final"
        Me.colfCustoFinal.Name = "colfCustoFinal"
        Me.colfCustoFinal.ReadOnly = True
        Me.colfCustoFinal.Width = 80
        '
        'colfCustoMedio
        '
        Me.colfCustoMedio.HeaderText = "Custo Médio Novo"
        Me.colfCustoMedio.Name = "colfCustoMedio"
        Me.colfCustoMedio.ReadOnly = True
        Me.colfCustoMedio.Width = 90
        '
        'colbCustoMedio
        '
        Me.colbCustoMedio.HeaderText = "Custo Atual"
        Me.colbCustoMedio.Name = "colbCustoMedio"
        Me.colbCustoMedio.ReadOnly = True
        Me.colbCustoMedio.Width = 80
        '
        'colfMargem
        '
        Me.colfMargem.HeaderText = "Margem %"
        Me.colfMargem.Name = "colfMargem"
        Me.colfMargem.ReadOnly = False
        Me.colfMargem.Width = 70
        '
        'colfSugestao
        '
        Me.colfSugestao.HeaderText = "Sugestão"
        Me.colfSugestao.Name = "colfSugestao"
        Me.colfSugestao.ReadOnly = False
        Me.colfSugestao.Width = 80
        '
        'colfValorAtual
        '
        Me.colfValorAtual.HeaderText = "Preço Atual"
        Me.colfValorAtual.Name = "colfValorAtual"
        Me.colfValorAtual.ReadOnly = True
        Me.colfValorAtual.Width = 80
        '
        'colfPrecoGravar
        '
        Me.colfPrecoGravar.HeaderText = "Preço a Gravar"
        Me.colfPrecoGravar.Name = "colfPrecoGravar"
        Me.colfPrecoGravar.ReadOnly = False
        Me.colfPrecoGravar.Width = 90
        '
        'coltNCMProd
        '
        Me.coltNCMProd.HeaderText = "NCM Cad."
        Me.coltNCMProd.Name = "coltNCMProd"
        Me.coltNCMProd.ReadOnly = True
        Me.coltNCMProd.Width = 80
        '
        'coltNCM_XML
        '
        Me.coltNCM_XML.HeaderText = "NCM XML"
        Me.coltNCM_XML.Name = "coltNCM_XML"
        Me.coltNCM_XML.ReadOnly = True
        Me.coltNCM_XML.Width = 80
        '
        'coltCFOP
        '
        Me.coltCFOP.HeaderText = "CFOP"
        Me.coltCFOP.Name = "coltCFOP"
        Me.coltCFOP.ReadOnly = True
        Me.coltCFOP.Width = 50
        '
        'coltCST_ICMSCad
        '
        Me.coltCST_ICMSCad.HeaderText = "CST Cad."
        Me.coltCST_ICMSCad.Name = "coltCST_ICMSCad"
        Me.coltCST_ICMSCad.ReadOnly = True
        Me.coltCST_ICMSCad.Width = 60
        '
        'coltCST_ICMSXml
        '
        Me.coltCST_ICMSXml.HeaderText = "CST XML"
        Me.coltCST_ICMSXml.Name = "coltCST_ICMSXml"
        Me.coltCST_ICMSXml.ReadOnly = True
        Me.coltCST_ICMSXml.Width = 60
        '
        'coltDescICMS
        '
        Me.coltDescICMS.HeaderText = "Tributação"
        Me.coltDescICMS.Name = "coltDescICMS"
        Me.coltDescICMS.ReadOnly = True
        Me.coltDescICMS.Width = 120
        '
        'coltCST_PISProd
        '
        Me.coltCST_PISProd.HeaderText = "CST PIS Cad."
        Me.coltCST_PISProd.Name = "coltCST_PISProd"
        Me.coltCST_PISProd.ReadOnly = True
        Me.coltCST_PISProd.Width = 70
        '
        'coltCST_PISXML
        '
        Me.coltCST_PISXML.HeaderText = "CST PIS XML"
        Me.coltCST_PISXML.Name = "coltCST_PISXML"
        Me.coltCST_PISXML.ReadOnly = True
        Me.coltCST_PISXML.Width = 70
        '
        'coltDescPIS_Cofins
        '
        Me.coltDescPIS_Cofins.HeaderText = "PIS/Cofins"
        Me.coltDescPIS_Cofins.Name = "coltDescPIS_Cofins"
        Me.coltDescPIS_Cofins.ReadOnly = True
        Me.coltDescPIS_Cofins.Width = 100
        '
        'colxValorPIS
        '
        Me.colxValorPIS.HeaderText = "PIS"
        Me.colxValorPIS.Name = "colxValorPIS"
        Me.colxValorPIS.ReadOnly = True
        Me.colxValorPIS.Width = 70
        '
        'colxValorCofins
        '
        Me.colxValorCofins.HeaderText = "Cofins"
        Me.colxValorCofins.Name = "colxValorCofins"
        Me.colxValorCofins.ReadOnly = True
        Me.colxValorCofins.Width = 70
        '
        'coltPercIPI
        '
        Me.coltPercIPI.HeaderText = "% IPI"
        Me.coltPercIPI.Name = "coltPercIPI"
        Me.coltPercIPI.ReadOnly = True
        Me.coltPercIPI.Width = 50
        '
        'coltValorIPI
        '
        Me.coltValorIPI.HeaderText = "IPI"
        Me.coltValorIPI.Name = "coltValorIPI"
        Me.coltValorIPI.ReadOnly = True
        Me.coltValorIPI.Width = 70
        '
        'coltBaseICMSNormal
        '
        Me.coltBaseICMSNormal.HeaderText = "Base ICMS"
        Me.coltBaseICMSNormal.Name = "coltBaseICMSNormal"
        Me.coltBaseICMSNormal.ReadOnly = True
        Me.coltBaseICMSNormal.Width = 80
        '
        'coltPercICMSNormal
        '
        Me.coltPercICMSNormal.HeaderText = "% ICMS"
        Me.coltPercICMSNormal.Name = "coltPercICMSNormal"
        Me.coltPercICMSNormal.ReadOnly = True
        Me.coltPercICMSNormal.Width = 50
        '
        'coltValorICMSNormal
        '
        Me.coltValorICMSNormal.HeaderText = "ICMS"
        Me.coltValorICMSNormal.Name = "coltValorICMSNormal"
        Me.coltValorICMSNormal.ReadOnly = True
        Me.coltValorICMSNormal.Width = 70
        '
        'coltBaseICMSST
        '
        Me.coltBaseICMSST.HeaderText = "Base ST"
        Me.coltBaseICMSST.Name = "coltBaseICMSST"
        Me.coltBaseICMSST.ReadOnly = True
        Me.coltBaseICMSST.Width = 80
        '
        'coltPercICMSST
        '
        Me.coltPercICMSST.HeaderText = "% ST"
        Me.coltPercICMSST.Name = "coltPercICMSST"
        Me.coltPercICMSST.ReadOnly = True
        Me.coltPercICMSST.Width = 50
        '
        'coltValorICMSST
        '
        Me.coltValorICMSST.HeaderText = "ICMS ST"
        Me.coltValorICMSST.Name = "coltValorICMSST"
        Me.coltValorICMSST.ReadOnly = True
        Me.coltValorICMSST.Width = 70
        '
        'colteDespesaST
        '
        Me.colteDespesaST.HeaderText = "Despesa ST"
        Me.colteDespesaST.Name = "colteDespesaST"
        Me.colteDespesaST.ReadOnly = True
        Me.colteDespesaST.Width = 70
        '
        'coltDifICMS
        '
        Me.coltDifICMS.HeaderText = "Dif. ICMS"
        Me.coltDifICMS.Name = "coltDifICMS"
        Me.coltDifICMS.ReadOnly = True
        Me.coltDifICMS.Width = 70
        '
        'colteFCPST
        '
        Me.colteFCPST.HeaderText = "FCP ST"
        Me.colteFCPST.Name = "colteFCPST"
        Me.colteFCPST.ReadOnly = True
        Me.colteFCPST.Width = 60
        '
        'colxFrete
        '
        Me.colxFrete.HeaderText = "Frete XML"
        Me.colxFrete.Name = "colxFrete"
        Me.colxFrete.ReadOnly = True
        Me.colxFrete.Width = 70
        '
        'coleFrete
        '
        Me.coleFrete.HeaderText = "Frete"
        Me.coleFrete.Name = "coleFrete"
        Me.coleFrete.ReadOnly = True
        Me.coleFrete.Width = 70
        '
        'colxDespesaXML
        '
        Me.colxDespesaXML.HeaderText = "Despesas XML"
        Me.colxDespesaXML.Name = "colxDespesaXML"
        Me.colxDespesaXML.ReadOnly = True
        Me.colxDespesaXML.Width = 80
        '
        'coleDespesa
        '
        Me.coleDespesa.HeaderText = "Despesas"
        Me.coleDespesa.Name = "coleDespesa"
        Me.coleDespesa.ReadOnly = False
        Me.coleDespesa.Width = 70
        '
        'cEspaco
        '
        Me.cEspaco.HeaderText = ""
        Me.cEspaco.Name = "cEspaco"
        Me.cEspaco.ReadOnly = True
        Me.cEspaco.Visible = False
        Me.cEspaco.Width = 20
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnViewBasico)
        Me.Panel5.Controls.Add(Me.btnViewPrecoVenda)
        Me.Panel5.Controls.Add(Me.PN_BtnFA3)
        Me.Panel5.Controls.Add(Me.btnViewCompleto)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(200, 40)
        Me.Panel5.TabIndex = 1
        '
        'btnViewBasico
        '
        Me.btnViewBasico.Location = New System.Drawing.Point(8, 4)
        Me.btnViewBasico.Name = "btnViewBasico"
        Me.btnViewBasico.Size = New System.Drawing.Size(110, 30)
        Me.btnViewBasico.TabIndex = 0
        Me.btnViewBasico.Text = "Básico"
        '
        'btnViewPrecoVenda
        '
        Me.btnViewPrecoVenda.Location = New System.Drawing.Point(123, 4)
        Me.btnViewPrecoVenda.Name = "btnViewPrecoVenda"
        Me.btnViewPrecoVenda.Size = New System.Drawing.Size(130, 30)
        Me.btnViewPrecoVenda.TabIndex = 1
        Me.btnViewPrecoVenda.Text = "Preço de Venda"
        '
        'PN_BtnFA3
        '
        Me.PN_BtnFA3.Location = New System.Drawing.Point(258, 4)
        Me.PN_BtnFA3.Name = "PN_BtnFA3"
        Me.PN_BtnFA3.Size = New System.Drawing.Size(110, 30)
        Me.PN_BtnFA3.TabIndex = 2
        Me.PN_BtnFA3.Text = "Impostos"
        '
        'btnViewCompleto
        '
        Me.btnViewCompleto.Location = New System.Drawing.Point(373, 4)
        Me.btnViewCompleto.Name = "btnViewCompleto"
        Me.btnViewCompleto.Size = New System.Drawing.Size(110, 30)
        Me.btnViewCompleto.TabIndex = 3
        Me.btnViewCompleto.Text = "Completo"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btnFindProd)
        Me.Panel6.Controls.Add(Me.btnProdutoAdd)
        Me.Panel6.Controls.Add(Me.btnExcluirItem)
        Me.Panel6.Controls.Add(Me.chkDifEstatual)
        Me.Panel6.Controls.Add(Me.chkExtras)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.txtFrete)
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.txtDespesas)
        Me.Panel6.Controls.Add(Me.Label34)
        Me.Panel6.Controls.Add(Me.txtDespesasST)
        Me.Panel6.Controls.Add(Me.btnCalcSTPF)
        Me.Panel6.Controls.Add(Me.btnMFinalizar)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(200, 96)
        Me.Panel6.TabIndex = 2
        '
        'btnFindProd
        '
        Me.btnFindProd.Location = New System.Drawing.Point(8, 6)
        Me.btnFindProd.Name = "btnFindProd"
        Me.btnFindProd.Size = New System.Drawing.Size(140, 30)
        Me.btnFindProd.TabIndex = 0
        Me.btnFindProd.Text = "Procurar Produto"
        '
        'btnProdutoAdd
        '
        Me.btnProdutoAdd.Location = New System.Drawing.Point(153, 6)
        Me.btnProdutoAdd.Name = "btnProdutoAdd"
        Me.btnProdutoAdd.Size = New System.Drawing.Size(150, 30)
        Me.btnProdutoAdd.TabIndex = 1
        Me.btnProdutoAdd.Text = "Cadastrar Produto"
        '
        'btnExcluirItem
        '
        Me.btnExcluirItem.Enabled = False
        Me.btnExcluirItem.Location = New System.Drawing.Point(308, 6)
        Me.btnExcluirItem.Name = "btnExcluirItem"
        Me.btnExcluirItem.Size = New System.Drawing.Size(120, 30)
        Me.btnExcluirItem.TabIndex = 2
        Me.btnExcluirItem.Text = "Excluir Item"
        '
        'chkDifEstatual
        '
        Me.chkDifEstatual.AutoSize = True
        Me.chkDifEstatual.Location = New System.Drawing.Point(440, 11)
        Me.chkDifEstatual.Name = "chkDifEstatual"
        Me.chkDifEstatual.TabIndex = 3
        Me.chkDifEstatual.Text = "Diferencial de alíquota ICMS"
        '
        'chkExtras
        '
        Me.chkExtras.AutoSize = True
        Me.chkExtras.Location = New System.Drawing.Point(8, 48)
        Me.chkExtras.Name = "chkExtras"
        Me.chkExtras.TabIndex = 4
        Me.chkExtras.Text = "Ratear frete e despesas"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(200, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Frete"
        '
        'txtFrete
        '
        Me.txtFrete.Enabled = False
        Me.txtFrete.Location = New System.Drawing.Point(200, 60)
        Me.txtFrete.Name = "txtFrete"
        Me.txtFrete.Size = New System.Drawing.Size(90, 27)
        Me.txtFrete.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(300, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Despesas"
        '
        'txtDespesas
        '
        Me.txtDespesas.Enabled = False
        Me.txtDespesas.Location = New System.Drawing.Point(300, 60)
        Me.txtDespesas.Name = "txtDespesas"
        Me.txtDespesas.Size = New System.Drawing.Size(90, 27)
        Me.txtDespesas.TabIndex = 8
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(400, 42)
        Me.Label34.Name = "Label34"
        Me.Label34.TabIndex = 9
        Me.Label34.Text = "ST a pagar"
        '
        'txtDespesasST
        '
        Me.txtDespesasST.Enabled = False
        Me.txtDespesasST.Location = New System.Drawing.Point(400, 60)
        Me.txtDespesasST.Name = "txtDespesasST"
        Me.txtDespesasST.Size = New System.Drawing.Size(90, 27)
        Me.txtDespesasST.TabIndex = 10
        '
        'btnCalcSTPF
        '
        Me.btnCalcSTPF.Location = New System.Drawing.Point(500, 58)
        Me.btnCalcSTPF.Name = "btnCalcSTPF"
        Me.btnCalcSTPF.Size = New System.Drawing.Size(90, 30)
        Me.btnCalcSTPF.TabIndex = 11
        Me.btnCalcSTPF.Text = "Calcular"
        '
        'btnMFinalizar
        '
        Me.btnMFinalizar.Location = New System.Drawing.Point(700, 52)
        Me.btnMFinalizar.Name = "btnMFinalizar"
        Me.btnMFinalizar.Size = New System.Drawing.Size(130, 34)
        Me.btnMFinalizar.TabIndex = 12
        Me.btnMFinalizar.Text = "Finalizar >"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Resumo"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.cboFormaPgto)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.txtParcelas)
        Me.Panel1.Controls.Add(Me.btnGerar)
        Me.Panel1.Controls.Add(Me.grdVencimentos)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.txtPlanoContas)
        Me.Panel1.Controls.Add(Me.btnFindPC)
        Me.Panel1.Controls.Add(Me.lblPlanoContas)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.txtCentroCusto)
        Me.Panel1.Controls.Add(Me.btnFindCC)
        Me.Panel1.Controls.Add(Me.lblCentroCusto)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabIndex = 0
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Forma de Pagamento"
        '
        'cboFormaPgto
        '
        Me.cboFormaPgto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormaPgto.Location = New System.Drawing.Point(10, 24)
        Me.cboFormaPgto.Name = "cboFormaPgto"
        Me.cboFormaPgto.Size = New System.Drawing.Size(170, 27)
        Me.cboFormaPgto.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(190, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Parcelas"
        '
        'txtParcelas
        '
        Me.txtParcelas.Location = New System.Drawing.Point(190, 24)
        Me.txtParcelas.Name = "txtParcelas"
        Me.txtParcelas.Size = New System.Drawing.Size(60, 27)
        Me.txtParcelas.TabIndex = 3
        '
        'btnGerar
        '
        Me.btnGerar.Location = New System.Drawing.Point(260, 22)
        Me.btnGerar.Name = "btnGerar"
        Me.btnGerar.Size = New System.Drawing.Size(80, 30)
        Me.btnGerar.TabIndex = 4
        Me.btnGerar.Text = "Gerar"
        '
        'grdVencimentos
        '
        Me.grdVencimentos.AllowUserToAddRows = False
        Me.grdVencimentos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colrBoleto, Me.colrVencimento, Me.colrValor})
        Me.grdVencimentos.Location = New System.Drawing.Point(10, 62)
        Me.grdVencimentos.Name = "grdVencimentos"
        Me.grdVencimentos.ReadOnly = True
        Me.grdVencimentos.RowHeadersVisible = False
        Me.grdVencimentos.Size = New System.Drawing.Size(420, 230)
        Me.grdVencimentos.TabIndex = 5
        '
        'colrBoleto
        '
        Me.colrBoleto.HeaderText = "Documento"
        Me.colrBoleto.Name = "colrBoleto"
        Me.colrBoleto.Width = 150
        '
        'colrVencimento
        '
        Me.colrVencimento.HeaderText = "Vencimento"
        Me.colrVencimento.Name = "colrVencimento"
        Me.colrVencimento.Width = 120
        '
        'colrValor
        '
        Me.colrValor.HeaderText = "Valor"
        Me.colrValor.Name = "colrValor"
        Me.colrValor.Width = 120
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(450, 62)
        Me.Label28.Name = "Label28"
        Me.Label28.TabIndex = 6
        Me.Label28.Text = "Plano de Contas"
        '
        'txtPlanoContas
        '
        Me.txtPlanoContas.Location = New System.Drawing.Point(450, 80)
        Me.txtPlanoContas.Name = "txtPlanoContas"
        Me.txtPlanoContas.Size = New System.Drawing.Size(110, 27)
        Me.txtPlanoContas.TabIndex = 7
        '
        'btnFindPC
        '
        Me.btnFindPC.Location = New System.Drawing.Point(565, 80)
        Me.btnFindPC.Name = "btnFindPC"
        Me.btnFindPC.Size = New System.Drawing.Size(34, 27)
        Me.btnFindPC.TabIndex = 8
        Me.btnFindPC.Text = "..."
        '
        'lblPlanoContas
        '
        Me.lblPlanoContas.Location = New System.Drawing.Point(605, 85)
        Me.lblPlanoContas.Name = "lblPlanoContas"
        Me.lblPlanoContas.Size = New System.Drawing.Size(360, 20)
        Me.lblPlanoContas.TabIndex = 9
        Me.lblPlanoContas.Text = ""
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(450, 122)
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "Centro de Custo"
        '
        'txtCentroCusto
        '
        Me.txtCentroCusto.Location = New System.Drawing.Point(450, 140)
        Me.txtCentroCusto.Name = "txtCentroCusto"
        Me.txtCentroCusto.Size = New System.Drawing.Size(110, 27)
        Me.txtCentroCusto.TabIndex = 11
        '
        'btnFindCC
        '
        Me.btnFindCC.Location = New System.Drawing.Point(565, 140)
        Me.btnFindCC.Name = "btnFindCC"
        Me.btnFindCC.Size = New System.Drawing.Size(34, 27)
        Me.btnFindCC.TabIndex = 12
        Me.btnFindCC.Text = "..."
        '
        'lblCentroCusto
        '
        Me.lblCentroCusto.Location = New System.Drawing.Point(605, 145)
        Me.lblCentroCusto.Name = "lblCentroCusto"
        Me.lblCentroCusto.Size = New System.Drawing.Size(360, 20)
        Me.lblCentroCusto.TabIndex = 13
        Me.lblCentroCusto.Text = ""
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.lblTotalProdutos)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.lblBaseICMS)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.lblTotICMS)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.lblBaseST)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.lblTotST)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.lblTotIPI)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.lblFrete)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.lblDespesas)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.lblDescontos)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.lblPIS)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.lblCofins)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.lblTotalFinal)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(200, 110)
        Me.Panel2.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Total Produtos"
        '
        'lblTotalProdutos
        '
        Me.lblTotalProdutos.Location = New System.Drawing.Point(10, 26)
        Me.lblTotalProdutos.Name = "lblTotalProdutos"
        Me.lblTotalProdutos.Size = New System.Drawing.Size(110, 20)
        Me.lblTotalProdutos.TabIndex = 1
        Me.lblTotalProdutos.Text = "0,00"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(130, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Base ICMS"
        '
        'lblBaseICMS
        '
        Me.lblBaseICMS.Location = New System.Drawing.Point(130, 26)
        Me.lblBaseICMS.Name = "lblBaseICMS"
        Me.lblBaseICMS.Size = New System.Drawing.Size(110, 20)
        Me.lblBaseICMS.TabIndex = 3
        Me.lblBaseICMS.Text = "0,00"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(250, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "ICMS"
        '
        'lblTotICMS
        '
        Me.lblTotICMS.Location = New System.Drawing.Point(250, 26)
        Me.lblTotICMS.Name = "lblTotICMS"
        Me.lblTotICMS.Size = New System.Drawing.Size(110, 20)
        Me.lblTotICMS.TabIndex = 5
        Me.lblTotICMS.Text = "0,00"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(370, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Base ST"
        '
        'lblBaseST
        '
        Me.lblBaseST.Location = New System.Drawing.Point(370, 26)
        Me.lblBaseST.Name = "lblBaseST"
        Me.lblBaseST.Size = New System.Drawing.Size(110, 20)
        Me.lblBaseST.TabIndex = 7
        Me.lblBaseST.Text = "0,00"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(490, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "ICMS ST"
        '
        'lblTotST
        '
        Me.lblTotST.Location = New System.Drawing.Point(490, 26)
        Me.lblTotST.Name = "lblTotST"
        Me.lblTotST.Size = New System.Drawing.Size(110, 20)
        Me.lblTotST.TabIndex = 9
        Me.lblTotST.Text = "0,00"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(610, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 10
        Me.Label24.Text = "IPI"
        '
        'lblTotIPI
        '
        Me.lblTotIPI.Location = New System.Drawing.Point(610, 26)
        Me.lblTotIPI.Name = "lblTotIPI"
        Me.lblTotIPI.Size = New System.Drawing.Size(110, 20)
        Me.lblTotIPI.TabIndex = 11
        Me.lblTotIPI.Text = "0,00"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 56)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Frete"
        '
        'lblFrete
        '
        Me.lblFrete.Location = New System.Drawing.Point(10, 74)
        Me.lblFrete.Name = "lblFrete"
        Me.lblFrete.Size = New System.Drawing.Size(110, 20)
        Me.lblFrete.TabIndex = 13
        Me.lblFrete.Text = "0,00"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(130, 56)
        Me.Label29.Name = "Label29"
        Me.Label29.TabIndex = 14
        Me.Label29.Text = "Outras Despesas"
        '
        'lblDespesas
        '
        Me.lblDespesas.Location = New System.Drawing.Point(130, 74)
        Me.lblDespesas.Name = "lblDespesas"
        Me.lblDespesas.Size = New System.Drawing.Size(110, 20)
        Me.lblDespesas.TabIndex = 15
        Me.lblDespesas.Text = "0,00"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(250, 56)
        Me.Label33.Name = "Label33"
        Me.Label33.TabIndex = 16
        Me.Label33.Text = "Descontos"
        '
        'lblDescontos
        '
        Me.lblDescontos.Location = New System.Drawing.Point(250, 74)
        Me.lblDescontos.Name = "lblDescontos"
        Me.lblDescontos.Size = New System.Drawing.Size(110, 20)
        Me.lblDescontos.TabIndex = 17
        Me.lblDescontos.Text = "0,00"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(370, 56)
        Me.Label30.Name = "Label30"
        Me.Label30.TabIndex = 18
        Me.Label30.Text = "PIS"
        '
        'lblPIS
        '
        Me.lblPIS.Location = New System.Drawing.Point(370, 74)
        Me.lblPIS.Name = "lblPIS"
        Me.lblPIS.Size = New System.Drawing.Size(110, 20)
        Me.lblPIS.TabIndex = 19
        Me.lblPIS.Text = "0,00"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(490, 56)
        Me.Label32.Name = "Label32"
        Me.Label32.TabIndex = 20
        Me.Label32.Text = "Cofins"
        '
        'lblCofins
        '
        Me.lblCofins.Location = New System.Drawing.Point(490, 74)
        Me.lblCofins.Name = "lblCofins"
        Me.lblCofins.Size = New System.Drawing.Size(110, 20)
        Me.lblCofins.TabIndex = 21
        Me.lblCofins.Text = "0,00"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(720, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Total da Nota"
        '
        'lblTotalFinal
        '
        Me.lblTotalFinal.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblTotalFinal.Location = New System.Drawing.Point(720, 26)
        Me.lblTotalFinal.Name = "lblTotalFinal"
        Me.lblTotalFinal.Size = New System.Drawing.Size(140, 24)
        Me.lblTotalFinal.TabIndex = 23
        Me.lblTotalFinal.Text = "0,00"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.lblTotalPagar)
        Me.Panel3.Controls.Add(Me.btnGravar)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 60)
        Me.Panel3.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(300, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Total a Pagar"
        '
        'lblTotalPagar
        '
        Me.lblTotalPagar.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblTotalPagar.Location = New System.Drawing.Point(420, 18)
        Me.lblTotalPagar.Name = "lblTotalPagar"
        Me.lblTotalPagar.Size = New System.Drawing.Size(160, 26)
        Me.lblTotalPagar.TabIndex = 1
        Me.lblTotalPagar.Text = "0,00"
        '
        'btnGravar
        '
        Me.btnGravar.Location = New System.Drawing.Point(600, 12)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(180, 38)
        Me.btnGravar.TabIndex = 2
        Me.btnGravar.Text = "Gravar Compra"
        '
        'pnlMenuL
        '
        Me.pnlMenuL.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuL)
        Me.pnlMenuL.Controls.Add(Me.btnAInicio)
        Me.pnlMenuL.Controls.Add(Me.btnAProdutos)
        Me.pnlMenuL.Controls.Add(Me.btnAResumo)
        Me.pnlMenuL.Controls.Add(Me.btnMFechar)
        Me.pnlMenuL.Controls.Add(Me.btnTitMenuH)
        Me.pnlMenuL.Controls.Add(Me.btnProdutos)
        Me.pnlMenuL.Controls.Add(Me.btnAConsCompras)
        Me.pnlMenuL.Controls.Add(Me.btnLPagar)
        Me.pnlMenuL.Controls.Add(Me.btnMeuXML)
        Me.pnlMenuL.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMenuL.Name = "pnlMenuL"
        Me.pnlMenuL.Size = New System.Drawing.Size(188, 100)
        Me.pnlMenuL.TabIndex = 1
        '
        'btnTitMenuL
        '
        Me.btnTitMenuL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTitMenuL.Location = New System.Drawing.Point(0, 0)
        Me.btnTitMenuL.Name = "btnTitMenuL"
        Me.btnTitMenuL.Size = New System.Drawing.Size(188, 36)
        Me.btnTitMenuL.TabIndex = 0
        Me.btnTitMenuL.Text = "Abas"
        '
        'btnAInicio
        '
        Me.btnAInicio.Location = New System.Drawing.Point(0, 40)
        Me.btnAInicio.Name = "btnAInicio"
        Me.btnAInicio.Size = New System.Drawing.Size(188, 30)
        Me.btnAInicio.TabIndex = 1
        Me.btnAInicio.Text = "Início"
        '
        'btnAProdutos
        '
        Me.btnAProdutos.Location = New System.Drawing.Point(0, 72)
        Me.btnAProdutos.Name = "btnAProdutos"
        Me.btnAProdutos.Size = New System.Drawing.Size(188, 30)
        Me.btnAProdutos.TabIndex = 2
        Me.btnAProdutos.Text = "Produtos"
        '
        'btnAResumo
        '
        Me.btnAResumo.Location = New System.Drawing.Point(0, 104)
        Me.btnAResumo.Name = "btnAResumo"
        Me.btnAResumo.Size = New System.Drawing.Size(188, 30)
        Me.btnAResumo.TabIndex = 3
        Me.btnAResumo.Text = "Resumo"
        '
        'btnMFechar
        '
        Me.btnMFechar.Location = New System.Drawing.Point(0, 136)
        Me.btnMFechar.Name = "btnMFechar"
        Me.btnMFechar.Size = New System.Drawing.Size(188, 30)
        Me.btnMFechar.TabIndex = 4
        Me.btnMFechar.Text = "Fechar menu"
        '
        'btnTitMenuH
        '
        Me.btnTitMenuH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTitMenuH.Location = New System.Drawing.Point(0, 180)
        Me.btnTitMenuH.Name = "btnTitMenuH"
        Me.btnTitMenuH.Size = New System.Drawing.Size(188, 36)
        Me.btnTitMenuH.TabIndex = 5
        Me.btnTitMenuH.Text = "Atalhos"
        '
        'btnProdutos
        '
        Me.btnProdutos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnProdutos.Location = New System.Drawing.Point(0, 218)
        Me.btnProdutos.Name = "btnProdutos"
        Me.btnProdutos.Size = New System.Drawing.Size(188, 30)
        Me.btnProdutos.TabIndex = 6
        Me.btnProdutos.Text = "Produtos"
        '
        'btnAConsCompras
        '
        Me.btnAConsCompras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAConsCompras.Location = New System.Drawing.Point(0, 250)
        Me.btnAConsCompras.Name = "btnAConsCompras"
        Me.btnAConsCompras.Size = New System.Drawing.Size(188, 30)
        Me.btnAConsCompras.TabIndex = 7
        Me.btnAConsCompras.Text = "Consulta Compras"
        '
        'btnLPagar
        '
        Me.btnLPagar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLPagar.Location = New System.Drawing.Point(0, 282)
        Me.btnLPagar.Name = "btnLPagar"
        Me.btnLPagar.Size = New System.Drawing.Size(188, 30)
        Me.btnLPagar.TabIndex = 8
        Me.btnLPagar.Text = "Contas a Pagar"
        '
        'btnMeuXML
        '
        Me.btnMeuXML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMeuXML.Location = New System.Drawing.Point(0, 314)
        Me.btnMeuXML.Name = "btnMeuXML"
        Me.btnMeuXML.Size = New System.Drawing.Size(188, 30)
        Me.btnMeuXML.TabIndex = 9
        Me.btnMeuXML.Text = "MeuXML"
        '
        'pnlTitulo
        '
        Me.pnlTitulo.BackColor = System.Drawing.Color.White
        Me.pnlTitulo.Controls.Add(Me.picIcon)
        Me.pnlTitulo.Controls.Add(Me.lblTitulo)
        Me.pnlTitulo.Controls.Add(Me.btnMenuH)
        Me.pnlTitulo.Controls.Add(Me.btnFlutuar)
        Me.pnlTitulo.Controls.Add(Me.btnMin)
        Me.pnlTitulo.Controls.Add(Me.btnMax)
        Me.pnlTitulo.Controls.Add(Me.btnFechar)
        Me.pnlTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitulo.Name = "pnlTitulo"
        Me.pnlTitulo.Size = New System.Drawing.Size(1200, 58)
        Me.pnlTitulo.TabIndex = 2
        '
        'picIcon
        '
        Me.picIcon.FlatAppearance.BorderSize = 0
        Me.picIcon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.picIcon.IconChar = FontAwesome.Sharp.IconChar.CartShopping
        Me.picIcon.Location = New System.Drawing.Point(0, 0)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(58, 58)
        Me.picIcon.TabIndex = 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.lblTitulo.Location = New System.Drawing.Point(58, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(420, 58)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "Entrada de Compras"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenuH
        '
        Me.btnMenuH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMenuH.Location = New System.Drawing.Point(1080, 12)
        Me.btnMenuH.Name = "btnMenuH"
        Me.btnMenuH.Size = New System.Drawing.Size(60, 34)
        Me.btnMenuH.TabIndex = 2
        Me.btnMenuH.Text = "Menu"
        '
        'btnFlutuar
        '
        Me.btnFlutuar.Location = New System.Drawing.Point(1060, 12)
        Me.btnFlutuar.Name = "btnFlutuar"
        Me.btnFlutuar.Size = New System.Drawing.Size(34, 34)
        Me.btnFlutuar.TabIndex = 3
        Me.btnFlutuar.Text = ""
        Me.btnFlutuar.Visible = False
        '
        'btnMin
        '
        Me.btnMin.Location = New System.Drawing.Point(1065, 12)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Size = New System.Drawing.Size(34, 34)
        Me.btnMin.TabIndex = 4
        Me.btnMin.Text = "_"
        Me.btnMin.Visible = False
        '
        'btnMax
        '
        Me.btnMax.Location = New System.Drawing.Point(1100, 12)
        Me.btnMax.Name = "btnMax"
        Me.btnMax.Size = New System.Drawing.Size(34, 34)
        Me.btnMax.TabIndex = 5
        Me.btnMax.Text = "[]"
        Me.btnMax.Visible = False
        '
        'btnFechar
        '
        Me.btnFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFechar.Location = New System.Drawing.Point(1145, 12)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(40, 34)
        Me.btnFechar.TabIndex = 6
        Me.btnFechar.Text = "X"
        '
        'fComprasAdd2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1200, 680)
        Me.Controls.Add(Me.pnlBorda)
        Me.Controls.Add(Me.pnlMenuL)
        Me.Controls.Add(Me.pnlTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "fComprasAdd2"
        Me.Text = "Entrada de Compras"
        Me.pnlBorda.ResumeLayout(False)
        Me.pnlBorda.PerformLayout()
        Me.pnlBody.ResumeLayout(False)
        Me.pnlBody.PerformLayout()
        Me.tabAbas.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.grdProdutos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.grdVencimentos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlMenuL.ResumeLayout(False)
        Me.pnlTitulo.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
