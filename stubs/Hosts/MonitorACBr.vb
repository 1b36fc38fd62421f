' Stand-in for the ACBr Monitor that cACBr drives through exchange folders. It watches <root>\Ent for
' command files (Req-<key>.txt, one command each), carries the command out and writes the answer as
' <root>\Sai\Req-<key>-resp.txt (written under a temporary name, then renamed), in the text form cACBr
' parses. <root> is the same text as the program's setting ACBr-Pasta, and the exchange paths are built
' as cACBr builds them (root & "\Ent\" ...), so they meet on Windows and on Mono alike. Documents
' addressed to the company are taken from the folder <root>/Distribuicao (NF-e XMLs; the NSU is their
' order by name); downloaded and emitted XMLs are stored in <root>\Arqs\<CNPJ digits>, where
' cACBr.ProcuraXMLPath looks for them; events are kept in <root>/Eventos.
' Commands: ACBr.Restaurar, ACBr.Ocultar, ACBr.EncerrarMonitor, NFe.SetCertificado, NFE.CNPJCertificado,
' NFe.SetIdCSC, NFe.SetAmbiente, NFe.GerarIniNFe, NFe.CriarEnviarNFe, NFe.DistribuicaoDFe*,
' NFe.DistribuicaoDFePorChaveNFe, NFe.XMLEnviarEvento.
Imports System.Security.Cryptography.X509Certificates

''' <summary>
''' Polls root\Ent every 100 ms, reading and deleting each .txt command and running it through
''' Executa_Comando. The answer goes to root\Sai under a .tmp name and is then renamed, so the final
''' name appears only once the file is complete. Module fields keep the certificate, ambiente and
''' CSC id set by earlier commands, so SetCertificado must come before CNPJCertificado.
''' Distribution, download by key and events all search root/Distribuicao. EncerrarMonitor stops the
''' loop once the current batch is done.
''' </summary>
Module MonitorACBr
    Private varRaiz As String
    Private varCertificado As X509Certificate2
    Private varAmbiente As String = "1"
    Private varIdCSC As String = ""

    ''' <summary>The monitor's own folders (not shared with the program) as paths of this system.</summary>
    Private Function Local(varPasta As String) As String
        Return Path.Combine(varRaiz.Replace("\"c, Path.DirectorySeparatorChar), varPasta)
    End Function

    ''' <summary>Files whose whole path starts with varPrefixo (e.g. root & "\Ent\") and ends with .txt.</summary>
    Private Function Arquivos(varPrefixo As String) As String()
        Dim vPasta As String = Path.GetDirectoryName(varPrefixo & "x")
        Return Directory.GetFiles(vPasta).Where(Function(f) f.StartsWith(varPrefixo, StringComparison.OrdinalIgnoreCase) AndAlso
            f.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) AndAlso f.IndexOfAny({"\"c, "/"c}, varPrefixo.Length) < 0).ToArray
    End Function

    Sub Executa(varRaizMonitor As String)
        varRaiz = varRaizMonitor
        Directory.CreateDirectory(varRaiz)
        For Each p In {"\Ent\", "\Sai\", "\Arqs\"}
            Directory.CreateDirectory(varRaiz & p)
        Next
        Directory.CreateDirectory(Local("Distribuicao"))
        Directory.CreateDirectory(Local("Eventos"))
        Console.WriteLine("Monitor ACBr (stand-in) em " & varRaiz & " - documentos destinados em " & Local("Distribuicao"))
        Dim vEncerrar As Boolean = False
        Do Until vEncerrar
            For Each vArq In Arquivos(varRaiz & "\Ent\")
                Dim vComando As String
                Try
                    vComando = File.ReadAllText(vArq, Encoding.UTF8)
                    File.Delete(vArq)
                Catch ex As IOException
                    Continue For
                End Try
                Dim vResposta As String
                Try
                    vResposta = Executa_Comando(vComando, vEncerrar)
                Catch ex As Exception
                    vResposta = "ERRO: " & ex.Message
                End Try
                Dim vNome = vArq.Substring((varRaiz & "\Ent\").Length)
                vNome = vNome.Substring(0, vNome.Length - 4) & "-resp.txt"
                Dim vTemp = varRaiz & "\Sai\" & vNome & ".tmp"
                File.WriteAllText(vTemp, vResposta, New UTF8Encoding(False))
                File.Move(vTemp, varRaiz & "\Sai\" & vNome)
                Console.WriteLine(Now.ToString("HH:mm:ss") & " " & vComando.Split({vbCr, vbLf, "("}, StringSplitOptions.None)(0) & " -> " & vResposta.Split({vbCr, vbLf}, StringSplitOptions.None)(0))
            Next
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    Private Function Executa_Comando(varTexto As String, ByRef varEncerrar As Boolean) As String
        Dim vTexto = varTexto.Trim
        Dim p = vTexto.IndexOf("("c)
        Dim vNome = If(p < 0, vTexto, vTexto.Substring(0, p)).Trim.ToLower
        Dim vArgs As String = If(p < 0, "", vTexto.Substring(p + 1, vTexto.LastIndexOf(")"c) - p - 1))
        Dim vPartes = vArgs.Split(","c).Select(Function(s) s.Trim).ToArray
        Select Case vNome
            ' The real monitor shows or hides its window for these commands; here they change
            ' nothing and only answer OK.
            Case "acbr.restaurar", "acbr.ocultar"
                Return "OK: "
            Case "acbr.encerrarmonitor"
                varEncerrar = True
                Return "OK: Monitor encerrado"
            Case "nfe.setcertificado"
                ' Only a PFX file path and password are taken, while the real command can also
                ' name an installed certificate by its serial number, which here fails as a
                ' missing file.
                Dim vArq = vPartes(0)
                If Not File.Exists(vArq) Then Return "ERRO: Arquivo do certificado nao encontrado: " & vPartes(0)
                Try
                    varCertificado = New X509Certificate2(vArq, If(vPartes.Length > 1, vPartes(1), ""))
                Catch ex As Exception
                    Return "ERRO: Certificado invalido ou senha incorreta: " & ex.Message
                End Try
                Return "OK: Certificado definido"
            Case "nfe.cnpjcertificado"
                If varCertificado Is Nothing Then Return "ERRO: Certificado nao definido"
                Dim vCN = varCertificado.GetNameInfo(X509NameType.SimpleName, False)
                Return "OK: " & DFeDocumento.Digitos(If(vCN.Contains(":"), vCN.Substring(vCN.LastIndexOf(":"c) + 1), vCN))
            Case "nfe.setidcsc"
                varIdCSC = vPartes(0)
                Return "OK: CSC definido"
            Case "nfe.setambiente"
                If vPartes(0) <> "1" AndAlso vPartes(0) <> "2" Then Return "ERRO: Ambiente invalido: " & vPartes(0)
                varAmbiente = vPartes(0)
                Return "OK: Ambiente " & varAmbiente
            Case "nfe.gerarininfe"
                Dim vArq = vArgs.Trim
                If Not File.Exists(vArq) Then Return "ERRO: Arquivo nao encontrado: " & vArgs
                Return "OK: " & vbCrLf & DFeDocumento.LeNFeXML(File.ReadAllText(vArq, Encoding.UTF8)).GravaINI()
            Case "nfe.criarenviarnfe"
                ' Only the first argument is used, as the path of an INI file; the lot number and
                ' printing options the real command takes are ignored.
                Return CriarEnviarNFe(vPartes(0))
            Case "nfe.distribuicaodfeporchavenfe"
                ' The first argument, the author's UF, is ignored; only the CNPJ and the key are
                ' used.
                Return PorChave(DFeDocumento.Digitos(vPartes(1)), DFeDocumento.Digitos(vPartes(2)))
            Case "nfe.xmlenviarevento"
                Return Evento(vArgs)
            Case Else
                ' Every DistribuicaoDFe variant lands here, including a request by NSU, and treats
                ' its third argument as the last NSU already read. All remaining documents come
                ' back in one answer, whereas the real service returns at most 50 per call.
                If vNome.StartsWith("nfe.distribuicaodfe") Then Return Distribuicao(DFeDocumento.Digitos(vPartes(1)), DFeDocumento.Digitos(vPartes(2)))
                Return "ERRO: Comando nao reconhecido: " & vNome
        End Select
    End Function

    ''' <summary>The store of the emitter's XMLs, as cACBr.ProcuraXMLPath searches it: root\Arqs\<CNPJ digits>.</summary>
    Private Function PastaArqs(varChave As String) As String
        Return varRaiz & "\Arqs\" & varChave.Substring(6, 14)
    End Function

    Private Function CriarEnviarNFe(varINI As String) As String
        If Not File.Exists(varINI) Then Return "ERRO: Arquivo INI nao encontrado: " & varINI
        Dim vDoc = DFeDocumento.LeINI(File.ReadAllText(varINI, Encoding.UTF8))
        If vDoc.Ide("tpAmb") = "" Then vDoc.Ide("tpAmb") = varAmbiente
        Dim vErro = vDoc.Valida()
        If vErro <> "" Then Return "ERRO: " & vErro.Split("|"c)(1) & vbCrLf & "CStat=" & vErro.Split("|"c)(0)
        Dim vChave = vDoc.Chave("1")
        Dim vPasta = PastaArqs(vChave)
        Dim vArq = Path.Combine(vPasta, vChave & "-nfe.xml")
        If File.Exists(vArq) Then Return "ERRO: Rejeicao: Duplicidade de NF-e [chNFe:" & vChave & "]" & vbCrLf & "CStat=204"
        Dim vProt = vChave.Substring(0, 2) & "1" & Now.ToString("yyMMddHHmmss")
        Directory.CreateDirectory(vPasta)
        File.WriteAllText(vArq, vDoc.MontaNFeProc(vChave, "100", "Autorizado o uso da NF-e", vProt), New UTF8Encoding(False))
        Return "OK: [ENVIO]" & vbCrLf & "tpAmb=" & vDoc.Ide("tpAmb") & vbCrLf & "CStat=100" & vbCrLf & "XMotivo=Autorizado o uso da NF-e" & vbCrLf &
            "[NFE" & CLng(Val(vDoc.Ide("nNF"))) & "]" & vbCrLf & "CStat=100" & vbCrLf & "XMotivo=Autorizado o uso da NF-e" & vbCrLf &
            "ChDFe=" & vChave & vbCrLf & "NProt=" & vProt & vbCrLf & "Arquivo=" & vArq & vbCrLf
    End Function

    ''' <summary>Documents addressed to varCNPJ, in NSU order (position by file name, from 1).</summary>
    Private Function Documentos(varCNPJ As String) As List(Of String)
        Return Directory.GetFiles(Local("Distribuicao"), "*.xml").OrderBy(Function(f) f) _
            .Where(Function(f) File.ReadAllText(f).Contains(varCNPJ)).ToList
    End Function

    Private Function Baixa(varArquivo As String, ByRef varChave As String) As String
        Dim vTexto = File.ReadAllText(varArquivo, Encoding.UTF8)
        Dim vInf = XDocument.Parse(vTexto).Descendants.First(Function(e) e.Name.LocalName = "infNFe")
        varChave = DFeDocumento.Digitos(vInf.Attribute("Id").Value)
        Dim vPasta = PastaArqs(varChave)
        Directory.CreateDirectory(vPasta)
        Dim vDestino = Path.Combine(vPasta, varChave & "-nfe.xml")
        File.WriteAllText(vDestino, vTexto, New UTF8Encoding(False))
        Return vDestino
    End Function

    Private Function Distribuicao(varCNPJ As String, varNSU As String) As String
        Dim vDocs = Documentos(varCNPJ)
        Dim vUltimo As Integer = CInt(Val(varNSU))
        Dim sb As New StringBuilder
        sb.AppendLine("OK: [DISTRIBUICAODFE]").AppendLine("Versao=1.01").AppendLine("tpAmb=" & varAmbiente)
        If vUltimo >= vDocs.Count Then
            sb.AppendLine("CStat=137").AppendLine("XMotivo=Nenhum documento localizado").AppendLine("Msg=Nenhum documento localizado")
            Return sb.ToString
        End If
        sb.AppendLine("CStat=138").AppendLine("XMotivo=Documento localizado").AppendLine("ultNSU=" & vDocs.Count.ToString("000000000000000"))
        For n = vUltimo To vDocs.Count - 1
            Dim vChave As String = ""
            Dim vArq = Baixa(vDocs(n), vChave)
            Dim d = DFeDocumento.LeNFeXML(File.ReadAllText(vArq, Encoding.UTF8))
            ' Line order as cACBr.Trata_Arquivo reads the block.
            sb.AppendLine("[Items" & (n + 1).ToString("000") & "]").AppendLine("Id=" & (n + 1)).AppendLine("CNPJCPF=" & d.Emit("CNPJ"))
            sb.AppendLine("IE=" & d.Emit("IE")).AppendLine("tpNF=" & d.Ide("tpNF")).AppendLine("cSitNFe=1").AppendLine("tpAmb=" & varAmbiente)
            sb.AppendLine("cStat=138").AppendLine("Versao=1.01").AppendLine("cSitConf=0").AppendLine("ItemNSU=" & (n + 1).ToString("000000000000000"))
            sb.AppendLine("arquivo=" & vArq).AppendLine("chNFe=" & vChave).AppendLine("digVal=").AppendLine("dhRecbto=" & d.Ide("dhEmi"))
            sb.AppendLine("nProt=").AppendLine("xMotivo=Documento localizado").AppendLine("dhEmi=" & d.Ide("dhEmi")).AppendLine("mod=" & d.Ide("mod"))
            sb.AppendLine("nSeqEvento=0").AppendLine("schema=procNFe").AppendLine("verEvento=").AppendLine("tpEvento=000000")
            sb.AppendLine("vNF=" & d.Total("vNF")).AppendLine("serie=" & d.Ide("serie")).AppendLine("nNF=" & d.Ide("nNF")).AppendLine("dhRegistro=").AppendLine("cOrgao=91")
            sb.AppendLine("xNome=" & d.Emit("xNome"))
        Next
        Return sb.ToString
    End Function

    Private Function PorChave(varCNPJ As String, varChave As String) As String
        For Each f In Documentos(varCNPJ)
            If File.ReadAllText(f).Contains("NFe" & varChave) Then
                Dim vChave As String = ""
                Dim vArq = Baixa(f, vChave)
                Return "OK: [DISTRIBUICAODFE]" & vbCrLf & "CStat=138" & vbCrLf & "XMotivo=Documento localizado" & vbCrLf & "Msg=Documento localizado" & vbCrLf &
                    "[Items001]" & vbCrLf & "chNFe=" & vChave & vbCrLf & "schema=procNFe" & vbCrLf & "arquivo=" & vArq & vbCrLf
            End If
        Next
        Return "OK: [DISTRIBUICAODFE]" & vbCrLf & "CStat=137" & vbCrLf & "XMotivo=Nenhum documento localizado" & vbCrLf & "Msg=Nenhum documento localizado" & vbCrLf
    End Function

    Private Function Evento(varXML As String) As String
        Dim vInf As XElement
        Try
            vInf = XDocument.Parse(varXML).Descendants.First(Function(e) e.Name.LocalName = "infEvento")
        Catch ex As Exception
            Return "ERRO: Falha na validação da Mensagem do Evento: " & ex.Message
        End Try
        Dim G = Function(n As String) As String
                    Dim e = vInf.Elements.FirstOrDefault(Function(x) x.Name.LocalName = n)
                    Return If(e Is Nothing, "", e.Value)
                End Function
        Dim vChave = G("chNFe"), vTipo = G("tpEvento")
        Dim vDescricao As String
        Select Case vTipo
            Case "210200" : vDescricao = "Confirmacao da Operacao"
            Case "210210" : vDescricao = "Ciencia da Operacao"
            Case "210220" : vDescricao = "Desconhecimento da Operacao"
            Case "210240" : vDescricao = "Operacao nao Realizada"
            Case Else : Return "ERRO: Falha na validação dos dados do Evento: tpEvento " & vTipo & " invalido"
        End Select
        If Not Documentos(G("CNPJ")).Any(Function(f) File.ReadAllText(f).Contains("NFe" & vChave)) Then
            Return "ERRO: Falha na validação dos dados do Evento: NF-e " & vChave & " nao destinada ao CNPJ " & G("CNPJ")
        End If
        Dim vArq = Path.Combine(Local("Eventos"), vChave & "-" & vTipo & ".xml")
        Dim sb As New StringBuilder
        sb.AppendLine("OK: [EVENTO]").AppendLine("idLote=" & DFeDocumento.Digitos(varXML.Substring(varXML.IndexOf("idLote"), 30))).AppendLine("tpAmb=" & varAmbiente)
        sb.AppendLine("CStat=128").AppendLine("XMotivo=Lote de evento processado").AppendLine("[EVENTO001]").AppendLine("chNFe=" & vChave).AppendLine("tpEvento=" & vTipo)
        If File.Exists(vArq) Then
            sb.AppendLine("cStat=573").AppendLine("xMotivo=Rejeicao: Duplicidade de evento")
        Else
            File.WriteAllText(vArq, varXML, New UTF8Encoding(False))
            sb.AppendLine("xEvento=" & vDescricao).AppendLine("cStat=135").AppendLine("xMotivo=Evento registrado e vinculado a NF-e").AppendLine("nSeqEvento=" & G("nSeqEvento"))
        End If
        Return sb.ToString
    End Function
End Module
