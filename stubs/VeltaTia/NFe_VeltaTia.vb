' Stand-in for the VeltaTia library (maker's own NF-e/NFC-e library, not available): the invoice object
' NFe_VeltaTia, with only the members the program calls. It builds the internal ("Migrate") XML that
' cACBr reads, reads an NF-e/NFC-e XML back, stores the invoice in dfec/dfei and makes the DANFE NFC-e
' PDF with PDFsharp. Sending goes through Lorletia.Conector (src/Conector.vb).
Namespace Global.VeltaTia

    Partial Public Class NFe_VeltaTia

        Public Enum TipoCabechalhoNFCe
            LogoEsquerdo
            LogoCentro
        End Enum

        Public Property vcEmpresaDados As T_NFeEmitente
        Public Property vcMensagem As String = ""
        Public Property MargemEsquerda As Integer = 0
        Public Property PathLogoCliente As String = ""
        Public Property Conector As New Lorletia.Conector
        Public Property NFeIDE As New T_NFeIDE
        Public Property NFeEmitente As New T_NFeEmitente
        Public Property NFeDestinatario As New NFeDestinatario
        Public Property NFeProdutos As New List(Of NFeProduto)
        Public Property NFeTotalizador As New T_NFeTotalizador
        Public Property NFeTransportador As New T_NFeTransportador
        Public Property NFePagamentos As New List(Of NFePagamento)

    End Class

End Namespace
