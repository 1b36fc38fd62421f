' Plain data holders, nested in NFe_VeltaTiaRT2, for payment, billing and tax total values; they
' hold no logic, so every value is whatever the caller assigns. Decimal properties start at zero
' and String properties at Nothing, so an unset amount reads the same as a real zero. NFeCobr and
' NFeTotalIBS create their child objects on construction, so callers can fill nested values
' without creating them first.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Partial Public Class NFe_VeltaTiaRT2

    ''' <summary>
    ''' Each instance holds one payment entry; several payments need one instance each.
    ''' </summary>
    Public Class NFePagamento
        Public Property tPag As String
        Public Property vPag As Decimal

        Public Property indPag As String

        Public Property xPag As String
        Public Property tpIntegra As String
        Public Property CNPJ As String

        Public Property tBand As String
        Public Property cAut As String

        Public Property vTroco As Decimal
    End Class


    ''' <summary>
    ''' Fatura and Duplicatas are created with the object, so they are never Nothing unless a caller
    ''' replaces them. An empty list stands for no installments.
    ''' </summary>
    Public Class NFeCobr

        Public Property Fatura As New NFeFat
        Public Property Duplicatas As New List(Of NFeDup)
    End Class

    Public Class NFeFat
        Public Property nFat As String
        Public Property vOrig As Decimal
        Public Property vDesc As Decimal
        Public Property vLiq As Decimal
    End Class

    Public Class NFeDup
        Public Property nDup As String
        ''' <summary>
        ''' Nullable so that a missing due date stays Nothing rather than becoming Date's default
        ''' value.
        ''' </summary>
        Public Property dVenc As Date?
        Public Property vDup As Decimal
    End Class
    ''' <summary>
    ''' Only stores totals: nothing here adds up the other fields, so vNF or vNFTot keep whatever
    ''' the caller sets.
    ''' </summary>
    Public Class NFeTotal
        Public Property vBC As Decimal
        Public Property vICMS As Decimal
        Public Property vICMSDeson As Decimal
        Public Property vFCP As Decimal
        Public Property vICMSUFDest As Decimal

        Public Property vICMSUFRemet As Decimal
        Public Property vFCPUFDest As Decimal
        Public Property vBCST As Decimal
        Public Property vST As Decimal
        Public Property vFCPST As Decimal
        Public Property vFCPSTRet As Decimal
        Public Property qBCMono As Decimal
        Public Property vICMSMono As Decimal
        Public Property qBCMonoReten As Decimal
        Public Property vICMSMonoReten As Decimal
        Public Property qBCMonoRet As Decimal
        Public Property vICMSMonoRet As Decimal
        Public Property vProd As Decimal
        Public Property vFrete As Decimal
        Public Property vSeg As Decimal

        Public Property vDesc As Decimal
        Public Property vII As Decimal
        Public Property vIPI As Decimal
        Public Property vIPIDevol As Decimal
        Public Property vPIS As Decimal
        Public Property vCOFINS As Decimal
        Public Property vOutro As Decimal
        Public Property vNF As Decimal
        Public Property vTotTrib As Decimal
        Public Property vNFTot As Decimal
    End Class
    Partial Public Class NFeCBSReg
        Public Property vCBSReg As Decimal
    End Class
    Public Class NFeIBSCredPres
        Public Property pCredPres As Decimal
        Public Property vCredPres As Decimal
    End Class
    ''' <summary>
    ''' TotalUF and TotalMun are created with the parent, so their values can be set straight away,
    ''' e.g. total.TotalUF.vIBSUF = 10.
    ''' </summary>
    Public Class NFeTotalIBS
        Public Property vBC As Decimal
        Public Property vIBS As Decimal
        Public Property vDev As Decimal
        Public Property TotalUF As New NFeTotalIBSUF
        Public Property TotalMun As New NFeTotalIBSMun
    End Class
    Public Class NFeTotalIBSUF
        Public Property vIBSUF As Decimal
        Public Property vDif As Decimal
    End Class
    Public Class NFeTotalIBSMun
        Public Property vIBSMun As Decimal
        Public Property vDif As Decimal
        Public Property vDevTrib As Decimal
    End Class
    Public Class NFeTotalCBS
        Public Property vCBS As Decimal
        Public Property vCredPres As Decimal
        Public Property vDif As Decimal
        Public Property vDevTrib As Decimal
    End Class
    ''' <summary>
    ''' Holds its own copies of vBC and vIBS; nothing here keeps them in step with NFeTotalIBS.
    ''' </summary>
    Public Class NFeTotalIBSCBS
        Public Property vBC As Decimal
        Public Property vIBS As Decimal
        Public Property vCBS As Decimal
    End Class
End Class
