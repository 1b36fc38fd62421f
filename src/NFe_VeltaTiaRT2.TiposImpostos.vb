' Holds the tax data for an invoice item as plain nested classes inside the partial
' NFe_VeltaTiaRT2: one class each for PIS, IPI and COFINS, plus an IBS/CBS group that composes the
' smaller IBS and CBS subgroups. None of the members compute anything. Decimal properties start at
' 0 and String properties at Nothing, so an unset value looks the same as an explicit zero. The
' ICMS block sits under #If False and is never compiled, so editing it changes nothing in the
' built program.
Partial Public Class NFe_VeltaTiaRT2
#If False Then ' NFeICMS stands twice: the copy in NFe_VeltaTiaRT2.TiposProduto.vb is built
        Partial Public Class NFeICMS
        Public Property CSOSN As String
        Public Property orig As String
        Public Property CST As String
        Public Property modBC As String
        Public Property pRedBC As Decimal
            Public Property pRedBCInformado As Boolean
            Public Property vBC As Decimal
        Public Property pICMS As Decimal
        Public Property vICMS As Decimal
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
        Public Property motDesICMS As String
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
#End If
    ''' <summary>
    ''' The class only stores values and never computes a tax. For example, setting vBC to 1000 and
    ''' pPIS to 1.65 leaves vPIS at 0 until a caller assigns 16.50 itself.
    ''' </summary>
    Public Class NFePIS
        Public Overloads Property CST As String
            Public Overloads Property vBC As Decimal
        Public Overloads Property pPIS As Decimal
            Public Overloads Property vPIS As Decimal
    End Class
    ''' <summary>
    ''' The CST and vBC names carry an _IPI suffix here, unlike the PIS and COFINS classes. The
    ''' class holds both a rate field (pIPI) and per-unit fields (qUnid_IPI, vUnid_IPI), and nothing
    ''' in it chooses between them or fills in vIPI.
    ''' </summary>
    Public Class NFeIPI
        Public Overloads Property cEnq As String
        Public Property CST_IPI As String
            Public Overloads Property vBC_IPI As Decimal
        Public Overloads Property pIPI As Decimal
        Public Overloads Property qUnid_IPI As Decimal
        Public Overloads Property vUnid_IPI As Decimal
            Public Overloads Property vIPI As Decimal
    End Class

    ''' <summary>
    ''' This class has the same shape as NFePIS but is a separate type, so a change to one is not
    ''' reflected in the other.
    ''' </summary>
    Public Class NFeCOFINS
        Public Overloads Property CST As String
            Public Overloads Property vBC As Decimal
        Public Overloads Property pCOFINS As Decimal
        Public Overloads Property vCOFINS As Decimal
    End Class

    ' Reforma Tributária
    Public Class NFeIBSCBS
        Public Overloads Property CST As String
        Public Overloads Property cClassTrib As String
        Public Overloads Property vBC As Decimal
            ''' <summary>
            ''' vIBS is not derived from gIBSUF.vIBSUF plus gIBSMUN.vIBSMUN. Callers must keep the
            ''' total consistent with the parts.
            ''' </summary>
            Public Overloads Property vIBS As Decimal
            ''' <summary>
            ''' Each subgroup is created when NFeIBSCBS is constructed, so reading a field such as
            ''' gIBSUF.pIBSUF on a fresh instance returns 0 instead of throwing. A caller can still
            ''' assign Nothing to a subgroup afterwards.
            ''' </summary>
            Public Overloads Property gIBSUF As NFeIBSUF = New NFeIBSUF()
            Public Overloads Property gIBSMUN As NFeIBSMUN = New NFeIBSMUN()
            Public Overloads Property gRed As NFeIBSRed = New NFeIBSRed()
            Public Overloads Property gDevTrib As NFeIBSDev = New NFeIBSDev()
            Public Overloads Property gIBSReg As NFeIBSReg = New NFeIBSReg()
            Public Overloads Property gCBSReg As NFeCBSReg = New NFeCBSReg()
            Public Overloads Property gIBSCredPres As NFeIBSCredPres = New NFeIBSCredPres()

    End Class
    Public Class NFeIBSUF
            Public Overloads Property pIBSUF As Decimal
            Public Overloads Property vIBSUF As Decimal
    End Class
    Public Class NFeIBSMUN
            Public Overloads Property pIBSMUN As Decimal
            Public Overloads Property vIBSMUN As Decimal
    End Class
    Public Class NFeIBSRed
        Public Overloads Property pAliqEfet As Decimal
            ''' <summary>
            ''' This vIBS is separate from NFeIBSCBS.vIBS, and nothing copies a value between the
            ''' two.
            ''' </summary>
            Public Overloads Property vIBS As Decimal
    End Class
    Public Class NFeIBSDev
            Public Overloads Property vBCDev As Decimal
            Public Overloads Property pDev As Decimal
            Public Overloads Property vDev As Decimal
    End Class
    Public Class NFeIBSReg
            ''' <summary>
            ''' cRegApur is declared both here and in NFeCBSReg. The two values are independent.
            ''' </summary>
            Public Overloads Property cRegApur As String
        Public Overloads Property pIBSReg As Decimal
            Public Overloads Property vIBSReg As Decimal
    End Class
    Public Partial Class NFeCBSReg
            Public Overloads Property cRegApur As String
            ''' <summary>
            ''' The class holds only the apportionment code and the rate. Any amount derived from
            ''' pCBSReg has to be kept elsewhere.
            ''' </summary>
            Public Overloads Property pCBSReg As Decimal
    End Class
End Class
