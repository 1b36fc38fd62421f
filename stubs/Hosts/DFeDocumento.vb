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
        Dim v As Decimal
        If varTexto.Contains(",") Then
            Decimal.TryParse(varTexto.Trim, NumberStyles.Any, BR, v)
        Else
            Decimal.TryParse(varTexto.Trim, NumberStyles.Any, INV, v)
        End If
        Return v
    End Function

    Public Shared Function F(varValor As Decimal, Optional varCasas As String = "0.00") As String
        Return varValor.ToString(varCasas, INV)
    End Function

    Private Shared Function V(d As Dictionary(Of String, String), ParamArray varChaves() As String) As String
        If d Is Nothing Then Return ""
        For Each k In varChaves
            If d.ContainsKey(k) AndAlso d(k).Trim <> "" Then Return d(k).Trim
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
            Dim l = vLinha.Trim
            If l.StartsWith("[") AndAlso l.EndsWith("]") Then
                vAtual = NovoDic()
                vSecoes(l.Substring(1, l.Length - 2).Trim) = vAtual
            ElseIf l.Contains("=") AndAlso vAtual IsNot Nothing Then
                Dim p = l.IndexOf("="c)
                vAtual(l.Substring(0, p).Trim) = l.Substring(p + 1).Trim
            End If
        Next
        Dim S = Function(nome As String) As Dictionary(Of String, String)
                    Return If(vSecoes.ContainsKey(nome), vSecoes(nome), Nothing)
                End Function
        Dim d As New DFeDocumento
        Dim ide = S("Identificacao")
        For Each k In {"cNF", "natOp", "mod", "serie", "nNF", "tpNF", "idDest", "indFinal", "indPres", "tpAmb", "finNFe", "tpEmis", "indPag"}
            d.Ide(k) = V(ide, k)
        Next
        d.Ide("dhEmi") = V(ide, "dhEmi", "dEmi")
        Dim em = S("Emitente")
        d.Emit("CNPJ") = Digitos(V(em, "CNPJCPF", "CNPJ"))
        For Each k In {"xNome", "xFant", "IE", "CRT", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF", "CEP"}
            d.Emit(k) = V(em, k)
        Next
        d.Emit("fone") = V(em, "Fone")
        Dim de = S("Destinatario")
        If de IsNot Nothing Then
            d.Dest = NovoDic()
            d.Dest("CPFCNPJ") = Digitos(V(de, "CNPJCPF", "CPF", "CNPJ"))
            d.Dest("xNome") = V(de, "xNome", "NomeRazao")
            d.Dest("xLgr") = V(de, "xLgr", "Logradouro")
            d.Dest("nro") = V(de, "nro", "Numero")
            d.Dest("xBairro") = V(de, "xBairro", "Bairro")
            d.Dest("cMun") = V(de, "cMun", "CidadeCod")
            d.Dest("xMun") = V(de, "xMun", "Cidade")
            d.Dest("UF") = V(de, "UF")
        End If
        Dim i As Integer = 1
        Do While S("Produto" & Format(i, "000")) IsNot Nothing
            Dim sq = Format(i, "000")
            Dim p = S("Produto" & sq), ic = S("ICMS" & sq), pis = S("PIS" & sq), cof = S("COFINS" & sq), ipi = S("IPI" & sq)
            Dim it = NovoDic()
            it("cProd") = V(p, "cProd", "Codigo") : it("cEAN") = V(p, "cEAN") : it("xProd") = V(p, "xProd", "Descricao")
            it("NCM") = V(p, "NCM") : it("cBenef") = V(p, "cBenef") : it("CFOP") = V(p, "CFOP") : it("uCom") = V(p, "uCom", "Unidade")
            it("qCom") = F(Num(V(p, "qCom", "Quantidade")), "0.0000") : it("vUnCom") = F(Num(V(p, "vUnCom")), "0.0000")
            it("vProd") = F(Num(V(p, "vProd"))) : it("vDesc") = F(Num(V(p, "vDesc"))) : it("vFrete") = F(Num(V(p, "vFrete"))) : it("vOutro") = F(Num(V(p, "vOutro")))
            it("orig") = V(ic, "orig", "Origem") : it("CST") = V(ic, "CST") : it("CSOSN") = V(ic, "CSOSN")
            it("vBC") = F(Num(V(ic, "vBC"))) : it("pICMS") = F(Num(V(ic, "pICMS"))) : it("vICMS") = F(Num(V(ic, "vICMS")))
            it("vBCST") = F(Num(V(ic, "vBCST"))) : it("vICMSST") = F(Num(V(ic, "vICMSST")))
            it("CSTPIS") = V(pis, "CST") : it("vBCPIS") = F(Num(V(pis, "vBC", "ValorBase"))) : it("pPIS") = F(Num(V(pis, "pPIS", "Aliquota")), "0.0000") : it("vPIS") = F(Num(V(pis, "vPIS", "Valor")))
            it("CSTCOFINS") = V(cof, "CST") : it("vBCCOFINS") = F(Num(V(cof, "vBC", "ValorBase"))) : it("pCOFINS") = F(Num(V(cof, "pCOFINS", "Aliquota")), "0.0000") : it("vCOFINS") = F(Num(V(cof, "vCOFINS", "Valor")))
            it("vIPI") = F(Num(V(ipi, "vIPI", "Valor")))
            Dim ib = S("IBSCBS" & sq)
            If ib IsNot Nothing Then
                it("CSTIBS") = V(ib, "CST") : it("cClassTrib") = V(ib, "cClassTrib")
                it("vBCIBS") = F(Num(V(S("gIBSCBS" & sq), "vBC")))
                it("pIBSUF") = F(Num(V(S("gIBSUF" & sq), "pIBSUF")), "0.0000") : it("vIBSUF") = F(Num(V(S("gIBSUF" & sq), "vIBSUF")))
                it("pIBSMun") = F(Num(V(S("gIBSMUN" & sq), "pIBSMUN")), "0.0000") : it("vIBSMun") = F(Num(V(S("gIBSMUN" & sq), "vIBSMUN")))
                it("vIBS") = F(Num(it("vIBSUF")) + Num(it("vIBSMun")))
                it("pCBS") = F(Num(V(S("gCBS" & sq), "pCBS")), "0.0000") : it("vCBS") = F(Num(V(S("gCBS" & sq), "vCBS")))
            End If
            d.Itens.Add(it)
            i += 1
        Loop
        Dim t = S("Total")
        d.Total("vBC") = F(Num(V(t, "vBC", "BaseICMS"))) : d.Total("vICMS") = F(Num(V(t, "vICMS", "ValorICMS")))
        d.Total("vBCST") = F(Num(V(t, "vBCST", "BaseICMSSubstituicao"))) : d.Total("vST") = F(Num(V(t, "vST", "ValorICMSSubstituicao")))
        d.Total("vProd") = F(Num(V(t, "vProd", "ValorProduto"))) : d.Total("vFrete") = F(Num(V(t, "vFrete", "ValorFrete")))
        d.Total("vDesc") = F(Num(V(t, "vDesc", "ValorDesconto"))) : d.Total("vIPI") = F(Num(V(t, "vIPI", "ValorIPI")))
        d.Total("vPIS") = F(Num(V(t, "vPIS", "ValorPIS"))) : d.Total("vCOFINS") = F(Num(V(t, "vCOFINS", "ValorCOFINS")))
        d.Total("vOutro") = F(Num(V(t, "vOutro", "ValorOutrasDespesas"))) : d.Total("vNF") = F(Num(V(t, "vNF", "ValorNota")))
        If S("IBSCBSTot") IsNot Nothing Then
            d.Total("vBCIBSCBS") = F(Num(V(S("IBSCBSTot"), "vBCIBSCBS")))
            d.Total("vIBS") = F(Num(V(S("gIBS"), "vIBS")))
            d.Total("vCBS") = F(Num(V(S("gCBSTot"), "vCBS")))
        End If
        d.modFrete = If(V(S("Transportador"), "modFrete") = "", "9", V(S("Transportador"), "modFrete"))
        i = 1
        Do While S("pag" & Format(i, "000")) IsNot Nothing
            Dim pg = S("pag" & Format(i, "000"))
            Dim vp = NovoDic()
            vp("tPag") = V(pg, "tPag") : vp("xPag") = V(pg, "xPag") : vp("vPag") = F(Num(V(pg, "vPag")))
            If V(pg, "vTroco") <> "" Then d.vTroco = F(Num(V(pg, "vTroco")))
            d.Pags.Add(vp)
            i += 1
        Loop
        d.infCpl = V(S("DadosAdicionais"), "infCpl")
        Return d
    End Function

    Private Shared Function X(varPai As XElement, varNome As String) As String
        If varPai Is Nothing Then Return ""
        Dim e = varPai.Descendants.FirstOrDefault(Function(n) n.Name.LocalName = varNome)
        Return If(e Is Nothing, "", e.Value.Trim)
    End Function

    Private Shared Function XE(varPai As XElement, varNome As String) As XElement
        If varPai Is Nothing Then Return Nothing
        Return varPai.Descendants.FirstOrDefault(Function(n) n.Name.LocalName = varNome)
    End Function

    ''' <summary>Reads the program's internal ("Migrate") XML written by NFe_VeltaTia.Gera_DFe_XML.</summary>
    Public Shared Function LeXMLMigrate(varTexto As String) As DFeDocumento
        Dim r = XDocument.Parse(varTexto).Root
        Dim d As New DFeDocumento
        For Each k In {"cNF", "natOp", "indPag", "mod", "serie", "nNF", "finNFe", "idDest", "indFinal", "indPres", "tpAmb", "dhEmi"}
            d.Ide(k) = X(r, k)
        Next
        d.Ide("tpNF") = X(r, "tpNf")
        d.Emit("CNPJ") = Digitos(X(r, "CNPJ_emit"))
        For Each k In {"xNome", "xFant", "IE", "CRT", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF", "CEP", "fone"}
            d.Emit(k) = X(r, k)
        Next
        Dim de = XE(r, "Dest")
        If de IsNot Nothing Then
            d.Dest = NovoDic()
            d.Dest("CPFCNPJ") = Digitos(X(de, "CPF_dest") & X(de, "CNPJ_dest"))
            For Each k In {"xNome", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF"}
                d.Dest(k) = X(de, k & "_dest")
            Next
        End If
        For Each ei In XE(r, "det").Elements
            Dim it = NovoDic()
            For Each k In {"cProd", "cEAN", "xProd", "NCM", "cBenef", "CFOP"}
                it(k) = X(ei, k)
            Next
            it("uCom") = X(ei, "uCOM") : it("qCom") = F(Num(X(ei, "qCOM")), "0.0000") : it("vUnCom") = F(Num(X(ei, "vUnCom")), "0.0000")
            it("vProd") = F(Num(X(ei, "vProd"))) : it("vDesc") = F(Num(X(ei, "vDesc"))) : it("vFrete") = F(Num(X(ei, "vFrete"))) : it("vOutro") = F(Num(X(ei, "vOutro_item")))
            Dim ic = XE(ei, "ICMS")
            it("orig") = X(ic, "orig")
            If X(r, "CRT") = "3" Then it("CST") = X(ic, "CST") Else it("CSOSN") = X(ic, "CST")
            it("vBC") = F(Num(X(ic, "vBC"))) : it("pICMS") = F(Num(X(ic, "pICMS"))) : it("vICMS") = F(Num(X(ic, "vICMS_icms")))
            it("vBCST") = F(Num(X(ic, "vBCST"))) : it("vICMSST") = F(Num(X(ic, "vICMSST_icms")))
            it("CSTPIS") = X(ei, "CST_pis") : it("vBCPIS") = F(Num(X(ei, "vBC_pis"))) : it("pPIS") = F(Num(X(ei, "pPIS")), "0.0000") : it("vPIS") = F(Num(X(ei, "vPIS")))
            it("CSTCOFINS") = X(ei, "CST_cofins") : it("vBCCOFINS") = F(Num(X(ei, "vBC_cofins"))) : it("pCOFINS") = F(Num(X(ei, "pCOFINS")), "0.0000") : it("vCOFINS") = F(Num(X(ei, "vCOFINS")))
            it("vIPI") = F(Num(X(ei, "vIPI")))
            d.Itens.Add(it)
        Next
        Dim t = XE(r, "Total")
        For Each k In {"vBC", "vICMS", "vBCST", "vST", "vProd", "vFrete", "vDesc", "vIPI", "vPIS", "vCOFINS"}
            d.Total(k) = F(Num(X(t, k & "_ttlnfe")))
        Next
        d.Total("vOutro") = F(Num(X(t, "vOutro"))) : d.Total("vNF") = F(Num(X(t, "vNF")))
        d.modFrete = If(X(r, "modFrete") = "", "9", X(r, "modFrete"))
        Dim pg = XE(r, "pag")
        If pg IsNot Nothing Then
            For Each ep In pg.Elements.Where(Function(e) e.Name.LocalName = "pagItem")
                Dim vp = NovoDic()
                vp("tPag") = X(ep, "tPag") : vp("xPag") = X(ep, "xPag") : vp("vPag") = F(Num(X(ep, "vPag")))
                d.Pags.Add(vp)
            Next
            d.vTroco = F(Num(X(pg, "vTroco")))
        End If
        d.infCpl = X(r, "infCpl")
        Return d
    End Function

    ''' <summary>Reads an NF-e/NFC-e XML (NFe or nfeProc).</summary>
    Public Shared Function LeNFeXML(varTexto As String) As DFeDocumento
        Dim r = XDocument.Parse(varTexto).Root
        Dim d As New DFeDocumento
        Dim ide = XE(r, "ide"), em = XE(r, "emit"), de = XE(r, "dest")
        For Each k In {"cNF", "natOp", "mod", "serie", "nNF", "dhEmi", "tpNF", "idDest", "indFinal", "indPres", "tpAmb", "finNFe", "tpEmis"}
            d.Ide(k) = X(ide, k)
        Next
        d.Emit("CNPJ") = X(em, "CNPJ")
        For Each k In {"xNome", "xFant", "IE", "CRT", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF", "CEP", "fone"}
            d.Emit(k) = X(em, k)
        Next
        If de IsNot Nothing Then
            d.Dest = NovoDic()
            d.Dest("CPFCNPJ") = X(de, "CPF") & X(de, "CNPJ")
            For Each k In {"xNome", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF"}
                d.Dest(k) = X(de, k)
            Next
        End If
        For Each ei In r.Descendants.Where(Function(n) n.Name.LocalName = "det")
            Dim it = NovoDic()
            For Each k In {"cProd", "cEAN", "xProd", "NCM", "cBenef", "CFOP", "uCom", "qCom", "vUnCom", "vProd", "vDesc", "vFrete", "vOutro"}
                it(k) = X(XE(ei, "prod"), k)
            Next
            Dim ic = XE(ei, "ICMS")
            For Each k In {"orig", "CST", "CSOSN", "vBC", "pICMS", "vICMS", "vBCST", "vICMSST"}
                it(k) = X(ic, k)
            Next
            it("CSTPIS") = X(XE(ei, "PIS"), "CST") : it("vBCPIS") = X(XE(ei, "PIS"), "vBC") : it("pPIS") = X(XE(ei, "PIS"), "pPIS") : it("vPIS") = X(XE(ei, "PIS"), "vPIS")
            it("CSTCOFINS") = X(XE(ei, "COFINS"), "CST") : it("vBCCOFINS") = X(XE(ei, "COFINS"), "vBC") : it("pCOFINS") = X(XE(ei, "COFINS"), "pCOFINS") : it("vCOFINS") = X(XE(ei, "COFINS"), "vCOFINS")
            it("vIPI") = X(XE(ei, "IPI"), "vIPI")
            d.Itens.Add(it)
        Next
        Dim t = XE(r, "ICMSTot")
        For Each k In {"vBC", "vICMS", "vBCST", "vST", "vProd", "vFrete", "vDesc", "vIPI", "vPIS", "vCOFINS", "vOutro", "vNF"}
            d.Total(k) = X(t, k)
        Next
        d.modFrete = X(r, "modFrete")
        For Each ep In r.Descendants.Where(Function(n) n.Name.LocalName = "detPag")
            Dim vp = NovoDic()
            vp("tPag") = X(ep, "tPag") : vp("xPag") = X(ep, "xPag") : vp("vPag") = X(ep, "vPag")
            d.Pags.Add(vp)
        Next
        d.vTroco = X(r, "vTroco")
        d.infCpl = X(r, "infCpl")
        Return d
    End Function
#End Region

#Region "Validação, chave e XML autorizado"
    Public Shared Function CNPJValido(varCNPJ As String) As Boolean
        Dim c = Digitos(varCNPJ)
        If c.Length <> 14 OrElse c.Distinct.Count = 1 Then Return False
        Return c.Substring(12) = DVCNPJ(c.Substring(0, 12))
    End Function

    Private Shared Function DVCNPJ(varBase As String) As String
        Dim vRet As String = varBase
        For n = 1 To 2
            Dim soma = 0, peso = 2
            For i = vRet.Length - 1 To 0 Step -1
                soma += Val(vRet(i)) * peso
                peso = If(peso = 9, 2, peso + 1)
            Next
            Dim r = soma Mod 11
            vRet &= If(r < 2, "0", (11 - r).ToString)
        Next
        Return vRet.Substring(varBase.Length)
    End Function

    Public Shared Function CPFValido(varCPF As String) As Boolean
        Dim c = Digitos(varCPF)
        If c.Length <> 11 OrElse c.Distinct.Count = 1 Then Return False
        For n = 9 To 10
            Dim soma = 0
            For i = 0 To n - 1
                soma += Val(c(i)) * (n + 1 - i)
            Next
            Dim r = (soma * 10) Mod 11
            If r = 10 Then r = 0
            If r <> Val(c(n)) Then Return False
        Next
        Return True
    End Function

    ''' <summary>Checks the invoice as SEFAZ does; returns "" or "cStat|xMotivo".</summary>
    Public Function Valida() As String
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
        Dim vCUF = If(Emit("cMun").Length >= 2, Emit("cMun").Substring(0, 2), "43")
        Dim vData As Date
        If Not Date.TryParse(Ide("dhEmi"), BR, DateTimeStyles.None, vData) Then vData = Date.Now
        Dim vBase = vCUF & vData.ToString("yyMM") & Emit("CNPJ").PadLeft(14, "0"c) & Ide("mod").PadLeft(2, "0"c) &
            Digitos(Ide("serie")).PadLeft(3, "0"c) & Digitos(Ide("nNF")).PadLeft(9, "0"c) & varTpEmis & Digitos(Ide("cNF")).PadLeft(8, "0"c)
        Dim soma = 0, peso = 2
        For i = vBase.Length - 1 To 0 Step -1
            soma += Val(vBase(i)) * peso
            peso = If(peso = 9, 2, peso + 1)
        Next
        Dim r = soma Mod 11
        Return vBase & If(r < 2, "0", (11 - r).ToString)
    End Function

    Private Shared Function E(varNome As String, ParamArray varConteudo() As Object) As XElement
        Return New XElement(NS + varNome, varConteudo)
    End Function

    ''' <summary>Builds the authorised nfeProc XML (NF-e layout 4.00 with the IBS/CBS group).</summary>
    Public Function MontaNFeProc(varChave As String, varCStat As String, varMotivo As String, varProtocolo As String) As String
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
        Dim vInf = E("infNFe", New XAttribute("Id", "NFe" & varChave), New XAttribute("versao", "4.00"), vIde, vEmit)
        If Dest IsNot Nothing AndAlso Dest("CPFCNPJ") <> "" Then
            vInf.Add(E("dest", E(If(Dest("CPFCNPJ").Length = 11, "CPF", "CNPJ"), Dest("CPFCNPJ")), E("xNome", Dest("xNome")),
                E("enderDest", E("xLgr", Dest("xLgr")), E("nro", Dest("nro")), E("xBairro", Dest("xBairro")), E("cMun", Dest("cMun")), E("xMun", Dest("xMun")), E("UF", Dest("UF"))),
                E("indIEDest", "9")))
        End If
        For n = 0 To Itens.Count - 1
            Dim it = Itens(n)
            Dim vICMS As XElement
            If it("CSOSN") <> "" Then
                vICMS = E("ICMSSN" & it("CSOSN"), E("orig", it("orig")), E("CSOSN", it("CSOSN")))
            Else
                vICMS = E("ICMS" & it("CST"), E("orig", it("orig")), E("CST", it("CST")), E("modBC", "3"), E("vBC", it("vBC")), E("pICMS", it("pICMS")), E("vICMS", it("vICMS")))
            End If
            Dim vImposto = E("imposto", E("ICMS", vICMS),
                E("PIS", E("PISAliq", E("CST", it("CSTPIS")), E("vBC", it("vBCPIS")), E("pPIS", it("pPIS")), E("vPIS", it("vPIS")))),
                E("COFINS", E("COFINSAliq", E("CST", it("CSTCOFINS")), E("vBC", it("vBCCOFINS")), E("pCOFINS", it("pCOFINS")), E("vCOFINS", it("vCOFINS")))))
            If Num(it("vIPI")) <> 0 Then vImposto.Add(E("IPI", E("cEnq", "999"), E("IPITrib", E("CST", "99"), E("vIPI", it("vIPI")))))
            If it.ContainsKey("CSTIBS") Then
                vImposto.Add(E("IBSCBS", E("CST", it("CSTIBS")), E("cClassTrib", it("cClassTrib")),
                    E("gIBSCBS", E("vBC", it("vBCIBS")), E("gIBSUF", E("pIBSUF", it("pIBSUF")), E("vIBSUF", it("vIBSUF"))),
                        E("gIBSMun", E("pIBSMun", it("pIBSMun")), E("vIBSMun", it("vIBSMun"))), E("vIBS", it("vIBS")),
                        E("gCBS", E("pCBS", it("pCBS")), E("vCBS", it("vCBS"))))))
            End If
            vInf.Add(E("det", New XAttribute("nItem", n + 1),
                E("prod", E("cProd", it("cProd")), E("cEAN", If(it("cEAN") = "", "SEM GTIN", it("cEAN"))), E("xProd", it("xProd")), E("NCM", it("NCM")),
                  E("cBenef", it("cBenef")), E("CFOP", it("CFOP")), E("uCom", it("uCom")), E("qCom", it("qCom")), E("vUnCom", it("vUnCom")), E("vProd", it("vProd")),
                  E("uTrib", it("uCom")), E("qTrib", it("qCom")), E("vUnTrib", it("vUnCom")), E("vFrete", it("vFrete")), E("vDesc", it("vDesc")), E("vOutro", it("vOutro")), E("indTot", "1")),
                vImposto))
        Next
        Dim vTotal = E("total", E("ICMSTot", E("vBC", Total("vBC")), E("vICMS", Total("vICMS")), E("vICMSDeson", "0.00"), E("vFCP", "0.00"), E("vBCST", Total("vBCST")),
            E("vST", Total("vST")), E("vFCPST", "0.00"), E("vFCPSTRet", "0.00"), E("vProd", Total("vProd")), E("vFrete", Total("vFrete")), E("vSeg", "0.00"),
            E("vDesc", Total("vDesc")), E("vII", "0.00"), E("vIPI", Total("vIPI")), E("vIPIDevol", "0.00"), E("vPIS", Total("vPIS")), E("vCOFINS", Total("vCOFINS")),
            E("vOutro", Total("vOutro")), E("vNF", Total("vNF"))))
        If Total.ContainsKey("vIBS") Then
            vTotal.Add(E("IBSCBSTot", E("vBCIBSCBS", Total("vBCIBSCBS")), E("gIBS", E("vIBS", Total("vIBS"))), E("gCBS", E("vCBS", Total("vCBS")))))
        End If
        vInf.Add(vTotal, E("transp", E("modFrete", modFrete)))
        Dim vPag = E("pag")
        For Each p In Pags
            vPag.Add(E("detPag", E("tPag", p("tPag")), E("xPag", p("xPag")), E("vPag", p("vPag"))))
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
        Dim sb As New StringBuilder
        Dim B = Function(s As String) Num(s).ToString("0.00", BR)
        sb.AppendLine("[infNFe]").AppendLine("versao=4.00").AppendLine()
        sb.AppendLine("[Identificacao]")
        For Each k In {"cNF", "natOp", "mod", "serie", "nNF", "tpNF", "idDest", "indFinal", "indPres", "tpAmb", "finNFe", "tpEmis"}
            sb.AppendLine(k & "=" & Ide(k))
        Next
        ' The document's own clock time (its offset kept), not this machine's.
        Dim vData As DateTimeOffset
        If DateTimeOffset.TryParse(Ide("dhEmi"), INV, DateTimeStyles.None, vData) Then sb.AppendLine("dEmi=" & vData.DateTime.ToString("dd/MM/yyyy HH:mm", BR))
        sb.AppendLine().AppendLine("[Emitente]").AppendLine("CNPJCPF=" & Emit("CNPJ"))
        For Each k In {"xNome", "xFant", "IE", "CRT", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF", "CEP"}
            sb.AppendLine(k & "=" & Emit(k))
        Next
        sb.AppendLine()
        If Dest IsNot Nothing Then
            sb.AppendLine("[Destinatario]").AppendLine("CNPJCPF=" & Dest("CPFCNPJ"))
            For Each k In {"xNome", "xLgr", "nro", "xBairro", "cMun", "xMun", "UF"}
                sb.AppendLine(k & "=" & Dest(k))
            Next
            sb.AppendLine()
        End If
        For n = 0 To Itens.Count - 1
            Dim it = Itens(n), sq = Format(n + 1, "000")
            sb.AppendLine("[Produto" & sq & "]")
            For Each k In {"cProd", "cEAN", "xProd", "NCM", "cBenef", "CFOP", "uCom"}
                sb.AppendLine(k & "=" & it(k))
            Next
            sb.AppendLine("qCom=" & Num(it("qCom")).ToString(BR)).AppendLine("vUnCom=" & B(it("vUnCom"))).AppendLine("vProd=" & B(it("vProd")))
            sb.AppendLine("vDesc=" & B(it("vDesc"))).AppendLine("vFrete=" & B(it("vFrete"))).AppendLine("vOutro=" & B(it("vOutro"))).AppendLine()
            sb.AppendLine("[ICMS" & sq & "]").AppendLine("orig=" & it("orig"))
            If it("CSOSN") <> "" Then sb.AppendLine("CSOSN=" & it("CSOSN")) Else sb.AppendLine("CST=" & it("CST"))
            sb.AppendLine("vBC=" & B(it("vBC"))).AppendLine("pICMS=" & B(it("pICMS"))).AppendLine("vICMS=" & B(it("vICMS"))).AppendLine()
            sb.AppendLine("[PIS" & sq & "]").AppendLine("CST=" & it("CSTPIS")).AppendLine("vBC=" & B(it("vBCPIS"))).AppendLine("pPIS=" & B(it("pPIS"))).AppendLine("vPIS=" & B(it("vPIS"))).AppendLine()
            sb.AppendLine("[COFINS" & sq & "]").AppendLine("CST=" & it("CSTCOFINS")).AppendLine("vBC=" & B(it("vBCCOFINS"))).AppendLine("pCOFINS=" & B(it("pCOFINS"))).AppendLine("vCOFINS=" & B(it("vCOFINS"))).AppendLine()
        Next
        sb.AppendLine("[Total]")
        For Each k In {"vBC", "vICMS", "vBCST", "vST", "vProd", "vFrete", "vDesc", "vIPI", "vPIS", "vCOFINS", "vOutro", "vNF"}
            sb.AppendLine(k & "=" & B(Total(k)))
        Next
        sb.AppendLine().AppendLine("[Transportador]").AppendLine("modFrete=" & modFrete).AppendLine()
        For n = 0 To Pags.Count - 1
            sb.AppendLine("[pag" & Format(n + 1, "000") & "]").AppendLine("tPag=" & Pags(n)("tPag")).AppendLine("vPag=" & B(Pags(n)("vPag")))
            If n = 0 AndAlso Num(vTroco) <> 0 Then sb.AppendLine("vTroco=" & B(vTroco))
            sb.AppendLine()
        Next
        sb.AppendLine("[DadosAdicionais]").AppendLine("infCpl=" & infCpl)
        Return sb.ToString
    End Function
#End Region
End Class
