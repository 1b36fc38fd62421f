''' <summary>Janela principal: painel de título, menu fixo à esquerda (uma entrada por tela) e o corpo onde as telas se abrem.</summary>
Public Class fPrincipal
    Inherits Form

    Friend WithEvents pnlTitulo As New Panel With {.Name = "pnlTitulo", .Dock = DockStyle.Top, .Height = 40, .BackColor = Color.FromArgb(45, 62, 80)}
    Friend WithEvents lblTitulo As New Label With {.Name = "lblTitulo", .Dock = DockStyle.Fill, .ForeColor = Color.White, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font("DejaVu Sans", 12, FontStyle.Bold)}
    Friend WithEvents lblFiscal As New Label With {.Name = "lblFiscal", .Dock = DockStyle.Right, .Width = 260, .ForeColor = Color.Orange, .TextAlign = ContentAlignment.MiddleRight}
    Friend WithEvents pnlMenuLFixo As New Panel With {.Name = "pnlMenuLFixo", .Dock = DockStyle.Left, .Width = 200, .BackColor = Color.FromArgb(52, 73, 94)}
    Friend WithEvents pnlBody As New Panel With {.Name = "pnlBody", .Dock = DockStyle.Fill, .BackColor = Color.WhiteSmoke}
    Friend WithEvents btnVendas As New Button With {.Name = "btnVendas", .Text = "Vendas"}
    Friend WithEvents btnOperacoes As New Button With {.Name = "btnOperacoes", .Text = "Operações"}
    Friend WithEvents btnConsultaOperacoes As New Button With {.Name = "btnConsultaOperacoes", .Text = "Consulta Operações"}
    Friend WithEvents btnConsultaProdutos As New Button With {.Name = "btnConsultaProdutos", .Text = "Consulta Produtos"}
    Friend WithEvents btnProdutosCad As New Button With {.Name = "btnProdutosCad", .Text = "Cadastro Produtos"}
    Friend WithEvents btnComprasAdd2 As New Button With {.Name = "btnComprasAdd2", .Text = "Compras"}
    Friend WithEvents btnCaixaOrcamento As New Button With {.Name = "btnCaixaOrcamento", .Text = "Caixa / Orçamento"}
    Friend WithEvents btnVendedorExtCad As New Button With {.Name = "btnVendedorExtCad", .Text = "Vendedores Externos"}

    ''' <summary>
    ''' All layout happens here rather than in Load, so the panels and menu buttons exist before
    ''' fPrincipal_Load writes the title and hands lblFiscal on.
    ''' </summary>
    Public Sub New()
        Text = "Lorletia"
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(1280, 720)
        WindowState = FormWindowState.Maximized
        pnlTitulo.Controls.Add(lblTitulo)
        pnlTitulo.Controls.Add(lblFiscal)
        Dim vlTop As Integer = 10
        ' The buttons are stacked 42 apart with a height of 36, which leaves a 6-pixel gap between
        ' them. The first starts at 10 and the eighth at 10 + 7 × 42 = 304.
        For Each vlBtn As Button In New Button() {btnVendas, btnOperacoes, btnConsultaOperacoes, btnConsultaProdutos, btnProdutosCad, btnComprasAdd2, btnCaixaOrcamento, btnVendedorExtCad}
            vlBtn.SetBounds(10, vlTop, 180, 36)
            vlBtn.FlatStyle = FlatStyle.Flat
            vlBtn.ForeColor = Color.White
            vlBtn.TextAlign = ContentAlignment.MiddleLeft
            pnlMenuLFixo.Controls.Add(vlBtn)
            vlTop += 42
        Next
        ' Docking is applied from the last control in the collection backwards. So pnlTitulo takes
        ' the full top strip, pnlMenuLFixo the left side under it, and pnlBody fills what is left.
        Controls.AddRange(New Control() {pnlBody, pnlMenuLFixo, pnlTitulo})
    End Sub

    Private Sub fPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Without a logged user the title label keeps its empty text.
        If vgUsuario IsNot Nothing Then lblTitulo.Text = "  Lorletia  -  " & vgUsuario.Codigo & " - " & vgUsuario.Nome
        ' mFiscal.Inicia_ProcessosFiscais receives the orange label docked at the right of the
        ' title bar.
        mFiscal.Inicia_ProcessosFiscais(lblFiscal)
    End Sub

    ''' <summary>
    ''' One handler serves all eight menu buttons and dispatches on the sender's Name, a late-bound
    ''' lookup because sender is typed Object. Each Case string must match a Name given to a button
    ''' above, or the click opens nothing.
    ''' </summary>
    Private Sub btnMenu_Click(sender As Object, e As EventArgs) Handles btnVendas.Click, btnOperacoes.Click, btnConsultaOperacoes.Click, btnConsultaProdutos.Click,
                                                                       btnProdutosCad.Click, btnComprasAdd2.Click, btnCaixaOrcamento.Click, btnVendedorExtCad.Click
        Select Case sender.Name
            ' Each entry hands a form to cForms.openChildForm. A new menu item needs its button in
            ' the layout array, in the Handles list and in a Case here.
            Case "btnVendas" : cForms.openChildForm(fBodyVendas)
            Case "btnOperacoes" : cForms.openChildForm(fOperacoesInt)
            Case "btnConsultaOperacoes" : cForms.openChildForm(fConsultaOperacoes)
            Case "btnConsultaProdutos" : cForms.openChildForm(fConsultaProdutos)
            Case "btnProdutosCad" : cForms.openChildForm(fProdutosCad)
            Case "btnComprasAdd2" : cForms.openChildForm(fComprasAdd2)
            Case "btnCaixaOrcamento" : cForms.openChildForm(fCaixaOrcamento)
            Case "btnVendedorExtCad" : cForms.openChildForm(fVendedorExtCad)
        End Select
    End Sub

End Class
