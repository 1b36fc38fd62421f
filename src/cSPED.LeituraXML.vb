' Turns an electronic invoice XML, found by its access key, into SPED records: one cC100 header,
' one cC170 per item, plus participant, product, C190 and E210 entries added through the class's
' Add methods. The key is validated first. The XML is requested from the servers when the local
' file is missing, then loaded and checked by cXML.Confere_DFe before NFe_VeltaTia parses it.
' Whether the note's issuer CNPJ matches vEmitente decides the direction, the participant, the
' code conversions and the PIS/COFINS treatment. Results accumulate in shared state: cC100sped,
' cC170sped, cC190sped, the ICMS credit and debit totals and cAvisosErros.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports MySql.Data.MySqlClient
Imports PdfSharp.Forms

Partial Public Class cSPED


    ''' <summary>
    '''  XML Estruturado
    ''' </summary>
    Public Function Le_XML_Chave(vChaveXML As String) As Boolean

        If cFormat.Somente_Numero(vChaveXML, "").Contains("42250911111111000111550010000000011000000011") Then Beep()
        Dim cNFe_Chave = New NFe_Chave(vChaveXML)


        If cNFe_Chave.ChaveValida = False Then Return False

        Dim path_arquivo As String = ""

        ' A missing file is requested from the servers and then written to PathACBrFullFile. When
        ' the first request fails, the directory is created and the request is repeated once.
        ' Either way this call reports the note as not found and returns False, so a downloaded
        ' file is only read on a later call.
        If File.Exists(cNFe_Chave.PathACBrFullFile) = False Then

            Dim cConector = New Conector

            If Not cConector.Solicita_DFe_AllServers(vChaveXML, cNFe_Chave.PathACBrFullFile) Then
                cFile.MKDirSub(cNFe_Chave.PathACBrFullFile, False)
                cConector.Solicita_DFe_AllServers(vChaveXML, cNFe_Chave.PathACBrFullFile)
            End If
            cAvisosErros.Add("XML não encontrado : " & vChaveXML & " não encontrado")
            Return False

        End If



        path_arquivo = cNFe_Chave.PathACBrFullFile


        Dim doc = New XmlDocument()
        Dim xmlstring As String = ""

        ' A load failure is ignored here; only a 44-digit numeric key from cXML.Confere_DFe lets
        ' the document be processed. The text is read by its plain path (the store path is not a URI).
        Try
            doc.LoadXml(File.ReadAllText(path_arquivo))
        Catch ex As Exception

        End Try

        ' A document that failed to load still reaches this check. Nothing is added unless the
        ' check passes and returns a 44-digit numeric key.
        If cXML.Confere_DFe(doc, xmlstring) Then
            If xmlstring <> "" And xmlstring.Length = 44 And IsNumeric(xmlstring) Then

                If xmlstring.Contains(cFormat.Somente_Numero("43-2509-22.222.222/0001-22-55-001-000.000.002-100.000.002-2", "")) Then Beep()
                If xmlstring.Contains("43250533333333000133550010000000031000000033") Then Beep()

                Dim x = New NFe_VeltaTia

                ' The parser reads the file from Path_DocumentoXML, so the path must be set before
                ' LeiaXML is called.
                x.Conector.Path_DocumentoXML = path_arquivo
                x.LeiaXML("")

                Dim cC100 = New cC100


                cC100._Id = x.NFeIDE.ChaveDocumento


                ' The issuer's CNPJ, reduced to digits, is compared with the company's own CNPJ to
                ' decide whether the note is own-issued ("0") or issued by a third party ("1").
                cC100.CodigoParticipante = cFormat.Somente_Numero(x.NFeEmitente.CNPJ, "")

                If cC100.CodigoParticipante = cFormat.Somente_Numero(vEmitente.CNPJ, "") Then

                    cC100.Emitente = "0"
                    cC100.TipoES = x.NFeIDE.TipoES

                    ' An own-issued note refreshes the company's state registration and name from
                    ' the XML.
                    vEmitente.InscricaoEstadual = x.NFeEmitente.InscricaoEstadual
                    vEmitente.RazaoSocial = x.NFeEmitente.Nome
                    ' On own-issued notes the participant is the recipient, not the company itself.
                    cC100.CodigoParticipante = cFormat.Somente_Numero(x.NFeDestinatario.CPF, "")

                Else
                    cC100.Emitente = "1"
                    ' For third-party notes the direction is inverted, seen from the receiving
                    ' side. Example: a supplier's TipoES "1" is stored as "0", and any other value
                    ' becomes "1".
                    If x.NFeIDE.TipoES = "1" Then
                        cC100.TipoES = "0"
                    Else
                        cC100.TipoES = "1"
                    End If
                End If

                cC100.Modelo = x.NFeIDE.TipoDoc

                cC100._UFEmitente = x.NFeEmitente.UF


                Dim cParticipante = New cParticipante

                ' The participant defaults to the issuer's data. On own-issued notes it is
                ' overwritten field by field with the recipient's data, keyed by the same digits
                ' used as CodigoParticipante.
                cParticipante.CodigoParticipante = cFormat.Somente_Numero(x.NFeEmitente.CNPJ, "")
                cParticipante.Nome = x.NFeEmitente.Nome
                cParticipante.CNPJ = cFormat.Somente_Numero(x.NFeEmitente.CNPJ, "")
                cParticipante.InscricaoEstadual = cFormat.Somente_Numero(x.NFeEmitente.InscricaoEstadual, "")
                cParticipante.CodigoMunicipio = x.NFeEmitente.CodigoMunicipio
                cParticipante.Logradouro = x.NFeEmitente.End_Rua
                cParticipante.Numero = cFormat.Somente_Numero(x.NFeEmitente.End_Numero, "")
                cParticipante.Bairro = x.NFeEmitente.End_Bairro
                If cC100.Emitente = "0" Then
                    cParticipante.CodigoParticipante = cC100.CodigoParticipante
                    cParticipante.Nome = x.NFeDestinatario.Nome
                    cParticipante.CNPJ = cC100.CodigoParticipante
                    cParticipante.InscricaoEstadual = cFormat.Somente_Numero(x.NFeDestinatario.InscricaoEstadual, "")
                    cParticipante.CodigoMunicipio = x.NFeDestinatario.CodigoMunicipio
                    cParticipante.Logradouro = x.NFeDestinatario.Logradouro
                    cParticipante.Numero = cFormat.Somente_Numero(x.NFeDestinatario.Numero, "")
                    cParticipante.Bairro = x.NFeDestinatario.Bairro
                End If

                ' The participant is flagged as used for every third-party note, and for
                ' own-issued notes only when the model is "55" and TipoES is "1".
                If cC100.Emitente = "1" Or (cC100.Modelo = "55" And cC100.TipoES = "1") Then
                    cParticipante._Uso = True
                End If

                AddParticipante(cParticipante)

                cC100.Serie = x.NFeIDE.SerieNFe
                cC100.Numero = x.NFeIDE.NumeroNFe
                cC100.ChaveDFe = x.NFeIDE.ChaveDocumento

                If cC100.ChaveDFe.Contains("4541550") Then Beep()

                ' Both dates start as the emission date in ddMMyyyy. A note issued before day one
                ' of the reference month gets entry date "01" plus the reference month and year.
                ' Example: a note from the previous month is entered on the 1st of
                ' vDataReferencia's month.
                cC100.DataEmissao = cFormat.Somente_Numero(Format(CDate(x.NFeIDE.DataHoraEmissao), "ddMMyyyy"), "")
                cC100.DataEntrada = cFormat.Somente_Numero(Format(CDate(x.NFeIDE.DataHoraEmissao), "ddMMyyyy"), "")

                If CDate(x.NFeIDE.DataHoraEmissao) < CDate("01/" & Format(vDataReferencia, "MM/yyyy")) Then
                    cC100.DataEntrada = "01" & Format(vDataReferencia, "MMyyyy")
                End If

                cC100.ValorDocumento = CDbl(x.NFeTotalizador.ValorTotalNota)
                cC100.BaseCalculo = CDbl(x.NFeTotalizador.BaseICMS)
                cC100.ValorICMS = CDbl(x.NFeTotalizador.ValorICMS)
                cC100.BaseST = CDbl(x.NFeTotalizador.BaseICMSSubs)
                cC100.ValorST = CDbl(x.NFeTotalizador.ValorICMSSubs) + CDbl(x.NFeTotalizador.ValorFCPST) * 1
                cC100.ValorIPI = CDbl(x.NFeTotalizador.ValorIPI)
                cC100.ValorDesconto = CDbl(x.NFeTotalizador.ValorDesconto)
                cC100.ValorDespesas = CDbl(x.NFeTotalizador.ValorOutrasDespesas)
                cC100.ValorFrete = CDbl(x.NFeTotalizador.ValorFrete)

                cC100.ValorPIS = CDbl(x.NFeTotalizador.ValorTotalPIS)
                cC100.ValorCofins = CDbl(x.NFeTotalizador.ValorTotalCOFINS)

                cC100.TipoPagamento = x.NFeIDE.IndPagamento
                ' An empty payment indicator defaults to "1".
                If cC100.TipoPagamento = "" Then cC100.TipoPagamento = "1"

                ' cC100sped is created on first use. cC190sped has no such guard and must already
                ' exist, because its Count is read next.
                If cC100sped Is Nothing Then cC100sped = New List(Of cC100)
                cC100sped.Add(cC100)

                ' Records how many C190 rows existed before this note's items are added, so that
                ' later code can find where this note's rows start.
                cC190RowIni = cC190sped.Count

                For Item As Integer = 0 To x.NFeProdutos.Count - 1

                    Dim cC170 = New cC170

                    cC170._Id = x.NFeIDE.ChaveDocumento

                    cC170._Descricao = x.NFeProdutos(Item).Descricao

                    cC170._NCM = x.NFeProdutos(Item).NCM

                    cC170.Sequencia = Item + 1

                    cC170._CodigoBarras = x.NFeProdutos(Item).CodigoBarras
                    ' The literal "SEM GTIN" placeholder is stored as an empty barcode.
                    If cC170._CodigoBarras = "SEM GTIN" Then cC170._CodigoBarras = ""

                    cC170.CodigoProdutoFornecedor = x.NFeProdutos(Item).CodigoProduto
                    ' Builds a key from the issuer CNPJ digits and the supplier's product code,
                    ' joined by "(#)", for example "<cnpj digits>(#)<code>".
                    cC170._CodigoFornecedorComposto = cFormat.Somente_Numero(x.NFeEmitente.CNPJ, "") & "(#)" & x.NFeProdutos(Item).CodigoProduto

                    cC170.Quantidade = CDbl(x.NFeProdutos(Item).Quantidade)
                    cC170.Unidade = x.NFeProdutos(Item).Unidade
                    cC170.ValorTotal = CDbl(x.NFeProdutos(Item).ValorTotal)
                    cC170.ValorDesconto = CDbl(x.NFeProdutos(Item).Desconto)
                    cC170.ValorOutros = CDbl(x.NFeProdutos(Item).OutrasDespesas)
                    cC170.ValorFrete = CDbl(x.NFeProdutos(Item).Frete)

                    cC100.ValorMercacorias += CDbl(x.NFeProdutos(Item).ValorTotal) * 1

                    ' Model "65" and own-issued model "55" items keep their codes as written. A
                    ' four-character CST is still converted. Every other note goes through the
                    ' issuer-to-recipient conversions below.
                    If cC100.Modelo = "65" Or (cC100.Modelo = "55" And cC100.Emitente = "0") Then

                        cC170.CST = x.NFeProdutos(Item).CST
                        cC170.CFOP = x.NFeProdutos(Item).CFOP
                        cC170.CSTPIS = x.NFeProdutos(Item).CSTPIS
                        cC170.CSTCofins = x.NFeProdutos(Item).CSTCofins

                        If cC170.CST.Length = 4 Then cC170.CST = Converte_CSOSN_CST(x.NFeProdutos(Item).CST)

                        If cC100.Emitente = "0" Then

                            cC170.CSTPIS = "01"
                            cC170.CSTCofins = "01"

                            If x.NFeProdutos(Item).CST = "000" Then
                            End If

                            x.NFeProdutos(Item).BasePIS = CDbl(x.NFeProdutos(Item).ValorTotal) - CDbl(x.NFeProdutos(Item).Desconto)
                            x.NFeProdutos(Item).AliquotaPIS = 0.65
                            x.NFeProdutos(Item).ValorPIS = cFormat.Moeda((CDbl(x.NFeProdutos(Item).ValorTotal) - CDbl(x.NFeProdutos(Item).Desconto)) * 0.65 / 100, "", -1).Replace(".", "")
                            x.NFeProdutos(Item).BaseCofins = CDbl(x.NFeProdutos(Item).ValorTotal) - CDbl(x.NFeProdutos(Item).Desconto)
                            x.NFeProdutos(Item).AliquotaCofins = 3
                            x.NFeProdutos(Item).ValorCofins = cFormat.Moeda((CDbl(x.NFeProdutos(Item).ValorTotal) - CDbl(x.NFeProdutos(Item).Desconto)) * 3 / 100, "", -1).Replace(".", "")

                            If cC100.TipoES = "0" Then
                                cC170.CSTPIS = "98"
                                cC170.CSTCofins = "98"
                                x.NFeProdutos(Item).BasePIS = 0
                                x.NFeProdutos(Item).AliquotaPIS = 0
                                x.NFeProdutos(Item).ValorPIS = 0
                                x.NFeProdutos(Item).BaseCofins = 0
                                x.NFeProdutos(Item).AliquotaCofins = 0
                                x.NFeProdutos(Item).ValorCofins = 0
                            End If

                        End If

                    Else
                        cC170.CST = Converte_CSOSN_CST(x.NFeProdutos(Item).CST)
                        cC170.CFOP = Converte_CFOPs_CFOPe(x.NFeProdutos(Item).CFOP)
                        cC170.CSTPIS = Converte_CST_PIS_s_e(x.NFeProdutos(Item).CSTPIS)
                        cC170.CSTCofins = Converte_CST_PIS_s_e(x.NFeProdutos(Item).CSTCofins)
                    End If

                    cC170.BaseCalculoNormal = CDbl(x.NFeProdutos(Item).ICMS_Normal_BaseValor)
                    cC170.AliquotaICMSNormal = CDbl(x.NFeProdutos(Item).ICMS_Normal_Perc)
                    cC170.ValorICMSNormal = CDbl(x.NFeProdutos(Item).ICMS_Normal_ValorICMS)

                    ' On third-party notes, items whose CST ends in "10" or "60" (for example
                    ' "060") lose their own ICMS. Its base and value are taken off the header
                    ' totals and off the credit, and the item's fields are zeroed. The CST must be
                    ' at least one character long for Substring(1).
                    If (cC170.CST.Substring(1) = "10" Or cC170.CST.Substring(1) = "60") And cC100.Emitente = "1" Then
                        cC100.BaseCalculo -= cC170.BaseCalculoNormal
                        cC100.ValorICMS -= cC170.ValorICMSNormal
                        varECreditoICMS -= cC170.ValorICMSNormal
                        cC170.BaseCalculoNormal = 0
                        cC170.AliquotaICMSNormal = 0
                        cC170.ValorICMSNormal = 0
                    End If

                    cC170.ValorICMSDesonerado = CDbl(x.NFeProdutos(Item).ICMS_Desonerado)

                    cC170.ValorICMSSTRetido = CDbl(x.NFeProdutos(Item).ICMS_ST_ValorRetido)
                    If cC100.TipoES = "0" Then
                        varECreditoICMS += CDbl(x.NFeProdutos(Item).ICMS_Normal_ValorICMS) * 1
                    Else
                        varEDebitoICMS += CDbl(x.NFeProdutos(Item).ICMS_Normal_ValorICMS) * 1
                    End If


                    cC170.BaseCalculoST = CDbl(x.NFeProdutos(Item).ICMS_ST_BaseValor)
                    cC170.AliquotaICMSST = CDbl(x.NFeProdutos(Item).ICMS_ST_Perc)
                    cC170.ValorICMSST = CDbl(x.NFeProdutos(Item).ICMS_ST_ValorICMS) + CDbl(x.NFeProdutos(Item).ICMS_FCPST) * 1

                    cC170.BasePIS = CDbl(x.NFeProdutos(Item).BasePIS)
                    cC170.AliquotaPIS = CDbl(x.NFeProdutos(Item).AliquotaPIS)
                    cC170.ValorPIS = CDbl(x.NFeProdutos(Item).ValorPIS)

                    cC170.BaseCofins = CDbl(x.NFeProdutos(Item).BaseCofins)
                    cC170.AliquotaCofins = CDbl(x.NFeProdutos(Item).AliquotaCofins)
                    cC170.ValorCofins = CDbl(x.NFeProdutos(Item).ValorCofins)

                    cC170.ValorIPI = CDbl(x.NFeProdutos(Item).ValorIPI)

                    If cC170sped Is Nothing Then cC170sped = New List(Of cC170)
                    cC170sped.Add(cC170)

                    ' AddProdForn supplies the internal product code. Own-issued notes replace it
                    ' with their own product code. Third-party items without a match are logged.
                    Dim cProdForn = AddProdForn(cC170)
                    cC170._CodigoInterno = cProdForn.CodigoInterno

                    If cC100.Emitente = "0" Then
                        cC170._CodigoInterno = cC170.CodigoProdutoFornecedor

                    Else
                        ' Unmatched products go to a sibling log, semicolons removed from the
                        ' description so fields stay split. Example: "sped.txt" logs to
                        ' "sped-(ProdForn).TXT", since the extension is matched in any case.
                        If cC170._CodigoInterno = "" Then

                            If cC170._CodigoInterno = "" Then
                                Dim varArquivo = varArquivoSPED
                                varArquivo = Replace(varArquivo, ".TXT", "-(ProdForn).TXT", Compare:=CompareMethod.Text)
                                Dim TextoLog = "Relacionamento não encontrado ; " & cC170._Id & " ; " & cC100.CodigoParticipante & " ; " & x.NFeEmitente.Nome & " ; " & cC170.CodigoProdutoFornecedor & " ; " & cC170._Descricao.Replace(";", "")
                                cAvisosErros.Add(TextoLog)
                                cFile.GravaTXT(varArquivo, TextoLog, False, False)
                            End If

                        End If
                    End If

                    ' And binds tighter than Or here. The series "890" exclusion therefore applies
                    ' only to own-issued model "55" notes, while every model "65" note enters this
                    ' branch.
                    If cC100.Modelo = "65" Or (cC100.Modelo = "55" And cC100.Emitente = "0") And cC100.Serie <> "890" Then

                        ' Inside this branch, items are marked for 0200 only when C180/C185
                        ' generation is on and the CST ends in "60", or when the SPED type is PC
                        ' and the model is "55". All other notes always mark their items.
                        cC170._Uso0200 = False

                        If vGerarC180C185 And cC170.CST.Substring(1) = "60" Then cC170._Uso0200 = True

                        If vcTipoSPED = TipoSPED.PC And cC100.Modelo = "55" Then cC170._Uso0200 = True

                    Else
                        cC170._Uso0200 = True
                    End If

                    ' The product is registered after _Uso0200 is set, and the returned ID is
                    ' stored on the item before it is summarised by AddC190 under the note's key.
                    cC170._CodigoSpdID = AddProdC170(cC170)

                    AddC190(x.NFeIDE.ChaveDocumento, cC170)

                Next

                ' Own-issued notes rebuild the header's ICMS and PIS/COFINS totals from the items.
                ' The running sum is re-rounded through cFormat.Moeda after each addition.
                ' PIS/COFINS come from the values assigned in the item loop, so they are zero when
                ' TipoES is "0".
                If cC100.Emitente = "0" Then
                    cC100.BaseCalculo = 0
                    cC100.ValorICMS = 0
                    cC100.ValorPIS = 0
                    cC100.ValorCofins = 0

                    For Item As Integer = 0 To x.NFeProdutos.Count - 1

                        cC100.BaseCalculo += CDbl(cFormat.Moeda(x.NFeProdutos(Item).ICMS_Normal_BaseValor, "", -1)) * 1
                        cC100.BaseCalculo = cFormat.Moeda(cC100.BaseCalculo, "", -1)

                        cC100.ValorICMS += CDbl(cFormat.Moeda(x.NFeProdutos(Item).ICMS_Normal_ValorICMS, "", -1)) * 1
                        cC100.ValorICMS = cFormat.Moeda(cC100.ValorICMS, "", -1)

                        cC100.ValorPIS += CDbl(cFormat.Moeda(x.NFeProdutos(Item).ValorPIS, "", -1)) * 1
                        cC100.ValorCofins += CDbl(cFormat.Moeda(x.NFeProdutos(Item).ValorCofins, "", -1)) * 1

                        cC100.ValorPIS = cFormat.Moeda(cC100.ValorPIS, "", -1)
                        cC100.ValorCofins = cFormat.Moeda(cC100.ValorCofins, "", -1)

                    Next

                End If

                ' The finished header, with totals adjusted above, is handed to AddE210.
                AddE210(cC100)

            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Maps four-digit codes and some three-digit CSTs to the three-digit CST used in the records.
    ''' Example: "0202" gives "060", and "x51" gives "000". Three-digit codes ending in "10" or "70"
    ''' give "060". Any other input, including an empty string, is returned unchanged.
    ''' </summary>
    Private Function Converte_CSOSN_CST(varCSOSN As String) As String
        If varCSOSN = "0101" Then
            Return "000"
        ElseIf varCSOSN = "0102" Then
            Return "000"
        ElseIf varCSOSN = "2102" Then
            Return "000"
        ElseIf varCSOSN = "0103" Then
            Return "000"
        ElseIf varCSOSN = "0201" Then
            Return "010"
        ElseIf varCSOSN = "0202" Then
            Return "060"
        ElseIf varCSOSN = "0203" Then
            Return "060"
        ElseIf varCSOSN = "0400" Then
            Return "040"
        ElseIf varCSOSN = "0500" Then
            Return "060"
        ElseIf varCSOSN = "0900" Then
            Return "090"
        ElseIf (varCSOSN.Length = 3 And varCSOSN.Substring(1) = "51") Then
            Return "000"
        ElseIf (varCSOSN.Length = 3 And varCSOSN.Substring(1) = "10") Then
            Return "060"
        ElseIf (varCSOSN.Length = 3 And varCSOSN.Substring(1) = "70") Then
            Return "060"

        Else
            Return varCSOSN
        End If
    End Function


    ''' <summary>
    ''' Converts an issuer-side CFOP into the recipient-side code by exact lookup. Example: "5102"
    ''' gives "1102", and "6403" gives "2403". Numeric codes whose first digit is below 4 are
    ''' returned at once. Codes missing from the table, including non-numeric ones, come back
    ''' unchanged.
    ''' </summary>
    Private Function Converte_CFOPs_CFOPe(varCFOPs As String) As String
        Dim vRetorno As String = varCFOPs

        If IsNumeric(varCFOPs) Then

            If cFormat.Left(varCFOPs, 1) * 1 < 4 Then
                vRetorno = varCFOPs
                ' Jumps past the table, so a code that is already recipient-side is never
                ' remapped.
                GoTo Saida
            End If

        End If

        If varCFOPs = "5101" Then vRetorno = "1102"
        If varCFOPs = "5102" Then vRetorno = "1102"
        If varCFOPs = "5103" Then vRetorno = "1102"
        If varCFOPs = "5104" Then vRetorno = "1102"
        If varCFOPs = "5105" Then vRetorno = "1102"

        If varCFOPs = "5152" Then vRetorno = "1152"

        If varCFOPs = "5401" Then vRetorno = "1403"
        If varCFOPs = "5403" Then vRetorno = "1403"

        If varCFOPs = "5405" Then vRetorno = "1403"
        If varCFOPs = "5411" Then vRetorno = "1403"

        If varCFOPs = "5551" Then vRetorno = "1102"
        If varCFOPs = "5655" Then vRetorno = "1102"

        If varCFOPs = "5910" Then vRetorno = "1910"
        If varCFOPs = "5912" Then vRetorno = "1912"
        If varCFOPs = "5916" Then vRetorno = "1916"
        If varCFOPs = "5929" Then vRetorno = "1949"
        If varCFOPs = "5949" Then vRetorno = "1949"

        If varCFOPs = "6101" Then vRetorno = "2102"
        If varCFOPs = "6102" Then vRetorno = "2102"
        If varCFOPs = "6105" Then vRetorno = "2102"
        If varCFOPs = "6106" Then vRetorno = "2102"

        If varCFOPs = "6401" Then vRetorno = "2403"
        If varCFOPs = "6402" Then vRetorno = "2403"
        If varCFOPs = "6403" Then vRetorno = "2403"
        If varCFOPs = "6404" Then vRetorno = "2403"

        If varCFOPs = "6910" Then vRetorno = "2910"
        If varCFOPs = "6911" Then vRetorno = "2911"

        If varCFOPs = "6916" Then vRetorno = "2916"
        If varCFOPs = "6949" Then vRetorno = "2949"

        vRetorno = vRetorno
Saida:
        Return vRetorno

    End Function

End Class
