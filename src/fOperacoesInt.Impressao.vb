' Prints an operation's receipt or issues and prints its NFC-e, and manages the product grid's
' delete and search buttons. Imprime_OperacaoPDF3 picks an HTML template from LblOperacao and the
' chosen format, fills a cPDF with the form as JSON plus the product grid, then opens the PDF and,
' in roll ("Bobina") mode, sends it to a printer. Imprime_NFCe_Click checks a document built by
' DFe_PreencheDados, saves the operation, rebuilds and stores the DF-e, and tags the related
' financial rows with its number. It then calls Imprime_NFCe, which writes the XML, transmits it,
' reads the return codes, prints and records the result. These paths share the form-level state
' varDestinatario, varNFCePrint, varNFCePDF, grdProdutos and fPagamentos.
Imports Lorletia.cFuncoes
Imports VeltaTia
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports VeltaTia.NFe_VeltaTia
Partial Public Class fOperacoesInt

    ''' <summary>
    ''' Starts with the A4 printer; the roll printer replaces it only when the chosen template name
    ''' contains "48.html".
    ''' </summary>
    Private Sub Imprime_OperacaoPDF3()
        lblStatus.Text = "Iniciando impressão..."
        Application.DoEvents()
        Dim varImpressora As String = mBDSimplicia.Config_VeltaTia2("ImpressoraPadrao-A4", "", True, False)
        Dim varPathArquivo As String = ""
        ' For "Condicional" a PDF3P template, when present on disk, overrides the default PDF3
        ' one.
        If LblOperacao.Text = "Condicional" Then
            varPathArquivo = App_Path() & "\Relatorios\Operacoes\PDF3-Condicional48.html"
            If cFile.Exists(App_Path() & "\Relatorios\Operacoes\PDF3P-Condicional48.html") Then varPathArquivo = App_Path() & "\Relatorios\Operacoes\PDF3P-Condicional48.html"
        End If
        If LblOperacao.Text = "Venda" Then varPathArquivo = App_Path() & "\Relatorios\Operacoes\PDF3-VendaMEI-48.html"
        If LblOperacao.Text = "Pré-Venda" Then varPathArquivo = App_Path() & "\Relatorios\Operacoes\PDF3-PreVenda-48.html"
        If LblOperacao.Text = "Pedido" Then varPathArquivo = App_Path() & "\Relatorios\Operacoes\PDF3-Pedido-48.html"
        Dim varTipoComprovante As String = ""
        ' For "Orçamento" the printer combo decides the layout. With "Bobina" and no
        ' PDF3P-Orcamento-48.html on disk, the path falls back to PDF3-Orcamento-48.html; any
        ' other combo text gives the A4 pair.
        If LblOperacao.Text = "Orçamento" Then
            lblStatus.Text = "Verificando formato..."
            Application.DoEvents()
            varTipoComprovante = cCombobox.GetTexto(cboImpressora)
            If varTipoComprovante = "Bobina" Then
                varPathArquivo = App_Path() & "\Relatorios\Operacoes\PDF3P-Orcamento-48.html"
                If Not cFile.Exists(varPathArquivo) Then varPathArquivo = App_Path() & "\Relatorios\Operacoes\PDF3-Orcamento-48.html"
            Else
                varPathArquivo = App_Path() & "\Relatorios\Operacoes\PDF3P-Orcamento.html"
                If Not cFile.Exists(varPathArquivo) Then varPathArquivo = App_Path() & "\Relatorios\Operacoes\PDF3-Orcamento-A4.html"
            End If
        End If
        lblStatus.Text = "Verificando arquivo..."
        Application.DoEvents()
        If Not cFile.Exists(varPathArquivo) Then
            ShowAlert("Relatório indisponível", PNAlertType.Warning, varPathArquivo)
            Return
        End If

        ' Any roll template forces Bobina mode, so "Venda", "Pré-Venda", "Pedido" and
        ' "Condicional" print without reading the combo. The A4 budget templates keep the combo
        ' text, and a non-"Bobina" value means the PDF is only opened, never printed.
        If varPathArquivo.Contains("48.html") Then
            varTipoComprovante = "Bobina"
            varImpressora = mBDSimplicia.Config_VeltaTia2("ImpressoraPadrao-48", "", True, False)
        End If

        lblStatus.Text = "Calculando..."
        Application.DoEvents()
        ' Adds up quantities from rows that have a product code, skipping non-numeric ones. For
        ' example, rows of 2 and 1.5 plus a blank-code row give 3.5. The "* 1" turns the formatted
        ' text into a number.
        Dim varQtdPeca As Double = 0
        For VarX As Integer = 0 To grdProdutos.Rows.Count - 1
            If grdProdutos.Rows(VarX).Cells("colbCodigoProduto").FormattedValue = "" Then Continue For
            If IsNumeric(grdProdutos.Rows(VarX).Cells("colbQuantidade").FormattedValue) Then varQtdPeca += (grdProdutos.Rows(VarX).Cells("colbQuantidade").FormattedValue * 1)
        Next

        lblStatus.Text = "Gerando dados..."
        Application.DoEvents()
        Dim varPDFObj As New cPDF
        ' The template is rendered from this JSON (the whole form plus QtdPecas) and from the
        ' product table added below.
        varPDFObj.JSonObj = cForms.Form2JSon(Me)
        varPDFObj.JSonObj.AddJSon("QtdPecas", varQtdPeca)
        ' Any exception here, such as varDestinatario being Nothing, is swallowed, so the client
        ' address and phone are simply left out of the JSON.
        Try
            lblStatus.Text = "Dados cliente..."
            Application.DoEvents()
            varPDFObj.JSonObj.AddJSon("Cliente.Endereco", varDestinatario.Logradouro & "," & varDestinatario.Numero & "   - " & varDestinatario.Bairro)
            varPDFObj.JSonObj.AddJSon("Cliente.Telefone", varDestinatario.Telefone)
        Catch ex As Exception
        End Try

        lblStatus.Text = "Dados produtos..."
        Application.DoEvents()
        varPDFObj.DatatableObj.Add(cForms.GridviewToDataTable(grdProdutos, -1))
        lblStatus.Text = "Gerando PDF..."
        Application.DoEvents()
        varPDFObj.Imprime_HTML(varPathArquivo)
        lblStatus.Text = "PDF gerado, abrindo..."
        Application.DoEvents()
        ' A failed open stops before printing and asks the user to close open PDFs; both open and
        ' print address the file through HTMLMascara.
        If Not varPDFObj.PDFOpen(varPDFObj.HTMLMascara, True) Then
            ShowAlert("Erro no PDF", PNAlertType.Error, "Feche todo(s) documento(s) 'PDF' em aberto antes de enviar impressão.")
        Else
            lblStatus.Text = "Enviando para impressora..."
            Application.DoEvents()

            ' Only roll receipts go to the printer. A second copy is sent after a 2000 ms pause
            ' when the template's "#ViasImprimir" setting is "2".
            If varTipoComprovante = "Bobina" Then
                ShowAlert("Impressão", PNAlertType.Info, varPDFObj.PDFPrint(varPDFObj.HTMLMascara, False, varImpressora))
                If varPDFObj.GetConfig("#ViasImprimir") = "2" Then
                    TempoMilisec(2000, False)
                    ShowAlert("Impressão 2ª via", PNAlertType.Info, varPDFObj.PDFPrint(varPDFObj.HTMLMascara, False, varImpressora))
                End If
            End If
        End If
        lblStatus.Text = "Impressão finalizada."

    End Sub
    ''' <summary>
    ''' Same cPDF flow with the fixed withdrawal template, but with no existence check and no
    ''' printing; the result of PDFOpen is ignored.
    ''' </summary>
    Private Sub Imprime_ComprovanteRetirada()
        Dim varPDFObj As New cPDF
        varPDFObj.JSonObj = cForms.Form2JSon(Me)
        varPDFObj.DatatableObj.Add(cForms.GridviewToDataTable(grdProdutos, -1))
        varPDFObj.Imprime_HTML(App_Path() & "\Relatorios\Operacoes\PDF3-Retirada48.html")
        varPDFObj.PDFOpen(varPDFObj.HTMLMascara, True)
    End Sub

    ''' <summary>
    ''' The print button stays disabled for the whole run and is re-enabled on every exit path
    ''' shown, including when Grava_Registro returns False. varImprimindoNFCe is set here but not
    ''' reset.
    ''' </summary>
    Private Sub Imprime_NFCe_Click()

        btnImprimir.Enabled = False
        varImprimindoNFCe = True
        Dim varMargem As Integer = 0

        Dim varNFCe As NFe_VeltaTia = DFe_PreencheDados()
        lblTEF.Text = "Verificando..."
        Application.DoEvents()
        Dim varMsg As String = ""

        ' Validation runs on a document built before saving; on failure nothing is written.
        If Not (varNFCe.Verifica_Dados(varMsg, Nothing)) Then
            MsgBox(varMsg, MsgBoxStyle.Information, "Aviso")
            lblTEF.Text = ""
            btnImprimir.Enabled = True
            Exit Sub
        End If

        lblTEF.Text = "Gravando operação..."
        Application.DoEvents()
        If (Grava_Registro()) Then
            lblTEF.Text = "a gerar DF-e..."
            Application.DoEvents()
            ' The document is rebuilt after Grava_Registro so it reflects the form as it stands
            ' after the save.
            varNFCe = DFe_PreencheDados()
            Dim varIdRef As String = ""
            ' The "OPC-" reference ties the operation to its pagamentos, caixa_demonstrativo and
            ' contas_rp rows. For example, operation 1234 with NFC-e 57 sets 'NFCe-57' on the rows
            ' whose Id_Referencia is 'OPC-1234'. Single quotes are doubled before both values are
            ' concatenated into the SQL.
            If lblIdOp.Text <> "" Then varIdRef = "OPC-" & lblIdOp.Text
            lblTEF.Text = "Gravando DF-e..."
            Application.DoEvents()
            If varNFCe.Grava_DFe(vgADOComLoc, varMargem, varIdRef, False) Then
                If varIdRef <> "" Then
                    vlADOCom.Comando_SQL("Update pagamentos set DocumentoOrigem = '" & "NFCe-" & Replace(varNFCe.NFeIDE.NumeroNFe, "'", "''") & "' where Id_Referencia = '" & Replace(varIdRef, "'", "''") & "'", False)
                    vlADOCom.Comando_SQL("Update caixa_demonstrativo set NumeroDocumento = '" & "NFCe-" & Replace(varNFCe.NFeIDE.NumeroNFe, "'", "''") & "' where Id_Referencia = '" & Replace(varIdRef, "'", "''") & "'", False)
                    vlADOCom.Comando_SQL("Update contas_rp set NumeroDocumento = '" & "NFCe-" & Replace(varNFCe.NFeIDE.NumeroNFe, "'", "''") & "' where Id_Referencia = '" & Replace(varIdRef, "'", "''") & "'", False)
                End If

                ' The Boolean result is not checked, so the conditional and clean-up steps below
                ' run whether or not the XML was generated.
                Imprime_NFCe(varNFCe)

                ' When the sale came from a conditional, that operation is loaded into the form
                ' and reversed. Only a successful reversal clears the screen and moves to
                ' pre-sale; a failed one leaves the screen as is.
                If lblIDCondicional.Text <> "" Then
                    lblIdOp.Text = lblIDCondicional.Text
                    Procura_Operacao()
                    If Grava_Estorno() Then
                        ShowAlert("Estornado com Sucesso!", PNAlertType.Success, "")
                        Limpa_Tela()
                        btnAPreVenda.PerformClick()
                    End If
                Else
                    Limpa_Tela()
                End If
            Else
                ShowAlert(varNFCe.vcMensagem, PNAlertType.Error, "")
            End If
        End If

        btnImprimir.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds the NFC-e entirely from the form, varDestinatario, the product grid and fPagamentos;
    ''' nothing is written to the database here.
    ''' </summary>
    Friend Function DFe_PreencheDados() As NFe_VeltaTia
        Dim varNFCe As New NFe_VeltaTia
        varNFCe.MargemEsquerda = -1 'NFCe
        varNFCe.NFeIDE.NumeroNFe = "+"
        ' EMISSAO
        varNFCe.NFeIDE.SerieNFe = varSerieDFe
        ' Random 8-digit numeric code, zero-padded; for example, 4521 becomes "00004521".
        varNFCe.NFeIDE.CodigoNF = Strings.Format(cFuncoes.Randomize(1, 99999999), "00000000")
        Dim varChaveAcesso As String = mBDSimplicia.Config_VeltaTia2("NFe-ChaveAcesso", "", False, False)
        varNFCe.Conector.ChaveMigrateComunicacao = varChaveAcesso

        ' Emitente Destinatario

        varNFCe.NFeIDE.NaturezaOp = "Venda de Mercadorias"
        If lblVendedor.Text <> "" Then varNFCe.NFeIDE.InformacoesComplementares = "Vd:" & lblVendedor.Text & " - "
        varNFCe.NFeIDE.InformacoesComplementares &= txtObservacao.Text
        ' "65" is the NFC-e model; in the NF-e layout a type of "1" marks an outgoing document and
        ' a purpose of "1" a normal one.
        varNFCe.NFeIDE.TipoDoc = "65" 'NFCe
        varNFCe.NFeIDE.TipoES = "1"
        varNFCe.NFeIDE.FinalidadeNFe = "1"
        varNFCe.NFeIDE.DataHoraEmissao = Date.Now
        ' Replaces the text built above whenever a seller or observation exists. For example,
        ' seller "V1" and observation "Entregar" give "At : V1", a line break, then "Entregar".
        If Trim(lblVendedor.Text & txtObservacao.Text) <> "" Then varNFCe.NFeIDE.InformacoesComplementares = "At : " & lblVendedor.Text & vbCrLf & txtObservacao.Text
        'Parametro de Configuração de Emitente via VeltaTia2 (Variavei global para criar a classe)
        varNFCe.NFeEmitente = mVariaveisG.vgEmpresaDados
        varNFCe.vcEmpresaDados = mVariaveisG.vgEmpresaDados
        If cFile.Exists(App_Path() & "\Relatorios\Logo-NFCe.png") Then varNFCe.PathLogoCliente = (App_Path() & "\Relatorios\Logo-NFCe.png")

        ' The recipient is attached only when its CPF/CNPJ is valid; otherwise a blank
        ' NFeDestinatario is used. A "0" from chkTo01 becomes "4", and freight mode "3" names the
        ' issuer as carrier.
        If Not IsNothing(varDestinatario) AndAlso cFormat.Confere_CPF_CNPJ(varDestinatario.CPF) Then
            varNFCe.NFeDestinatario = varDestinatario
            If chkPresencial.Visible Then
                varNFCe.NFeIDE.OperacaoPresencial = cFormat.chkTo01(chkPresencial).ToString.Replace("0", "4") 'Operação presencial (NFe ou NFPC)
                varNFCe.NFeTransportador.ModoFrete = "3"c
                varNFCe.NFeTransportador.Nome = varNFCe.NFeEmitente.Nome
                varNFCe.NFeTransportador.CNPJ = varNFCe.NFeEmitente.CNPJ
            End If

        Else
            varNFCe.NFeDestinatario = New NFeDestinatario
        End If

        ' A valid CPF typed on the form overrides the recipient's, even on the blank recipient.
        If cFormat.Confere_CPF_CNPJ(txtCPF.Text) Then varNFCe.NFeDestinatario.CPF = txtCPF.Text

        ' Produtos
        Dim varNFeProduto As NFeProduto
        ' Rows with an empty description are skipped, so the grid's trailing new row never becomes
        ' an item.
        For varX As Integer = 0 To grdProdutos.Rows.Count - 1
            If grdProdutos.Rows(varX).Cells("colbDescricao").FormattedValue.ToString = "" Then Continue For
            varNFeProduto = New NFeProduto
            varNFeProduto.TipoItem = "0"
            varNFeProduto.CodigoProduto = grdProdutos.Rows(varX).Cells("colbCodigoProduto").FormattedValue.ToString
            varNFeProduto.Descricao = grdProdutos.Rows(varX).Cells("colbDescricao").FormattedValue.ToString
            varNFeProduto.CFOP = grdProdutos.Rows(varX).Cells("colbCFOP").FormattedValue.ToString
            varNFeProduto.CST = grdProdutos.Rows(varX).Cells("colbCST").FormattedValue.ToString
            ' CST "0101" is sent as "0102"; every other CST passes through unchanged.
            If varNFeProduto.CST = "0101" Then varNFeProduto.CST = "0102"
            varNFeProduto.NCM = grdProdutos.Rows(varX).Cells("colbNCM").FormattedValue.ToString
            ' A product whose NCM description is blank is sent with NCM "00000000", whatever its
            ' NCM cell holds.
            If grdProdutos.Rows(varX).Cells("colbNCMDesc").FormattedValue = "" Then varNFeProduto.NCM = "00000000"
            varNFeProduto.Unidade = grdProdutos.Rows(varX).Cells("colbUnidade").FormattedValue.ToString
            varNFeProduto.Quantidade = grdProdutos.Rows(varX).Cells("colbQuantidade").FormattedValue.ToString
            varNFeProduto.ValorUnitario = grdProdutos.Rows(varX).Cells("colbValorUnitario").FormattedValue.ToString
            varNFeProduto.ValorTotal = grdProdutos.Rows(varX).Cells("colbSubTotal").FormattedValue.ToString
            ' The discount is the gap between quantity times unit price and the grid subtotal. For
            ' example, 3 × 10.00 = 30.00 minus a 27.00 subtotal gives 3.00.
            varNFeProduto.Desconto = cFormat.Moeda(cFormat.Moeda(varNFeProduto.Quantidade * varNFeProduto.ValorUnitario, "", -1) - varNFeProduto.ValorTotal, "", -1)
            varNFeProduto.ICMS_Normal_BasePerc = grdProdutos.Rows(varX).Cells("colbBaseICMS").FormattedValue.ToString
            varNFeProduto.ICMS_Normal_Perc = grdProdutos.Rows(varX).Cells("colbAliquotaICMS").FormattedValue.ToString
            ' ICMS base = base% × item total / 100, and ICMS = base × rate / 100. For example,
            ' base 100, rate 18 and total 27.00 give a base of 27.00 and ICMS of 4.86. If either
            ' percentage is non-numeric, all four fields become "0".
            If IsNumeric(varNFeProduto.ICMS_Normal_BasePerc) And IsNumeric(varNFeProduto.ICMS_Normal_Perc) Then
                varNFeProduto.ICMS_Normal_BaseValor = cFormat.Moeda(varNFeProduto.ICMS_Normal_BasePerc * varNFeProduto.ValorTotal / 100, "", -1)
                varNFeProduto.ICMS_Normal_ValorICMS = cFormat.Moeda(varNFeProduto.ICMS_Normal_BaseValor * varNFeProduto.ICMS_Normal_Perc / 100, "", -1)
            Else
                varNFeProduto.ICMS_Normal_BasePerc = "0"
                varNFeProduto.ICMS_Normal_Perc = "0"
                varNFeProduto.ICMS_Normal_BaseValor = "0"
                varNFeProduto.ICMS_Normal_ValorICMS = "0"
            End If
            varNFeProduto.MVA = grdProdutos.Rows(varX).Cells("colbMVA").FormattedValue.ToString
            varNFeProduto.ICMS_ST_Perc = grdProdutos.Rows(varX).Cells("colbAliquotaICMSST").FormattedValue.ToString
            varNFeProduto.CSTPIS = grdProdutos.Rows(varX).Cells("colbCSTPIS").FormattedValue.ToString
            varNFCe.NFeProdutos.Add(varNFeProduto)
        Next

        ' Total
        varNFCe.NFeTotalizador.ValorFrete = "0"

        varNFCe.NFeTotalizador.ValorDesconto = (txtDescontoRS.Text * 1)
        varNFCe.NFeTotalizador.ValorTotalNota = lblTotalLiquido.Text

        ' PAGAMENTO
        varNFCe.NFeIDE.IndPagamento = "0"
        ' IndPagamento starts at "0" and turns "1" as soon as any payment code is not "01"; an
        ' empty code becomes "99". The gross value wins when numeric, and the XML description wins
        ' when present. Every TEF row takes its authorizer, brand and NSU from the same
        ' fPagamentos labels.
        For VarX As Integer = 0 To fPagamentos.grdPgtos.Rows.Count - 1
            Dim varTag As New NFePagamento
            varTag.Codigo = fPagamentos.grdPgtos.Rows(VarX).Cells("pcolXML").FormattedValue
            If varTag.Codigo = "" Then varTag.Codigo = "99"
            If varTag.Codigo <> "01" Then varNFCe.NFeIDE.IndPagamento = "1"
            varTag.DescricaoPagamento = fPagamentos.grdPgtos.Rows(VarX).Cells("pDescricao").FormattedValue
            If fPagamentos.grdPgtos.Rows(VarX).Cells("pcolDescXML").FormattedValue <> "" Then varTag.DescricaoPagamento = fPagamentos.grdPgtos.Rows(VarX).Cells("pcolDescXML").FormattedValue
            varTag.Valor = fPagamentos.grdPgtos.Rows(VarX).Cells("pValor").FormattedValue
            If IsNumeric(fPagamentos.grdPgtos.Rows(VarX).Cells("pValorBruto").FormattedValue) Then varTag.Valor = fPagamentos.grdPgtos.Rows(VarX).Cells("pValorBruto").FormattedValue
            If fPagamentos.grdPgtos.Rows(VarX).Cells("pTipo").Value = "TEF" Then
                varTag.TEFtpIntegra = "1"
                varTag.TEFCNPJ = cTEF.Get_CNPJAutorizador(fPagamentos.lblTEFAutorizador.Text)
                varTag.TEFtBand = cTEF.Get_Bandeira(fPagamentos.lblTEFBandeira.Text)
                varTag.TEFcAut = fPagamentos.lblTEFNSU.Text
            End If
            varNFCe.NFePagamentos.Add(varTag)
        Next
        varNFCe.NFeTotalizador.ValorTroco = fPagamentos.lblTroco.Text

        Return varNFCe
    End Function
    ''' <summary>
    ''' Writes the XML to C:\PNXML\DFe.xml after making sure the folder exists. An observation of
    ''' "TESTE" in any case returns True right after the XML, with nothing transmitted or printed.
    ''' </summary>
    Private Function Imprime_NFCe(ByRef varNFCe As NFe_VeltaTia) As Boolean
        cFile.MKDirSub("C:\PNXML", False)
        Dim varMsgRet As String = ""
        Dim varDOC As New System.Xml.Linq.XDocument
        lblTEF.Text = "Gerando XML..."
        Application.DoEvents()
        If varNFCe.Gera_DFe_XML("C:\PNXML\DFe.xml", varMsgRet, varDOC, True) Then
            If txtObservacao.Text.ToUpper = "TESTE" Then
                MsgBox("Modo TESTE", MsgBoxStyle.Information, "Modo TESTE")
                Return True
            End If

            ' "Migrate" is chosen when the operation is not presencial "1" or any payment uses
            ' code "17"; otherwise the default send is used.
            Dim varTipoEmissao As String = "" ' Migrate usado para Contingência
            If varNFCe.NFeIDE.OperacaoPresencial <> "1" Then
                varTipoEmissao = "Migrate" 'Contingência
            End If
            ' Verifica Pix , usar contigencia.
            For varX As Integer = 0 To varNFCe.NFePagamentos.Count - 1
                If varNFCe.NFePagamentos(varX).Codigo = "17" Then varTipoEmissao = "Migrate" 'Contingência
            Next

            ' With chkContigencia checked nothing is sent, and the checks below read whatever
            ' return values the connector already holds.
            If Not chkContigencia.Checked Then
                If varTipoEmissao = "" Then
                    varNFCe.Conector.Envia_DFe(lblTEF)
                Else
                    varNFCe.Conector.Envia_DFe(varTipoEmissao, lblTEF)
                End If
            End If
            ' WS "00" with status "100" loads the authorized XML. Status "204" pulls the digits
            ' after "[chNFe:" (up to 99 characters) from the message and requests that document; a
            ' WS "01" reply loads it with a duplicate warning. Any other status is shown as a
            ' warning.
            If varNFCe.Conector.Retorno_WS_Codigo = "00" Then
                If varNFCe.Conector.Retorno_Situacao_Codigo = "100" Then
                    varNFCe.LeiaXML("")
                    If varNFCePrint <> "PI" Then ShowAlert("Autorizado.", PNAlertType.Success, "")
                Else
                    If varNFCe.Conector.Retorno_Situacao_Codigo = "204" Then
                        Dim varX As Integer = InStr(varNFCe.Conector.Retorno_Situacao_Mensagem, "[chNFe:")
                        If varX > 0 Then
                            Dim varNFCeChave As String = cFormat.Somente_Numero(Mid(varNFCe.Conector.Retorno_Situacao_Mensagem, varX, 99), "")
                            varNFCe.Conector.Solicita_DFe(varNFCeChave)
                            If varNFCe.Conector.Retorno_WS_Codigo = "01" Then
                                varNFCe.LeiaXML("")
                                If varNFCePrint <> "PI" Then ShowAlert("Autorizado.", PNAlertType.Warning, "Com duplicidade.")
                            End If
                        End If
                    Else
                        If varNFCePrint <> "PI" Then ShowAlert(varNFCe.Conector.Retorno_Situacao_Mensagem, PNAlertType.Warning, "")
                    End If
                End If
            Else
                ' When the WS code is not "00", a contingency note is appended to the status
                ' message and shown; printing still follows.
                varNFCe.Conector.Retorno_Situacao_Mensagem &= "Em contigência (06/05/24)"
                ShowAlert(varNFCe.Conector.Retorno_Situacao_Mensagem, PNAlertType.Warning, "")

            End If
            lblTEF.Text = "Gerando impressão..."
            Application.DoEvents()
            ' More than 12 items use GeraNFCePDF with the logo on the left; shorter notes use
            ' GeraNFCePDF2.
            If varNFCe.NFeProdutos.Count > 12 Then varNFCe.GeraNFCePDF(NFe_VeltaTia.TipoCabechalhoNFCe.LogoEsquerdo, False) Else varNFCe.GeraNFCePDF2("")
            Dim varPDFObj As New Veltatia_PDF_Form

            ' varNFCePrint "ID" prints directly, "PI" asks first (and also silences the status
            ' alerts above), and varNFCePDF "VP" opens the PDF. The SEFAZ status is recorded and
            ' True is returned whether or not the note was authorized.
            If varNFCePrint = "ID" Then varPDFObj.PDF_Print(varNFCe.Conector.Path_DocumentoPDF, "")
            If varNFCePrint = "PI" Then
                Dim varRet As Integer = MsgBox("Seu cupom já foi transmitido e autorizado." & vbCrLf & "Imprimir NFC-e autorizado ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmação de Impressão")
                If varRet = MsgBoxResult.Yes Then varPDFObj.PDF_Print(varNFCe.Conector.Path_DocumentoPDF, "")
            End If
            If varNFCePDF = "VP" Then varPDFObj.PDF_Open(varNFCe.Conector.Path_DocumentoPDF)
            varNFCe.Grava_AtualizacaoSefaz(vgADOComLoc)
            Return True
        Else
            ' Only an XML generation failure returns False, and nothing is sent in that case.
            MsgBox(varMsgRet, MsgBoxStyle.Information, "Aviso")
            Return False
        End If
    End Function

    ''' <summary>
    ''' After the modal search closes, the chosen code is looked up. Focus then passes through
    ''' fPrincipal and this form back to the grid.
    ''' </summary>
    Private Sub btnAProdutos_Click(sender As Object, e As EventArgs) Handles btnAProdutos.Click, btnFindProdutos.Click
        cForms.OpenModal(fConsultaProdutos, -1)
        Procura_Produto(fConsultaProdutos.lblCodigo.Text, -1)
        fPrincipal.Select()
        Me.Select()
        grdProdutos.Select()
    End Sub

    Private Sub btnExcluirProduto_Click(sender As Object, e As EventArgs) Handles btnExcluirProduto.Click
        Excluir_ItemGrdProdutos()
    End Sub

    ''' <summary>
    ''' A read-only code column blocks deletion. A blank-description row only disables the button,
    ''' and the confirmation defaults to No. Any removal error is swallowed, and the totals are
    ''' always recomputed afterwards.
    ''' </summary>
    Private Sub Excluir_ItemGrdProdutos()
        If grdProdutos.Columns("colbCodigoProduto").ReadOnly Then Exit Sub
        Dim varItemGrid As Integer = grdProdutos.CurrentRow.Index
        If Not grdProdutos.Rows(varItemGrid).Cells("colbDescricao").FormattedValue = "" Then
            Dim varRet As Integer = MsgBox("Confirma excluir item : " & vbCrLf & grdProdutos.Rows(varItemGrid).Cells("colbDescricao").FormattedValue & " ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Confirmação")
            If varRet = MsgBoxResult.No Then Exit Sub
        Else
            btnExcluirProduto.Enabled = False
            Exit Sub
        End If
        Try
            grdProdutos.Rows.Remove(grdProdutos.CurrentRow)
        Catch ex As Exception
        End Try
        Calcula_Total()
    End Sub

    ''' <summary>
    ''' With a locked code column, search and delete follow btnGravar and are forced off when the
    ''' whole grid is read-only. With an editable grid, any described row can be deleted; a blank
    ''' row disables delete.
    ''' </summary>
    Private Sub grdProdutos_SelectionChanged(sender As Object, e As EventArgs) Handles grdProdutos.SelectionChanged
        If IsNothing(grdProdutos.CurrentRow) Then Exit Sub
        Dim varItemGrid As Integer = grdProdutos.CurrentRow.Index
        If Not grdProdutos.Rows(varItemGrid).Cells("colbDescricao").FormattedValue = "" Then
            If grdProdutos.Columns("colbCodigoProduto").ReadOnly Then
                btnFindProdutos.Enabled = btnGravar.Enabled
                btnExcluirProduto.Enabled = btnGravar.Enabled
                If grdProdutos.ReadOnly Then
                    btnFindProdutos.Enabled = False
                    btnExcluirProduto.Enabled = False
                End If
            Else
                btnExcluirProduto.Enabled = True
            End If
        Else
            btnExcluirProduto.Enabled = False
        End If
    End Sub



End Class
