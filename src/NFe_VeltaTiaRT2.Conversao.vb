' Builds NF-e INI files and adds IBS and CBS tax groups to them before they are saved or sent.
' Each routine reads an INI into a new NFe_VeltaTiaRT2 with LeiaArqINI, edits Identificacao,
' Produtos and their tax groups, recomputes totals with TotalizaIBCCBS, and writes the result with
' GravaArqINI. ConverteDFe2INI and ConverteEnvia first have cACBr produce the INI from an XML,
' patch ICMS fields, save it, and pass the saved file to IncluiIBSCBSArqINI, which writes a second
' file with an -IBSCBS suffix. Totals are not kept in step with product edits, so TotalizaIBCCBS
' has to run after the last change and before writing.
Imports System.Xml.Linq
Imports System.Globalization


Partial Public Class NFe_VeltaTiaRT2

    Public Sub IncluiIBSCBSArqXML(varPathArqINI As String, varTpAmbiente As String, varNumeroNF As String, varAtualizaData As Boolean)
    End Sub

    ''' <summary>
    ''' Works on a fresh instance loaded from varPathArqINI, not on Me, so any state already held by
    ''' the caller is untouched. It assumes LeiaArqINI leaves every product with IBSCBS, gIBSUF and
    ''' gCBSReg objects; a missing one raises an exception in the loop.
    ''' </summary>
    Public Sub IncluiIBSCBSArqINI(varPathArqINI As String, varAtualizaData As Boolean, Optional varNumeroNF As String = "")
        Dim nfe As New NFe_VeltaTiaRT2(Nothing)
        nfe.LeiaArqINI(varPathArqINI)
        If varAtualizaData Then nfe.Identificacao.dEmi = Now
        ' An empty varNumeroNF keeps the number read from the file.
        If varNumeroNF <> "" Then nfe.Identificacao.nNF = varNumeroNF
        For i As Integer = 0 To nfe.Produtos.Count - 1
            With nfe.Produtos(i).IBSCBS
                .CST = "000"
                .cClassTrib = "000001"
                .vBC = nfe.Produtos(i).vProd
                ' CDec parses with the current culture, so "0,1" yields 0.1 only under a culture
                ' whose decimal separator is a comma.
                .gIBSUF.pIBSUF = CDec("0,1")
                ' The base is the product value. For vProd 200 the rate gives 200 * 0.1 / 100 =
                ' 0.2, which is passed through cFormat.Moeda and converted back to Decimal.
                .gIBSUF.vIBSUF = CDec(cFormat.Moeda(CStr(.vBC * .gIBSUF.pIBSUF / 100), "", -1))
                ' When the formatted UF amount comes out as zero, as can happen for very small
                ' bases, 0.01 is forced instead. The CBS amount below has no such floor.
                If .gIBSUF.vIBSUF * 1 = 0 Then .gIBSUF.vIBSUF = 0.01D
                .gCBSReg.cRegApur = "1"
                .gCBSReg.pCBSReg = CDec("0,9")
                ' For vProd 200 this gives 200 * 0.9 / 100 = 1.8 before formatting.
                .gCBSReg.vCBSReg = CDec(cFormat.Moeda(CStr(.vBC * .gCBSReg.pCBSReg / 100), "", -1))
            End With
        Next
        ' Must follow the product loop so the totals written to the INI match the new per-product
        ' values.
        nfe.TotalizaIBCCBS()
        ' The extension ".ini" is replaced, e.g. "C:\PNXML\Enviar3.ini" becomes
        ' "C:\PNXML\Enviar3-IBSCBS.ini". The input file is left unchanged.
        nfe.GravaArqINI(System.IO.Path.ChangeExtension(varPathArqINI, Nothing) & "-IBSCBS.ini")
    End Sub

    ''' <summary>
    ''' Rebuilds the IBS, CBS and combined totals from the products and also rewrites each product's
    ''' IBSCBS.vIBS. Products whose IBSCBS is Nothing add nothing.
    ''' </summary>
    Public Sub TotalizaIBCCBS()
        ' New total objects on every call, so calling it twice does not double the sums.
        TotalIBS = New NFeTotalIBS()
        TotalCBS = New NFeTotalCBS()
        TotalIBSCBS = New NFeTotalIBSCBS()
        For Each produto As NFeProduto In Produtos
            If produto.IBSCBS IsNot Nothing Then
                ' Per-product vIBS is reset, then set to UF plus municipal amounts, e.g. 0.20 +
                ' 0.05 = 0.25. CBS has no per-product sum here.
                produto.IBSCBS.vIBS = 0
                With produto.IBSCBS
                    TotalIBSCBS.vBC += .vBC
                    If .gIBSUF IsNot Nothing Then
                        TotalIBS.vIBS += .gIBSUF.vIBSUF
                        TotalIBS.TotalUF.vIBSUF += .gIBSUF.vIBSUF
                        produto.IBSCBS.vIBS += .gIBSUF.vIBSUF
                    End If
                    If .gIBSMUN IsNot Nothing Then
                        TotalIBS.vIBS += .gIBSMUN.vIBSMUN
                        TotalIBS.TotalMun.vIBSMun += .gIBSMUN.vIBSMUN
                        produto.IBSCBS.vIBS += .gIBSMUN.vIBSMUN
                    End If
                    If .gCBSReg IsNot Nothing Then
                        TotalCBS.vCBS += .gCBSReg.vCBSReg
                    End If
                    ' Copied on every iteration, so after the loop the combined group holds the
                    ' final IBS and CBS totals.
                    TotalIBSCBS.vIBS = TotalIBS.vIBS
                    TotalIBSCBS.vCBS = TotalCBS.vCBS
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the XML-to-INI-to-send path with fixed test values, writing a "-2.ini" file beside the
    ''' XML and handing it to NFe_CriarEnviarNFe.
    ''' </summary>
    Public Sub TESTE()
        Dim arquivo As String = "D:\RT\MeuXML-43250900000000000000650010000000011000000010.xml"
        Dim acbr As New cACBr()
        ' NFe_GerarIniNFe is expected to leave an INI beside the XML, because the next lines read
        ' it from the same path with ".xml" replaced by ".ini". The returned array is not used.
        Dim retorno As String() = CType(acbr.NFe_GerarIniNFe(arquivo, True), String())
        Dim nfe As New NFe_VeltaTiaRT2(Nothing)
        nfe.LeiaArqINI(arquivo.ToLower().Replace(".xml", ".ini"))
        nfe.Identificacao.tpAmb = "2"
        nfe.Identificacao.dEmi = Now
        nfe.Identificacao.nNF = CStr(28)
        For i As Integer = 0 To nfe.Produtos.Count - 1
            With nfe.Produtos(i).IBSCBS
                .CST = "000"
                .cClassTrib = "000001"
                ' Every product gets the same base of 100, so the UF amount is 100 * 12.35 / 100 =
                ' 12.35 and the CBS amount is 1.5.
                .vBC = 100
                .gIBSUF.pIBSUF = CDec("12,35")
                .gIBSUF.vIBSUF = CDec(cFormat.Moeda(CStr(.vBC * .gIBSUF.pIBSUF / 100), "", -1))
                .gIBSMUN.pIBSMUN = CDec("5,12")
                .gIBSMUN.vIBSMUN = CDec("5,12")
                .gRed.pAliqEfet = CDec("8,50")
                .gRed.vIBS = CDec("8,50")
                .gDevTrib.vBCDev = CDec("100,00")
                .gDevTrib.pDev = CDec("0")
                .gDevTrib.vDev = CDec("0")
                .gIBSReg.cRegApur = "1"
                .gIBSReg.pIBSReg = CDec("2,00")
                .gIBSReg.vIBSReg = CDec("2,00")
                .gCBSReg.cRegApur = "2"
                .gCBSReg.pCBSReg = CDec("1,50")
                .gCBSReg.vCBSReg = CDec(cFormat.Moeda(CStr(.vBC * .gCBSReg.pCBSReg / 100), "", -1))
                .gIBSCredPres.pCredPres = CDec("0")
                .gIBSCredPres.vCredPres = CDec("0")
            End With
        Next
        ' Totals are rebuilt before the file is written and sent.
        nfe.TotalizaIBCCBS()
        nfe.GravaArqINI(arquivo.ToLower().Replace(".xml", "-2.ini"))
        acbr.NFe_CriarEnviarNFe(arquivo.ToLower().Replace(".xml", "-2.ini"))
    End Sub

    ''' <summary>
    ''' Returns True only when the XML is generated and varArquivoINI is written. The ICMS-adjusted
    ''' data stays in varArquivoINI and the IBS/CBS version goes to the derived -IBSCBS file.
    ''' </summary>
    Public Function ConverteDFe2INI(varDFe As NFe_VeltaTia, varArquivoINI As String) As Boolean
        Dim pasta As String = varDFe.Conector.Path_Conector & "\RT\" & Format(Now, "yyyy-MM")
        ' The name combines document type, NF-e number and the upper-cased result of
        ' cFuncoes.GeraBigKeyString(6, False), inside a per-month folder created on the next line.
        Dim arquivoXML As String = pasta & "\DFE-" & varDFe.NFeIDE.TipoDoc & "-" & varDFe.NFeIDE.NumeroNFe & "-" & cFuncoes.GeraBigKeyString(6, False).ToUpper() & ".xml"
        cFile.MKDirSub(pasta, False)
        Dim mensagem As String = ""
        Dim xDoc As New XDocument()
        If varDFe.Gera_DFe_XML(arquivoXML, mensagem, xDoc, True) Then
            Dim acbr As New cACBr()
            Dim retorno As String = acbr.ConverteXMLMig2INIACBr(arquivoXML)
            Dim nfe As New NFe_VeltaTiaRT2(Nothing)
            ' Reads the INI that ConverteXMLMig2INIACBr is expected to leave next to the generated
            ' XML.
            nfe.LeiaArqINI(arquivoXML.Replace(".xml", ".ini"))
            Dim culturaBR As CultureInfo = CultureInfo.GetCultureInfo("pt-BR")
            Dim culturaInvariante As CultureInfo = CultureInfo.InvariantCulture
            For i As Integer = 0 To nfe.Produtos.Count - 1
                Dim produto As NFeProduto = nfe.Produtos(i)
                ' Source and INI products are paired by position, so both lists must keep the same
                ' order. Extra INI products beyond the source count are left as read.
                If Not IsNothing(varDFe.NFeProdutos) AndAlso i < varDFe.NFeProdutos.Count Then
                    Dim cBenefDFe As String = varDFe.NFeProdutos(i).cBenef
                    ' Copies cBenef from the source only when the INI value is empty or blank, so
                    ' a value already in the INI wins.
                    If Not IsNothing(cBenefDFe) AndAlso cBenefDFe.Trim() <> "" AndAlso (IsNothing(produto.cBenef) OrElse produto.cBenef.Trim() = "") Then produto.cBenef = cBenefDFe.Trim()
                    Dim pRedBCDFe As String = varDFe.NFeProdutos(i).ICMS_Normal_pRedBC
                    If Not IsNothing(pRedBCDFe) AndAlso pRedBCDFe.Trim() <> "" Then
                        Dim valor As Decimal
                        Dim texto As String = pRedBCDFe.Trim()
                        Dim convertido As Boolean
                        ' A dot with no comma is read as a decimal point ("12.5" gives 12.5).
                        ' Otherwise pt-BR rules apply, so "12,5" gives 12.5 and "1.234,5" gives
                        ' 1234.5. Unparseable text leaves ICMS unchanged.
                        If texto.Contains(".") AndAlso Not texto.Contains(",") Then
                            convertido = Decimal.TryParse(texto, NumberStyles.Any, culturaInvariante, valor)
                        Else
                            convertido = Decimal.TryParse(texto, NumberStyles.Any, culturaBR, valor)
                        End If
                        If convertido Then
                            ' Created only when absent, so a pRedBC alone is enough to give the
                            ' product an ICMS group.
                            If IsNothing(produto.ICMS) Then produto.ICMS = New NFeICMS()
                            produto.ICMS.pRedBC = valor
                            produto.ICMS.pRedBCInformado = True
                        End If
                    End If
                End If
                ' For CST "60" the effective fields use a fixed 17 percent of vProd, e.g. 200
                ' gives a base of 200 and an amount of 34 before formatting. This reads
                ' produto.ICMS without a Nothing check.
                If produto.ICMS.CST = "60" Then
                    produto.ICMS.pICMSEfet = CDec("17")
                    produto.ICMS.vBCEfet = produto.vProd
                    produto.ICMS.vICMSEfet = CDec(cFormat.Moeda(CStr(produto.vProd * 17 / 100), "", -1))
                End If
            Next
            If Not nfe.GravaArqINI(varArquivoINI) Then Return False
            ' Re-reads the file just written, so the IBS/CBS step sees the cBenef, pRedBC and
            ' effective ICMS values set above.
            nfe.IncluiIBSCBSArqINI(varArquivoINI, True, "")
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same conversion as TESTE with real product values: generate the INI from the XML, apply the
    ''' CST "60" effective ICMS rule, save to a fixed file, then add IBS and CBS.
    ''' </summary>
    Public Sub ConverteEnvia(varArquivoXML As String, varNumeroNF As String)
        Dim nfe As New NFe_VeltaTiaRT2(Nothing)
        Dim acbr As New cACBr()
        Dim retorno As String() = CType(acbr.NFe_GerarIniNFe(varArquivoXML, True), String())
        nfe.LeiaArqINI(varArquivoXML.ToLower().Replace(".xml", ".ini"))
        nfe.Identificacao.tpAmb = "2"
        nfe.Identificacao.dEmi = Now
        ' An empty varNumeroNF keeps the number read from the INI. IncluiIBSCBSArqINI is later
        ' called with an empty number, so this value carries through.
        If varNumeroNF <> "" Then nfe.Identificacao.nNF = varNumeroNF
        For i As Integer = 0 To nfe.Produtos.Count - 1
            Dim produto As NFeProduto = nfe.Produtos(i)
            If produto.ICMS.CST = "60" Then
                produto.ICMS.pICMSEfet = CDec("17")
                produto.ICMS.vBCEfet = produto.vProd
                produto.ICMS.vICMSEfet = CDec(cFormat.Moeda(CStr(produto.vProd * 17 / 100), "", -1))
            End If
        Next
        ' This fixed path feeds IncluiIBSCBSArqINI, whose output is C:\PNXML\Enviar3-IBSCBS.ini.
        nfe.GravaArqINI("C:\PNXML\Enviar3.ini")
        nfe.IncluiIBSCBSArqINI("C:\PNXML\Enviar3.ini", True, "")
    End Sub

    ''' <summary>
    ''' Holds the [Identificacao] INI section as one property per key, all as strings except dEmi.
    ''' </summary>
    Public Class NFeIdentificacao
        'FORMATO
        '[Identificacao]
        'nNF=28
        'cNF=21887973
        'serie=1
        'natOp=VENDA DE MERCADORIA
        'indPag=0
        'mod=55
        'dEmi=2025-06-02T18:06:50-03:00
        'tpNF=1
        'finNFe=1
        'idDest=1
        'indFinal=1
        'indPres=5
        'indIntermed=1
        'tpImp=1
        'tpEmis=1
        'tpAmb=2
        'cUF=35

        Public Property nNF As String
        Public Property cNF As String
        Public Property serie As String
        Public Property natOp As String
        Public Property indPag As String
        Public Property [mod] As String
        ''' <summary>
        ''' A DateTime rather than text, which lets IncluiIBSCBSArqINI and the other routines assign
        ''' Now directly.
        ''' </summary>
        Public Property dEmi As DateTime
        Public Property tpNF As String
        Public Property finNFe As String
        Public Property idDest As String
        Public Property indFinal As String
        Public Property indPres As String
        Public Property indIntermed As String
        Public Property tpImp As String
        Public Property tpEmis As String
        Public Property tpAmb As String
        Public Property cUF As String
    End Class
    ''' <summary>
    ''' Holds the [Emitente] INI section, one string property per key in the listed format.
    ''' </summary>
    Public Class NFeEmitente
        'FORMATO
        '[Emitente]
        'CNPJCPF=
        'xNome=
        'xFant=
        'IE=
        'CRT=1
        'xLgr=
        'nro=
        'xBairro=
        'cMun=
        'xMun=
        'UF=
        'CEP=
        'cPais=1058
        'xPais=BRASIL
        'Fone=
        Public Property CNPJCPF As String
        Public Property xNome As String
        Public Property xFant As String
        Public Property IE As String
        Public Property CRT As String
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
    Partial Public Class NFeDestinatario
        'FORMATO
        '[Destinatario]
        'CNPJCPF=
        'xNome=
        'IE=
        'indIEDest=9
        'email=
        'xLgr=
        'nro=
        'xBairro=
        'cMun=
        'xMun=
        'UF=
        'CEP=
        'cPais=1058
        'xPais=BRASIL
        'Fone=

        Public Property CNPJCPF As String
        Public Property xNome As String
        Public Property IE As String
        Public Property indIEDest As String
        Public Property email As String
    End Class

End Class
