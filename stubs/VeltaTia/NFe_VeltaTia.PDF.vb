' Stand-in for the VeltaTia library: the DANFE NFC-e (80 mm roll) of NFe_VeltaTia, drawn with PDFsharp into
' Conector.Path_DocumentoPDF. GeraNFCePDF lays the logo at the left of the company data (long sales);
' GeraNFCePDF2 centres it above. No QR code is drawn (the key and the query text are printed).
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace Global.VeltaTia

    Partial Public Class NFe_VeltaTia

        Public Function GeraNFCePDF(varCabecalho As TipoCabechalhoNFCe, varAbrir As Boolean) As Boolean
            If Not Desenha_NFCe("", varCabecalho = TipoCabechalhoNFCe.LogoEsquerdo) Then Return False
            If varAbrir Then Call New Veltatia_PDF_Form().PDF_Open(Conector.Path_DocumentoPDF)
            Return True
        End Function

        Public Function GeraNFCePDF2(varArquivo As String) As Boolean
            Return Desenha_NFCe(varArquivo, False)
        End Function

        Private Shared Function Moeda(varValor As Object) As String
            Return Num(varValor).ToString("N2", varBR)
        End Function

        Private Shared Function Nome_Pagamento(varPag As NFePagamento) As String
            If varPag.DescricaoPagamento <> "" Then Return varPag.DescricaoPagamento
            Select Case varPag.Codigo
                Case "01" : Return "Dinheiro"
                Case "02" : Return "Cheque"
                Case "03" : Return "Cartão de Crédito"
                Case "04" : Return "Cartão de Débito"
                Case "17" : Return "PIX"
                Case Else : Return "Outros"
            End Select
        End Function

        Private Function Desenha_NFCe(varArquivo As String, varLogoEsquerdo As Boolean) As Boolean
            Try
                Veltatia_FontResolver.Registra()
                If varArquivo = "" Then varArquivo = If(Conector.Path_DocumentoXML <> "", System.IO.Path.ChangeExtension(Conector.Path_DocumentoXML, ".pdf"), "C:\PNXML\DFe.pdf")
                Dim vLargura As Double = 226.77, vMargem As Double = 8, vLinha As Double = 9.5
                Dim vTemLogo As Boolean = PathLogoCliente <> "" AndAlso System.IO.File.Exists(PathLogoCliente)
                Dim vLinhas As Integer = 24 + NFeProdutos.Count * 2 + NFePagamentos.Count + CInt(NFeIDE.InformacoesComplementares.Length / 45)
                Dim vDoc As New PdfDocument
                vDoc.Options.NoCompression = True
                vDoc.Options.CompressContentStreams = False
                vDoc.Info.Title = "DANFE NFC-e " & NFeIDE.NumeroNFe
                Dim vPagina As PdfPage = vDoc.AddPage()
                vPagina.Width = XUnit.FromPoint(vLargura)
                vPagina.Height = XUnit.FromPoint(vLinhas * vLinha + If(vTemLogo AndAlso Not varLogoEsquerdo, 60, 20) + 2 * vMargem)
                Using g As XGraphics = XGraphics.FromPdfPage(vPagina)
                    Dim f As New XFont(Veltatia_FontResolver.Familia, 6.5), fN As New XFont(Veltatia_FontResolver.Familia, 7, XFontStyleEx.Bold)
                    Dim y As Double = vMargem
                    Dim vUtil As Double = vLargura - 2 * vMargem
                    Dim Texto = Sub(varTexto As String, varFonte As XFont, varAlinha As XStringFormat, varX As Double)
                                    g.DrawString(varTexto, varFonte, XBrushes.Black, New XRect(varX, y, vUtil - (varX - vMargem), vLinha), varAlinha)
                                End Sub
                    Dim Linha = Sub(varTexto As String, varFonte As XFont, varAlinha As XStringFormat)
                                    Texto(varTexto, varFonte, varAlinha, vMargem)
                                    y += vLinha
                                End Sub
                    Dim Traco = Sub()
                                    g.DrawLine(XPens.Black, vMargem, y + 2, vLargura - vMargem, y + 2)
                                    y += 5
                                End Sub
                    Dim vXCab As Double = vMargem
                    If vTemLogo Then
                        Dim vLogo As XImage = XImage.FromFile(PathLogoCliente)
                        If varLogoEsquerdo Then
                            g.DrawImage(vLogo, vMargem, y, 40, 40)
                            vXCab = vMargem + 44
                        Else
                            g.DrawImage(vLogo, (vLargura - 50) / 2, y, 50, 50)
                            y += 54
                        End If
                    End If
                    Dim vAlinhaCab As XStringFormat = If(vXCab > vMargem, XStringFormats.TopLeft, XStringFormats.TopCenter)
                    Texto(NFeEmitente.Nome, fN, vAlinhaCab, vXCab) : y += vLinha
                    Texto("CNPJ: " & Lorletia.cFormat.Format_CPFCNPJ(NFeEmitente.CNPJ, False) & "  IE: " & NFeEmitente.InscricaoEstadual, f, vAlinhaCab, vXCab) : y += vLinha
                    Texto(NFeEmitente.End_Rua & ", " & NFeEmitente.End_Numero & " - " & NFeEmitente.End_Bairro, f, vAlinhaCab, vXCab) : y += vLinha
                    Texto(NFeEmitente.Municipio & "/" & NFeEmitente.UF, f, vAlinhaCab, vXCab) : y += vLinha
                    If vTemLogo AndAlso varLogoEsquerdo Then y = Math.Max(y, vMargem + 44)
                    Traco()
                    Linha("DANFE NFC-e - Documento Auxiliar da Nota Fiscal", fN, XStringFormats.TopCenter)
                    Linha("de Consumidor Eletrônica", fN, XStringFormats.TopCenter)
                    If NFeIDE.TipoAmbiente = "2" Then Linha("EMITIDA EM AMBIENTE DE HOMOLOGAÇÃO - SEM VALOR FISCAL", fN, XStringFormats.TopCenter)
                    Traco()
                    Texto("Código  Descrição", fN, XStringFormats.TopLeft, vMargem) : Linha("Qtde UN x Vl Unit   Vl Total", fN, XStringFormats.TopRight)
                    For Each p As NFeProduto In NFeProdutos
                        Linha(Left(p.CodigoProduto & "  " & p.Descricao, 48), f, XStringFormats.TopLeft)
                        Linha(Num(p.Quantidade).ToString("0.###", varBR) & " " & p.Unidade & " x " & Moeda(p.ValorUnitario) & "    " & Moeda(p.ValorTotal), f, XStringFormats.TopRight)
                    Next
                    Traco()
                    Dim vProdutos As Decimal = If(Num(NFeTotalizador.ValorTotalProdutos) > 0, Num(NFeTotalizador.ValorTotalProdutos), NFeProdutos.Sum(Function(p) Num(p.ValorTotal)))
                    Texto("Qtde. total de itens", f, XStringFormats.TopLeft, vMargem) : Linha(NFeProdutos.Count.ToString, f, XStringFormats.TopRight)
                    Texto("Valor total R$", f, XStringFormats.TopLeft, vMargem) : Linha(Moeda(vProdutos), f, XStringFormats.TopRight)
                    Texto("Desconto R$", f, XStringFormats.TopLeft, vMargem) : Linha(Moeda(NFeProdutos.Sum(Function(p) Num(p.Desconto))), f, XStringFormats.TopRight)
                    Texto("Valor a Pagar R$", fN, XStringFormats.TopLeft, vMargem) : Linha(Moeda(NFeTotalizador.ValorTotalNota), fN, XStringFormats.TopRight)
                    Texto("FORMA DE PAGAMENTO", fN, XStringFormats.TopLeft, vMargem) : Linha("Valor Pago R$", fN, XStringFormats.TopRight)
                    For Each vPag As NFePagamento In NFePagamentos
                        Texto(Nome_Pagamento(vPag), f, XStringFormats.TopLeft, vMargem) : Linha(Moeda(vPag.Valor), f, XStringFormats.TopRight)
                    Next
                    Texto("Troco R$", f, XStringFormats.TopLeft, vMargem) : Linha(Moeda(NFeTotalizador.ValorTroco), f, XStringFormats.TopRight)
                    Traco()
                    Dim vCPF As String = Lorletia.cFormat.Somente_Numero(NFeDestinatario.CPF, "")
                    Linha(If(vCPF = "", "CONSUMIDOR NÃO IDENTIFICADO", "CONSUMIDOR CPF/CNPJ: " & Lorletia.cFormat.Format_CPFCNPJ(vCPF, False) & " " & NFeDestinatario.Nome), f, XStringFormats.TopCenter)
                    Linha("NFC-e nº " & NFeIDE.NumeroNFe & "  Série " & NFeIDE.SerieNFe & "  " & NFeIDE.DataHoraEmissao.ToString("dd/MM/yyyy HH:mm:ss"), fN, XStringFormats.TopCenter)
                    If varProtocolo <> "" Then
                        Linha("Consulte pela Chave de Acesso em", f, XStringFormats.TopCenter)
                        Linha("www.sefaz." & NFeEmitente.UF.ToLower & ".gov.br/nfce/consulta", f, XStringFormats.TopCenter)
                        Linha(String.Join(" ", Enumerable.Range(0, 11).Select(Function(i) Mid(NFeIDE.ChaveDocumento, i * 4 + 1, 4))).Trim, f, XStringFormats.TopCenter)
                        Linha("Protocolo de autorização: " & varProtocolo, f, XStringFormats.TopCenter)
                    Else
                        Linha("EMITIDA EM CONTINGÊNCIA", fN, XStringFormats.TopCenter)
                        Linha("Pendente de autorização", f, XStringFormats.TopCenter)
                    End If
                    Traco()
                    Dim vInf As String = NFeIDE.InformacoesComplementares.Replace(vbCr, "")
                    For Each vParte As String In vInf.Split(ChrW(10))
                        Do While vParte <> ""
                            Linha(Left(vParte, 45), f, XStringFormats.TopLeft)
                            vParte = Mid(vParte, 46)
                        Loop
                    Next
                End Using
                Lorletia.cFile.MKDirSub(varArquivo, False)
                vDoc.Save(varArquivo)
                Conector.Path_DocumentoPDF = varArquivo
                Return True
            Catch ex As Exception
                vcMensagem = "Erro ao gerar o PDF da NFC-e: " & ex.Message
                Return False
            End Try
        End Function

    End Class

End Namespace
