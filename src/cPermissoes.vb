''' <summary>
''' What the user may do on one screen; each screen instance keeps its own (fVendedorExtCad).
''' Same flags as the screen permissions of fOperacoesInt.
''' </summary>
Public Class cPermissoes
    Public DescontoSuperior As Boolean = False
    Public ImpressaoNFCe As Boolean = False
    Public OperacaoVenda As Boolean = True
End Class
