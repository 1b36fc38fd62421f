' Stand-in for the VeltaTia library: NFe_VeltaTia methods. Verifica_Dados checks the invoice before it is
' recorded; Gera_DFe_XML writes the internal ("Migrate") XML that the DF-e gateway and cACBr read; LeiaXML
' reads an NF-e/NFC-e XML back into the object; Grava_DFe, DFe_LeBancoDados and Grava_AtualizacaoSefaz(RT2)
' keep the invoice and the SEFAZ answer in the tables dfec/dfei.
Imports System.Globalization
Imports MySql.Data.MySqlClient

Namespace Global.VeltaTia

    Partial Public Class NFe_VeltaTia

        Private varIdDFe As String = ""
        Private varReenvio As Boolean = False
        Private varProtocolo As String = ""
        Private Shared ReadOnly varBR As CultureInfo = CultureInfo.GetCultureInfo("pt-BR")

        ''' <summary>Number from the text the form or the XML gives ("1.234,50" pt-BR, or "1234.50").</summary>
        Private Shared Function Num(varValor As Object) As Decimal
            Dim vTexto As String = If(IsNothing(varValor) OrElse IsDBNull(varValor), "", varValor.ToString.Trim)
            Dim v As Decimal = 0
            If vTexto.Contains(",") Then
                Decimal.TryParse(vTexto, NumberStyles.Any, varBR, v)
            Else
                Decimal.TryParse(vTexto, NumberStyles.Any, CultureInfo.InvariantCulture, v)
            End If
            Return v
        End Function

        Private Shared Function XV(varValor As Decimal, Optional varMascara As String = "0.00") As String
            Return varValor.ToString(varMascara, CultureInfo.InvariantCulture)
        End Function

        Private Function TipoDFe() As String
            Return If(NFeIDE.TipoDoc = "65", "NFCe", "NFe")
        End Function

#Region "Validação"
        Public Function Verifica_Dados(ByRef varMensagem As String, varControle As Object) As Boolean
            Dim vErros As New List(Of String)
            If IsNothing(NFeEmitente) OrElse Not Lorletia.cFormat.Confere_CPF_CNPJ(NFeEmitente.CNPJ) Then vErros.Add("CNPJ do emitente inválido ou não informado.")
            If NFeDestinatario.CPF <> "" AndAlso Not Lorletia.cFormat.Confere_CPF_CNPJ(NFeDestinatario.CPF) Then vErros.Add("CPF/CNPJ do destinatário inválido.")
            If NFeProdutos.Count = 0 Then vErros.Add("Nenhum produto informado.")
            For i As Integer = 0 To NFeProdutos.Count - 1
                Dim p As NFeProduto = NFeProdutos(i)
                Dim vItem As String = "Item " & (i + 1) & " (" & p.Descricao & "): "
                If Lorletia.cFormat.Somente_Numero(p.CFOP, "").Length <> 4 Then vErros.Add(vItem & "CFOP inválido.")
                If Lorletia.cFormat.Somente_Numero(p.NCM, "").Length <> 8 Then vErros.Add(vItem & "NCM inválido.")
                If p.CST = "" Then vErros.Add(vItem & "CST/CSOSN não informado.")
                If Num(p.Quantidade) <= 0 Then vErros.Add(vItem & "quantidade inválida.")
                If Num(p.ValorTotal) <= 0 Then vErros.Add(vItem & "valor inválido.")
            Next
            If NFeIDE.TipoDoc = "65" Then
                If NFePagamentos.Count = 0 Then
                    vErros.Add("Nenhuma forma de pagamento informada.")
                ElseIf NFePagamentos.Sum(Function(x) Num(x.Valor)) - Num(NFeTotalizador.ValorTroco) + 0.005D < Num(NFeTotalizador.ValorTotalNota) Then
                    vErros.Add("Total dos pagamentos menor que o total da nota.")
                End If
            End If
            varMensagem = String.Join(vbCrLf, vErros)
            vcMensagem = varMensagem
            Return vErros.Count = 0
        End Function
#End Region

#Region "XML"
        ''' <summary>
        ''' Writes the internal XML (the layout cACBr.ConverteXMLMig2INIACBr and the DF-e gateway read) to
        ''' varArquivo, and points Conector.Path_DocumentoXML at it. Totals are summed from the items; a
        ''' discount on the whole sale (the note total below the items) is spread over the items.
        ''' </summary>
        Public Function Gera_DFe_XML(varArquivo As String, ByRef varMensagem As String, ByRef varDoc As XDocument, varGrava As Boolean) As Boolean
            Try
                Dim vCRT As String = If(NFeEmitente.CRT = "", "1", NFeEmitente.CRT)
                ' Item gross value, discount, and the spread of a discount given on the whole sale.
                Dim vBruto As New List(Of Decimal), vDesc As New List(Of Decimal)
                For Each p In NFeProdutos
                    Dim vItemBruto As Decimal = Math.Round(Num(p.Quantidade) * Num(p.ValorUnitario), 2, MidpointRounding.AwayFromZero)
                    If vItemBruto = 0 Then vItemBruto = Num(p.ValorTotal)
                    vBruto.Add(vItemBruto)
                    vDesc.Add(Math.Max(0, vItemBruto - Num(p.ValorTotal)))
                Next
                Dim vFrete As Decimal = Num(NFeTotalizador.ValorFrete), vOutro As Decimal = Num(NFeTotalizador.ValorOutrasDespesas)
                Dim vLiquido As Decimal = vBruto.Sum - vDesc.Sum
                Dim vNota As Decimal = Num(NFeTotalizador.ValorTotalNota)
                If vNota <= 0 Then vNota = vLiquido + vFrete + vOutro
                Dim vRateio As Decimal = vLiquido + vFrete + vOutro - vNota
                If vRateio > 0.005D AndAlso vLiquido > 0 Then
                    Dim vResto As Decimal = vRateio
                    For i As Integer = 0 To vDesc.Count - 1
                        Dim vParte As Decimal = If(i = vDesc.Count - 1, vResto, Math.Round(vRateio * (vBruto(i) - vDesc(i)) / vLiquido, 2))
                        vDesc(i) += vParte
                        vResto -= vParte
                    Next
                End If

                Dim E = Function(varNome As String, varValor As Object) New XElement(varNome, varValor)
                Dim vIde As New XElement("ide", E("cNF", NFeIDE.CodigoNF), E("natOp", NFeIDE.NaturezaOp), E("indPag", NFeIDE.IndPagamento),
                    E("mod", NFeIDE.TipoDoc), E("serie", NFeIDE.SerieNFe), E("nNF", NFeIDE.NumeroNFe),
                    E("dhEmi", NFeIDE.DataHoraEmissao.ToString("yyyy-MM-ddTHH:mm:ss") & "-03:00"), E("tpNf", NFeIDE.TipoES),
                    E("finNFe", NFeIDE.FinalidadeNFe), E("idDest", "1"), E("indFinal", If(NFeIDE.TipoDoc = "65" OrElse Lorletia.cFormat.Somente_Numero(NFeDestinatario.CPF, "").Length = 11, "1", "0")),
                    E("indPres", NFeIDE.OperacaoPresencial), E("tpimp", If(NFeIDE.TipoDoc = "65", "4", "1")), E("tpAmb", NFeIDE.TipoAmbiente))
                Dim vEmit As New XElement("emit", E("CRT", vCRT), E("CNPJ_emit", Lorletia.cFormat.Somente_Numero(NFeEmitente.CNPJ, "")),
                    E("IE", Lorletia.cFormat.Somente_Numero(NFeEmitente.InscricaoEstadual, "")), E("xNome", NFeEmitente.Nome), E("xFant", NFeEmitente.NomeFantasia),
                    E("fone", Lorletia.cFormat.Somente_Numero(NFeEmitente.Telefone, "")), E("CEP", Lorletia.cFormat.Somente_Numero(NFeEmitente.CEP, "")),
                    E("xLgr", NFeEmitente.End_Rua), E("nro", NFeEmitente.End_Numero), E("xBairro", NFeEmitente.End_Bairro),
                    E("cMun", NFeEmitente.CodigoMunicipio), E("xMun", NFeEmitente.Municipio), E("UF", NFeEmitente.UF))
                Dim vRaiz As New XElement("DFe", vIde, vEmit)
                Dim vDocDest As String = Lorletia.cFormat.Somente_Numero(NFeDestinatario.CPF, "")
                If vDocDest <> "" Then
                    vRaiz.Add(New XElement("Dest", E(If(vDocDest.Length = 11, "CPF_dest", "CNPJ_dest"), vDocDest), E("indIEDest", "9"),
                        E("xNome_dest", NFeDestinatario.Nome), E("fone_dest", Lorletia.cFormat.Somente_Numero(NFeDestinatario.Telefone, "")),
                        E("xLgr_dest", NFeDestinatario.Logradouro), E("nro_dest", NFeDestinatario.Numero), E("xBairro_dest", NFeDestinatario.Bairro),
                        E("cMun_dest", NFeDestinatario.CodigoMunicipio), E("xMun_dest", NFeDestinatario.Municipio), E("UF_dest", NFeDestinatario.UF)))
                End If

                Dim vDet As New XElement("det")
                Dim vTotBC, vTotICMS, vTotBCST, vTotST, vTotPIS, vTotCOFINS, vTotIPI, vTotDeson As Decimal
                For i As Integer = 0 To NFeProdutos.Count - 1
                    Dim p As NFeProduto = NFeProdutos(i)
                    p.Item = (i + 1).ToString
                    p.Desconto = vDesc(i).ToString("0.00")
                    Dim vCST As String = p.CST.Trim
                    Dim vOrig As String = If(vCST.Length >= 3, vCST.Substring(0, 1), "0")
                    If vCST.Length >= 3 Then vCST = vCST.Substring(1)
                    vTotBC += Num(p.ICMS_Normal_BaseValor) : vTotICMS += Num(p.ICMS_Normal_ValorICMS)
                    vTotBCST += Num(p.ICMS_ST_BaseValor) : vTotST += Num(p.ICMS_ST_ValorICMS)
                    vTotPIS += Num(p.ValorPIS) : vTotCOFINS += Num(p.ValorCofins) : vTotIPI += Num(p.ValorIPI) : vTotDeson += Num(p.ICMS_Desonerado)
                    Dim vICMS As New XElement("ICMS", E("CST", vCST), E("orig", vOrig), E("modBC", "3"), E("vBC", XV(Num(p.ICMS_Normal_BaseValor))),
                        E("pICMS", XV(Num(p.ICMS_Normal_Perc))), E("vICMS_icms", XV(Num(p.ICMS_Normal_ValorICMS))))
                    If p.ICMS_Normal_pRedBC <> "" Then vICMS.Add(E("pRedBC", XV(Num(p.ICMS_Normal_pRedBC))))
                    If Num(p.ICMS_ST_BaseValor) <> 0 Then vICMS.Add(E("modBCST", "4"), E("vBCST", XV(Num(p.ICMS_ST_BaseValor))), E("pICMSST", XV(Num(p.ICMS_ST_Perc))), E("vICMSST_icms", XV(Num(p.ICMS_ST_ValorICMS))))
                    Dim vCSTPIS As String = If(p.CSTPIS = "", "49", p.CSTPIS)
                    Dim vItem As New XElement("item", E("CFOP", p.CFOP), E("cProd", p.CodigoProduto), E("cEAN", If(p.CodigoBarras = "", "SEM GTIN", p.CodigoBarras)),
                        E("xProd", p.Descricao), E("NCM", p.NCM), E("cBenef", p.cBenef), E("uCOM", p.Unidade), E("qCOM", XV(Num(p.Quantidade), "0.0000")),
                        E("vUnCom", XV(Num(p.ValorUnitario), "0.00##")), E("vProd", XV(vBruto(i))), E("vDesc", XV(vDesc(i))), E("vFrete", XV(Num(p.Frete))),
                        E("vOutro_item", XV(Num(p.OutrasDespesas))), E("uTrib", p.Unidade), E("cEANTrib", If(p.CodigoBarras = "", "SEM GTIN", p.CodigoBarras)), E("vTotTrib", "0.00"),
                        vICMS,
                        New XElement("PIS", E("CST_pis", vCSTPIS), E("vBC_pis", XV(Num(p.BasePIS))), E("pPIS", XV(Num(p.AliquotaPIS), "0.00##")), E("vPIS", XV(Num(p.ValorPIS)))),
                        New XElement("COFINS", E("CST_cofins", If(p.CSTCofins = "", vCSTPIS, p.CSTCofins)), E("vBC_cofins", XV(Num(p.BaseCofins))), E("pCOFINS", XV(Num(p.AliquotaCofins), "0.00##")), E("vCOFINS", XV(Num(p.ValorCofins)))))
                    If Num(p.ValorIPI) <> 0 Then vItem.Add(New XElement("IPI", E("CST_IPI", "99"), E("vIPI", XV(Num(p.ValorIPI)))))
                    vDet.Add(vItem)
                Next
                vRaiz.Add(vDet)

                With NFeTotalizador
                    .BaseICMS = vTotBC.ToString("0.00") : .ValorICMS = vTotICMS.ToString("0.00") : .BaseICMSSubs = vTotBCST.ToString("0.00") : .ValorICMSSubs = vTotST.ToString("0.00")
                    .ValorTotalPIS = vTotPIS.ToString("0.00") : .ValorTotalCOFINS = vTotCOFINS.ToString("0.00") : .ValorIPI = vTotIPI.ToString("0.00")
                    .ValorTotalProdutos = vBruto.Sum.ToString("0.00") : .ValorTotalNota = (vBruto.Sum - vDesc.Sum + vFrete + vOutro + vTotIPI + vTotST).ToString("0.00")
                End With
                vRaiz.Add(New XElement("Total", E("vBC_ttlnfe", XV(vTotBC)), E("vICMS_ttlnfe", XV(vTotICMS)), E("vICMSDeson_ttlnfe", XV(vTotDeson)),
                    E("vBCST_ttlnfe", XV(vTotBCST)), E("vST_ttlnfe", XV(vTotST)), E("vProd_ttlnfe", XV(vBruto.Sum)), E("vFrete_ttlnfe", XV(vFrete)),
                    E("vSeg_ttlnfe", "0.00"), E("vDesc_ttlnfe", XV(vDesc.Sum)), E("vIPI_ttlnfe", XV(vTotIPI)), E("vPIS_ttlnfe", XV(vTotPIS)),
                    E("vCOFINS_ttlnfe", XV(vTotCOFINS)), E("vOutro", XV(vOutro)), E("vNF", XV(Num(NFeTotalizador.ValorTotalNota))), E("vTotTrib_ttlnfe", "0.00")))
                Dim vTransp As New XElement("transp", E("modFrete", If(NFeTransportador.ModoFrete = "", "9", NFeTransportador.ModoFrete)))
                If NFeTransportador.CNPJ <> "" Then vTransp.Add(E("CNPJ_transp", Lorletia.cFormat.Somente_Numero(NFeTransportador.CNPJ, "")), E("xNome_transp", NFeTransportador.Nome))
                vRaiz.Add(vTransp)
                Dim vPag As New XElement("pag")
                For Each pg In NFePagamentos
                    Dim vItemPag As New XElement("pagItem", E("tPag", pg.Codigo), E("vPag", XV(Num(pg.Valor))), E("indPag", NFeIDE.IndPagamento), E("xPag", pg.DescricaoPagamento))
                    If pg.TEFtpIntegra <> "" Then vItemPag.Add(New XElement("card", E("tipoIntegracao", pg.TEFtpIntegra), E("CNPJ_card", pg.TEFCNPJ), E("tBand", pg.TEFtBand), E("cAut", pg.TEFcAut)))
                    vPag.Add(vItemPag)
                Next
                vPag.Add(E("vTroco", XV(Num(NFeTotalizador.ValorTroco))))
                vRaiz.Add(vPag, E("infCpl", NFeIDE.InformacoesComplementares))

                varDoc = New XDocument(New XDeclaration("1.0", "utf-8", Nothing), vRaiz)
                If varGrava Then
                    Lorletia.cFile.MKDirSub(varArquivo, False)
                    Using vEscritor As New IO.StreamWriter(varArquivo, False, New Text.UTF8Encoding(False))
                        varDoc.Save(vEscritor)
                    End Using
                    Conector.Path_DocumentoXML = varArquivo
                End If
                Return True
            Catch ex As Exception
                varMensagem = "Erro ao gerar o XML do DF-e: " & ex.Message
                vcMensagem = varMensagem
                Return False
            End Try
        End Function

        ''' <summary>Reads the NF-e/NFC-e XML at varArquivo (or at Conector.Path_DocumentoXML) into the object.</summary>
        Public Sub LeiaXML(varArquivo As String)
            If varArquivo = "" Then varArquivo = Conector.Path_DocumentoXML
            Dim vDoc As XDocument = XDocument.Parse(System.IO.File.ReadAllText(varArquivo, Text.Encoding.UTF8))
            Dim A = Function(varPai As XElement, varNome As String) As XElement
                        If varPai Is Nothing Then Return Nothing
                        Return varPai.Descendants.FirstOrDefault(Function(x) x.Name.LocalName = varNome)
                    End Function
            Dim T = Function(varPai As XElement, varNome As String) As String
                        Dim x As XElement = A(varPai, varNome)
                        Return If(x Is Nothing, "", x.Value.Trim)
                    End Function
            ' Numbers come back in the current culture, as the callers convert them with CDbl.
            Dim V = Function(varPai As XElement, varNome As String) As String
                        Return Num(T(varPai, varNome)).ToString()
                    End Function
            Dim vRaiz As XElement = vDoc.Root
            Dim vInf As XElement = If(vRaiz.Name.LocalName = "infNFe", vRaiz, A(vRaiz, "infNFe"))
            Dim vIde As XElement = A(vInf, "ide"), vEmit As XElement = A(vInf, "emit"), vDest As XElement = A(vInf, "dest")

            NFeIDE = New T_NFeIDE
            With NFeIDE
                .NumeroNFe = T(vIde, "nNF") : .SerieNFe = T(vIde, "serie") : .CodigoNF = T(vIde, "cNF") : .NaturezaOp = T(vIde, "natOp")
                .TipoDoc = T(vIde, "mod") : .FinalidadeNFe = T(vIde, "finNFe") : .TipoAmbiente = T(vIde, "tpAmb") : .OperacaoPresencial = T(vIde, "indPres")
                .TipoES = T(vIde, "tpNF") : .IndPagamento = T(vIde, "indPag") : .InformacoesComplementares = T(vInf, "infCpl")
                Dim vEmissao As DateTimeOffset
                If DateTimeOffset.TryParse(If(T(vIde, "dhEmi") <> "", T(vIde, "dhEmi"), T(vIde, "dEmi")), CultureInfo.InvariantCulture, DateTimeStyles.None, vEmissao) Then .DataHoraEmissao = vEmissao.DateTime
                .ChaveDocumento = Lorletia.cFormat.Somente_Numero(If(vInf.Attribute("Id") Is Nothing, T(vRaiz, "chNFe"), vInf.Attribute("Id").Value), "")
            End With
            NFeEmitente = New T_NFeEmitente With {.CNPJ = T(vEmit, "CNPJ") & T(vEmit, "CPF"), .Nome = T(vEmit, "xNome"), .NomeFantasia = T(vEmit, "xFant"),
                .InscricaoEstadual = T(vEmit, "IE"), .CRT = T(vEmit, "CRT"), .UF = T(vEmit, "UF"), .CodigoMunicipio = T(vEmit, "cMun"), .Municipio = T(vEmit, "xMun"),
                .End_Rua = T(vEmit, "xLgr"), .End_Numero = T(vEmit, "nro"), .End_Bairro = T(vEmit, "xBairro"), .CEP = T(vEmit, "CEP"), .Telefone = T(vEmit, "fone")}
            NFeDestinatario = New NFeDestinatario
            If vDest IsNot Nothing Then
                NFeDestinatario = New NFeDestinatario With {.CPF = T(vDest, "CPF") & T(vDest, "CNPJ"), .Nome = T(vDest, "xNome"), .InscricaoEstadual = T(vDest, "IE"),
                    .Logradouro = T(vDest, "xLgr"), .Numero = T(vDest, "nro"), .Bairro = T(vDest, "xBairro"), .CodigoMunicipio = T(vDest, "cMun"),
                    .Municipio = T(vDest, "xMun"), .UF = T(vDest, "UF"), .CEP = T(vDest, "CEP"), .Telefone = T(vDest, "fone"), .Email = T(vDest, "email")}
            End If
            NFeProdutos = New List(Of NFeProduto)
            For Each vDet As XElement In vInf.Elements.Where(Function(x) x.Name.LocalName = "det")
                Dim vProd As XElement = A(vDet, "prod"), vICMS As XElement = A(vDet, "ICMS"), vPIS As XElement = A(vDet, "PIS"), vCOFINS As XElement = A(vDet, "COFINS")
                NFeProdutos.Add(New NFeProduto With {.Item = If(vDet.Attribute("nItem") Is Nothing, (NFeProdutos.Count + 1).ToString, vDet.Attribute("nItem").Value),
                    .CodigoProduto = T(vProd, "cProd"), .CodigoBarras = T(vProd, "cEAN"), .Descricao = T(vProd, "xProd"), .CFOP = T(vProd, "CFOP"), .NCM = T(vProd, "NCM"),
                    .cBenef = T(vProd, "cBenef"), .Unidade = T(vProd, "uCom"), .Quantidade = V(vProd, "qCom"), .ValorUnitario = V(vProd, "vUnCom"),
                    .ValorTotal = V(vProd, "vProd"), .Desconto = V(vProd, "vDesc"), .Frete = V(vProd, "vFrete"), .OutrasDespesas = V(vProd, "vOutro"),
                    .CST = T(vICMS, "orig") & T(vICMS, "CST") & T(vICMS, "CSOSN"), .ICMS_Normal_BaseValor = V(vICMS, "vBC"), .ICMS_Normal_Perc = V(vICMS, "pICMS"),
                    .ICMS_Normal_ValorICMS = V(vICMS, "vICMS"), .ICMS_Normal_pRedBC = T(vICMS, "pRedBC"), .MVA = T(vICMS, "pMVAST"), .ICMS_ST_BaseValor = V(vICMS, "vBCST"),
                    .ICMS_ST_Perc = V(vICMS, "pICMSST"), .ICMS_ST_ValorICMS = V(vICMS, "vICMSST"), .ICMS_ST_ValorRetido = V(vICMS, "vICMSSTRet"),
                    .ICMS_FCPST = V(vICMS, "vFCPST"), .ICMS_Desonerado = V(vICMS, "vICMSDeson"),
                    .CSTPIS = T(vPIS, "CST"), .BasePIS = V(vPIS, "vBC"), .AliquotaPIS = V(vPIS, "pPIS"), .ValorPIS = V(vPIS, "vPIS"),
                    .CSTCofins = T(vCOFINS, "CST"), .BaseCofins = V(vCOFINS, "vBC"), .AliquotaCofins = V(vCOFINS, "pCOFINS"), .ValorCofins = V(vCOFINS, "vCOFINS"),
                    .ValorIPI = V(A(vDet, "IPI"), "vIPI")})
            Next
            Dim vTot As XElement = A(vInf, "ICMSTot")
            NFeTotalizador = New T_NFeTotalizador With {.BaseICMS = V(vTot, "vBC"), .ValorICMS = V(vTot, "vICMS"), .BaseICMSSubs = V(vTot, "vBCST"),
                .ValorICMSSubs = V(vTot, "vST"), .ValorFCPST = V(vTot, "vFCPST"), .ValorIPI = V(vTot, "vIPI"), .ValorDesconto = V(vTot, "vDesc"),
                .ValorOutrasDespesas = V(vTot, "vOutro"), .ValorFrete = V(vTot, "vFrete"), .ValorTotalPIS = V(vTot, "vPIS"), .ValorTotalCOFINS = V(vTot, "vCOFINS"),
                .ValorTotalProdutos = V(vTot, "vProd"), .ValorTotalNota = V(vTot, "vNF"), .ValorTroco = V(A(vInf, "pag"), "vTroco")}
            Dim vTransp As XElement = A(vInf, "transp")
            NFeTransportador = New T_NFeTransportador With {.ModoFrete = T(vTransp, "modFrete"), .Nome = T(A(vTransp, "transporta"), "xNome"), .CNPJ = T(A(vTransp, "transporta"), "CNPJ")}
            NFePagamentos = New List(Of NFePagamento)
            For Each vDetPag As XElement In vInf.Descendants.Where(Function(x) x.Name.LocalName = "detPag")
                NFePagamentos.Add(New NFePagamento With {.Codigo = T(vDetPag, "tPag"), .DescricaoPagamento = T(vDetPag, "xPag"), .Valor = V(vDetPag, "vPag"),
                    .TEFtpIntegra = T(vDetPag, "tpIntegra"), .TEFCNPJ = T(vDetPag, "CNPJ"), .TEFtBand = T(vDetPag, "tBand"), .TEFcAut = T(vDetPag, "cAut")})
            Next
            varProtocolo = T(A(vRaiz, "protNFe"), "nProt")
        End Sub
#End Region

#Region "Banco de dados"
        ''' <summary>
        ''' Records the invoice in dfec (header, Situacao 'NT' until the SEFAZ answer is recorded) and dfei
        ''' (items). A NumeroNFe of "+" takes the next number of the series.
        ''' </summary>
        Public Function Grava_DFe(varADOCom As Lorletia.cBancoDados, ByRef varMargem As Integer, varIdReferencia As String, varSomenteXML As Boolean) As Boolean
            Try
                If NFeIDE.NumeroNFe = "+" OrElse NFeIDE.NumeroNFe = "" Then
                    Dim vMax As DataTable = varADOCom.FillTable("Select Max(Cast(NumeroDFe as unsigned)) as MaxNumero From dfec Where TipoDFe = @tipo and SerieDFe = @serie", {New MySqlParameter("@tipo", TipoDFe()), New MySqlParameter("@serie", NFeIDE.SerieNFe)})
                    NFeIDE.NumeroNFe = Lorletia.cFormat.Digito6(Val(vMax.Rows(0)("MaxNumero").ToString) + 1)
                End If
                Dim vRow As DataRow = varADOCom.FindRow("dfec", "+")
                vRow("Id_Referencia") = varIdReferencia
                vRow("CodigoOperacao") = "001"
                vRow("NaturezaOperacao") = NFeIDE.NaturezaOp
                vRow("CodigoLoja") = If(IsNothing(vcEmpresaDados), NFeEmitente.CNPJ, vcEmpresaDados.CNPJ)
                vRow("DataOperacao") = Date.Now
                vRow("DataEmissao") = NFeIDE.DataHoraEmissao
                vRow("HoraEmissao") = NFeIDE.DataHoraEmissao.TimeOfDay
                vRow("TipoDFe") = TipoDFe()
                vRow("NumeroDFe") = NFeIDE.NumeroNFe
                vRow("SerieDFe") = NFeIDE.SerieNFe
                vRow("CodigoNF") = NFeIDE.CodigoNF
                vRow("ValorFrete") = Num(NFeTotalizador.ValorFrete)
                vRow("ValorProdutos") = NFeProdutos.Sum(Function(p) Num(p.ValorTotal))
                vRow("ValorDesconto") = Num(NFeTotalizador.ValorDesconto)
                vRow("TotalNotaFiscal") = Num(NFeTotalizador.ValorTotalNota)
                vRow("Situacao") = "NT"
                vRow("EnvioTentativa") = 0
                vRow("IndPagamento") = NFeIDE.IndPagamento
                vRow("OperacaoPresencial") = NFeIDE.OperacaoPresencial
                vRow("TipoES") = NFeIDE.TipoES
                vRow("FinalidadeNFe") = NFeIDE.FinalidadeNFe
                vRow("InformacoesComplementares") = NFeIDE.InformacoesComplementares
                vRow("DestinatarioCPF") = NFeDestinatario.CPF
                vRow("DestinatarioNome") = NFeDestinatario.Nome
                vRow("ValorTroco") = Num(NFeTotalizador.ValorTroco)
                vRow("Pagamentos") = String.Join("|", NFePagamentos.Select(Function(g) String.Join(";", {g.Codigo, Num(g.Valor).ToString("0.00", CultureInfo.InvariantCulture), g.DescricaoPagamento, g.TEFtpIntegra, g.TEFCNPJ, g.TEFtBand, g.TEFcAut})))
                If Not varADOCom.UpdateRow(Nothing) Then
                    vcMensagem = "Erro ao gravar o DF-e (dfec)."
                    Return False
                End If
                varIdDFe = varADOCom.GetRowID().ToString
                For i As Integer = 0 To NFeProdutos.Count - 1
                    Dim p As NFeProduto = NFeProdutos(i)
                    vRow = varADOCom.FindRow("dfei", "+")
                    vRow("Id_Referencia") = "DFE-" & varIdDFe
                    vRow("Item") = i + 1
                    vRow("CodigoProduto") = p.CodigoProduto
                    vRow("Descricao") = p.Descricao
                    vRow("CFOP") = p.CFOP
                    vRow("Quantidade") = Num(p.Quantidade)
                    vRow("Unidade") = p.Unidade
                    vRow("ValorUnitario") = Num(p.ValorUnitario)
                    vRow("NCM") = p.NCM
                    vRow("Subtotal") = Num(p.ValorTotal)
                    vRow("Desconto") = Num(p.Desconto)
                    vRow("CST") = p.CST
                    vRow("CSTPIS") = p.CSTPIS
                    vRow("cBenef") = p.cBenef
                    vRow("ICMSBasePerc") = Num(p.ICMS_Normal_BasePerc)
                    vRow("ICMSPerc") = Num(p.ICMS_Normal_Perc)
                    vRow("ICMSBaseValor") = Num(p.ICMS_Normal_BaseValor)
                    vRow("ICMSValor") = Num(p.ICMS_Normal_ValorICMS)
                    vRow("ICMSpRedBC") = p.ICMS_Normal_pRedBC
                    vRow("MVA") = p.MVA
                    vRow("ICMSSTPerc") = p.ICMS_ST_Perc
                    varADOCom.UpdateRow(Nothing)
                Next
                Return True
            Catch ex As Exception
                vcMensagem = "Erro ao gravar o DF-e: " & ex.Message
                Return False
            End Try
        End Function

        ''' <summary>Reads a recorded invoice (dfec/dfei) back into a new object, for a resend.</summary>
        Public Function DFe_LeBancoDados(varADOCom As Lorletia.cBancoDados, varId As String, varTipoDFe As String, varNumero As String, varSerie As String, varLeProdutos As Boolean) As NFe_VeltaTia
            Dim vCab As DataTable = varADOCom.FillTable("Select * From dfec Where Id = @id", {New MySqlParameter("@id", varId)})
            If vCab.Rows.Count = 0 Then
                vcMensagem = "DF-e " & varId & " não encontrado."
                Return Me
            End If
            Dim r As DataRow = vCab.Rows(0)
            Dim vNFe As New NFe_VeltaTia With {.vcEmpresaDados = vcEmpresaDados, .MargemEsquerda = MargemEsquerda, .PathLogoCliente = PathLogoCliente}
            vNFe.varIdDFe = r("Id").ToString
            vNFe.varReenvio = True
            Dim S = Function(varCampo As String) As String
                        Return If(IsDBNull(r(varCampo)), "", r(varCampo).ToString)
                    End Function
            With vNFe.NFeIDE
                .NumeroNFe = S("NumeroDFe") : .SerieNFe = S("SerieDFe") : .CodigoNF = S("CodigoNF") : .NaturezaOp = S("NaturezaOperacao")
                .TipoDoc = If(S("TipoDFe") = "NFCe", "65", "55") : .IndPagamento = S("IndPagamento") : .OperacaoPresencial = S("OperacaoPresencial")
                .TipoES = S("TipoES") : .FinalidadeNFe = S("FinalidadeNFe") : .InformacoesComplementares = S("InformacoesComplementares")
                .ChaveDocumento = S("ChaveDFe")
                If Not IsDBNull(r("DataEmissao")) Then .DataHoraEmissao = CDate(r("DataEmissao"))
            End With
            vNFe.NFeDestinatario.CPF = S("DestinatarioCPF")
            vNFe.NFeDestinatario.Nome = S("DestinatarioNome")
            vNFe.NFeTotalizador.ValorFrete = Num(S("ValorFrete")).ToString
            vNFe.NFeTotalizador.ValorDesconto = Num(S("ValorDesconto")).ToString
            vNFe.NFeTotalizador.ValorTotalNota = Num(S("TotalNotaFiscal")).ToString
            vNFe.NFeTotalizador.ValorTroco = Num(S("ValorTroco")).ToString
            For Each vPag As String In S("Pagamentos").Split({"|"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim c() As String = (vPag & ";;;;;;").Split(";"c)
                vNFe.NFePagamentos.Add(New NFePagamento With {.Codigo = c(0), .Valor = Num(c(1)).ToString, .DescricaoPagamento = c(2), .TEFtpIntegra = c(3), .TEFCNPJ = c(4), .TEFtBand = c(5), .TEFcAut = c(6)})
            Next
            If varLeProdutos Then
                For Each i As DataRow In varADOCom.FillTable("Select * From dfei Where Id_Referencia = @ref Order by Item", {New MySqlParameter("@ref", "DFE-" & vNFe.varIdDFe)}).Rows
                    Dim SI = Function(varCampo As String) As String
                                 Return If(IsDBNull(i(varCampo)), "", i(varCampo).ToString)
                             End Function
                    vNFe.NFeProdutos.Add(New NFeProduto With {.Item = SI("Item"), .CodigoProduto = SI("CodigoProduto"), .Descricao = SI("Descricao"), .CFOP = SI("CFOP"),
                        .Quantidade = SI("Quantidade"), .Unidade = SI("Unidade"), .ValorUnitario = SI("ValorUnitario"), .NCM = SI("NCM"), .ValorTotal = SI("Subtotal"),
                        .Desconto = SI("Desconto"), .CST = SI("CST"), .CSTPIS = SI("CSTPIS"), .cBenef = SI("cBenef"), .ICMS_Normal_BasePerc = SI("ICMSBasePerc"),
                        .ICMS_Normal_Perc = SI("ICMSPerc"), .ICMS_Normal_BaseValor = SI("ICMSBaseValor"), .ICMS_Normal_ValorICMS = SI("ICMSValor"),
                        .ICMS_Normal_pRedBC = SI("ICMSpRedBC"), .MVA = SI("MVA"), .ICMS_ST_Perc = SI("ICMSSTPerc")})
                Next
            End If
            Return vNFe
        End Function

        ''' <summary>
        ''' Records the SEFAZ answer held by the Conector: Situacao 'AU' (authorised), 'RJ' (rejected) or
        ''' 'NT' (not transmitted, a contingency to be resent); a resend adds one to EnvioTentativa.
        ''' </summary>
        Public Sub Grava_AtualizacaoSefaz(varADOCom As Lorletia.cBancoDados)
            If varIdDFe = "" Then Exit Sub
            Dim vSituacao As String = "NT"
            Dim vChave As String = NFeIDE.ChaveDocumento, vProtocolo As String = varProtocolo
            If Not IsNothing(Conector.Retorno_DocumentoXML) Then
                Dim vProt As XElement = Conector.Retorno_DocumentoXML.Descendants.FirstOrDefault(Function(x) x.Name.LocalName = "infProt")
                If Not IsNothing(vProt) Then
                    vChave = vProt.Elements.First(Function(x) x.Name.LocalName = "chNFe").Value
                    vProtocolo = vProt.Elements.First(Function(x) x.Name.LocalName = "nProt").Value
                End If
            End If
            If Conector.Retorno_WS_Codigo = "00" OrElse Conector.Retorno_WS_Codigo = "01" Then
                vSituacao = If(Conector.Retorno_Situacao_Codigo = "100" OrElse Conector.Retorno_Situacao_Codigo = "150", "AU", "RJ")
            End If
            If varADOCom.Comando_SQL("Update dfec set Situacao = @sit, CodigoRetornoSEFAZ = @cod, MensagemRetornoSEFAZ = @msg, ChaveDFe = @chave, ProtocoloSEFAZ = @prot, " &
                "PathXML = @xml, EnvioTentativa = IfNull(EnvioTentativa, 0) + @tentativa Where Id = @id", False,
                {New MySqlParameter("@sit", vSituacao), New MySqlParameter("@cod", Conector.Retorno_Situacao_Codigo), New MySqlParameter("@msg", Left(Conector.Retorno_Situacao_Mensagem, 500)),
                New MySqlParameter("@chave", If(vSituacao = "AU", vChave, "")), New MySqlParameter("@prot", If(vSituacao = "AU", vProtocolo, "")),
                New MySqlParameter("@xml", Conector.Path_DocumentoXML), New MySqlParameter("@tentativa", If(varReenvio AndAlso vSituacao <> "AU", 1, 0)), New MySqlParameter("@id", varIdDFe)}) < 0 Then Throw New InvalidOperationException("Erro ao gravar o retorno da SEFAZ (dfec).")
        End Sub

        ''' <summary>Records the answer to the RT2 (IBS/CBS) send; a send that got no answer stays pending (null).</summary>
        Public Sub Grava_AtualizacaoSefazRT2(varADOCom As Lorletia.cBancoDados)
            If varIdDFe = "" OrElse Conector.Retorno_WS_Codigo <> "00" Then Exit Sub
            If varADOCom.Comando_SQL("Update dfec set RTSituacao = @sit, RTMensagem = @msg Where Id = @id", False,
                {New MySqlParameter("@sit", Conector.Retorno_Situacao_Codigo), New MySqlParameter("@msg", Left(Conector.Retorno_Situacao_Mensagem, 500)), New MySqlParameter("@id", varIdDFe)}) < 0 Then Throw New InvalidOperationException("Erro ao gravar o retorno RT2 (dfec).")
        End Sub
#End Region

    End Class

End Namespace
