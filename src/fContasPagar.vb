''' <summary>
''' Contas a pagar: as parcelas de contas_rp com TipoRP 'P' (com o fornecedor, o plano de contas e o
''' centro de custo), por vencimento num período; "Somente em aberto" mostra só Situacao '00'.
''' </summary>
Public Class fContasPagar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On load, it picks the web or local connection, sets the date range and fills the grid.
    ''' Atualizar and toggling the checkbox requery with the pickers' current dates.
    ''' Atualiza_grdContas builds the SQL, binds the result directly as DataSource and sums
    ''' ValorParcela into the total label. vlADOCom is assigned only in Load.
    ''' </summary>
    Friend WithEvents pnlTitulo As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents btnFechar As Button
    Friend WithEvents pnlFiltro As Panel
    Friend WithEvents dtpInicio As DateTimePicker
    Friend WithEvents dtpFim As DateTimePicker
    Friend WithEvents chkAbertas As CheckBox
    Friend WithEvents btnAtualizar As Button
    Friend WithEvents lblTotal As Label
    Friend WithEvents grdContas As DataGridView

    Dim vlADOCom As cBancoDados

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        pnlTitulo = New Panel With {.Name = "pnlTitulo", .Dock = DockStyle.Top, .Height = 44, .BackColor = Color.White}
        lblTitulo = New Label With {.Name = "lblTitulo", .Text = "Contas a Pagar", .Location = New Point(10, 0), .Size = New Size(400, 44),
            .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font("DejaVu Sans", 14.0!)}
        btnFechar = New Button With {.Name = "btnFechar", .Text = "X", .Dock = DockStyle.Right, .Width = 44}
        pnlTitulo.Controls.AddRange(New Control() {lblTitulo, btnFechar})
        pnlFiltro = New Panel With {.Name = "pnlFiltro", .Dock = DockStyle.Top, .Height = 44}
        dtpInicio = New DateTimePicker With {.Name = "dtpInicio", .Format = DateTimePickerFormat.Short, .Location = New Point(10, 10), .Size = New Size(120, 27)}
        dtpFim = New DateTimePicker With {.Name = "dtpFim", .Format = DateTimePickerFormat.Short, .Location = New Point(140, 10), .Size = New Size(120, 27)}
        chkAbertas = New CheckBox With {.Name = "chkAbertas", .Text = "Somente em aberto", .Location = New Point(275, 13), .AutoSize = True, .Checked = True}
        btnAtualizar = New Button With {.Name = "btnAtualizar", .Text = "Atualizar", .Location = New Point(430, 8), .Size = New Size(100, 30)}
        lblTotal = New Label With {.Name = "lblTotal", .Text = "0,00", .Location = New Point(560, 14), .Size = New Size(200, 20)}
        pnlFiltro.Controls.AddRange(New Control() {dtpInicio, dtpFim, chkAbertas, btnAtualizar, lblTotal})
        grdContas = New DataGridView With {.Name = "grdContas", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .ReadOnly = True, .RowHeadersVisible = False, .AutoGenerateColumns = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        grdContas.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colVencimento", .DataPropertyName = "Vencimento", .HeaderText = "Vencimento", .Width = 100})
        grdContas.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colDocumento", .DataPropertyName = "NumeroDocumento", .HeaderText = "Documento", .Width = 120})
        grdContas.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colFornecedor", .DataPropertyName = "NomeParticipante", .HeaderText = "Fornecedor", .Width = 250})
        grdContas.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colValor", .DataPropertyName = "ValorParcela", .HeaderText = "Valor", .Width = 100})
        grdContas.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colPlanoContas", .DataPropertyName = "DPlanoContas", .HeaderText = "Plano de Contas", .Width = 180})
        grdContas.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colCentroCusto", .DataPropertyName = "DCentroCusto", .HeaderText = "Centro de Custo", .Width = 150})
        grdContas.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colSituacao", .DataPropertyName = "Situacao", .HeaderText = "Sit.", .Width = 50})
        grdContas.Columns("colValor").DefaultCellStyle.Format = "N2"
        grdContas.Columns("colVencimento").DefaultCellStyle.Format = "dd/MM/yyyy"
        Controls.Add(grdContas)
        Controls.Add(pnlFiltro)
        Controls.Add(pnlTitulo)
        Name = "fContasPagar"
        Text = "Contas a Pagar"
        ClientSize = New Size(790, 480)
    End Sub

    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles Me.Load
        If varServidorWebBool Then vlADOCom = vgADOComWeb Else vlADOCom = vgADOComLoc
        dtpInicio.Value = cFormat.Data_MesIni(Today)
        ' The end is three months after the start minus one day; for example, a start of 1 May
        ' gives 31 July.
        dtpFim.Value = cFormat.Data_MesIni(Today).AddMonths(3).AddDays(-1)
        Atualiza_grdContas()
    End Sub

    Public Sub Atualiza_grdContas()
        Dim vSQL As String = "Select contas_rp.*, clientes.Nome as NomeParticipante, caixa_planocontas.Descricao as DPlanoContas, centrocusto.Descricao as DCentroCusto " &
            "from contas_rp Left Join clientes on clientes.Codigo = contas_rp.CodigoParticipante " &
            "Left Join caixa_planocontas on caixa_planocontas.Codigo = contas_rp.PlanoContas " &
            "Left Join centrocusto on centrocusto.Codigo = contas_rp.CentroCusto " &
            "Where contas_rp.TipoRP = 'P' And contas_rp.Vencimento between @Ini and @Fim "
        ' When unchecked, parcels in any Situacao within the range are listed and summed.
        If chkAbertas.Checked Then vSQL &= "And contas_rp.Situacao = '00' "
        vSQL &= "Order by contas_rp.Vencimento, contas_rp.Id"
        Dim vTabela As DataTable = vlADOCom.FillTable(vSQL, {New MySql.Data.MySqlClient.MySqlParameter("@Ini", dtpInicio.Value.Date), New MySql.Data.MySqlClient.MySqlParameter("@Fim", dtpFim.Value.Date)})
        grdContas.DataSource = vTabela
        Dim vTotal As Double = 0
        If vTabela IsNot Nothing Then
            For Each vRow As DataRow In vTabela.Rows
                ' Null (DBNull) or non-numeric values fail IsNumeric and are skipped, so they do
                ' not stop the sum.
                If IsNumeric(vRow("ValorParcela")) Then vTotal += CDbl(vRow("ValorParcela"))
            Next
        End If
        lblTotal.Text = "Total: " & cFormat.Moeda(vTotal, "0,00")
    End Sub

    Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
        Atualiza_grdContas()
    End Sub

    Private Sub chkAbertas_CheckedChanged(sender As Object, e As EventArgs) Handles chkAbertas.CheckedChanged
        ' Skips the requery until Load has assigned the connection.
        If vlADOCom IsNot Nothing Then Atualiza_grdContas()
    End Sub

    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        Close()
    End Sub

End Class
