''' <summary>
''' Produtos em falta (aberto por fConsultaProdutos.btnFaltas): produtos ativos com estoque total zerado
''' ou abaixo do estoque mínimo do cadastro. Kits e serviços não têm estoque próprio e ficam de fora.
''' </summary>
Public Class fProdutosFaltas
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTitulo As Label
    Friend WithEvents grdFaltas As DataGridView
    Friend WithEvents btnFechar As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        lblTitulo = New Label With {.Name = "lblTitulo", .Text = "Produtos em falta", .Dock = DockStyle.Top, .Height = 34,
            .Font = New Font("Segoe UI", 12.0!), .ForeColor = Color.White, .BackColor = Color.FromArgb(30, 158, 172), .TextAlign = ContentAlignment.MiddleLeft}
        grdFaltas = New DataGridView With {.Name = "grdFaltas", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .RowHeadersVisible = False, .BackgroundColor = Color.White, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        btnFechar = New Button With {.Name = "btnFechar", .Text = "Fechar", .Dock = DockStyle.Bottom, .Height = 32}
        Controls.Add(grdFaltas)
        Controls.Add(btnFechar)
        Controls.Add(lblTitulo)
        Name = "fProdutosFaltas"
        Text = "Produtos em falta"
        ClientSize = New Size(760, 460)
    End Sub

    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The query runs once, on load. The grid builds its columns from the aliases Codigo,
        ' Descricao, Unidade, Loja, Deposito, Total and Minimo.
        grdFaltas.DataSource = Carrega_Faltas()
    End Sub

    Public Function Carrega_Faltas() As DataTable
        Dim vlADOCom As cBancoDados = If(varServidorWebBool, vgADOComWeb, vgADOComLoc)
        ' Missing totals and minimums count as 0. For example, total 3 and minimum 5 is listed,
        ' total 5 and minimum 5 is not, and total 0 is always listed. At most 1000 rows are
        ' returned, in order of description.
        Return vlADOCom.FillTable("Select CodigoProduto as Codigo, Descricao, Unidade, EstQuantidade_000001 as Loja, EstQuantidade_000002 as Deposito, " &
            "estoquetotal as Total, EstoqueMinimo as Minimo from produtos where Ativo = '1' and ifnull(TipoItem, '') not in ('05', '09') " &
            "and (ifnull(estoquetotal, 0) <= 0 or ifnull(estoquetotal, 0) < ifnull(EstoqueMinimo, 0)) order by Descricao limit 1000")
    End Function

    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        Close()
    End Sub
End Class
