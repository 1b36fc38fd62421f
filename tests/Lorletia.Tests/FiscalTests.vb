Imports System.IO
Imports VeltaTia
Imports VeltaTia.NFe_VeltaTia

''' <summary>
''' NF-e/NFC-e (NFe_VeltaTia stand-in, Conector, ConectorRT2, NFe_VeltaTiaRT2, cACBr, mFiscal).
''' Needs the stand-ins of scripts/stubs.sh: the DF-e gateway on 127.0.0.1:8781 (setting DFe-Gateway) and
''' the ACBr monitor on the folder of the setting ACBr-Pasta.
''' </summary>
<Collection("DB")>
Public Class FiscalTests
    ''' <summary>
    ''' Shared fixture of the "DB" collection; Dfec goes through its Db to read the dfec table
    ''' directly, apart from the connection the code under test uses.
    ''' </summary>
    Private ReadOnly fx As DBFixture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so these values are written again before every
    ''' test. vgEmpresaDados is a global, so NFCe and the code under test both see them.
    ''' </summary>
    Public Sub New(fx As DBFixture)
        Me.fx = fx
        vgEmpresaDados.Nome = "Loja Teste Ltda"
        vgEmpresaDados.UF = "RS"
        vgEmpresaDados.CodigoMunicipio = "4314902"
        vgEmpresaDados.Municipio = "Porto Alegre"
        vgEmpresaDados.CRT = "1"
    End Sub

    ''' <summary>
    ''' Every item gets the same CFOP, NCM, PIS CST and unit; only code, amounts and CST vary.
    ''' Amounts are passed as strings in comma-decimal form, as the NFeProduto fields hold them.
    ''' </summary>
    Private Shared Function Produto(varCodigo As String, varQtd As String, varUnit As String, varTotal As String, varCST As String) As NFeProduto
        Return New NFeProduto With {.CodigoProduto = varCodigo, .Descricao = "Produto " & varCodigo, .CFOP = "5102", .NCM = "61091000",
            .CST = varCST, .CSTPIS = "49", .Unidade = "UN", .Quantidade = varQtd, .ValorUnitario = varUnit, .ValorTotal = varTotal}
    End Function

    ''' <summary>An NFC-e as fOperacoesInt.DFe_PreencheDados fills it: two items, paid in cash and by card (TEF).</summary>
    Private Shared Function NFCe() As NFe_VeltaTia
        ' The same vgEmpresaDados object serves both as the company data and as the issuer, so the
        ' constructor's values end up in the emitter.
        Dim n As New NFe_VeltaTia With {.MargemEsquerda = -1, .vcEmpresaDados = vgEmpresaDados, .NFeEmitente = vgEmpresaDados}
        ' NumeroNFe starts as "+". The tests read n.NFeIDE.NumeroNFe back after Grava_DFe to find
        ' the saved dfec row, so the number stored there is the one that is looked up.
        n.NFeIDE.NumeroNFe = "+" : n.NFeIDE.SerieNFe = "1" : n.NFeIDE.TipoDoc = "65" : n.NFeIDE.NaturezaOp = "Venda de Mercadorias"
        ' An eight-digit random code, zero-padded by Format, so repeated runs don't repeat it; for
        ' example 4213 becomes "00004213".
        n.NFeIDE.CodigoNF = Format(cFuncoes.Randomize(1, 99999999), "00000000") : n.NFeIDE.IndPagamento = "1" : n.NFeIDE.InformacoesComplementares = "Vd: Ana"
        n.NFeDestinatario.CPF = "529.982.247-25"
        n.NFeProdutos.Add(Produto("A1", "2", "10,00", "20,00", "0102"))
        n.NFeProdutos.Add(Produto("B2", "1", "35,50", "35,50", "0102"))
        ' Items add up to 20,00 + 35,50 = 55,50; less this 5,50 discount, that gives the 50,00
        ' note total on the next line.
        n.NFeTotalizador.ValorDesconto = "5,50"
        n.NFeTotalizador.ValorTotalNota = "50,00"
        n.NFePagamentos.Add(New NFePagamento With {.Codigo = "01", .DescricaoPagamento = "Dinheiro", .Valor = "30,00"})
        ' The card payment carries the TEF fields (integration type, CNPJ, brand, authorisation
        ' code); the cash payment has none.
        n.NFePagamentos.Add(New NFePagamento With {.Codigo = "03", .DescricaoPagamento = "Cartão", .Valor = "25,00", .TEFtpIntegra = "1", .TEFCNPJ = "01027058000191", .TEFtBand = "01", .TEFcAut = "123456"})
        ' Payments add up to 30,00 + 25,00 = 55,00, which is 5,00 over the 50,00 total, and that
        ' excess is the change.
        n.NFeTotalizador.ValorTroco = "5,00"
        Return n
    End Function

    Private Function Dfec(varNumero As String, varTipo As String) As DataRow
        ' Rows(0) throws when no row matches the number and type, so a missing dfec row fails the
        ' calling test at this point.
        Return fx.Db.FillTable("Select * From dfec Where NumeroDFe = '" & varNumero & "' and TipoDFe = '" & varTipo & "'").Rows(0)
    End Function

    <Fact>
    Public Sub NFCe_RejeitadaPeloGateway_FicaRJ_EDuplicidadeBuscaODocumento()
        Dim n = NFCe()
        ' An all-zero NCM on the second item is what makes the send come back with situation 778
        ' while the web-service code stays "00".
        n.NFeProdutos(1).NCM = "00000000"
        Dim vMsg As String = ""
        ' The document is saved before it is sent, so Grava_AtualizacaoSefaz has a dfec row to
        ' update with the result.
        Assert.True(n.Grava_DFe(vgADOComLoc, 0, "", False))
        Assert.True(n.Gera_DFe_XML(Path.Combine(Path.GetTempPath(), "lorletia-rej.xml"), vMsg, New XDocument, True))
        n.Conector.Envia_DFe("Migrate", Nothing)
        Assert.Equal("00", n.Conector.Retorno_WS_Codigo)
        Assert.Equal("778", n.Conector.Retorno_Situacao_Codigo)
        ' The rejection from the last send is written to the saved row as situation "RJ".
        n.Grava_AtualizacaoSefaz(vgADOComLoc)
        Assert.Equal("RJ", Dfec(n.NFeIDE.NumeroNFe, "NFCe")("Situacao").ToString)

        ' The same invoice sent twice: 204 with the key in "[chNFe:...]", then the stored document is fetched.
        Dim d = NFCe()
        ' For example 42 gives "900042". This document is never saved; the duplicate comes only
        ' from sending the same generated XML twice.
        d.NFeIDE.NumeroNFe = "900" & Format(cFuncoes.Randomize(1, 999), "000")
        Assert.True(d.Gera_DFe_XML(Path.Combine(Path.GetTempPath(), "lorletia-dup.xml"), vMsg, New XDocument, True))
        d.Conector.Envia_DFe(Nothing)
        Assert.True(d.Gera_DFe_XML(Path.Combine(Path.GetTempPath(), "lorletia-dup.xml"), vMsg, New XDocument, True))
        d.Conector.Envia_DFe(Nothing)
        Assert.Equal("204", d.Conector.Retorno_Situacao_Codigo)
        ' Takes up to 99 characters of the message from "[chNFe:" onward and keeps only the
        ' digits. For "Duplicidade [chNFe:4326...]" that yields the bare key.
        Dim vChave = cFormat.Somente_Numero(Mid(d.Conector.Retorno_Situacao_Mensagem, InStr(d.Conector.Retorno_Situacao_Mensagem, "[chNFe:"), 99), "")
        ' Fetches the stored document by key. LeiaXML("") then loads the returned XML into d, so
        ' d's key must equal the one taken from the message.
        d.Conector.Solicita_DFe(vChave)
        Assert.Equal("01", d.Conector.Retorno_WS_Codigo)
        d.LeiaXML("")
        Assert.Equal(vChave, d.NFeIDE.ChaveDocumento)
    End Sub

    <Fact>
    Public Sub Contigencia_ProcessaReenviaAPendente()
        Dim n = NFCe()
        Assert.True(n.Grava_DFe(vgADOComLoc, 0, "", False))
        n.Grava_AtualizacaoSefaz(vgADOComLoc)   ' not sent (contingency checked): stays NT
        Assert.Equal("NT", Dfec(n.NFeIDE.NumeroNFe, "NFCe")("Situacao").ToString)
        ' The return value is the number of pending documents found; the one just saved must be
        ' among them.
        Dim vPendentes As Integer = mFiscal.Processa_Contigencias(0)
        Assert.True(vPendentes >= 1)
        ' The resend may need more than one pass. The loop runs up to ten extra passes and stops
        ' as soon as the row leaves "NT".
        For i As Integer = 1 To 10
            If Dfec(n.NFeIDE.NumeroNFe, "NFCe")("Situacao").ToString <> "NT" Then Exit For
            mFiscal.Processa_Contigencias(0)
        Next
        Dim r = Dfec(n.NFeIDE.NumeroNFe, "NFCe")
        Assert.Equal("AU", r("Situacao").ToString)
        ' An authorised row carries the full 44-character access key.
        Assert.Equal(44, r("ChaveDFe").ToString.Length)
        ' With none pending after the resend, the contingency card is closed.
        Dim vFiltro As New cTarefas.Cartao With {.Titulo = vgEmpresaDados.NomeFantasia & " - " & vgEmpresaDados.CNPJ, .Fase = "kanban-pronto"}
        ' The search URL is derived from the configured save URL by swapping "WSSalvar" for
        ' "WSPesquisar".
        Dim vURL As String = Config_VeltaTia2("Tarefas.WSSalvar", "").Replace("WSSalvar", "WSPesquisar")
        ' Polls up to 50 times, 100 ms apart (about 5 seconds), because the closed card need not
        ' be visible right away.
        For i As Integer = 1 To 50
            If cTarefas.Pesquisa_Tarefas(vFiltro, vURL).Rows.Count > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains("(Auto-Close)", cTarefas.Pesquisa_Tarefas(vFiltro, vURL).Rows(0)("Descricao").ToString)
    End Sub

    <Fact>
    Public Sub NFe_RT2_ComIBSCBS_ConverteEnviaEGrava()
        ' Unlike NFCe, this document gets its own emitter object with CRT "3" and a street number,
        ' instead of reusing vgEmpresaDados.
        Dim n As New NFe_VeltaTia With {.vcEmpresaDados = vgEmpresaDados, .NFeEmitente = New T_NFeEmitente With {.CNPJ = vgEmpresaDados.CNPJ,
            .Nome = "Loja Teste Ltda", .UF = "RS", .CodigoMunicipio = "4314902", .Municipio = "Porto Alegre", .CRT = "3", .End_Numero = "10"}}
        ' Model "55" in environment "2", numbered by "+" like the NFC-e.
        n.NFeIDE.NumeroNFe = "+" : n.NFeIDE.TipoDoc = "55" : n.NFeIDE.NaturezaOp = "Venda" : n.NFeIDE.CodigoNF = Format(cFuncoes.Randomize(1, 99999999), "00000000") : n.NFeIDE.TipoAmbiente = "2"
        n.NFeDestinatario.CPF = "529.982.247-25"
        ' One item of 4 x 25,00 = 100,00 with CST "060"; it matches both the note total and the
        ' single cash payment.
        n.NFeProdutos.Add(Produto("C3", "4", "25,00", "100,00", "060"))
        n.NFeProdutos(0).cBenef = "RS123456"
        n.NFeTotalizador.ValorTotalNota = "100,00"
        n.NFePagamentos.Add(New NFePagamento With {.Codigo = "01", .Valor = "100,00"})
        Assert.True(n.Grava_DFe(vgADOComLoc, 0, "", False))
        ' Path_Conector is set to a temp folder before any conversion or send that may write under
        ' it.
        n.Conector.Path_Conector = Path.Combine(Path.GetTempPath(), "lorletia-conector")
        Dim vINI As String = Path.Combine(Path.GetTempPath(), "lorletia-DFeRT.INI")
        ' Besides vINI, the conversion writes a companion file with the "-IBSCBS" suffix in the
        ' same folder; that is the file read next.
        Assert.True(New NFe_VeltaTiaRT2(Nothing).ConverteDFe2INI(n, vINI))
        Dim vINIIBS As String = Path.Combine(Path.GetTempPath(), "lorletia-DFeRT-IBSCBS.ini")
        Dim vTexto As String = File.ReadAllText(vINIIBS)
        Assert.Contains("cBenef=RS123456", vTexto)
        Assert.Contains("pICMSEfet=17,00", vTexto)

        ' Read back: the item's IBS/CBS group, with its IBS/UF part, survives the [IBSCBSTot] section.
        Dim vLido As New NFe_VeltaTiaRT2(Nothing)
        ' Parses the IBS/CBS INI into Produtos and the totals, which lets a later GravaArqINI
        ' write it out again.
        vLido.LeiaArqINI(vINIIBS)
        Assert.Equal("000", vLido.Produtos(0).IBSCBS.CST)
        Assert.Equal(0.1D, vLido.Produtos(0).IBSCBS.gIBSUF.vIBSUF)
        Assert.Equal(0.9D, vLido.Produtos(0).IBSCBS.gCBSReg.vCBSReg)
        ' Without the combined IBS/CBS total the file is still written, its base as 0.
        vLido.TotalIBSCBS = Nothing
        Assert.True(vLido.GravaArqINI(Path.Combine(Path.GetTempPath(), "lorletia-semtotal.ini")))
        Assert.Contains("vBCIBSCBS=0", File.ReadAllText(Path.Combine(Path.GetTempPath(), "lorletia-semtotal.ini")))

        ' The INI is sent as text in Doc_ArquivoINI, not as a path, together with the issuer's
        ' CNPJ.
        n.Conector.Doc_CPFCNPJINI = n.NFeEmitente.CNPJ
        n.Conector.Doc_ArquivoINI = vTexto
        n.Conector.Envia_DFeRT2(Nothing)
        Assert.Equal("100", n.Conector.Retorno_Situacao_Codigo)
        Dim vAutorizado As String = n.Conector.Retorno_DocumentoXML.ToString
        ' The returned XML uses dot decimals ("0.10"), whereas the INI uses commas.
        Assert.Contains("<vIBS>0.10</vIBS>", vAutorizado)
        Assert.Contains("<vCBS>0.90</vCBS>", vAutorizado)
        Assert.True(File.Exists(n.Conector.Path_DocumentoXML))
        ' The RT2 result goes into the RTSituacao column of the NFe row, here "100" as returned by
        ' the send.
        n.Grava_AtualizacaoSefazRT2(vgADOComLoc)
        Assert.Equal("100", Dfec(n.NFeIDE.NumeroNFe, "NFe")("RTSituacao").ToString)

        ' The same INI emitted through the ACBr monitor.
        Assert.Contains("CStat=100", New cACBr().NFe_CriarEnviarNFe(vINIIBS))
    End Sub

    <Fact>
    Public Sub ACBr_DistribuicaoManifestacaoESolicitacao()
        ' The monitor's root folder comes from the ACBr-Pasta setting; the same folder gets the
        ' Distribuicao subfolder below.
        Dim vRaiz As String = Config_VeltaTia2("ACBr-Pasta", "D:\ACBrMonitorPLUS", False, False)
        ' 28 fixed digits, six random ones and ten fixed ones make a 44-digit key that differs on
        ' each run.
        Dim vChave As String = "4326120425201100011055001000" & Format(cFuncoes.Randomize(1, 999999), "000000") & "1123456780"
        Directory.CreateDirectory(Path.Combine(vRaiz, "Distribuicao"))
        ' The file is named "t-" plus the key, inside Distribuicao, so that DistribuicaoDFe lists
        ' it and ProcuraXMLPath can find it by key.
        File.WriteAllText(Path.Combine(vRaiz, "Distribuicao", "t-" & vChave & ".xml"),
            "<nfeProc xmlns=""http://www.portalfiscal.inf.br/nfe""><NFe><infNFe Id=""NFe" & vChave & """><ide><mod>55</mod><serie>1</serie><nNF>77</nNF>" &
            "<dhEmi>2026-12-01T10:00:00-03:00</dhEmi><tpNF>1</tpNF></ide><emit><CNPJ>04252011000110</CNPJ><xNome>Fornecedor SA</xNome><IE>123</IE></emit>" &
            "<dest><CNPJ>11222333000181</CNPJ></dest><total><ICMSTot><vNF>150.00</vNF></ICMSTot></total></infNFe></NFe></nfeProc>")
        Dim a As New cACBr()
        ' Returns how many documents were distributed and fills varDataItens with one row per
        ' document, keyed by Chave.
        Assert.True(a.DistribuicaoDFe("PorUltNSU", vgEmpresaDados.CNPJ, "0") > 0)
        Dim vLinha = a.varDataItens.Select("Chave = '" & vChave & "'")
        Assert.Single(vLinha)
        Assert.Equal("Fornecedor SA", vLinha(0)("xNome").ToString)
        Assert.True(File.Exists(a.ProcuraXMLPath(vChave)))
        Dim vXML As String = Path.Combine(Path.GetTempPath(), "lorletia-gerarini.xml")
        ' Copied to temp because NFe_GerarIniNFe writes its INI beside the XML it is given.
        File.Copy(a.ProcuraXMLPath(vChave), vXML, True)
        ' The result is an array of INI lines, so the cast lets Contains check for a whole line.
        Assert.Contains("[Emitente]", CType(a.NFe_GerarIniNFe(vXML), String()))   ' XML to INI, saved beside the XML
        Assert.Contains("CNPJCPF=04252011000110", File.ReadAllText(Path.ChangeExtension(vXML, ".ini")))
        ' Converted for sending under the number asked for (written to its fixed path, here in the working folder).
        Call New NFe_VeltaTiaRT2(Nothing).ConverteEnvia(vXML, "4321")
        Assert.Contains("nNF=4321", File.ReadAllText("C:\PNXML\Enviar3-IBSCBS.ini"))
        ' Both fixed files are removed, so the next run's assertion reads only freshly written
        ' output.
        File.Delete("C:\PNXML\Enviar3.ini") : File.Delete("C:\PNXML\Enviar3-IBSCBS.ini")
        Assert.StartsWith("OK", a.SetCSC("000001", "CSC-TESTE"))
        Assert.StartsWith("OK", a.SetAmbiente("1"))

        Assert.True(a.ManifestaDFe(vgEmpresaDados.CNPJ, vChave, "210210", "1"))
        ' Sending the same event for the same key a second time still returns True.
        Assert.True(a.ManifestaDFe(vgEmpresaDados.CNPJ, vChave, "210210", "1"))   ' duplicate event counts as done
        ' Changing the last digit gives a key the monitor doesn't know; the failure is reported
        ' through RetornoCodigo -4.
        Assert.False(a.ManifestaDFe(vgEmpresaDados.CNPJ, vChave.Replace("1123456780", "1123456781"), "210210", "1"))
        Assert.Equal(-4, a.RetornoCodigo)

        Assert.True(a.SolicitaDFe(vgEmpresaDados.CNPJ, vChave))
        Assert.False(a.SolicitaDFe(vgEmpresaDados.CNPJ, vChave.Replace("1123456780", "1123456789")))
        Assert.Equal(-5, a.RetornoCodigo)   ' monitor: no document for the key
        ' SetCertificado reports failure as the string "erro", not by raising an error.
        Assert.Equal("erro", a.SetCertificado(vgEmpresaDados.CNPJ, "senha"))   ' no certificate file

        ' A listing with an event item (its type kept in xEvento), cut short in the next item.
        Dim vLista As String = Path.Combine(Path.GetTempPath(), "lorletia-lista.txt")
        ' An INI-style listing: a complete [Items001] section, then [Items002] ending after three
        ' keys.
        File.WriteAllLines(vLista, {"[Items001]", "Id=1", "CNPJCPF=04252011000110", "IE=", "tpNF=1", "cSitNFe=1", "tpAmb=1", "cStat=138", "Versao=1.01", "cSitConf=0",
            "ItemNSU=000000000000009", "arquivo=" & vXML, "chNFe=" & vChave, "digVal=", "dhRecbto=", "nProt=", "xMotivo=", "dhEvento=2026-12-01T10:00:00",
            "nSeqEvento=1", "schema=procEventoNFe", "verEvento=", "tpEvento=210210", "vNF=0", "serie=", "nNF=", "dhRegistro=", "cOrgao=91", "xNome=",
            "[Items002]", "Id=2", "CNPJCPF=04252011000110", "IE="})
        Dim l As New cACBr()
        ' Runs on a worker task with a ten-second limit, so a hang on the truncated item fails the
        ' test instead of blocking the run.
        Dim vLeitura = Task.Run(Function() l.Trata_Arquivo(vLista))
        Assert.True(vLeitura.Wait(10000), "Trata_Arquivo não terminou")
        ' For an event entry, the tpEvento value (210210) lands in the xEvento column of the first
        ' row.
        Assert.Equal("210210", l.varDataItens.Rows(0)("xEvento").ToString)
    End Sub
End Class
