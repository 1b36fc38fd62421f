Imports MySql.Data.MySqlClient

''' <summary>
''' Generic lookup: the caller names the table (vTabela), the column searched (vCampoLike) and the grid
''' columns (grdAddColumn), then opens it modal. Picking a row (double click or Enter) puts its first
''' column in lblCodigo and the searched column in lblDescricao; closing without picking leaves them "".
''' </summary>
Public Class pGeral
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller sets both before opening. Pesquisa places them between backticks as the table and
    ''' column names.
    ''' </summary>
    Public vTabela As String = ""
    Public vCampoLike As String = ""

    Friend WithEvents pnlTitulo As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents txtPesquisa As TextBox
    Friend WithEvents grdDados As DataGridView
    Friend WithEvents lblCodigo As Label
    Friend WithEvents lblDescricao As Label

    ''' <summary>
    ''' Chosen again on each Load from varServidorWebBool.
    ''' </summary>
    Private vlADOCom As cBancoDados

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        pnlTitulo = New Panel With {.Name = "pnlTitulo", .Dock = DockStyle.Top, .Height = 34, .BackColor = Color.FromArgb(0, 122, 204)}
        lblTitulo = New Label With {.Name = "lblTitulo", .Dock = DockStyle.Fill, .ForeColor = Color.White, .Text = "Pesquisa",
            .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font("Segoe UI", 11.0!, FontStyle.Bold)}
        txtPesquisa = New TextBox With {.Name = "txtPesquisa", .Dock = DockStyle.Top, .Font = New Font("Segoe UI", 11.0!)}
        grdDados = New DataGridView With {.Name = "grdDados", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .ReadOnly = True, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False,
            .AutoGenerateColumns = False, .BackgroundColor = Color.White}
        lblCodigo = New Label With {.Name = "lblCodigo", .Visible = False}
        lblDescricao = New Label With {.Name = "lblDescricao", .Visible = False}
        pnlTitulo.Controls.Add(lblTitulo)
        Controls.Add(grdDados)
        Controls.Add(txtPesquisa)
        Controls.Add(pnlTitulo)
        Controls.Add(lblCodigo)
        Controls.Add(lblDescricao)
        Name = "pGeral"
        Text = "Pesquisa"
        ClientSize = New Size(620, 420)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        KeyPreview = True
        StartPosition = FormStartPosition.CenterParent
    End Sub

    ''' <summary>Adds a grid column showing the table column varCampo.</summary>
    Public Sub grdAddColumn(ByVal varCampo As String, ByVal varTitulo As String, ByVal varLargura As Integer,
                            ByVal varAlinhamento As HorizontalAlignment, ByVal varFormato As Object, ByVal varVisivel As Boolean)
        ' With AutoGenerateColumns False, only columns added here appear. Naming the column after
        ' varCampo lets Escolhe find the searched column by name.
        Dim vColuna As New DataGridViewTextBoxColumn With {.Name = varCampo, .DataPropertyName = varCampo, .HeaderText = varTitulo,
            .Width = varLargura, .Visible = varVisivel}
        If varAlinhamento = HorizontalAlignment.Center Then vColuna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        If varAlinhamento = HorizontalAlignment.Right Then vColuna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Only a String format is applied, so passing False leaves the default.
        If TypeOf varFormato Is String Then vColuna.DefaultCellStyle.Format = CStr(varFormato)
        grdDados.Columns.Add(vColuna)
    End Sub

    Private Sub pGeral_Load(sender As Object, e As EventArgs) Handles Me.Load
        If varServidorWebBool Then vlADOCom = vgADOComWeb Else vlADOCom = vgADOComLoc
        Text = lblTitulo.Text
        ' Cleared on each load, so an earlier pick is not returned by a later lookup.
        lblCodigo.Text = ""
        lblDescricao.Text = ""
        ' The first search uses empty text, so it matches every row whose searched column is not
        ' null, up to 500.
        Pesquisa()
    End Sub

    Private Sub Pesquisa()
        ' Nothing is queried until the caller has set both names.
        If vTabela = "" Or vCampoLike = "" Or vlADOCom Is Nothing Then Exit Sub
        Dim vSQL As String = "Select * from `" & vTabela & "` Where `" & vCampoLike & "` like @Texto Order by `" & vCampoLike & "` limit 500"
        ' The trimmed text is wrapped in %, so "ana" matches any value containing "ana" anywhere.
        Dim vTabelaDados As DataTable = vlADOCom.FillTable(vSQL, {New MySqlParameter("@Texto", "%" & txtPesquisa.Text.Trim & "%")})
        cGridview.Fill(grdDados, vTabelaDados, Nothing)
    End Sub

    Private Sub Escolhe()
        If grdDados.CurrentRow Is Nothing OrElse grdDados.Columns.Count = 0 Then Exit Sub
        ' Cells(0) is the first column added, even if hidden, so callers must add their code
        ' column first.
        lblCodigo.Text = grdDados.CurrentRow.Cells(0).FormattedValue.ToString
        ' Filled only when a grid column with the searched column's name was added.
        If grdDados.Columns.Contains(vCampoLike) Then lblDescricao.Text = grdDados.CurrentRow.Cells(vCampoLike).FormattedValue.ToString
        Close()
    End Sub

    ''' <summary>
    ''' Every keystroke runs the query again.
    ''' </summary>
    Private Sub txtPesquisa_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisa.TextChanged
        Pesquisa()
    End Sub

    Private Sub grdDados_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdDados.CellDoubleClick
        If e.RowIndex >= 0 Then Escolhe()
    End Sub

    Private Sub pGeral_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
        ' KeyPreview lets the form see Enter while the search box has focus. SuppressKeyPress
        ' keeps the key from reaching that box.
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : Escolhe()
        ' The Down arrow moves from the search box into the grid when it has rows.
        If e.KeyCode = Keys.Down AndAlso txtPesquisa.Focused AndAlso grdDados.Rows.Count > 0 Then grdDados.Focus()
    End Sub

End Class
