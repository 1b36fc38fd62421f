''' <summary>
''' The short product record opened by fComprasAdd2 (ProdAutoCadastroSCf). It does the same job as
''' fProdutosCad, so it is fProdutosCad itself, plus the "auto cadastro" label that the purchase
''' form shows on it.
''' </summary>
Public Class fProdutosSCf
    Inherits fProdutosCad

    Friend WithEvents LblAutoCadastro As Label

    Public Sub New()
        MyBase.New()
        LblAutoCadastro = New Label With {.Name = "LblAutoCadastro", .Text = "Cadastro automático (compra)", .AutoSize = True, .ForeColor = Color.DarkOrange, .Visible = False}
        pnlTitulo.Controls.Add(LblAutoCadastro)
        LblAutoCadastro.Location = New Point(500, 22)
        LblAutoCadastro.BringToFront()
    End Sub
End Class
