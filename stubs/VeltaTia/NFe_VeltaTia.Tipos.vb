' Stand-in for the VeltaTia library (maker's own NF-e/NFC-e library, not available): the data types of
' the invoice model, written from their callers (fOperacoesInt.Impressao, mFiscal, cSPED*, NFe_VeltaTiaRT2.Conversao).
' Values are kept as text, as the callers use them.
Namespace Global.VeltaTia

    ''' <summary>Dados da empresa emitente (tipo de vgEmpresaDados e de NFe_VeltaTia.NFeEmitente).</summary>
    Public Class T_NFeEmitente
        Public Property CNPJ As String = ""
        Public Property Nome As String = ""
        Public Property NomeFantasia As String = ""
        Public Property InscricaoEstadual As String = ""
        Public Property CRT As String = "1"
        Public Property RegimeApuracao As String = ""
        Public Property SimplesNacionalPerc As Object = 0
        Public Property UF As String = ""
        Public Property CodigoMunicipio As String = ""
        Public Property Municipio As String = ""
        Public Property End_Rua As String = ""
        Public Property End_Numero As String = ""
        Public Property End_Bairro As String = ""
        Public Property CEP As String = ""
        Public Property Telefone As String = ""
    End Class

    Public Class T_NFeIDE
        Public Property NumeroNFe As String = ""
        Public Property SerieNFe As String = "1"
        Public Property CodigoNF As String = ""
        Public Property NaturezaOp As String = ""
        Public Property TipoDoc As String = "55"
        Public Property IndPagamento As String = "0"
        Public Property DataHoraEmissao As Date = Date.Now
        Public Property FinalidadeNFe As String = "1"
        Public Property TipoAmbiente As String = "1"
        Public Property OperacaoPresencial As String = "1"
        Public Property TipoES As String = "1"
        Public Property InformacoesComplementares As String = ""
        Public Property ChaveDocumento As String = ""
    End Class

    Public Class NFeDestinatario
        Public Property CPF As String = ""
        Public Property Nome As String = ""
        Public Property InscricaoEstadual As String = ""
        Public Property Logradouro As String = ""
        Public Property Numero As String = ""
        Public Property Bairro As String = ""
        Public Property CodigoMunicipio As String = ""
        Public Property Municipio As String = ""
        Public Property UF As String = ""
        Public Property CEP As String = ""
        Public Property Telefone As String = ""
        Public Property Email As String = ""
    End Class

    Public Class NFeProduto
        Public Property Item As String = ""
        Public Property TipoItem As String = "0"
        Public Property CodigoProduto As String = ""
        Public Property CodigoBarras As String = ""
        Public Property Descricao As String = ""
        Public Property CFOP As String = ""
        Public Property NCM As String = ""
        Public Property cBenef As String = ""
        Public Property Unidade As String = ""
        Public Property Quantidade As String = "0"
        Public Property ValorUnitario As String = "0"
        Public Property ValorTotal As String = "0"
        Public Property Desconto As String = "0"
        Public Property Frete As String = "0"
        Public Property OutrasDespesas As String = "0"
        Public Property CST As String = ""
        Public Property ICMS_Normal_BasePerc As String = "0"
        Public Property ICMS_Normal_BaseValor As String = "0"
        Public Property ICMS_Normal_Perc As String = "0"
        Public Property ICMS_Normal_ValorICMS As String = "0"
        Public Property ICMS_Normal_pRedBC As String = ""
        Public Property MVA As String = ""
        Public Property ICMS_ST_BaseValor As String = "0"
        Public Property ICMS_ST_Perc As String = "0"
        Public Property ICMS_ST_ValorICMS As String = "0"
        Public Property ICMS_ST_ValorRetido As String = "0"
        Public Property ICMS_FCPST As String = "0"
        Public Property ICMS_Desonerado As String = "0"
        Public Property CSTPIS As String = ""
        Public Property BasePIS As String = "0"
        Public Property AliquotaPIS As String = "0"
        Public Property ValorPIS As String = "0"
        Public Property CSTCofins As String = ""
        Public Property BaseCofins As String = "0"
        Public Property AliquotaCofins As String = "0"
        Public Property ValorCofins As String = "0"
        Public Property ValorIPI As String = "0"
    End Class

    Public Class T_NFeTotalizador
        Public Property BaseICMS As String = "0"
        Public Property ValorICMS As String = "0"
        Public Property BaseICMSSubs As String = "0"
        Public Property ValorICMSSubs As String = "0"
        Public Property ValorFCPST As String = "0"
        Public Property ValorIPI As String = "0"
        Public Property ValorDesconto As String = "0"
        Public Property ValorOutrasDespesas As String = "0"
        Public Property ValorFrete As String = "0"
        Public Property ValorTotalPIS As String = "0"
        Public Property ValorTotalCOFINS As String = "0"
        Public Property ValorTotalProdutos As String = "0"
        Public Property ValorTotalNota As String = "0"
        Public Property ValorTroco As String = "0"
    End Class

    Public Class T_NFeTransportador
        Public Property ModoFrete As String = "9"
        Public Property Nome As String = ""
        Public Property CNPJ As String = ""
    End Class

    Public Class NFePagamento
        Public Property Codigo As String = ""
        Public Property DescricaoPagamento As String = ""
        Public Property Valor As String = "0"
        Public Property TEFtpIntegra As String = ""
        Public Property TEFCNPJ As String = ""
        Public Property TEFtBand As String = ""
        Public Property TEFcAut As String = ""
    End Class

End Namespace
