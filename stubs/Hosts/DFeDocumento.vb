' Stand-in support (stubs/Hosts) shared by the DF-e gateway and the ACBr monitor stand-ins: reads an
' invoice from an ACBr INI, from the program's internal ("Migrate") XML or from an NF-e XML; checks it
' as SEFAZ would (CNPJ/CPF, totals, payments); builds the access key and the authorised nfeProc XML;
' writes the ACBr INI of an NF-e XML.
Imports System.Globalization

Public Class DFeDocumento
    Public Shared ReadOnly NS As XNamespace = "http://www.portalfiscal.inf.br/nfe"
    Private Shared ReadOnly BR As CultureInfo = CultureInfo.GetCultureInfo("pt-BR")
    Private Shared ReadOnly INV As CultureInfo = CultureInfo.InvariantCulture

    Public Ide As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Emit As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Dest As Dictionary(Of String, String)
    Public Itens As New List(Of Dictionary(Of String, String))
    Public Total As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Pags As New List(Of Dictionary(Of String, String))
    Public vTroco As String = "0"
    Public infCpl As String = ""
    Public modFrete As String = "9"

    Private Shared Function NovoDic() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    End Function

    ''' <summary>Number from text: a comma means pt-BR ("1234,50"), otherwise invariant ("1234.50").</summary>
    Public Shared Function Num(varTexto As String) As Decimal
        If String.IsNullOrWhiteSpace(varTexto) Then Return 0
        Dim vNum As Decimal
        If varTexto.Contains(",") Then
            Decimal.TryParse(varTexto.Trim, NumberStyles.Any, BR, vNum)
        Else
            Decimal.TryParse(varTexto.Trim, NumberStyles.Any, INV, vNum)
        End If
        Return vNum
    End Function

    Public Shared Function F(varValor As Decimal, Optional varCasas As String = "0.00") As String
        Return varValor.ToString(varCasas, INV)
    End Function

    Private Shared Function V(varDic As Dictionary(Of String, String), ParamArray varChaves() As String) As String
        If varDic Is Nothing Then Return ""
        For Each vChave In varChaves
            If varDic.ContainsKey(vChave) AndAlso varDic(vChave).Trim <> "" Then Return varDic(vChave).Trim
        Next
        Return ""
    End Function

    Public Shared Function Digitos(varTexto As String) As String
        Return New String((If(varTexto, "")).Where(Function(c) Char.IsDigit(c)).ToArray)
    End Function

#Region "Leitura"
    ''' <summary>Reads an ACBr INI (as written by NFe_VeltaTiaRT2.GravaArqINI or cACBr.ConverteXMLMig2INIACBr).</summary>
    Public Shared Function LeINI(varTexto As String) As DFeDocumento
        Dim vSecoes As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        Dim vAtual As Dictionary(Of String, String) = Nothing
        For Each vLinha In varTexto.Replace(ChrW(&HFEFF), "").Split({vbCrLf, vbLf}, StringSplitOptions.None)
            Dim vLinhaLimpa = vLinha.Trim
            If vLinhaLimpa.StartsWith("[") AndAlso vLinhaLimpa.EndsWith("]") Then
                vAtual = NovoDic()
                vSecoes(vLinhaLimpa.Substring(1, vLinhaLimpa.Length - 2).Trim) = vAtual
            ElseIf vLinhaLimpa.Contains("=") AndAlso vAtual IsNot Nothing Then
                Dim vPosIgual = vLinhaLimpa.IndexOf("="c)
                vAtual(vLinhaLimpa.Substring(0, vPosIgual).Trim) = vLinhaLimpa.Substring(vPosIgual + 1).Trim
            End If
        Next
        Dim vSecao = Function(varNome As String) As Dictionary(Of String, String)
                    Return If(vSecoes.ContainsKey(varNome), vSecoes(varNome), Nothing)
                End Function
        Dim vDoc As New DFeDocumento
        Dim vIde = vSecao("Identificacao")
        For Each vChave In {"cNF", "natOp", "mod", "serie", "nNF", "tpNF", "idDest", "indFinal", "indPres", "tpAmb", "finNFe", "tpEmis", "indPag"}
            vDoc.Ide(vChave) = V(vIde, vChave)
        Next
        vDoc.Ide("dhEmi") = V(vIde, "dhEmi", "dEmi")
        Dim vEmit = vSecao("Emitente")
        vDoc.Emit("CNPJ") = Digitos(V(vEmit, "CNPJCPF", "CNPJ"))
        For Each vChave In {"xNome", "xFant", "IE", "CRT", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF", "CEP"}
            vDoc.Emit(vChave) = V(vEmit, vChave)
        Next
        vDoc.Emit("fone") = V(vEmit, "Fone")
        Dim vDest = vSecao("Destinatario")
        If vDest IsNot Nothing Then
            vDoc.Dest = NovoDic()
            vDoc.Dest("CPFCNPJ") = Digitos(V(vDest, "CNPJCPF", "CPF", "CNPJ"))
            vDoc.Dest("xNome") = V(vDest, "xNome", "NomeRazao")
            vDoc.Dest("xLgr") = V(vDest, "xLgr", "Logradouro")
            vDoc.Dest("nro") = V(vDest, "nro", "Numero")
            vDoc.Dest("xBairro") = V(vDest, "xBairro", "Bairro")
            vDoc.Dest("cMun") = V(vDest, "cMun", "CidadeCod")
            vDoc.Dest("xMun") = V(vDest, "xMun", "Cidade")
            vDoc.Dest("UF") = V(vDest, "UF")
        End If
        Dim i As Integer = 1
        Do While vSecao("Produto" & Format(i, "000")) IsNot Nothing
            Dim vSeq = Format(i, "000")
            Dim vProduto = vSecao("Produto" & vSeq), vICMS = vSecao("ICMS" & vSeq), vPIS = vSecao("PIS" & vSeq), vCOFINS = vSecao("COFINS" & vSeq), vIPI = vSecao("IPI" & vSeq)
            Dim vItem = NovoDic()
            vItem("cProd") = V(vProduto, "cProd", "Codigo") : vItem("cEAN") = V(vProduto, "cEAN") : vItem("xProd") = V(vProduto, "xProd", "Descricao")
            vItem("NCM") = V(vProduto, "NCM") : vItem("cBenef") = V(vProduto, "cBenef") : vItem("CFOP") = V(vProduto, "CFOP") : vItem("uCom") = V(vProduto, "uCom", "Unidade")
            vItem("qCom") = F(Num(V(vProduto, "qCom", "Quantidade")), "0.0000") : vItem("vUnCom") = F(Num(V(vProduto, "vUnCom")), "0.0000")
            vItem("vProd") = F(Num(V(vProduto, "vProd"))) : vItem("vDesc") = F(Num(V(vProduto, "vDesc"))) : vItem("vFrete") = F(Num(V(vProduto, "vFrete"))) : vItem("vOutro") = F(Num(V(vProduto, "vOutro")))
            vItem("orig") = V(vICMS, "orig", "Origem") : vItem("CST") = V(vICMS, "CST") : vItem("CSOSN") = V(vICMS, "CSOSN")
            vItem("vBC") = F(Num(V(vICMS, "vBC"))) : vItem("pICMS") = F(Num(V(vICMS, "pICMS"))) : vItem("vICMS") = F(Num(V(vICMS, "vICMS")))
            vItem("vBCST") = F(Num(V(vICMS, "vBCST"))) : vItem("vICMSST") = F(Num(V(vICMS, "vICMSST")))
            vItem("CSTPIS") = V(vPIS, "CST") : vItem("vBCPIS") = F(Num(V(vPIS, "vBC", "ValorBase"))) : vItem("pPIS") = F(Num(V(vPIS, "pPIS", "Aliquota")), "0.0000") : vItem("vPIS") = F(Num(V(vPIS, "vPIS", "Valor")))
            vItem("CSTCOFINS") = V(vCOFINS, "CST") : vItem("vBCCOFINS") = F(Num(V(vCOFINS, "vBC", "ValorBase"))) : vItem("pCOFINS") = F(Num(V(vCOFINS, "pCOFINS", "Aliquota")), "0.0000") : vItem("vCOFINS") = F(Num(V(vCOFINS, "vCOFINS", "Valor")))
            vItem("vIPI") = F(Num(V(vIPI, "vIPI", "Valor")))
            Dim vIBS = vSecao("IBSCBS" & vSeq)
            If vIBS IsNot Nothing Then
                vItem("CSTIBS") = V(vIBS, "CST") : vItem("cClassTrib") = V(vIBS, "cClassTrib")
                vItem("vBCIBS") = F(Num(V(vSecao("gIBSCBS" & vSeq), "vBC")))
                vItem("pIBSUF") = F(Num(V(vSecao("gIBSUF" & vSeq), "pIBSUF")), "0.0000") : vItem("vIBSUF") = F(Num(V(vSecao("gIBSUF" & vSeq), "vIBSUF")))
                vItem("pIBSMun") = F(Num(V(vSecao("gIBSMUN" & vSeq), "pIBSMUN")), "0.0000") : vItem("vIBSMun") = F(Num(V(vSecao("gIBSMUN" & vSeq), "vIBSMUN")))
                vItem("vIBS") = F(Num(vItem("vIBSUF")) + Num(vItem("vIBSMun")))
                vItem("pCBS") = F(Num(V(vSecao("gCBS" & vSeq), "pCBS")), "0.0000") : vItem("vCBS") = F(Num(V(vSecao("gCBS" & vSeq), "vCBS")))
            End If
            vDoc.Itens.Add(vItem)
            i += 1
        Loop
        Dim vTot = vSecao("Total")
        vDoc.Total("vBC") = F(Num(V(vTot, "vBC", "BaseICMS"))) : vDoc.Total("vICMS") = F(Num(V(vTot, "vICMS", "ValorICMS")))
        vDoc.Total("vBCST") = F(Num(V(vTot, "vBCST", "BaseICMSSubstituicao"))) : vDoc.Total("vST") = F(Num(V(vTot, "vST", "ValorICMSSubstituicao")))
        vDoc.Total("vProd") = F(Num(V(vTot, "vProd", "ValorProduto"))) : vDoc.Total("vFrete") = F(Num(V(vTot, "vFrete", "ValorFrete")))
        vDoc.Total("vDesc") = F(Num(V(vTot, "vDesc", "ValorDesconto"))) : vDoc.Total("vIPI") = F(Num(V(vTot, "vIPI", "ValorIPI")))
        vDoc.Total("vPIS") = F(Num(V(vTot, "vPIS", "ValorPIS"))) : vDoc.Total("vCOFINS") = F(Num(V(vTot, "vCOFINS", "ValorCOFINS")))
        vDoc.Total("vOutro") = F(Num(V(vTot, "vOutro", "ValorOutrasDespesas"))) : vDoc.Total("vNF") = F(Num(V(vTot, "vNF", "ValorNota")))
        If vSecao("IBSCBSTot") IsNot Nothing Then
            vDoc.Total("vBCIBSCBS") = F(Num(V(vSecao("IBSCBSTot"), "vBCIBSCBS")))
            vDoc.Total("vIBS") = F(Num(V(vSecao("gIBS"), "vIBS")))
            vDoc.Total("vCBS") = F(Num(V(vSecao("gCBSTot"), "vCBS")))
        End If
        vDoc.modFrete = If(V(vSecao("Transportador"), "modFrete") = "", "9", V(vSecao("Transportador"), "modFrete"))
        i = 1
        Do While vSecao("pag" & Format(i, "000")) IsNot Nothing
            Dim vGrupoPag = vSecao("pag" & Format(i, "000"))
            Dim vPag = NovoDic()
            vPag("tPag") = V(vGrupoPag, "tPag") : vPag("xPag") = V(vGrupoPag, "xPag") : vPag("vPag") = F(Num(V(vGrupoPag, "vPag")))
            If V(vGrupoPag, "vTroco") <> "" Then vDoc.vTroco = F(Num(V(vGrupoPag, "vTroco")))
            vDoc.Pags.Add(vPag)
            i += 1
        Loop
        vDoc.infCpl = V(vSecao("DadosAdicionais"), "infCpl")
        Return vDoc
    End Function

    Private Shared Function X(varPai As XElement, varNome As String) As String
        If varPai Is Nothing Then Return ""
        Dim vElemento = varPai.Descendants.FirstOrDefault(Function(n) n.Name.LocalName = varNome)
        Return If(vElemento Is Nothing, "", vElemento.Value.Trim)
    End Function

    Private Shared Function XE(varPai As XElement, varNome As String) As XElement
        If varPai Is Nothing Then Return Nothing
        Return varPai.Descendants.FirstOrDefault(Function(n) n.Name.LocalName = varNome)
    End Function

    ''' <summary>Reads the program's internal ("Migrate") XML written by NFe_VeltaTia.Gera_DFe_XML.</summary>
    Public Shared Function LeXMLMigrate(varTexto As String) As DFeDocumento
        Dim vRaiz = XDocument.Parse(varTexto).Root
        Dim vDoc As New DFeDocumento
        For Each vChave In {"cNF", "natOp", "indPag", "mod", "serie", "nNF", "finNFe", "idDest", "indFinal", "indPres", "tpAmb", "dhEmi"}
            vDoc.Ide(vChave) = X(vRaiz, vChave)
        Next
        vDoc.Ide("tpNF") = X(vRaiz, "tpNf")
        vDoc.Emit("CNPJ") = Digitos(X(vRaiz, "CNPJ_emit"))
        For Each vChave In {"xNome", "xFant", "IE", "CRT", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF", "CEP", "fone"}
            vDoc.Emit(vChave) = X(vRaiz, vChave)
        Next
        Dim vDest = XE(vRaiz, "Dest")
        If vDest IsNot Nothing Then
            vDoc.Dest = NovoDic()
            vDoc.Dest("CPFCNPJ") = Digitos(X(vDest, "CPF_dest") & X(vDest, "CNPJ_dest"))
            For Each vChave In {"xNome", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF"}
                vDoc.Dest(vChave) = X(vDest, vChave & "_dest")
            Next
        End If
        For Each vDet In XE(vRaiz, "det").Elements
            Dim vItem = NovoDic()
            For Each vChave In {"cProd", "cEAN", "xProd", "NCM", "cBenef", "CFOP"}
                vItem(vChave) = X(vDet, vChave)
            Next
            vItem("uCom") = X(vDet, "uCOM") : vItem("qCom") = F(Num(X(vDet, "qCOM")), "0.0000") : vItem("vUnCom") = F(Num(X(vDet, "vUnCom")), "0.0000")
            vItem("vProd") = F(Num(X(vDet, "vProd"))) : vItem("vDesc") = F(Num(X(vDet, "vDesc"))) : vItem("vFrete") = F(Num(X(vDet, "vFrete"))) : vItem("vOutro") = F(Num(X(vDet, "vOutro_item")))
            Dim vICMS = XE(vDet, "ICMS")
            vItem("orig") = X(vICMS, "orig")
            If X(vRaiz, "CRT") = "3" Then vItem("CST") = X(vICMS, "CST") Else vItem("CSOSN") = X(vICMS, "CST")
            vItem("vBC") = F(Num(X(vICMS, "vBC"))) : vItem("pICMS") = F(Num(X(vICMS, "pICMS"))) : vItem("vICMS") = F(Num(X(vICMS, "vICMS_icms")))
            vItem("vBCST") = F(Num(X(vICMS, "vBCST"))) : vItem("vICMSST") = F(Num(X(vICMS, "vICMSST_icms")))
            vItem("CSTPIS") = X(vDet, "CST_pis") : vItem("vBCPIS") = F(Num(X(vDet, "vBC_pis"))) : vItem("pPIS") = F(Num(X(vDet, "pPIS")), "0.0000") : vItem("vPIS") = F(Num(X(vDet, "vPIS")))
            vItem("CSTCOFINS") = X(vDet, "CST_cofins") : vItem("vBCCOFINS") = F(Num(X(vDet, "vBC_cofins"))) : vItem("pCOFINS") = F(Num(X(vDet, "pCOFINS")), "0.0000") : vItem("vCOFINS") = F(Num(X(vDet, "vCOFINS")))
            vItem("vIPI") = F(Num(X(vDet, "vIPI")))
            vDoc.Itens.Add(vItem)
        Next
        Dim vTot = XE(vRaiz, "Total")
        For Each vChave In {"vBC", "vICMS", "vBCST", "vST", "vProd", "vFrete", "vDesc", "vIPI", "vPIS", "vCOFINS"}
            vDoc.Total(vChave) = F(Num(X(vTot, vChave & "_ttlnfe")))
        Next
        vDoc.Total("vOutro") = F(Num(X(vTot, "vOutro"))) : vDoc.Total("vNF") = F(Num(X(vTot, "vNF")))
        vDoc.modFrete = If(X(vRaiz, "modFrete") = "", "9", X(vRaiz, "modFrete"))
        Dim vGrupoPag = XE(vRaiz, "pag")
        If vGrupoPag IsNot Nothing Then
            For Each vItemPag In vGrupoPag.Elements.Where(Function(e) e.Name.LocalName = "pagItem")
                Dim vPag = NovoDic()
                vPag("tPag") = X(vItemPag, "tPag") : vPag("xPag") = X(vItemPag, "xPag") : vPag("vPag") = F(Num(X(vItemPag, "vPag")))
                vDoc.Pags.Add(vPag)
            Next
            vDoc.vTroco = F(Num(X(vGrupoPag, "vTroco")))
        End If
        vDoc.infCpl = X(vRaiz, "infCpl")
        Return vDoc
    End Function

    ''' <summary>Reads an NF-e/NFC-e XML (NFe or nfeProc).</summary>
    Public Shared Function LeNFeXML(varTexto As String) As DFeDocumento
        Dim vRaiz = XDocument.Parse(varTexto).Root
        Dim vDoc As New DFeDocumento
        Dim vIde = XE(vRaiz, "ide"), vEmit = XE(vRaiz, "emit"), vDest = XE(vRaiz, "dest")
        For Each vChave In {"cNF", "natOp", "mod", "serie", "nNF", "dhEmi", "tpNF", "idDest", "indFinal", "indPres", "tpAmb", "finNFe", "tpEmis"}
            vDoc.Ide(vChave) = X(vIde, vChave)
        Next
        vDoc.Emit("CNPJ") = X(vEmit, "CNPJ")
        For Each vChave In {"xNome", "xFant", "IE", "CRT", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF", "CEP", "fone"}
            vDoc.Emit(vChave) = X(vEmit, vChave)
        Next
        If vDest IsNot Nothing Then
            vDoc.Dest = NovoDic()
            vDoc.Dest("CPFCNPJ") = X(vDest, "CPF") & X(vDest, "CNPJ")
            For Each vChave In {"xNome", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF"}
                vDoc.Dest(vChave) = X(vDest, vChave)
            Next
        End If
        For Each vDet In vRaiz.Descendants.Where(Function(n) n.Name.LocalName = "det")
            Dim vItem = NovoDic()
            For Each vChave In {"cProd", "cEAN", "xProd", "NCM", "cBenef", "CFOP", "uCom", "qCom", "vUnCom", "vProd", "vDesc", "vFrete", "vOutro"}
                vItem(vChave) = X(XE(vDet, "prod"), vChave)
            Next
            Dim vICMS = XE(vDet, "ICMS")
            For Each vChave In {"orig", "CST", "CSOSN", "vBC", "pICMS", "vICMS", "vBCST", "vICMSST"}
                vItem(vChave) = X(vICMS, vChave)
            Next
            vItem("CSTPIS") = X(XE(vDet, "PIS"), "CST") : vItem("vBCPIS") = X(XE(vDet, "PIS"), "vBC") : vItem("pPIS") = X(XE(vDet, "PIS"), "pPIS") : vItem("vPIS") = X(XE(vDet, "PIS"), "vPIS")
            vItem("CSTCOFINS") = X(XE(vDet, "COFINS"), "CST") : vItem("vBCCOFINS") = X(XE(vDet, "COFINS"), "vBC") : vItem("pCOFINS") = X(XE(vDet, "COFINS"), "pCOFINS") : vItem("vCOFINS") = X(XE(vDet, "COFINS"), "vCOFINS")
            vItem("vIPI") = X(XE(vDet, "IPI"), "vIPI")
            vDoc.Itens.Add(vItem)
        Next
        Dim vTot = XE(vRaiz, "ICMSTot")
        For Each vChave In {"vBC", "vICMS", "vBCST", "vST", "vProd", "vFrete", "vDesc", "vIPI", "vPIS", "vCOFINS", "vOutro", "vNF"}
            vDoc.Total(vChave) = X(vTot, vChave)
        Next
        vDoc.modFrete = X(vRaiz, "modFrete")
        For Each vItemPag In vRaiz.Descendants.Where(Function(n) n.Name.LocalName = "detPag")
            Dim vPag = NovoDic()
            vPag("tPag") = X(vItemPag, "tPag") : vPag("xPag") = X(vItemPag, "xPag") : vPag("vPag") = X(vItemPag, "vPag")
            vDoc.Pags.Add(vPag)
        Next
        vDoc.vTroco = X(vRaiz, "vTroco")
        vDoc.infCpl = X(vRaiz, "infCpl")
        Return vDoc
    End Function
#End Region

#Region "Validação, chave e XML autorizado"
    Public Shared Function CNPJValido(varCNPJ As String) As Boolean
        Dim vNum = Digitos(varCNPJ)
        If vNum.Length <> 14 OrElse vNum.Distinct.Count = 1 Then Return False
        Return vNum.Substring(12) = DVCNPJ(vNum.Substring(0, 12))
    End Function

    Private Shared Function DVCNPJ(varBase As String) As String
        Dim vRet As String = varBase
        For n = 1 To 2
            Dim vSoma = 0, vPeso = 2
            For i = vRet.Length - 1 To 0 Step -1
                vSoma += Val(vRet(i)) * vPeso
                vPeso = If(vPeso = 9, 2, vPeso + 1)
            Next
            Dim vResto = vSoma Mod 11
            vRet &= If(vResto < 2, "0", (11 - vResto).ToString)
        Next
        Return vRet.Substring(varBase.Length)
    End Function

    Public Shared Function CPFValido(varCPF As String) As Boolean
        Dim vNum = Digitos(varCPF)
        If vNum.Length <> 11 OrElse vNum.Distinct.Count = 1 Then Return False
        For n = 9 To 10
            Dim vSoma = 0
            For i = 0 To n - 1
                vSoma += Val(vNum(i)) * (n + 1 - i)
            Next
            Dim vResto = (vSoma * 10) Mod 11
            If vResto = 10 Then vResto = 0
            If vResto <> Val(vNum(n)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>Checks the invoice as SEFAZ does; returns "" or "cStat|xMotivo".</summary>
    Public Function Valida() As String
        ' Only these rules are checked, in this order, and the first failure is returned. SEFAZ
        ' also validates the full schema, the XML signature, the issuer's registration and much
        ' else, so an invoice that passes here may still be rejected there.
        If Not CNPJValido(Emit("CNPJ")) Then Return "207|Rejeicao: CNPJ do emitente invalido"
        If Dest IsNot Nothing AndAlso Dest("CPFCNPJ") <> "" Then
            If Dest("CPFCNPJ").Length = 11 AndAlso Not CPFValido(Dest("CPFCNPJ")) Then Return "237|Rejeicao: CPF do destinatario invalido"
            If Dest("CPFCNPJ").Length = 14 AndAlso Not CNPJValido(Dest("CPFCNPJ")) Then Return "208|Rejeicao: CNPJ do destinatario invalido"
        End If
        If Itens.Count = 0 Then Return "225|Rejeicao: Falha no Schema XML da NFe (sem itens)"
        For n = 0 To Itens.Count - 1
            If Digitos(Itens(n)("NCM")).Length <> 8 OrElse Digitos(Itens(n)("NCM")) = "00000000" Then Return "778|Rejeicao: Informado NCM inexistente [nItem:" & (n + 1) & "]"
        Next
        Dim vProd = Itens.Sum(Function(i) Num(i("vProd")))
        If Math.Abs(vProd - Num(Total("vProd"))) > 0.01D Then Return "564|Rejeicao: Total do Produto / Servico difere do somatorio dos itens"
        Dim vNF = Num(Total("vProd")) - Num(Total("vDesc")) + Num(Total("vFrete")) + Num(Total("vOutro")) + Num(Total("vIPI")) + Num(Total("vST"))
        If Math.Abs(vNF - Num(Total("vNF"))) > 0.01D Then Return "610|Rejeicao: Total da NF difere do somatorio dos Valores compoe o valor Total da NF."
        If Ide("mod") = "65" Then
            If Pags.Count = 0 Then Return "869|Rejeicao: Informacoes de pagamento nao informadas"
            If Pags.Sum(Function(p) Num(p("vPag"))) - Num(vTroco) + 0.01D < Num(Total("vNF")) Then Return "865|Rejeicao: Total dos pagamentos menor que o total da nota"
        End If
        Return ""
    End Function

    Public Function Chave(varTpEmis As String) As String
        ' A cMun shorter than two characters gives a fixed state code 43, and an unparsable dhEmi
        ' gives the current month. A real access key takes cUF from the issuer's state (the first
        ' two digits of its IBGE municipality code) and AAMM from the actual issue date.
        Dim vCUF = If(Emit("cMun").Length >= 2, Emit("cMun").Substring(0, 2), "43")
        Dim vData As Date
        If Not Date.TryParse(Ide("dhEmi"), BR, DateTimeStyles.None, vData) Then vData = Date.Now
        Dim vBase = vCUF & vData.ToString("yyMM") & Emit("CNPJ").PadLeft(14, "0"c) & Ide("mod").PadLeft(2, "0"c) &
            Digitos(Ide("serie")).PadLeft(3, "0"c) & Digitos(Ide("nNF")).PadLeft(9, "0"c) & varTpEmis & Digitos(Ide("cNF")).PadLeft(8, "0"c)
        Dim vSoma = 0, vPeso = 2
        For i = vBase.Length - 1 To 0 Step -1
            vSoma += Val(vBase(i)) * vPeso
            vPeso = If(vPeso = 9, 2, vPeso + 1)
        Next
        Dim vResto = vSoma Mod 11
        Return vBase & If(vResto < 2, "0", (11 - vResto).ToString)
    End Function

    Private Shared Function E(varNome As String, ParamArray varConteudo() As Object) As XElement
        Return New XElement(NS + varNome, varConteudo)
    End Function

    ''' <summary>Builds the authorised nfeProc XML (NF-e layout 4.00 with the IBS/CBS group).</summary>
    Public Function MontaNFeProc(varChave As String, varCStat As String, varMotivo As String, varProtocolo As String) As String
        ' dhEmi and dhRecbto both become this machine's current time with a fixed -03:00 offset,
        ' so the invoice's own issue time is dropped. In a document authorised by SEFAZ, dhEmi is
        ' the issuer's value and dhRecbto is SEFAZ's receipt time.
        Dim vAgora = Date.Now.ToString("yyyy-MM-ddTHH:mm:ss") & "-03:00"
        Dim vIde = E("ide", E("cUF", varChave.Substring(0, 2)), E("cNF", varChave.Substring(35, 8)), E("natOp", Ide("natOp")), E("mod", Ide("mod")),
            E("serie", CInt(Val(Ide("serie")))), E("nNF", CLng(Val(Ide("nNF")))), E("dhEmi", vAgora), E("tpNF", If(Ide("tpNF") = "", "1", Ide("tpNF"))),
            E("idDest", If(Ide("idDest") = "", "1", Ide("idDest"))), E("cMunFG", Emit("cMun")), E("tpImp", If(Ide("mod") = "65", "4", "1")),
            E("tpEmis", varChave.Substring(34, 1)), E("cDV", varChave.Substring(43, 1)), E("tpAmb", If(Ide("tpAmb") = "", "1", Ide("tpAmb"))),
            E("finNFe", If(Ide("finNFe") = "", "1", Ide("finNFe"))), E("indFinal", If(Ide("indFinal") = "", "1", Ide("indFinal"))),
            E("indPres", If(Ide("indPres") = "", "1", Ide("indPres"))), E("procEmi", "0"), E("verProc", "Lorletia"))
        Dim vEmit = E("emit", E("CNPJ", Emit("CNPJ")), E("xNome", Emit("xNome")), E("xFant", Emit("xFant")),
            E("enderEmit", E("xLgr", Emit("xLgr")), E("nro", Emit("nro")), E("xBairro", Emit("xBairro")), E("cMun", Emit("cMun")), E("xMun", Emit("xMun")),
              E("UF", Emit("UF")), E("CEP", Emit("CEP")), E("fone", Emit("fone"))), E("IE", Emit("IE")), E("CRT", Emit("CRT")))
        ' No signature element is added, so the NFe inside nfeProc is unsigned. An NF-e authorised
        ' by SEFAZ carries the issuer's XML digital signature.
        Dim vInf = E("infNFe", New XAttribute("Id", "NFe" & varChave), New XAttribute("versao", "4.00"), vIde, vEmit)
        If Dest IsNot Nothing AndAlso Dest("CPFCNPJ") <> "" Then
            ' The recipient always gets indIEDest 9 and no IE, whatever its registration. A real
            ' NF-e sets 1, 2 or 9 according to the recipient's state registration.
            vInf.Add(E("dest", E(If(Dest("CPFCNPJ").Length = 11, "CPF", "CNPJ"), Dest("CPFCNPJ")), E("xNome", Dest("xNome")),
                E("enderDest", E("xLgr", Dest("xLgr")), E("nro", Dest("nro")), E("xBairro", Dest("xBairro")), E("cMun", Dest("cMun")), E("xMun", Dest("xMun")), E("UF", Dest("UF"))),
                E("indIEDest", "9")))
        End If
        For n = 0 To Itens.Count - 1
            Dim vItem = Itens(n)
            Dim vICMS As XElement
            If vItem("CSOSN") <> "" Then
                ' CSOSN items get only orig and CSOSN here. In the NF-e layout some CSOSN groups
                ' also require fields, for example the credit rate and value in ICMSSN101.
                vICMS = E("ICMSSN" & vItem("CSOSN"), E("orig", vItem("orig")), E("CSOSN", vItem("CSOSN")))
            Else
                ' Every CST gets the same fields (modBC 3, vBC, pICMS, vICMS). The NF-e layout
                ' gives each ICMS group its own fields by CST; for example, ICMS40 has no base,
                ' rate or value.
                vICMS = E("ICMS" & vItem("CST"), E("orig", vItem("orig")), E("CST", vItem("CST")), E("modBC", "3"), E("vBC", vItem("vBC")), E("pICMS", vItem("pICMS")), E("vICMS", vItem("vICMS")))
            End If
            ' PIS and COFINS always go in the Aliq group, whatever CST the item carries. The
            ' layout uses other groups for other CSTs, such as PISNT for CSTs 04 to 09.
            Dim vImposto = E("imposto", E("ICMS", vICMS),
                E("PIS", E("PISAliq", E("CST", vItem("CSTPIS")), E("vBC", vItem("vBCPIS")), E("pPIS", vItem("pPIS")), E("vPIS", vItem("vPIS")))),
                E("COFINS", E("COFINSAliq", E("CST", vItem("CSTCOFINS")), E("vBC", vItem("vBCCOFINS")), E("pCOFINS", vItem("pCOFINS")), E("vCOFINS", vItem("vCOFINS")))))
            If Num(vItem("vIPI")) <> 0 Then vImposto.Add(E("IPI", E("cEnq", "999"), E("IPITrib", E("CST", "99"), E("vIPI", vItem("vIPI")))))
            If vItem.ContainsKey("CSTIBS") Then
                vImposto.Add(E("IBSCBS", E("CST", vItem("CSTIBS")), E("cClassTrib", vItem("cClassTrib")),
                    E("gIBSCBS", E("vBC", vItem("vBCIBS")), E("gIBSUF", E("pIBSUF", vItem("pIBSUF")), E("vIBSUF", vItem("vIBSUF"))),
                        E("gIBSMun", E("pIBSMun", vItem("pIBSMun")), E("vIBSMun", vItem("vIBSMun"))), E("vIBS", vItem("vIBS")),
                        E("gCBS", E("pCBS", vItem("pCBS")), E("vCBS", vItem("vCBS"))))))
            End If
            vInf.Add(E("det", New XAttribute("nItem", n + 1),
                E("prod", E("cProd", vItem("cProd")), E("cEAN", If(vItem("cEAN") = "", "SEM GTIN", vItem("cEAN"))), E("xProd", vItem("xProd")), E("NCM", vItem("NCM")),
                  E("cBenef", vItem("cBenef")), E("CFOP", vItem("CFOP")), E("uCom", vItem("uCom")), E("qCom", vItem("qCom")), E("vUnCom", vItem("vUnCom")), E("vProd", vItem("vProd")),
                  E("uTrib", vItem("uCom")), E("qTrib", vItem("qCom")), E("vUnTrib", vItem("vUnCom")), E("vFrete", vItem("vFrete")), E("vDesc", vItem("vDesc")), E("vOutro", vItem("vOutro")), E("indTot", "1")),
                vImposto))
        Next
        ' The ICMS relief, FCP, insurance, import tax and returned-IPI totals are written as a
        ' fixed 0.00. Per-item ICMS ST is never emitted, although the vBCST and vST totals are.
        Dim vTotal = E("total", E("ICMSTot", E("vBC", Total("vBC")), E("vICMS", Total("vICMS")), E("vICMSDeson", "0.00"), E("vFCP", "0.00"), E("vBCST", Total("vBCST")),
            E("vST", Total("vST")), E("vFCPST", "0.00"), E("vFCPSTRet", "0.00"), E("vProd", Total("vProd")), E("vFrete", Total("vFrete")), E("vSeg", "0.00"),
            E("vDesc", Total("vDesc")), E("vII", "0.00"), E("vIPI", Total("vIPI")), E("vIPIDevol", "0.00"), E("vPIS", Total("vPIS")), E("vCOFINS", Total("vCOFINS")),
            E("vOutro", Total("vOutro")), E("vNF", Total("vNF"))))
        If Total.ContainsKey("vIBS") Then
            vTotal.Add(E("IBSCBSTot", E("vBCIBSCBS", Total("vBCIBSCBS")), E("gIBS", E("vIBS", Total("vIBS"))), E("gCBS", E("vCBS", Total("vCBS")))))
        End If
        vInf.Add(vTotal, E("transp", E("modFrete", modFrete)))
        Dim vPag = E("pag")
        For Each vPagamento In Pags
            vPag.Add(E("detPag", E("tPag", vPagamento("tPag")), E("xPag", vPagamento("xPag")), E("vPag", vPagamento("vPag"))))
        Next
        vPag.Add(E("vTroco", F(Num(vTroco))))
        vInf.Add(vPag, E("infAdic", E("infCpl", infCpl)))
        Dim vProc = E("nfeProc", New XAttribute("versao", "4.00"), E("NFe", vInf),
            E("protNFe", New XAttribute("versao", "4.00"), E("infProt", E("tpAmb", If(Ide("tpAmb") = "", "1", Ide("tpAmb"))), E("verAplic", "Lorletia-Hosts"),
                E("chNFe", varChave), E("dhRecbto", vAgora), E("nProt", varProtocolo), E("cStat", varCStat), E("xMotivo", varMotivo))))
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vProc.ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>ACBr INI of this invoice, in the keys NFe_VeltaTiaRT2.LeiaArqINI reads (pt-BR numbers).</summary>
    Public Function GravaINI() As String
        Dim vINI As New StringBuilder
        Dim vMoeda = Function(varTexto As String) Num(varTexto).ToString("0.00", BR)
        vINI.AppendLine("[infNFe]").AppendLine("versao=4.00").AppendLine()
        vINI.AppendLine("[Identificacao]")
        For Each vChave In {"cNF", "natOp", "mod", "serie", "nNF", "tpNF", "idDest", "indFinal", "indPres", "tpAmb", "finNFe", "tpEmis"}
            vINI.AppendLine(vChave & "=" & Ide(vChave))
        Next
        ' The document's own clock time (its offset kept), not this machine's.
        Dim vData As DateTimeOffset
        If DateTimeOffset.TryParse(Ide("dhEmi"), INV, DateTimeStyles.None, vData) Then vINI.AppendLine("dEmi=" & vData.DateTime.ToString("dd/MM/yyyy HH:mm", BR))
        vINI.AppendLine().AppendLine("[Emitente]").AppendLine("CNPJCPF=" & Emit("CNPJ"))
        For Each vChave In {"xNome", "xFant", "IE", "CRT", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF", "CEP"}
            vINI.AppendLine(vChave & "=" & Emit(vChave))
        Next
        vINI.AppendLine()
        If Dest IsNot Nothing Then
            vINI.AppendLine("[Destinatario]").AppendLine("CNPJCPF=" & Dest("CPFCNPJ"))
            For Each vChave In {"xNome", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF"}
                vINI.AppendLine(vChave & "=" & Dest(vChave))
            Next
            vINI.AppendLine()
        End If
        For n = 0 To Itens.Count - 1
            Dim vItem = Itens(n), vSeq = Format(n + 1, "000")
            vINI.AppendLine("[Produto" & vSeq & "]")
            For Each vChave In {"cProd", "cEAN", "xProd", "NCM", "cBenef", "CFOP", "uCom"}
                vINI.AppendLine(vChave & "=" & vItem(vChave))
            Next
            vINI.AppendLine("qCom=" & Num(vItem("qCom")).ToString(BR)).AppendLine("vUnCom=" & vMoeda(vItem("vUnCom"))).AppendLine("vProd=" & vMoeda(vItem("vProd")))
            vINI.AppendLine("vDesc=" & vMoeda(vItem("vDesc"))).AppendLine("vFrete=" & vMoeda(vItem("vFrete"))).AppendLine("vOutro=" & vMoeda(vItem("vOutro"))).AppendLine()
            vINI.AppendLine("[ICMS" & vSeq & "]").AppendLine("orig=" & vItem("orig"))
            If vItem("CSOSN") <> "" Then vINI.AppendLine("CSOSN=" & vItem("CSOSN")) Else vINI.AppendLine("CST=" & vItem("CST"))
            ' Only these ICMS keys are written. The per-item vBCST and vICMSST, the IPI value and
            ' the IBS/CBS sections that LeINI reads are left out, as are xPag and the IBS/CBS
            ' totals below, so reading this INI back with LeINI loses them.
            vINI.AppendLine("vBC=" & vMoeda(vItem("vBC"))).AppendLine("pICMS=" & vMoeda(vItem("pICMS"))).AppendLine("vICMS=" & vMoeda(vItem("vICMS"))).AppendLine()
            vINI.AppendLine("[PIS" & vSeq & "]").AppendLine("CST=" & vItem("CSTPIS")).AppendLine("vBC=" & vMoeda(vItem("vBCPIS"))).AppendLine("pPIS=" & vMoeda(vItem("pPIS"))).AppendLine("vPIS=" & vMoeda(vItem("vPIS"))).AppendLine()
            vINI.AppendLine("[COFINS" & vSeq & "]").AppendLine("CST=" & vItem("CSTCOFINS")).AppendLine("vBC=" & vMoeda(vItem("vBCCOFINS"))).AppendLine("pCOFINS=" & vMoeda(vItem("pCOFINS"))).AppendLine("vCOFINS=" & vMoeda(vItem("vCOFINS"))).AppendLine()
        Next
        vINI.AppendLine("[Total]")
        For Each vChave In {"vBC", "vICMS", "vBCST", "vST", "vProd", "vFrete", "vDesc", "vIPI", "vPIS", "vCOFINS", "vOutro", "vNF"}
            vINI.AppendLine(vChave & "=" & vMoeda(Total(vChave)))
        Next
        vINI.AppendLine().AppendLine("[Transportador]").AppendLine("modFrete=" & modFrete).AppendLine()
        For n = 0 To Pags.Count - 1
            vINI.AppendLine("[pag" & Format(n + 1, "000") & "]").AppendLine("tPag=" & Pags(n)("tPag")).AppendLine("vPag=" & vMoeda(Pags(n)("vPag")))
            If n = 0 AndAlso Num(vTroco) <> 0 Then vINI.AppendLine("vTroco=" & vMoeda(vTroco))
            vINI.AppendLine()
        Next
        vINI.AppendLine("[DadosAdicionais]").AppendLine("infCpl=" & infCpl)
        Return vINI.ToString
    End Function
#End Region
End Class
