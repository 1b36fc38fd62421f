' Holds plain data for an electronic invoice, nested in the partial class NFe_VeltaTiaRT2. It
' covers a recipient address, a product line and that line's ICMS figures. Every member is an
' auto-implemented property with no logic, so Strings start as Nothing, Decimals as 0 and Booleans
' as False until set. Each product creates its own tax group objects when it is constructed, so
' code can fill ICMS, PIS, COFINS, IPI and IBSCBS straight away.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web

Partial Public Class NFe_VeltaTiaRT2

#Region "Classes Nota Fiscal Eletrônica"

    Partial Public Class NFeDestinatario
        ''' <summary>
        ''' NFeDestinatario is Partial, so more members may be declared in other parts of the class.
        ''' Codes such as cMun and CEP are Strings, so leading zeros survive.
        ''' </summary>
        Public Property xLgr As String
        Public Property nro As String
        Public Property xBairro As String
        Public Property cMun As String
        Public Property xMun As String
        Public Property UF As String
        Public Property CEP As String
        Public Property cPais As String
        Public Property xPais As String
        Public Property Fone As String
    End Class

    ''' <summary>
    ''' The trailing comments pair properties with hyphenated keys and sample values. No attribute
    ''' here maps property names to those keys, so any such translation is done outside these
    ''' classes.
    ''' </summary>
    Public Class NFeProduto 'classe Produto da Nota Fiscal Eletrônica VELTATIA REST/JSON
        Public Property nItem As Integer '"numero-item": 1,
        Public Property cProd As String '"codigo-produto": "1",
        Public Property cEAN As String '"codigo-ean": "SEM GTIN",       (USO INTERNO – CÓDIGO BARRAS COMERCIAL)
        Public Property cBarra As String '"codigo-de-barra-comercial": "7896047201964",
        Public Property xProd As String '"descricao": "Produto 1 - Sandália de Couro",
        Public Property NCM As String '"ncm": "6403.99.00",
        Public Property CEST As String '"codigo-cest": "1407700",
        Public Property indEscala As String
        Public Property CNPJFab As String
        Public Property cBenef As String
        Public Property EXTIPI As String '"codigo-ex-tipi": "",
        Public Property CFOP As String '"cfop": "5102",
        Public Property uCom As String '"unidade-medida": "UN",
        ''' <summary>
        ''' qCom, vUnCom and vProd are stored separately. With the samples, 5 × 80 gives the 400
        ''' shown for vProd, but nothing here computes or checks that, so whoever fills the line
        ''' keeps them consistent.
        ''' </summary>
        Public Property qCom As Decimal '"quantidade": "5.00000",
        Public Property vUnCom As Decimal '"valor-unitario": "80.000000",
        Public Property vProd As Decimal '"valor-total-bruto": "400.00",
        Public Property cEANTrib As String '"codigo-ean-tributaria": "SEM GTIN",   (PADRÃO COLOCAR SEM GTIN)
        Public Property cBarraTrib As String '"codigo-barra-tributavel": "7896047201964",
        Public Property uTrib As String '"unidade-medida-tributavel": "UN",
        Public Property qTrib As Decimal '"quantidade-tributavel": "5.0000",
        Public Property vUnTrib As Decimal '"valor-unitario-tributavel": "80.0000",
        Public Property vFrete As Decimal '"valor-frete": "0.00",
        Public Property vSeg As Decimal '"valor-seguro": "0.00",
        Public Property vDesc As Decimal '"valor-desconto": "0.00",
        Public Property vOutro As Decimal '"outras-despesas": "0.00",
        Public Property IndTot As String '"composicao-valor-total": "1",
        Public Property xPed As String '"pedido-compra": "",
        Public Property nItemPed As String '"item-pedido-compra": "",
        Public Property nFCI As String
        Public Property nRECOPI As String
        Public Property indBemMovelUsado As String
        Public Property infAdProd As String
        Public Property pDevol As Decimal
        Public Property vIPIDevol As Decimal
        Public Property vTotTrib As Decimal  '"valor-tributo-produto": "165.26000",
        Public Property vItem As Decimal
        ''' <summary>
        ''' Auto-property initializers run on construction, so each NFeProduto gets its own tax
        ''' objects rather than shared ones. Assigning Nothing later leaves the group empty.
        ''' </summary>
        Public Property ICMS As New NFeICMS()
        Public Property PIS As New NFePIS()
        Public Property COFINS As New NFeCOFINS()
        Public Property IPI As New NFeIPI
        Public Property IBSCBS As New NFeIBSCBS
    End Class

    ''' <summary>
    ''' Both CSOSN and CST are kept as Strings beside the amounts; this class doesn't choose between
    ''' them, and unset amounts stay 0.
    ''' </summary>
    Public Class NFeICMS
        Public Property CSOSN As String '"situacao-operacao": "500",
        Public Property orig As String '"codigo-origem": "0",
        Public Property CST As String '"situacao-tributaria": "60",
        Public Property modBC As String
        Public Property pRedBC As Decimal
        ''' <summary>
        ''' Because pRedBC defaults to 0, a zero there can't show on its own whether it was set.
        ''' pRedBCInformado is a separate flag, False by default and set independently.
        ''' </summary>
        Public Property pRedBCInformado As Boolean
        Public Property vBC As Decimal '"valor-bc-efetivo": 0,
        Public Property pICMS As Decimal
        Public Property vICMS As Decimal  '"valor-icms-efetivo": 0,
        Public Property modBCST As String
        Public Property pMVAST As Decimal
        Public Property pRedBCST As Decimal
        Public Property vBCST As Decimal
        Public Property pICMSST As Decimal
        Public Property vICMSST As Decimal
        Public Property UFST As String
        Public Property pBCOp As Decimal
        Public Property vBCSTRet As Decimal
        Public Property vICMSSTRet As Decimal
        ''' <summary>
        ''' Like the other codes, motDesICMS is a String, so a sample such as 07 keeps its leading
        ''' zero.
        ''' </summary>
        Public Property motDesICMS As String '"motivo-desoneracao": "07",          ATENÇÃO - ESTE CAMPO É UM NOVO CAMPO NO LAYOUT PARA A SITUAÇÃO: “Operação Isenta da Nota do Produto Rural para Pessoa Física”.
        Public Property pCredSN As Decimal
        Public Property vCredICMSSN As Decimal
        Public Property vBCSTDest As Decimal
        Public Property vICMSSTDest As Decimal
        Public Property vICMSDeson As Decimal
        Public Property vICMSOp As Decimal
        Public Property pDif As Decimal
        Public Property vICMSDif As Decimal
        Public Property pST As Decimal
        Public Property vBCFCP As Decimal
        Public Property pFCP As Decimal
        Public Property vFCP As Decimal
        Public Property vBCFCPST As Decimal
        Public Property pFCPST As Decimal
        Public Property vFCPST As Decimal
        Public Property vBCFCPSTRet As Decimal
        Public Property pFCPSTRet As Decimal
        Public Property vFCPSTRet As Decimal
        Public Property pRedBCEfet As Decimal
        Public Property vBCEfet As Decimal
        Public Property pICMSEfet As Decimal
        Public Property vICMSEfet As Decimal
        Public Property vICMSSubstituto As Decimal
        ''' <summary>
        ''' From qBCMono on, quantities and amounts are each stored as given; vICMSMono, for
        ''' example, is not derived from qBCMono and adRemICMS here.
        ''' </summary>
        Public Property qBCMono As Decimal
        Public Property adRemICMS As Decimal
        Public Property vICMSMono As Decimal
        Public Property qBCMonoReten As Decimal
        Public Property adRemICMSReten As Decimal
        Public Property vICMSMonoReten As Decimal
        Public Property pRedAdRem As Decimal
        Public Property motRedAdRem As String
        Public Property qBCMonoRet As Decimal
        Public Property vICMSMonoOP As Decimal
        Public Property vICMSMonoDif As Decimal
        Public Property adRemICMSRet As Decimal
        Public Property vICMSMonoRet As Decimal
    End Class

#End Region

End Class
