' Form whose fields read settings through Config_VeltaTia2, passing a key and a default text, and
' convert each result to the field's type as the form is created; the constructor then builds the
' controls, and Dispose releases the designer components before the base form.
Imports Newtonsoft

Partial Public Class fOperacoesInt
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer

    Dim vLoad As Boolean = False
    'Variaveis Gerais
    Dim varDescontoMaximo As Double = Config_VeltaTia2("DescontoMaximo", "10", False, False)
    ''' <summary>
    ''' These initializers run before the constructor body, so a failing conversion stops the form
    ''' from being built.
    ''' </summary>
    Dim varModoCheckOut As Boolean = Config_VeltaTia2("Venda-CheckOut", "0", True, False)
    Dim varBotaoSalvarVenda As Boolean = Config_VeltaTia2("Operacao.BotaoSalvar", "1", False, False)
    Dim varOrcamentoSalvar As Boolean = Config_VeltaTia2("Orcamento.BotaoGravar", "0", False, False)
    Dim varOrcamentoValidade As Integer = Config_VeltaTia2("Orcamento.Validade", "15", False, False)
    Dim varExigeVendedor As Boolean = Config_VeltaTia2("Venda.ExigeVendedor", "0", False, False)
    Dim varSerieDFe As String = Config_VeltaTia2("NFCe.Serie", "001", True, False)
    Dim vCaixa As String = Config_VeltaTia2("CaixaPDV.CxPadrao", "001", True, False)
    'Gerais 2 - Impressão de Documentos - 2021-03-08
    Dim varNFCePrint As String = Config_VeltaTia2("NFCe-Print", "ID", False, False)
    Dim varNFCePDF As String = Config_VeltaTia2("NFCe-PDF", "NV", False, False)
    Dim varMultiCBarras As Boolean = Config_VeltaTia2("Produtos-MultiCodigoBarras", "0", False, False)
    Dim varComprovanteRetirada As Boolean = True
    Dim varImprimindoNFCe As Boolean = False
    'Facilitador para leitura de colunas de DataTable
    Dim varColunasRead(30) As Boolean

    ''' <summary>
    ''' The settings fields are already set here, so InitializeComponent can use them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, and skipped when the form has
            ' none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
