''' <summary>
''' Consulta do plano de contas (caixa_planocontas): lista códigos e descrições, filtra pelo texto
''' digitado (código ou descrição); duplo clique ou Enter devolve a conta em lblCodigo / lblDescricao
''' e fecha. Fechar sem escolher deixa os dois vazios.
''' </summary>
Public Class fPlanoContasCons
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlTitulo As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents txtPesquisa As TextBox
    Friend WithEvents grdPlano As DataGridView
    Friend WithEvents colCodigo As DataGridViewTextBoxColumn
    Friend WithEvents colDescricao As DataGridViewTextBoxColumn
    Friend WithEvents colTipoES As DataGridViewTextBoxColumn
    Friend WithEvents lblCodigo As Label
    Friend WithEvents lblDescricao As Label

    ''' <summary>
    ''' Set in Load to the web or the local connection by varServidorWebBool; while it is Nothing,
    ''' Pesquisa returns without touching the grid.
    ''' </summary>
    Dim vlADOCom As cBancoDados

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        pnlTitulo = New Panel With {.Name = "pnlTitulo", .Dock = DockStyle.Top, .Height = 34, .BackColor = Color.FromArgb(0, 122, 204)}
        lblTitulo = New Label With {.Name = "lblTitulo", .Dock = DockStyle.Fill, .ForeColor = Color.White, .Text = "Plano de Contas",
            .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font("DejaVu Sans", 11.0!, FontStyle.Bold)}
        txtPesquisa = New TextBox With {.Name = "txtPesquisa", .Dock = DockStyle.Top}
        grdPlano = New DataGridView With {.Name = "grdPlano", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False,
            .AutoGenerateColumns = False}
        colCodigo = New DataGridViewTextBoxColumn With {.Name = "colCodigo", .DataPropertyName = "Codigo", .HeaderText = "Código", .Width = 110}
        colDescricao = New DataGridViewTextBoxColumn With {.Name = "colDescricao", .DataPropertyName = "Descricao", .HeaderText = "Descrição", .Width = 380}
        colTipoES = New DataGridViewTextBoxColumn With {.Name = "colTipoES", .DataPropertyName = "TipoES", .HeaderText = "E/S", .Width = 50}
        grdPlano.Columns.AddRange(New DataGridViewColumn() {colCodigo, colDescricao, colTipoES})
        lblCodigo = New Label With {.Name = "lblCodigo", .Visible = False}
        lblDescricao = New Label With {.Name = "lblDescricao", .Visible = False}
        pnlTitulo.Controls.Add(lblTitulo)
        Controls.Add(grdPlano)
        Controls.Add(txtPesquisa)
        Controls.Add(pnlTitulo)
        Controls.Add(lblCodigo)
        Controls.Add(lblDescricao)
        Name = "fPlanoContasCons"
        Text = "Plano de Contas"
        ClientSize = New Size(580, 420)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        KeyPreview = True
    End Sub

    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles Me.Load
        If varServidorWebBool Then vlADOCom = vgADOComWeb Else vlADOCom = vgADOComLoc
        ' Both labels are emptied before any search runs, so a caller reading them after the modal
        ' window closes sees "" unless Escolhe ran.
        lblCodigo.Text = ""
        lblDescricao.Text = ""
        Pesquisa()
    End Sub

    Private Sub Pesquisa()
        If vlADOCom Is Nothing Then Exit Sub
        ' Wrapping the trimmed text in % on both sides makes an empty box match every account, and
        ' "31" match any code or description that contains 31.
        Dim vTexto As String = "%" & txtPesquisa.Text.Trim & "%"
        grdPlano.DataSource = vlADOCom.FillTable("Select Codigo, Descricao, TipoES from caixa_planocontas Where Codigo like @Texto Or Descricao like @Texto Order by Codigo",
            {New MySql.Data.MySqlClient.MySqlParameter("@Texto", vTexto)})
    End Sub

    Private Sub Escolhe()
        If grdPlano.CurrentRow Is Nothing Then Exit Sub
        lblCodigo.Text = grdPlano.CurrentRow.Cells("colCodigo").FormattedValue.ToString
        lblDescricao.Text = grdPlano.CurrentRow.Cells("colDescricao").FormattedValue.ToString
        Close()
    End Sub

    Private Sub txtPesquisa_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisa.TextChanged
        Pesquisa()
    End Sub

    Private Sub grdPlano_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdPlano.CellDoubleClick
        If e.RowIndex >= 0 Then Escolhe()
    End Sub

    Private Sub fMe_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
        ' Both statements after Then belong to the single-line If. Suppressing the key keeps the
        ' grid from moving to the next row before Escolhe reads CurrentRow.
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : Escolhe()
        If e.KeyCode = Keys.Down AndAlso txtPesquisa.Focused AndAlso grdPlano.Rows.Count > 0 Then grdPlano.Focus()
    End Sub

End Class
