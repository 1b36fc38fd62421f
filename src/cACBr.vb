' Drives an external fiscal-document monitor through a file exchange. Each command is written as a
' text file and moved into the Ent folder, and the answer is polled from Sai, all through the
' private ACBrGrava_TXT, which every command method calls. The public methods build command
' strings for the certificate, CSC, environment, distribution queries and recipient events, then
' map phrases found in the answer text to numeric codes that they return or leave in
' RetornoCodigo. Distribution answers are parsed line by line by Trata_Arquivo into the shared
' varDataItens table, whose columns the constructor defines. Two converters turn an XML with
' suffixed element names into an INI file, and ProcuraXMLPath locates stored XMLs under Arqs.
Imports System.Xml
Imports System.Xml.Linq
Imports System.IO
Imports System.Text


Public Class cACBr
    ''' <summary>
    ''' Application folder from Funcoes.App_Path. SetCertificado looks for certificate files in its
    ''' Certificados subfolder, so the .pfx files are expected beside the application and not under
    ''' the exchange root.
    ''' </summary>
    Private varPathGeral As String = Funcoes.App_Path()
    ''' <summary>
    ''' Root of the monitor's exchange folders. Commands go in through Ent, answers come back in
    ''' Sai, and stored documents sit under Arqs. Setting ACBr-Pasta, "D:\ACBrMonitorPLUS" by default.
    ''' </summary>
    Private varPathACBR As String = mBDSimplicia.Config_VeltaTia2("ACBr-Pasta", "D:\ACBrMonitorPLUS", False, False)
    ''' <summary>
    ''' Rows describing documents found in distribution answers, appended by Trata_Arquivo with
    ''' every value stored as text. Nothing in this class clears the table. Rows from earlier
    ''' DistribuicaoDFe calls on the same instance therefore stay ahead of the new ones unless the
    ''' caller clears it.
    ''' </summary>
    Public varDataItens As DataTable = New DataTable

    ''' <summary>
    ''' Result code of the last ManifestaDFe or SolicitaDFe call: 1 for success, 0 for a summary
    ''' only, and negative values for the failure groups those methods recognise. Neither method
    ''' resets it on entry. When an answer matches none of their phrases they return False, and this
    ''' field still holds the previous call's code.
    ''' </summary>
    Public RetornoCodigo As Integer
    Public Evento As String
    Public RetornoMensage As String

    ''' <summary>
    ''' Defines the ten text columns of varDataItens. Order matters here. Trata_Arquivo adds each
    ''' row with Rows.Add(item number), which fills only the first column, so "Item" has to stay
    ''' first. The other columns are set afterwards by name.
    ''' </summary>
    Public Sub New()
        cDatatable.AddCol(varDataItens, "Item", cDatatable.colType.vString, 0)
        cDatatable.AddCol(varDataItens, "CNPJCPF", cDatatable.colType.vString, 0)
        cDatatable.AddCol(varDataItens, "NSU", cDatatable.colType.vString, 0)
        cDatatable.AddCol(varDataItens, "dhEmi", cDatatable.colType.vString, 0)
        cDatatable.AddCol(varDataItens, "Chave", cDatatable.colType.vString, 0)
        cDatatable.AddCol(varDataItens, "vNF", cDatatable.colType.vString, 0)
        cDatatable.AddCol(varDataItens, "Arquivo", cDatatable.colType.vString, 0)
        cDatatable.AddCol(varDataItens, "schema", cDatatable.colType.vString, 0)
        cDatatable.AddCol(varDataItens, "xNome", cDatatable.colType.vString, 0)
        cDatatable.AddCol(varDataItens, "xEvento", cDatatable.colType.vString, 0)
    End Sub


    ''' <summary>
    ''' Finds the stored XML of a document from its 44-character access key. It returns the path
    ''' found, or "" when the key does not reduce to 44 characters or nothing matches. Groups of the
    ''' key choose the storage folder: the emitter CNPJ (14 characters from index 6), a
    ''' four-character group from index 2 that follows a literal "20" in a folder name, and the
    ''' model (2 characters from index 20).
    ''' </summary>
    Public Function ProcuraXMLPath(ByVal varChave As String) As String
        'Funçao para achar o XML por meio do path do ACBr
        If cFormat.Somente_Numero(varChave, "").Length <> 44 Then Return ""

        ' The offsets are taken from varChave as passed, while the length test above looks at the
        ' reduced string. The offsets therefore assume that varChave itself is the bare
        ' 44-character key.
        Dim vCNPJ As String = cFormat.Format_CPFCNPJ(varChave.ToString.Substring(6, 14), False)
        Dim vANO As String = varChave.ToString.Substring(2, 4)
        Dim vModelo As String = varChave.ToString.Substring(20, 2)
        ' Model 55 maps to the NFe folder and 65 to NFCe; any other two characters are used as the
        ' folder name unchanged. Example: a key with 55 at index 20 and 1234 at index 2 gives
        ' Arqs\<formatted CNPJ>\NFe\201234\NFe\<key>-nfe.xml.
        If vModelo = "55" Then vModelo = "NFe"
        If vModelo = "65" Then vModelo = "NFCe"

        'Consta na área de armazenamento do ACBr
        Dim varPathArmazem As String = varPathACBR & "" & "\Arqs\" & vCNPJ & "\" & vModelo & "\20" & vANO & "\" & vModelo & "\" & varChave & "-nfe.xml"
        Dim MeuArquivo As String = ""
        ' Two passes with cFile.Search, each accepting either <key>-nfe.xml or <key>.xml. The
        ' first is rooted at the exact archive path built above. If that yields "", the second is
        ' rooted at Arqs plus the CNPJ passed back through Somente_Numero.
        MeuArquivo = cFile.Search(varChave & "-nfe.xml|" & varChave & ".xml", varPathArmazem, 0)
        If MeuArquivo = "" Then MeuArquivo = cFile.Search(varChave & "-nfe.xml|" & varChave & ".xml", varPathACBR & "\Arqs\" & cFormat.Somente_Numero(vCNPJ, ""), 0)

        Return MeuArquivo.ToString
    End Function


#Region "Funçoes Main"

    ''' <summary>
    ''' Sends one command and waits for its answer. It returns the answer text, "erro- gravando
    ''' arquivo" when the command file cannot be written, or "" after a timeout. Every command
    ''' method in this class goes through here, so each call blocks its thread for up to two
    ''' minutes. varNomeArq is ByRef: when blank it receives a generated Req-&lt;key&gt;.txt name.
    ''' On return it holds the name of the answer file actually read, which DistribuicaoDFe needs in
    ''' order to parse that file.
    ''' </summary>
    Private Function ACBrGrava_TXT(ByVal varComando As String, Optional ByRef varNomeArq As String = "") As String
        Dim files() As IO.FileInfo, dirInfo As IO.DirectoryInfo = New IO.DirectoryInfo(varPathACBR & "\Sai\"), vArquivoInfo As IO.FileInfo
        'Renomeia os arquivos antigos da pasta
        Try
            ' Answer files left in Sai are renamed out of the way first. An old answer can then
            ' not be taken for the one this call is waiting for.
            files = dirInfo.GetFiles("*.txt")
        Catch ex As Exception

        End Try
        For Each vArquivoInfo In files
            If vArquivoInfo.Extension.ToLower = ".txt" Then
                ' Up to six target names are tried per file. With a=0 there is no suffix, because
                ' "0" is replaced by "", and then 1 to 5 follow. For Sai\Req-A.txt the first try
                ' is req-a.old; if that rename fails, for instance because the name already
                ' exists, req-a1.old is tried, and so on. The new name is the lowercased full
                ' path. Exit For stops the attempts after the first rename that succeeds; if all
                ' six fail, the file stays as it is.
                For a As Integer = 0 To 5
                    Try
                        Rename(vArquivoInfo.FullName, vArquivoInfo.FullName.ToLower.Replace(".txt", a.ToString.Replace("0", "") + ".old"))
                    Catch ex As Exception
                        Continue For
                    End Try
                    Exit For
                Next
            End If
        Next

        ' Generated request name, Req- plus the cFuncoes.GeraBigKey value plus .txt. It reaches
        ' the caller through ByRef.
        If varNomeArq = "" Then varNomeArq = "Req-" + cFuncoes.GeraBigKey() & ".txt"

        'Apaga arquivo fisicamente
        Try
            ' Removes any file already in Sai under this request name. The error raised when no
            ' such file exists is ignored.
            Kill(varPathACBR & "\Sai\" & varNomeArq)
        Catch ex As Exception

        End Try

        'Grava TXT
        If cFile.GravaTXT(varPathACBR & "\" & varNomeArq, varComando, False, False) = True Then
            'Move ENT 
            Rename(varPathACBR & "\" & varNomeArq, varPathACBR & "\Ent\" & varNomeArq)
        Else
            ' The command is written in the exchange root and only then renamed into Ent, so the
            ' file appears in Ent already complete. When the write reports failure, this string is
            ' returned, nothing is moved into Ent and no answer is awaited.
            Return "erro- gravando arquivo"
        End If
        'Aguarda arquivo de Retorno
        Dim varoRetorno As String = ""
        ' Start time as a time of day only; DateDiff measures the elapsed seconds against it on
        ' each pass. varMsgOK limits the read-error log entry to one per call.
        Dim varInicio As Date = TimeOfDay
        Dim varMsgOK As Boolean = False
        ' Each pass flips varNomeArq between the -resp.txt form and the plain .txt form before
        ' looking in Sai, so the two candidate names are checked alternately. For Req-A.txt the
        ' passes test Req-A-resp.txt, then Req-A.txt, then Req-A-resp.txt, and so on. Whichever
        ' form is found is the name left in varNomeArq for the caller.
        Do
            If InStr(varNomeArq, "-resp.txt") Then
                varNomeArq = varNomeArq.Replace("-resp.txt", ".txt")
            Else
                varNomeArq = varNomeArq.Replace(".txt", "-resp.txt")
            End If
            If File.Exists(varPathACBR & "\Sai\" & varNomeArq) = True Then
                Try
                    ' A failed read, for instance while the monitor still holds the file, does not
                    ' end the wait: Continue Do goes to the next pass. That pass first flips to
                    ' the other name, and if that file is absent the timeout branch runs, so the
                    ' two-minute limit still covers unreadable files. After 5 seconds of failures
                    ' one log line is written.
                    varoRetorno = File.ReadAllText(varPathACBR & "\Sai\" & varNomeArq, Encoding.UTF8)
                Catch ex As Exception
                    If DateDiff(DateInterval.Second, varInicio, TimeOfDay) > 5 Then
                        If varMsgOK = False Then
                            cFile.AddLogArqTXT("Erro read text  -  | " & varPathACBR & "\Sai\" & varNomeArq & " " & ex.Message, "")
                            varMsgOK = True
                        End If
                    End If
                    Continue Do
                End Try
                ' Only a successful read leaves the loop with answer text.
                Exit Do
            Else
                ' Gives up after more than 120 seconds, logs the name being waited for and returns
                ' "". The negative test covers midnight, because TimeOfDay restarts at 00:00:00. A
                ' call started at 23:59:30 sees a difference of -86360 seconds at 00:00:10 and
                ' stops there instead of waiting.
                If DateDiff(DateInterval.Second, varInicio, TimeOfDay) > 120 Or DateDiff(DateInterval.Second, varInicio, TimeOfDay) < 0 Then
                    cFile.AddLogArqTXT("Time Out em  -  | " & varPathACBR & "\Sai\" & varNomeArq, "")
                    Exit Do
                End If
            End If
        Loop

        ' Callers only search this text for phrases, so the "" returned after a timeout contains
        ' none of their success markers.
        Return varoRetorno
    End Function

    ''' <summary>
    ''' Sends ACBr.Restaurar, or ACBr.Ocultar when varRestaurar is False. It returns True when the
    ''' answer contains "OK" anywhere, and False after a timeout, whose answer is "". The Ocultar
    ''' command is sent without the trailing line break that the Restaurar command carries.
    ''' </summary>
    Public Function Restaurar(Optional varRestaurar As Boolean = True) As Boolean
        Dim varcmdInicial As String = "ACBr.Restaurar" & vbNewLine
        If varRestaurar = False Then varcmdInicial = "ACBr.Ocultar"

        Dim varComando As String = varcmdInicial
        Dim varRetorno As String = ACBrGrava_TXT(varComando)

        If varRetorno.Contains("OK") Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Sends ACBr.EncerrarMonitor and returns True whatever the answer, even after a two-minute
    ''' timeout. The result therefore cannot tell whether the monitor stopped.
    ''' </summary>
    Public Function Encerrar() As Boolean
        Dim varcmdInicial As String = "ACBr.EncerrarMonitor" & vbNewLine

        Dim varComando As String = varcmdInicial
        Dim varRetorno As String = ACBrGrava_TXT(varComando)
        Return True
    End Function

    ''' <summary>
    ''' Deletes every .txt command file waiting in Ent and always returns True. It tries each file
    ''' up to six times and moves on silently when all attempts fail. It deletes any request already
    ''' moved into Ent by ACBrGrava_TXT, and the caller of such a request would then wait out the
    ''' full timeout.
    ''' </summary>
    Public Function Limpa_Pastas() As Boolean
        'Limpa os arquivos da pasta antiga 
        Dim files() As IO.FileInfo, dirInfo As IO.DirectoryInfo = New IO.DirectoryInfo(varPathACBR & "\Ent\"), vArquivoInfo As IO.FileInfo
        Try
            files = dirInfo.GetFiles("*.txt")
        Catch ex As Exception

        End Try
        For Each vArquivoInfo In files
            If vArquivoInfo.Extension.ToLower = ".txt" Then
                ' Six attempts per file; Exit For after the first Kill that succeeds.
                For a As Integer = 0 To 5
                    Try
                        Kill(vArquivoInfo.FullName)
                    Catch ex As Exception
                        Continue For
                    End Try
                    Exit For
                Next
            End If
        Next
        Return True
    End Function

#End Region

#Region "Funçoes NFe"


    ''' <summary>
    ''' Loads the certificate file Certificados\Cert-&lt;CNPJ&gt;.pfx from under the application
    ''' folder, and returns "erro" if either command's answer lacks "OK". Without varConfereCNPJ the
    ''' result is the raw SetCertificado answer. With it, a second command asks the monitor for the
    ''' certificate's CNPJ, and the result is that answer passed through cFormat.Somente_Numero,
    ''' which the caller can compare with varCNPJ.
    ''' </summary>
    Public Function SetCertificado(ByVal varCNPJ As String, ByVal varSenha As String, Optional varConfereCNPJ As Boolean = False) As String

        ' The CNPJ goes through this reduction before it names the file, so formatted and bare
        ' inputs are treated alike.
        varCNPJ = cFormat.Somente_Numero(varCNPJ, "")
        Dim vPath As String = varPathGeral & "\Certificados\Cert-" & varCNPJ & ".pfx"

        Dim varComando As String = ""
        ' Path and password go inside the parentheses, exactly as given and separated by a comma.
        varComando = "NFe.SetCertificado(" + vPath + "," + varSenha + ")" & vbNewLine
        Dim varRetorno As String = ACBrGrava_TXT(varComando)
        If InStr(varRetorno, "OK") = 0 Then Return "erro"

        If varConfereCNPJ = True Then
            varComando = "NFE.CNPJCertificado" & vbNewLine
            varRetorno = ACBrGrava_TXT(varComando)
            If InStr(varRetorno, "OK") = 0 Then Return "erro"
            ' The reduction runs only after the "OK" test has passed, and it is applied to the
            ' whole answer text.
            varRetorno = cFormat.Somente_Numero(varRetorno, "")
        End If

        Return varRetorno
    End Function

    ''' <summary>
    ''' Sends NFe.SetIdCSC(id,csc) and returns the answer as received, with no "OK" check. A timeout
    ''' returns "", so the caller has to inspect the text itself.
    ''' </summary>
    Public Function SetCSC(varID As String, varCSC As String) As String
        Dim varComando As String = ""
        varComando = "NFe.SetIdCSC(" + varID + "," + varCSC + ")" & vbNewLine
        Dim varRetorno As String = ACBrGrava_TXT(varComando)
        Return varRetorno
    End Function

    ''' <summary>
    ''' Sends NFe.SetAmbiente with the value passed through as text and returns the raw answer
    ''' without an "OK" check. Unlike most commands here, it carries no trailing line break.
    ''' </summary>
    Public Function SetAmbiente(nNumAmbiente As String) As String
        Dim varComando As String = ""
        varComando = "NFe.SetAmbiente(" + nNumAmbiente + ")"
        Dim varRetorno As String = ACBrGrava_TXT(varComando)
        Return varRetorno
    End Function

    ''' <summary>
    ''' Queries distributed documents starting at varNSUIni; vTipoPesq is appended to the command
    ''' name to pick the query variant. Outcomes: the last parsed NSU, or 1 when the answer reports
    ''' maxNSU, after items were parsed; -1 when nothing is new; -2 when the certificate does not
    ''' match the CNPJ or CPF queried; -3 for failures, a non-numeric NSU or a timeout; -60 and -61
    ''' for consumption or service states; 0 for an unrecognised answer.
    ''' </summary>
    Public Function DistribuicaoDFe(vTipoPesq As String, varCNPJ As String, varNSUIni As String) As Integer
        'Retrono ultimo NSU 
        'Retorno negativo em caso de erro
        Dim varComando As String = ""
        ' The command carries 43 as its first argument, then the CNPJ reduced by Somente_Numero,
        ' then the starting NSU as given. Example: NFe.DistribuicaoDFe<vTipoPesq>(43, <reduced
        ' CNPJ>, 0).
        varComando = "NFe.DistribuicaoDFe" & vTipoPesq & "(43, " & cFormat.Somente_Numero(varCNPJ, "") & ", " & varNSUIni & ")"
        Dim varArq As String = ""
        ' varArq starts blank, so ACBrGrava_TXT generates the request name and hands back the
        ' answer file's name. Trata_Arquivo reopens that file from Sai below.
        Dim varRetorno As String = ACBrGrava_TXT(varComando, varArq)

        'Retornos 
        If varRetorno.Contains("Consumo Indevido (Ultrapassou o limite de 20 consultas por hora)") Then Return -60
        ' The hourly-limit rejections give -60. The rejection saying to wait an hour when no more
        ' documents exist, and the inactive-service answer further down, give -61. All of these
        ' are checked before the items branch, so a matching answer returns here even if it also
        ' lists items.
        If varRetorno.Contains("Consumo Indevido (Deve ser utilizado o ultNSU nas solicitacoes subsequentes. Tente apos 1 hora)") Then Return -60
        If varRetorno.Contains("Consumo Indevido (Deve ser aguardado 1 hora para efetuar nova solicitacao caso nao existam mais documentos") Then Return -61
        ' -2 when the CNPJ base or the CPF queried differs from the one in the certificate loaded
        ' through SetCertificado.
        If varRetorno.Contains("CNPJ-Base consultado difere do CNPJ-Base do Certificado Digital") Then Return -2
        If varRetorno.Contains("ERRO: Rejeicao: CPF consultado difere do CPF do Certificado Digital") Then Return -2

        ' -1 means there is nothing new: either the requested NSU is past the highest one known,
        ' or no document was found. Contains is case-sensitive, so "Msg=Nenhum documento
        ' localizado" would not match the "Documento localizado" test of the items branch anyway.
        If varRetorno.Contains("Numero do NSU informado superior ao maior NSU da base de dados do Ambiente Nacional") Then Return -1
        If varRetorno.Contains("Msg=Nenhum documento localizado") Then Return -1

        If varRetorno.Contains("Inativo ou Inoperante tente novamente.") Then Return -61

        ' Items are present. The answer file is parsed into varDataItens, and varNSUIni becomes
        ' the NSU of the last item block parsed, or "" if there is none. When the answer mentions
        ' maxNSU=, the method returns 1 whatever the NSU values are. Otherwise the parsed NSU is
        ' returned as an Integer, or -3 when it is not numeric, as with "" from an answer with no
        ' [Items header.
        If InStr(varRetorno, "[Items") <> 0 Or varRetorno.Contains("Documento localizado") Then
            ' The path is Sai plus the name ACBrGrava_TXT left in varArq, which is the file whose
            ' text is already in varRetorno.
            varNSUIni = Trata_Arquivo(varPathACBR & "\Sai\" & varArq)
            If InStr(varRetorno, "maxNSU=") <> 0 Then
                Dim varaux = Mid(varRetorno, InStr(varRetorno, "maxNSU=") + 7, 9999)
                varaux = Mid(varaux, 1, 15)
                Return 1
            Else
                If IsNumeric(varNSUIni) Then Return CInt(varNSUIni) Else Return -3
            End If
        End If

        ' These are checked after the items branch, so they decide the result only when no item
        ' was found. A database failure gives -60. Distribution failures, unhandled failures and
        ' an empty answer (the timeout result of ACBrGrava_TXT) give -3.
        If varRetorno.Contains("Falha de acesso ao banco de dados") Then Return -60
        If varRetorno.Contains("Falha ao consultar DF-e para distribuicao") Then Return -3
        If varRetorno.Contains("Falha nao tratada") Then Return -3
        If varRetorno = "" Then Return -3

        ' Any other answer shows a message box, which blocks until it is dismissed, and then
        ' returns 0.
        MsgBox("Errr")
        Return 0
    End Function

    ''' <summary>
    ''' Registers a recipient event for the key varChave on behalf of varCNPJDestinatario, with
    ''' varEvento as tpEvento and varSequencia as nSeqEvento. It returns True with RetornoCodigo 1
    ''' when the answer shows the event processed as Ciencia or Confirmacao da Operacao, or rejected
    ''' as a duplicate of the same type. Known rejections set -1 (document state, missing section,
    ''' message validation), -3 (connection, database, HTTP 403, empty answer) or -4 (data
    ''' validation). Any other answer returns False and leaves RetornoCodigo as it was.
    ''' </summary>
    Public Function ManifestaDFe(varCNPJDestinatario As String, varChave As String, varEvento As String, varSequencia As String) As Boolean
        ' Local clock time without seconds, followed by the Brasilia offset -03:00 whatever the
        ' machine's time zone. Example: 14:05 local gives "...T14:05-03:00".
        Dim vText As String = Format(Date.Now(), "yyyy-MM-ddTHH:mm") & "-03:00"


        ' The event envelope is built with LINQ to XML in a single namespace. idLote is fixed at
        ' 10006, cOrgao at 91 and verEvento at 1.00; CNPJ, key, time, type and sequence come from
        ' the arguments. The xmlns attributes repeat the elements' own namespace, which LINQ to
        ' XML accepts because they agree.
        Dim MylinhaComando As XDocument = New XDocument(New XDeclaration("1.0", "utf-8", Nothing))
        MylinhaComando.Add(
                New XElement(XName.Get("envEvento", "http://www.portalfiscal.inf.br/nfe"),
                    New XAttribute(XName.Get("xmlns", ""), "http://www.portalfiscal.inf.br/nfe"),
                    New XAttribute(XName.Get("versao", ""), "1.00"),
                    New XElement(XName.Get("idLote", "http://www.portalfiscal.inf.br/nfe"), "10006"),
                    New XElement(XName.Get("evento", "http://www.portalfiscal.inf.br/nfe"),
                        New XAttribute(XName.Get("xmlns", ""), "http://www.portalfiscal.inf.br/nfe"),
                        New XAttribute(XName.Get("versao", ""), "1.00"),
                        New XElement(XName.Get("infEvento", "http://www.portalfiscal.inf.br/nfe"),
                                    New XElement(XName.Get("cOrgao", "http://www.portalfiscal.inf.br/nfe"), "91"),
                                    New XElement(XName.Get("CNPJ", "http://www.portalfiscal.inf.br/nfe"), cFormat.Somente_Numero(varCNPJDestinatario, "")),
                                    New XElement(XName.Get("chNFe", "http://www.portalfiscal.inf.br/nfe"), varChave),
                                    New XElement(XName.Get("dhEvento", "http://www.portalfiscal.inf.br/nfe"), vText),
                                    New XElement(XName.Get("tpEvento", "http://www.portalfiscal.inf.br/nfe"), varEvento),
                                    New XElement(XName.Get("nSeqEvento", "http://www.portalfiscal.inf.br/nfe"), varSequencia),
                                    New XElement(XName.Get("verEvento", "http://www.portalfiscal.inf.br/nfe"), "1.00")
                                )
                        )
                    )
                )

        ' ToString on the XDocument leaves out the declaration and indents the elements over
        ' several lines. That text is what goes inside the command's parentheses.
        Dim varComando As String = "NFe.XMLEnviarEvento(" & MylinhaComando.ToString & ")"
        Dim varRetorno As String = ACBrGrava_TXT(varComando)

        ' A duplicate counts as success only when the answer also shows tpEvento equal to the
        ' requested type. Otherwise a message box appears and the checks below continue.
        If varRetorno.Contains("Rejeicao: Duplicidade de evento") Then
            If varRetorno.Contains("tpEvento=" & varEvento) Then
                RetornoCodigo = 1
                Return True
            Else
                MsgBox("dup nao tratado")
            End If
        End If

        ' The answer says the event was informed after the recipient's final manifestation; this
        ' gives -1.
        If varRetorno.Contains("Evento de Ciencia da Operacao informado apos a manifestacao final do destinatario") Then
            RetornoCodigo = -1
            Return False
        End If

        If varRetorno.Contains("Evento de Ciencia da Operacao para NFe cancelada ou denegada") Then
            RetornoCodigo = -1
            Return False
        End If

        ' The batch was processed. Success requires the event name Ciencia or Confirmacao da
        ' Operacao. Any other processed event falls through the remaining checks and returns False
        ' without changing RetornoCodigo.
        If varRetorno.Contains("XMotivo=Lote de evento processado") Then
            If varRetorno.Contains("xEvento=Ciencia da Operacao") Then RetornoCodigo = 1 : Return True
            If varRetorno.Contains("xEvento=Confirmacao da Operacao") Then RetornoCodigo = 1 : Return True

        End If

        ' A database failure on the service side shares -3 with the connection failures, HTTP 403
        ' and the empty answer below.
        If varRetorno.Contains("XMotivo=2220 - Falha na conexao com o banco de dados") Then
            RetornoCodigo = -3
            Return False
        End If

        ' -4 is given only for this data-validation message. The differently worded
        ' message-validation failure further down gives -1.
        If varRetorno.Contains("Falha na validação dos dados do Evento:") Then
            RetornoCodigo = -4
            Return False
        End If

        If varRetorno.Contains("Connection timed out") Then
            RetornoCodigo = -3
            Return False
        End If

        If varRetorno.Contains("Host not found") Then
            RetornoCodigo = -3
            Return False
        End If

        If varRetorno.Contains("Network subsystem is unusable") Then
            RetornoCodigo = -3
            Return False
        End If

        If varRetorno.Contains("Erro HTTP: 403") Then
            RetornoCodigo = -3
            Return False
        End If

        ' The monitor reporting that section NFCe_AN_P was not found gives -1.
        If varRetorno.Contains("ERRO: Sessão ""NFCe_AN_P"", não encontrada") Then
            RetornoCodigo = -1
            Return False
        End If

        ' An empty answer is the timeout result of ACBrGrava_TXT.
        If varRetorno.ToString = "" Then
            RetornoCodigo = -3
            Return False
        End If

        If varRetorno.Contains("ERRO: Falha na validação da Mensagem do Evento: ") Then
            RetornoCodigo = -1
            Return False
        End If

        ' No known phrase matched: False, with RetornoCodigo still holding the value from any
        ' earlier call.
        Return False
    End Function

    ''' <summary>
    ''' Requests one document by its access key. It returns True with RetornoCodigo 1 only when the
    ''' answer holds the full document (schema procNFe) and reports it located; a located summary
    ''' (schema resNFe) gives False with code 0. Other codes: -1 no longer downloadable (out of
    ''' time, cancelled, denied), -2 certificate mismatch, -3 empty answer, -5 nothing found, -30
    ''' service inactive, -60 hourly limit. It does not parse the answer into varDataItens, and an
    ''' unmatched answer leaves RetornoCodigo unchanged.
    ''' </summary>
    Public Function SolicitaDFe(varCNPJDestinatario As String, varChave As String) As Boolean
        varCNPJDestinatario = cFormat.Somente_Numero(varCNPJDestinatario, "")

        ' Same fixed first argument 43 as in DistribuicaoDFe, followed by the reduced CNPJ and the
        ' key as given.
        Dim varComando As String = "NFe.DistribuicaoDFePorChaveNFe(43, " & varCNPJDestinatario & ", " & varChave & ")"
        Dim varRetorno As String = ACBrGrava_TXT(varComando)

        If varRetorno.Contains("Solicitacao fora de prazo, a NF-e nao esta mais disponivel para download") Then
            RetornoCodigo = -1
            Return False
        End If
        If varRetorno.Contains("NF-e Cancelada, arquivo indisponivel para download") Then
            RetornoCodigo = -1
            Return False
        End If
        If varRetorno.Contains("Rejeicao: Consumo Indevido (Ultrapassou o limite de 20 consultas por hora)") Then
            RetornoCodigo = -60
            Return False
        End If
        If varRetorno.Contains("CNPJ-Base consultado difere do CNPJ-Base do Certificado Digital") Then
            RetornoCodigo = -2
            Return False
        End If
        If varRetorno.Contains("ERRO: Rejeicao: CPF consultado difere do CPF do Certificado Digital") Then
            RetornoCodigo = -2
            Return False
        End If

        ' The empty-answer test comes before the schema tests; "" contains none of those markers
        ' anyway, so -3 marks the timeout.
        If varRetorno.ToString = "" Then
            RetornoCodigo = -3
            Return False
        End If

        ' The schema and the located message both have to appear. A procNFe answer with any other
        ' message falls through to the later checks.
        If varRetorno.Contains("schema=procNFe") Then
            If varRetorno.Contains("Msg=Documento localizado") Then
                RetornoCodigo = 1
                Return True
            End If
        End If
        If varRetorno.Contains("schema=resNFe") Then
            If varRetorno.Contains("Msg=Documento localizado") Then
                RetornoCodigo = 0
                Return False
            End If
        End If

        ' Here the inactive-service answer maps to -30, while DistribuicaoDFe maps the same phrase
        ' to -61.
        If varRetorno.Contains("Inativo ou Inoperante tente novamente.") Then
            RetornoCodigo = -30
            Return False
        End If

        If varRetorno.Contains("Msg=Nenhum documento localizado") Then
            RetornoCodigo = -5
            Return False
        End If

        If varRetorno.Contains("ERRO: Rejeicao: NF-e Denegada, arquivo indisponivel para download") Then
            RetornoCodigo = -1
            Return False
        End If

        Return False
    End Function

    ''' <summary>
    ''' Parses a distribution answer file, appending one varDataItens row per [Items block, and
    ''' returns the NSU of the last block read, or "" when there is none. Parsing is positional:
    ''' apart from four forward scans for marker text, values come from fixed line counts and fixed
    ''' character positions. Each position sits just past a key of known length; for example, chNFe=
    ''' is 6 characters, so the value starts at 7. Any change in the answer's line order shifts
    ''' every later field.
    ''' </summary>
    Public Function Trata_Arquivo(ByVal varArquivo As String) As String
        'Funçao para tratar o arquivo retornado no DFe
        Dim vArquivo As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(varArquivo)
        Dim vLinha As String
        Dim varNSUIni As String = ""

        ' One line is read per pass. The loop ends when ReadLine returns Nothing at end of file,
        ' and this is tested after any item block, so a block that runs into the end of the file
        ' also stops it.
        Do
            vLinha = vArquivo.ReadLine()

            'Itens
            If Mid(vLinha, 1, 6) = "[Items" Then
                ' Item number: the header line passed through Somente_Numero. It goes into the
                ' first column when the row is added.
                Dim vItem As String = cFormat.Somente_Numero(vLinha, "")
                Dim vSchema As String = "NFe"

                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                ' Second line after the header, from character 9 up to 99 characters, stored as
                ' CNPJCPF.
                Dim varNomeCNPJCPF As String = Mid(vLinha, 9, 99)
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                ' Tenth line after the header, again from character 9, is the item's NSU. Each
                ' block overwrites varNSUIni, so the value returned belongs to the last block in
                ' the file.
                Dim varNSU As String = Mid(vLinha, 9, 99)
                varNSUIni = varNSU
                ' Every item block must contain lines with these markers, in this order:
                ' "arquivo", then "chNFe=", then "nSeqEvento", then "vNF=". Each scan reads
                ' forward until its marker appears, or to the end of a file cut short.
                Do
                    vLinha = vArquivo.ReadLine()
                    If vLinha Is Nothing OrElse InStr(vLinha, "arquivo") Then Exit Do
                Loop
                ' InStr matches "arquivo" anywhere in the line. The stored value starts at
                ' character 9, just past the first eight characters.
                Dim vArquivoItem As String = Mid(vLinha, 9, 99)

                Do
                    vLinha = vArquivo.ReadLine()
                    If vLinha Is Nothing OrElse Mid(vLinha, 1, 6) = "chNFe=" Then Exit Do
                Loop
                ' Key value from character 7, just past chNFe=.
                Dim vChave As String = Mid(vLinha, 7, 99)
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                ' The fifth line after the key line decides the date. dhEvento= takes its value
                ' from character 10, a line containing dhRegEvento from 13, and dhEmi= from 7; for
                ' dhEmi= one extra line is consumed before the nSeqEvento scan. A line matching
                ' none of these leaves dhEmi empty.
                Dim varDhEmissao As String = ""
                Dim varTiNF As String = "00"
                Dim varxEvento As String = ""
                If Mid(vLinha, 1, 9) = "dhEvento=" Then varDhEmissao = Mid(vLinha, 10, 99)
                If InStr(vLinha, "dhRegEvento") <> 0 Then varDhEmissao = Mid(vLinha, 13, 99)
                If Mid(vLinha, 1, 6) = "dhEmi=" Then
                    varDhEmissao = Mid(vLinha, 7, 99)
                    vLinha = vArquivo.ReadLine()
                End If

                Do
                    vLinha = vArquivo.ReadLine()
                    If vLinha Is Nothing OrElse InStr(vLinha, "nSeqEvento") <> 0 Then Exit Do
                Loop
                ' Value just past the eleven-character nSeqEvento= prefix.
                Dim varnSeqEvento As String = Mid(vLinha, 12, 99)
                If Val(varnSeqEvento) > 0 Then vSchema = "Evt"

                vLinha = vArquivo.ReadLine()
                ' The line right after the nSeqEvento line, from character 8, goes to the schema
                ' column.
                Dim varSerie As String = Mid(vLinha, 8, 999)
                vLinha = vArquivo.ReadLine()

                vLinha = vArquivo.ReadLine()
                If Mid(vLinha, 10, 99) = "110111" Then varTiNF = "02"
                ' The third line after the schema line, from character 10, is compared with four
                ' event codes. xEvento keeps the code only for those four and is empty otherwise.
                Dim varTipo As String = Mid(vLinha, 10, 99)

                If varTipo = "210200" Then varxEvento = "210200"
                If varTipo = "210210" Then varxEvento = "210210"
                If varTipo = "210220" Then varxEvento = "210220"
                If varTipo = "210240" Then varxEvento = "210240"
                Do
                    vLinha = vArquivo.ReadLine()
                    If vLinha Is Nothing OrElse Mid(vLinha, 1, 4) = "vNF=" Then Exit Do
                Loop
                ' Value just past vNF=, stored as text without any numeric conversion.
                Dim varValor As String = Mid(vLinha, 5, 99)

                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                vLinha = vArquivo.ReadLine()
                ' The fifth line after the vNF line, from character 7, goes to xNome. The outer
                ' loop then reads on, so the next [Items header is recognised only if it comes
                ' after this line.
                Dim varXNomeFluxo As String = Mid(vLinha, 7, 99)

                ' Rows.Add with one value fills only Item, the first column. The remaining columns
                ' are set by name on the row just added, at index Count - 1.
                varDataItens.Rows.Add(vItem)
                Dim varLinha As Integer = varDataItens.Rows.Count - 1
                varDataItens.Rows(varLinha).Item("NSU") = varNSU
                varDataItens.Rows(varLinha).Item("dhEmi") = varDhEmissao
                varDataItens.Rows(varLinha).Item("Chave") = vChave
                varDataItens.Rows(varLinha).Item("Arquivo") = vArquivoItem
                varDataItens.Rows(varLinha).Item("schema") = varSerie
                varDataItens.Rows(varLinha).Item("CNPJCPF") = varNomeCNPJCPF
                varDataItens.Rows(varLinha).Item("vNF") = varValor
                varDataItens.Rows(varLinha).Item("xNome") = varXNomeFluxo
                varDataItens.Rows(varLinha).Item("xEvento") = varxEvento
            End If

            If vLinha Is Nothing Then Exit Do
        Loop

        vArquivo.Close()

        Return varNSUIni
    End Function

    ''' <summary>
    ''' Converts an XML file whose elements carry suffixed names such as CNPJ_emit or vBC_ttlnfe
    ''' into an INI file of sections and key = value lines, returning the INI path, or "" on any
    ''' failure. Values read without an IsNothing test are required. When one of them is missing,
    ''' the NullReferenceException lands in the Catch, which closes the writer, deletes the partial
    ''' INI and returns "".
    ''' </summary>
    Public Function ConverteXMLMigTXTACBr(varXMLOrigem As String) As String
        Dim Mylinha As String = File.ReadAllText(varXMLOrigem)
        Dim varDocumento = New XmlDocument
        varDocumento.LoadXml(Mylinha)
        With varDocumento

            ' Declarations in either of the two exact spellings are stripped and the text is
            ' reloaded. This makes ChildNodes(0), the starting point of every lookup below, the
            ' root element rather than the declaration node.
            If InStr(.InnerXml, "xml version=") Then
                Dim varInner As String = .InnerXml
                varInner = varInner.Replace("<?xml version=""1.0"" encoding=""utf-8""?>", "")
                varInner = varInner.Replace("<?xml version=""1.0""?>", "")
                .LoadXml(varInner)
            End If

            'Seleciono o nó cNF
            Dim varNode As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "cNF", 1)
            ' Output path: the whole source path lowercased, with every .xml replaced by .ini. For
            ' example, C:\Notas\Venda.XML gives c:\notas\venda.ini.
            Dim varArquivo As String = varXMLOrigem.ToLower.Replace(".xml", ".ini")

            ' Any earlier INI of the same name is removed first, so AppendText starts a new file.
            cFile.Apaga_Arquivo(varArquivo)
            Dim varLogEfetivo As StreamWriter = File.AppendText(varArquivo)

            Try
                'Grava o conteudo no arquivo txt usado 
                Dim varMod As String = ""

                ' Fixed header section; versao is always written as 4.0.
                varLogEfetivo.Write("[infNFe]" & vbCrLf)
                varLogEfetivo.Write("versao = 4.0" & vbCrLf)
                varLogEfetivo.Write(" " & vbCrLf)
                varLogEfetivo.Write("[Identificacao]" & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "cNF", 1)
                varLogEfetivo.Write("cNF = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "natOp", 1)
                varLogEfetivo.Write("natOp = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "indPag", 1)
                varLogEfetivo.Write("indPag = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "mod", 1)
                varLogEfetivo.Write("Mod = " & varNode.InnerText & vbCrLf)
                varMod = varNode.InnerText
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "serie", 1)
                varLogEfetivo.Write("serie = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "nNF", 1)
                varLogEfetivo.Write("nNF = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "dhEmi", 1)
                ' The dhEmi node is looked up, but the value written under dEmi is the current
                ' local time from Date.Now, in dd/MM/yyyy HH:mm:ss.
                varLogEfetivo.Write("dEmi = " & Format(Date.Now, "dd/MM/yyyy HH:mm:ss") & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "tpNf", 1)
                varLogEfetivo.Write("tpNf = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "finNFe", 1)
                varLogEfetivo.Write("Finalidade = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "idDest", 1)
                varLogEfetivo.Write("idDest = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "indFinal", 1)
                varLogEfetivo.Write("indFinal = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "indPres", 1)
                varLogEfetivo.Write("indPres = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "indIntermed", 1)
                ' indIntermed is optional; when it is missing the key is simply left out.
                If Not IsNothing(varNode) Then varLogEfetivo.Write("indIntermed = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "tpimp", 1)
                varLogEfetivo.Write("tpimp = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "tpAmb", 1)
                varLogEfetivo.Write("tpAmb = " & varNode.InnerText & vbCrLf)
                varLogEfetivo.Write(" " & vbCrLf)

                'Documentos relacionados
                Dim varNodeAux As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "NFRef", 1)
                ' Each child of NFRef becomes a numbered section, [NFRef001] for the first. A
                ' child with refNFe writes Tipo = NFE and its key. A child with IE_refNFP writes
                ' Tipo = NFP followed by six more values, each of them required once IE_refNFP is
                ' present. A child with neither gets an empty section.
                If Not IsNothing(varNodeAux) Then
                    For a = 0 To varNodeAux.ChildNodes.Count - 1
                        Dim varNodeAux2 As XmlNode = varNodeAux.ChildNodes(a)
                        varLogEfetivo.Write("[NFRef" & Format(a + 1, "000") & "]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeAux2, "refNFe", 1)
                        If Not IsNothing(varNode) Then
                            varLogEfetivo.Write("Tipo = NFE" & vbCrLf)
                            varLogEfetivo.Write("refNFe = " & varNode.InnerText & vbCrLf)
                        End If
                        varNode = cXML.XML_SelectNode(varNodeAux2, "IE_refNFP", 1)
                        If Not IsNothing(varNode) Then
                            varLogEfetivo.Write("Tipo = NFP" & vbCrLf)
                            Dim varNodeAux3 As XmlNode = cXML.XML_SelectNode(varNodeAux2, "nNF_refNFE", 1) : varLogEfetivo.Write("refNFe = " & varNodeAux3.InnerText & vbCrLf)
                            varNodeAux3 = cXML.XML_SelectNode(varNodeAux2, "serie_refNFE", 1) : varLogEfetivo.Write("Serie = " & varNodeAux3.InnerText & vbCrLf)
                            varNodeAux3 = cXML.XML_SelectNode(varNodeAux2, "IE_refNFP", 1) : varLogEfetivo.Write("IE = " & varNodeAux3.InnerText & vbCrLf)

                            varNodeAux3 = cXML.XML_SelectNode(varNodeAux2, "cUF_refNFE", 1) : varLogEfetivo.Write("cUF = " & varNodeAux3.InnerText & vbCrLf)
                            varNodeAux3 = cXML.XML_SelectNode(varNodeAux2, "AAMM", 1) : varLogEfetivo.Write("AAMM = " & varNodeAux3.InnerText & vbCrLf)
                            varNodeAux3 = cXML.XML_SelectNode(varNodeAux2, "CPF", 1) : varLogEfetivo.Write("CNPJCPF = " & varNodeAux3.InnerText & vbCrLf)


                        End If
                    Next
                    varLogEfetivo.Write(" " & vbCrLf)
                End If

                'Dados do Emitente
                varLogEfetivo.Write("[Emitente]" & vbCrLf)
                ' CRT is kept in varRegimeTributario because each item's ICMS section chooses its
                ' key from it.
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "CRT", 1)
                varLogEfetivo.Write("CRT = " & varNode.InnerText & vbCrLf)
                Dim varRegimeTributario As String = varNode.InnerText
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "CNPJ_emit", 1)
                varLogEfetivo.Write("CNPJ = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "IE", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("IE = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xNome", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("Razao = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xFant", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("Fantasia = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "fone", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("Fone = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "CEP", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("CEP = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xLgr", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("Logradouro = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "nro", 1)
                ' nro, cMun, xMun and UF are required for the emitter, while the other address
                ' fields are optional.
                varLogEfetivo.Write("Numero = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xCpl", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("Complemento = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xBairro", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("Bairro = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "cMun", 1)
                varLogEfetivo.Write("CidadeCod = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xMun", 1)
                varLogEfetivo.Write("Cidade = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "UF", 1)
                varLogEfetivo.Write("UF = " & varNode.InnerText & vbCrLf)
                varLogEfetivo.Write(" " & vbCrLf)

                'Dados Destino
                Dim varNodeDestino As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "Dest", 1)
                ' The whole Destinatario section is optional, and every field inside it is tested,
                ' so a partial destination writes only the keys present.
                If Not IsNothing(varNodeDestino) Then
                    varLogEfetivo.Write("[Destinatario]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "CPF_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("CPF = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "CNPJ_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("CNPJ = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "indIEDest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("indIEDest = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "IE_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("IE = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xNome_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("NomeRazao = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "fone_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Fone = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "CEP_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("CEP = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xLgr_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Logradouro = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "nro_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Numero = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xCpl_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Complemento = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xBairro_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Bairro = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "cMun_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("CidadeCod = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xMun_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Cidade = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "UF_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("UF = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "idEstrangeiro", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("idEstrangeiro = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xEmail_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Email = " & varNode.InnerText & vbCrLf)
                    varLogEfetivo.Write(" " & vbCrLf)
                End If

                'Dados dos itens
                Dim varNodeItens As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "det", 1)
                ' Each child of det becomes product number i+1, with sections [Produto001],
                ' [ICMS001], [PIS001] and [COFINS001], plus [Combustivel001], [impostoDevol001]
                ' and [IPI001] when their nodes exist. There is no IsNothing test on det itself,
                ' so a document without it ends in the Catch.
                For i As Integer = 0 To varNodeItens.ChildNodes.Count - 1
                    Dim varNodeItensAux As XmlNode = varNodeItens.ChildNodes(i)
                    varLogEfetivo.Write("[Produto" & Format(i + 1, "000") & "]" & vbCrLf)


                    varNode = cXML.XML_SelectNode(varNodeItensAux, "CFOP", 1) : varLogEfetivo.Write("CFOP = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "cProd", 1) : varLogEfetivo.Write("Codigo = " & varNode.InnerText & vbCrLf)
                    ' A missing cEAN is written as SEM GTIN rather than left out, and cEANTrib
                    ' below does the same.
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "cEAN", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("cEAN = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("cEAN = SEM GTIN" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "xProd", 1) : varLogEfetivo.Write("Descricao = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "NCM", 1) : varLogEfetivo.Write("NCM = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "uCOM", 1) : varLogEfetivo.Write("Unidade = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "qCOM", 1) : varLogEfetivo.Write("Quantidade = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vUnCom", 1) : varLogEfetivo.Write("ValorUnitario = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vProd", 1) : varLogEfetivo.Write("ValorTotal = " & varNode.InnerText & vbCrLf)
                    ' Unlike vFrete, vSeg and vOutro_item, vDesc is required for every item.
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vDesc", 1) : varLogEfetivo.Write("ValorDesconto = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vFrete", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vFrete = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vSeg", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vSeg = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vOutro_item", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vOutro = " & varNode.InnerText & vbCrLf)
                    ' indEscala is always N.
                    varLogEfetivo.Write("indEscala = N" & vbCrLf)

                    varNode = cXML.XML_SelectNode(varNodeItensAux, "uTrib", 1) : varLogEfetivo.Write("uTrib = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "cEANTrib", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("cEANTrib = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("cEANTrib = SEM GTIN" & vbCrLf)
                    ' vTotTrib is required per item. infADProd, xPed and nItemPed are written only
                    ' when they are present and non-empty.
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vTotTrib", 1) : varLogEfetivo.Write("vTotTrib = " & varNode.InnerText & vbCrLf)

                    varNode = cXML.XML_SelectNode(varNodeItensAux, "infADProd", 1) : If Not IsNothing(varNode) Then If varNode.InnerText <> "" Then varLogEfetivo.Write("infADProd = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "xPed", 1) : If Not IsNothing(varNode) Then If varNode.InnerText <> "" Then varLogEfetivo.Write("xPed = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "nItemPed", 1) : If Not IsNothing(varNode) Then If varNode.InnerText <> "" Then varLogEfetivo.Write("nItemPed = " & varNode.InnerText & vbCrLf)

                    varLogEfetivo.Write(" " & vbCrLf)
                    Dim varNodeItensAux2 As XmlNode
                    'Combustível
                    varNodeItensAux2 = cXML.XML_SelectNode(varNodeItensAux, "comb", 1)
                    If Not IsNothing(varNodeItensAux2) Then
                        varLogEfetivo.Write("[Combustivel" & Format(i + 1, "000") & "]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "cProdANP", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("cProdANP = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "UFcons", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("UFCons = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "descANP", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("descANP = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "pGLP", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pGLP = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "vPart", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vPart = " & varNode.InnerText & vbCrLf)
                        varLogEfetivo.Write(" " & vbCrLf)

                    End If
                    'Impostos Devolução
                    varNodeItensAux2 = cXML.XML_SelectNode(varNodeItensAux, "impostoDevol", 1)
                    If Not IsNothing(varNodeItensAux2) Then
                        varLogEfetivo.Write("[impostoDevol" & Format(i + 1, "000") & "]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "pDevol", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pDevol = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "vIPIDevol", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vIPIDevol = " & varNode.InnerText & vbCrLf)
                        varLogEfetivo.Write(" " & vbCrLf)
                    End If

                    'Impostos compl.
                    Dim varNodeImpostos As XmlNode = cXML.XML_SelectNode(varNodeItensAux, "ICMS", 1)
                    varLogEfetivo.Write("[ICMS" & Format(i + 1, "000") & "]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "CST", 1)
                    ' The same CST node is written as CST when CRT is 3, and as CSOSN for any
                    ' other CRT value, an empty one included.
                    If varRegimeTributario = "3" Then
                        varLogEfetivo.Write("CST = " & varNode.InnerText & vbCrLf)
                    Else
                        varLogEfetivo.Write("CSOSN = " & varNode.InnerText & vbCrLf)
                    End If
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "orig", 1) : varLogEfetivo.Write("Origem = " & varNode.InnerText & vbCrLf)

                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vBCSTRet", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vBCSTRet = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "pST", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pST = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vICMSSTRet", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vICMSSTRet = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vICMSSubstituto", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vICMSSubstituto = " & varNode.InnerText & vbCrLf)


                    varNode = cXML.XML_SelectNode(varNodeImpostos, "modBC", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("modBC = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "pRedBC", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("PercentualReducao = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vBC", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vBC = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "pICMS", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pICMS = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vICMS_icms", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vICMS = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "modBCST", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("modBCST = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vBCST", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vBCST = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "pICMSST", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pICMSST = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vICMSST_icms", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vICMSST = " & varNode.InnerText & vbCrLf)

                    varNode = cXML.XML_SelectNode(varNodeImpostos, "pCredSN", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pCredSN = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vCredICMSSN", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vCredICMSSN = " & varNode.InnerText & vbCrLf)


                    varLogEfetivo.Write(" " & vbCrLf)
                    Dim varNodePIS As XmlNode = cXML.XML_SelectNode(varNodeItensAux, "PIS", 1)
                    varLogEfetivo.Write("[PIS" & Format(i + 1, "000") & "]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodePIS, "CST_pis", 1) : varLogEfetivo.Write("CST = " & varNode.InnerText & vbCrLf)
                    ' PIS, COFINS and IPI bases, rates and values default to 0 when absent, while
                    ' each CST is required. The IPI section appears only when the item has an IPI
                    ' node.
                    varNode = cXML.XML_SelectNode(varNodePIS, "vBC_pis", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("ValorBase = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("ValorBase = 0" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodePIS, "pPIS", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Aliquota = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("Aliquota = 0" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodePIS, "vPIS", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Valor = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("Valor = 0" & vbCrLf)
                    varLogEfetivo.Write(" " & vbCrLf)
                    Dim varNodeCOFINS As XmlNode = cXML.XML_SelectNode(varNodeItensAux, "COFINS", 1)
                    varLogEfetivo.Write("[COFINS" & Format(i + 1, "000") & "]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCOFINS, "CST_cofins", 1) : varLogEfetivo.Write("CST = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCOFINS, "vBC_cofins", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("ValorBase = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("ValorBase = 0" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCOFINS, "pCOFINS", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Aliquota = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("Aliquota = 0" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCOFINS, "vCOFINS", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Valor = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("Valor = 0" & vbCrLf)
                    varLogEfetivo.Write(" " & vbCrLf)

                    Dim varNodeIPI As XmlNode = cXML.XML_SelectNode(varNodeItensAux, "IPI", 1)
                    If Not IsNothing(varNodeIPI) Then
                        varLogEfetivo.Write("[IPI" & Format(i + 1, "000") & "]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeIPI, "CST_IPI", 1) : varLogEfetivo.Write("CST = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeIPI, "vBC_IPI", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("ValorBase = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("ValorBase = 0" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeIPI, "pIPI", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Aliquota = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("Aliquota = 0" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeIPI, "vIPI", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Valor = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("Valor = 0" & vbCrLf)
                        varLogEfetivo.Write(" " & vbCrLf)
                    End If
                Next

                'Bases totais 
                varLogEfetivo.Write("[Total]" & vbCrLf)
                ' Totals section: vFrete_ttlnfe and vIPIDevol_ttlnfe are optional, and every other
                ' total is required. vOutro and vNF are read under their unsuffixed names from the
                ' Total node.
                Dim varNodeTotal As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "Total", 1)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vBC_ttlnfe", 1) : varLogEfetivo.Write("BaseICMS = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vICMS_ttlnfe", 1) : varLogEfetivo.Write("ValorICMS = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vICMSDeson_ttlnfe", 1) : varLogEfetivo.Write("vICMSDeson = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vBCST_ttlnfe", 1) : varLogEfetivo.Write("BaseICMSSubstituicao = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vST_ttlnfe", 1) : varLogEfetivo.Write("ValorICMSSubstituicao = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vProd_ttlnfe", 1) : varLogEfetivo.Write("ValorProduto = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vFrete_ttlnfe", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("ValorFrete = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vSeg_ttlnfe", 1) : varLogEfetivo.Write("ValorSeguro = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vDesc_ttlnfe", 1) : varLogEfetivo.Write("ValorDesconto = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vIPI_ttlnfe", 1) : varLogEfetivo.Write("ValorIPI = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vIPIDevol_ttlnfe", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vIPIDevol = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vPIS_ttlnfe", 1) : varLogEfetivo.Write("ValorPIS = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vCOFINS_ttlnfe", 1) : varLogEfetivo.Write("ValorCOFINS = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vOutro", 1) : varLogEfetivo.Write("ValorOutrasDespesas = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vNF", 1) : varLogEfetivo.Write("ValorNota = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vTotTrib_ttlnfe", 1) : varLogEfetivo.Write("vTotTrib = " & varNode.InnerText & vbCrLf)
                varLogEfetivo.Write(" " & vbCrLf)

                'Transportador
                varLogEfetivo.Write("[Transportador]" & vbCrLf)
                Dim varNodeTransportador As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "transp", 1)
                ' modFrete defaults to 9 when absent. CNPJ_transp and CPF_transp both write the
                ' key CNPJCPF, so a transport node holding both produces two CNPJCPF lines.
                varNode = cXML.XML_SelectNode(varNodeTransportador, "modFrete", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("modFrete = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("modFrete = 9" & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "CNPJ_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("CNPJCPF = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "CPF_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("CNPJCPF = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "xNome_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("xNome = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "UF_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("UF = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "xEnder", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("xEnder = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "xMun_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("xMun = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "placa", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Placa = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "UF_veictransp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("UFPlaca = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "RNTC", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("RNTC = " & varNode.InnerText & vbCrLf)

                varLogEfetivo.Write(" " & vbCrLf)
                'Volumes
                Dim varNodeVolumes As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "vol", 1)
                ' Each child of vol becomes [Volume001], [Volume002] and so on, with every field
                ' optional.
                If Not IsNothing(varNodeVolumes) Then
                    For a = 0 To varNodeVolumes.ChildNodes.Count - 1
                        Dim varNodeVolumesaux As XmlNode = varNodeVolumes.ChildNodes(a)
                        varLogEfetivo.Write("[Volume" & Format(a + 1, "000") & "]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeVolumesaux, "qVol", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("qVol = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeVolumesaux, "esp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("esp = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeVolumesaux, "pesoL_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pesoL = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeVolumesaux, "pesoB_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pesoB = " & varNode.InnerText & vbCrLf)
                    Next
                    varLogEfetivo.Write(" " & vbCrLf)
                End If

                'Fatura
                Dim varNodeCobranca As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "fat", 1)
                ' Fatura is read from a fat node looked up from the root, with its discount under
                ' vDesc_cob.
                If Not IsNothing(varNodeCobranca) Then
                    varLogEfetivo.Write("[Fatura]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCobranca, "nFat", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("nFat = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCobranca, "vOrig", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vOrig = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCobranca, "vDesc_cob", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vDesc = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCobranca, "vLiq", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vLiq = " & varNode.InnerText & vbCrLf)
                    varLogEfetivo.Write(" " & vbCrLf)
                End If

                'Duplicatas
                Dim varNodeDuplicatas As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "dup", 1)
                If Not IsNothing(varNodeDuplicatas) Then
                    ' Duplicata numbers come from the position: nDup = 001 for the first child.
                    ' dVenc is required. It is parsed with CDate under the current culture and
                    ' rewritten as dd/MM/yyyy, and a date CDate cannot read sends the conversion
                    ' to the Catch.
                    For a = 0 To varNodeDuplicatas.ChildNodes.Count - 1
                        Dim varNodeDuplicatasAux2 As XmlNode = varNodeDuplicatas.ChildNodes(a)
                        Dim varDate As String
                        varLogEfetivo.Write("[Duplicata" & Format(a + 1, "000") & "]" & vbCrLf)
                        varLogEfetivo.Write("nDup = " & Format(a + 1, "000") & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeDuplicatasAux2, "dVenc", 1)
                        varDate = Format(CDate(varNode.InnerText), "dd/MM/yyyy")
                        varLogEfetivo.Write("dVenc = " & varDate & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeDuplicatasAux2, "vDup", 1)
                        varLogEfetivo.Write("vDup = " & varNode.InnerText & vbCrLf)
                    Next
                    varLogEfetivo.Write(" " & vbCrLf)
                End If

                Dim varNodepag As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "pag", 1)
                ' Only children named pagItem produce a section, but the section number is the
                ' child's position b+1, so skipped children leave gaps. With vTroco as child 0 and
                ' pagItem as child 1, the section is [pag002]. tPag is required in each pagItem,
                ' and card data adds tpIntegra, CNPJ, tBand and cAut to the same section.
                For b As Integer = 0 To varNodepag.ChildNodes.Count - 1
                    Dim varNodepagitem As XmlNode = varNodepag.ChildNodes(b)
                    If varNodepagitem.Name <> "pagItem" Then Continue For
                    varLogEfetivo.Write("[pag" & Format(b + 1, "000") & "]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodepagitem, "tPag", 1) : varLogEfetivo.Write("tPag = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodepagitem, "vPag", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vPag = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodepagitem, "indPag", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("indPag = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodepagitem, "xPag", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("xPag = " & varNode.InnerText & vbCrLf)
                    Dim varNodeTEF As XmlNode = cXML.XML_SelectNode(varNodepagitem, "card", 1)
                    If Not IsNothing(varNodeTEF) Then
                        varNode = cXML.XML_SelectNode(varNodeTEF, "tipoIntegracao", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("tpIntegra = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeTEF, "CNPJ_card", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("CNPJ = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeTEF, "tBand", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("tBand = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeTEF, "cAut", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("cAut = " & varNode.InnerText & vbCrLf)
                    End If
                Next
                ' vTroco follows a blank line and has no header of its own. In INI terms it
                ' therefore belongs to the last section written before it, normally the last
                ' [pagNNN].
                varNode = cXML.XML_SelectNode(varNodepag, "vTroco", 1)
                If Not IsNothing(varNode) Then
                    varLogEfetivo.Write(" " & vbCrLf)
                    varLogEfetivo.Write("vTroco = " & varNode.InnerText & vbCrLf)
                End If
                varLogEfetivo.Write(" " & vbCrLf)

                'informacoes adicionais
                varLogEfetivo.Write("[DadosAdicionais]" & vbCrLf)
                ' infCpl is required. For model 65 it is written under Complemento, and for any
                ' other model under infCpl.
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "infCpl", 1)
                If varMod = "65" Then varLogEfetivo.Write("Complemento = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("infCpl = " & varNode.InnerText & vbCrLf)
                varLogEfetivo.Write(" " & vbCrLf)


                ' Success path: the writer is flushed and closed before the path is returned.
                varLogEfetivo.Flush()
                varLogEfetivo.Close()
                varLogEfetivo.Dispose()
            Catch ex As Exception
                ' Failure path for any missing required node or unreadable value. The partial file
                ' is deleted, errors from Kill are ignored, and "" is returned, so callers can
                ' tell that no INI exists.
                varLogEfetivo.Flush()
                varLogEfetivo.Close()
                varLogEfetivo.Dispose()
                Try
                    Kill(varArquivo)
                Catch ex2 As Exception

                End Try
                varArquivo = ""
            End Try
            Try
            Catch ex As Exception

            End Try
            Return varArquivo
        End With
    End Function

    ''' <summary>
    ''' Same conversion as ConverteXMLMigTXTACBr, with these differences. Decimal dots become
    ''' commas, and item money values also pass through cFormat.Moeda. Emission time goes under
    ''' dhEmi and purpose under finNFe. Emitter keys use the XML names (xNome, xLgr, nro, cMun).
    ''' cBenef is added. Fatura and duplicatas are read under cobr, nDup comes from the XML when
    ''' present, and infCpl is always written under its own name. The INI keeps the source's path,
    ''' case included, with .ini; required fields and failure handling follow the same rules.
    ''' </summary>
    Public Function ConverteXMLMig2INIACBr(varXMLOrigem As String) As String
        Dim Mylinha As String = File.ReadAllText(varXMLOrigem)
        Dim varDocumento = New XmlDocument
        varDocumento.LoadXml(Mylinha)
        With varDocumento

            ' As in the other converter, stripping the declaration makes ChildNodes(0) the root
            ' for every lookup below.
            If InStr(.InnerXml, "xml version=") Then
                Dim varInner As String = .InnerXml
                varInner = varInner.Replace("<?xml version=""1.0"" encoding=""utf-8""?>", "")
                varInner = varInner.Replace("<?xml version=""1.0""?>", "")
                .LoadXml(varInner)
            End If

            'Seleciono o nó cNF
            Dim varNode As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "cNF", 1)
            ' Path.ChangeExtension replaces only the final extension, so dots in folder names stay
            ' untouched, and a source with no extension gets .ini appended.
            Dim varArquivo As String = Path.ChangeExtension(varXMLOrigem, ".ini")

            cFile.Apaga_Arquivo(varArquivo)
            Dim varLogEfetivo As StreamWriter = File.AppendText(varArquivo)

            Try
                'Grava o conteudo no arquivo txt usado 
                Dim varMod As String = ""

                varLogEfetivo.Write("[infNFe]" & vbCrLf)
                varLogEfetivo.Write("versao = 4.0" & vbCrLf)
                varLogEfetivo.Write(" " & vbCrLf)
                varLogEfetivo.Write("[Identificacao]" & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "cNF", 1)
                varLogEfetivo.Write("cNF = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "natOp", 1)
                varLogEfetivo.Write("natOp = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "indPag", 1)
                varLogEfetivo.Write("indPag = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "mod", 1)
                varLogEfetivo.Write("Mod = " & varNode.InnerText & vbCrLf)
                varMod = varNode.InnerText
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "serie", 1)
                varLogEfetivo.Write("serie = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "nNF", 1)
                varLogEfetivo.Write("nNF = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "dhEmi", 1)
                ' The current local time again, now under the key dhEmi.
                varLogEfetivo.Write("dhEmi = " & Format(Date.Now, "dd/MM/yyyy HH:mm:ss") & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "tpNf", 1)
                varLogEfetivo.Write("tpNf = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "finNFe", 1)
                varLogEfetivo.Write("finNFe = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "idDest", 1)
                varLogEfetivo.Write("idDest = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "indFinal", 1)
                varLogEfetivo.Write("indFinal = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "indPres", 1)
                varLogEfetivo.Write("indPres = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "indIntermed", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("indIntermed = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "tpimp", 1)
                varLogEfetivo.Write("tpimp = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "tpAmb", 1)
                varLogEfetivo.Write("tpAmb = " & varNode.InnerText & vbCrLf)
                varLogEfetivo.Write(" " & vbCrLf)

                'Documentos relacionados
                Dim varNodeAux As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "NFRef", 1)
                If Not IsNothing(varNodeAux) Then
                    For a = 0 To varNodeAux.ChildNodes.Count - 1
                        Dim varNodeAux2 As XmlNode = varNodeAux.ChildNodes(a)
                        varLogEfetivo.Write("[NFRef" & Format(a + 1, "000") & "]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeAux2, "refNFe", 1)
                        If Not IsNothing(varNode) Then
                            varLogEfetivo.Write("Tipo = NFE" & vbCrLf)
                            varLogEfetivo.Write("refNFe = " & varNode.InnerText & vbCrLf)
                        End If
                        varNode = cXML.XML_SelectNode(varNodeAux2, "IE_refNFP", 1)
                        If Not IsNothing(varNode) Then
                            varLogEfetivo.Write("Tipo = NFP" & vbCrLf)
                            Dim varNodeAux3 As XmlNode = cXML.XML_SelectNode(varNodeAux2, "nNF_refNFE", 1) : varLogEfetivo.Write("refNFe = " & varNodeAux3.InnerText & vbCrLf)
                            varNodeAux3 = cXML.XML_SelectNode(varNodeAux2, "serie_refNFE", 1) : varLogEfetivo.Write("Serie = " & varNodeAux3.InnerText & vbCrLf)
                            varNodeAux3 = cXML.XML_SelectNode(varNodeAux2, "IE_refNFP", 1) : varLogEfetivo.Write("IE = " & varNodeAux3.InnerText & vbCrLf)

                            varNodeAux3 = cXML.XML_SelectNode(varNodeAux2, "cUF_refNFE", 1) : varLogEfetivo.Write("cUF = " & varNodeAux3.InnerText & vbCrLf)
                            varNodeAux3 = cXML.XML_SelectNode(varNodeAux2, "AAMM", 1) : varLogEfetivo.Write("AAMM = " & varNodeAux3.InnerText & vbCrLf)
                            varNodeAux3 = cXML.XML_SelectNode(varNodeAux2, "CPF", 1) : varLogEfetivo.Write("CNPJCPF = " & varNodeAux3.InnerText & vbCrLf)


                        End If
                    Next
                    varLogEfetivo.Write(" " & vbCrLf)
                End If

                'Dados do Emitente
                varLogEfetivo.Write("[Emitente]" & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "CRT", 1)
                varLogEfetivo.Write("CRT = " & varNode.InnerText & vbCrLf)
                Dim varRegimeTributario As String = varNode.InnerText
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "CNPJ_emit", 1)
                varLogEfetivo.Write("CNPJ = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "IE", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("IE = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xNome", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("xNome = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xFant", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("xFant = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "fone", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("Fone = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "CEP", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("CEP = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xLgr", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("xLgr = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "nro", 1)
                varLogEfetivo.Write("nro = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xCpl", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("xCpl = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xBairro", 1)
                If Not IsNothing(varNode) Then varLogEfetivo.Write("xBairro = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "cMun", 1)
                varLogEfetivo.Write("cMun = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "xMun", 1)
                varLogEfetivo.Write("xMun = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "UF", 1)
                varLogEfetivo.Write("UF = " & varNode.InnerText & vbCrLf)
                varLogEfetivo.Write(" " & vbCrLf)

                'Dados Destino
                Dim varNodeDestino As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "Dest", 1)
                If Not IsNothing(varNodeDestino) Then
                    varLogEfetivo.Write("[Destinatario]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "CPF_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("CPF = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "CNPJ_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("CNPJ = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "indIEDest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("indIEDest = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "IE_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("IE = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xNome_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("NomeRazao = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "fone_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Fone = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "CEP_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("CEP = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xLgr_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Logradouro = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "nro_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Numero = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xCpl_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Complemento = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xBairro_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Bairro = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "cMun_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("CidadeCod = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xMun_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Cidade = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "UF_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("UF = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "idEstrangeiro", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("idEstrangeiro = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeDestino, "xEmail_dest", 1)
                    If Not IsNothing(varNode) Then varLogEfetivo.Write("Email = " & varNode.InnerText & vbCrLf)
                    varLogEfetivo.Write(" " & vbCrLf)
                End If

                'Dados dos itens
                Dim varNodeItens As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "det", 1)
                For i As Integer = 0 To varNodeItens.ChildNodes.Count - 1
                    Dim varNodeItensAux As XmlNode = varNodeItens.ChildNodes(i)
                    varLogEfetivo.Write("[Produto" & Format(i + 1, "000") & "]" & vbCrLf)


                    varNode = cXML.XML_SelectNode(varNodeItensAux, "CFOP", 1) : varLogEfetivo.Write("CFOP = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "cProd", 1) : varLogEfetivo.Write("Codigo = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "cEAN", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("cEAN = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("cEAN = SEM GTIN" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "xProd", 1) : varLogEfetivo.Write("Descricao = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "NCM", 1) : varLogEfetivo.Write("NCM = " & varNode.InnerText & vbCrLf)
                    ' cBenef is written only when it is present and non-empty.
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "cBenef", 1) : If Not IsNothing(varNode) Then If varNode.InnerText <> "" Then varLogEfetivo.Write("cBenef = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "uCOM", 1) : varLogEfetivo.Write("Unidade = " & varNode.InnerText & vbCrLf)
                    ' The quantity only swaps the decimal dot for a comma, so 2.5000 becomes
                    ' 2,5000. The money values below get the same swap and then go through
                    ' cFormat.Moeda with the arguments "" and -1.
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "qCOM", 1) : varLogEfetivo.Write("Quantidade = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vUnCom", 1) : varLogEfetivo.Write("vUnCom = " & cFormat.Moeda(varNode.InnerText.Replace(".", ","), "", -1) & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vProd", 1) : varLogEfetivo.Write("vProd = " & cFormat.Moeda(varNode.InnerText.Replace(".", ","), "", -1) & vbCrLf)
                    ' vDesc is required per item here too, and an item without it ends the
                    ' conversion in the Catch.
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vDesc", 1) : varLogEfetivo.Write("vDesc = " & cFormat.Moeda(varNode.InnerText.Replace(".", ","), "", -1) & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vFrete", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vFrete = " & cFormat.Moeda(varNode.InnerText.Replace(".", ","), "", -1) & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vSeg", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vSeg = " & cFormat.Moeda(varNode.InnerText.Replace(".", ","), "", -1) & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vOutro_item", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vOutro = " & cFormat.Moeda(varNode.InnerText.Replace(".", ","), "", -1) & vbCrLf)
                    varLogEfetivo.Write("indEscala = N" & vbCrLf)

                    varNode = cXML.XML_SelectNode(varNodeItensAux, "uTrib", 1) : varLogEfetivo.Write("uTrib = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "cEANTrib", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("cEANTrib = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("cEANTrib = SEM GTIN" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "vTotTrib", 1) : varLogEfetivo.Write("vTotTrib = " & cFormat.Moeda(varNode.InnerText.Replace(".", ","), "", -1) & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "infADProd", 1) : If Not IsNothing(varNode) Then If varNode.InnerText <> "" Then varLogEfetivo.Write("infADProd = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "xPed", 1) : If Not IsNothing(varNode) Then If varNode.InnerText <> "" Then varLogEfetivo.Write("xPed = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeItensAux, "nItemPed", 1) : If Not IsNothing(varNode) Then If varNode.InnerText <> "" Then varLogEfetivo.Write("nItemPed = " & varNode.InnerText & vbCrLf)

                    varLogEfetivo.Write(" " & vbCrLf)
                    Dim varNodeItensAux2 As XmlNode
                    'Combustível
                    varNodeItensAux2 = cXML.XML_SelectNode(varNodeItensAux, "comb", 1)
                    If Not IsNothing(varNodeItensAux2) Then
                        varLogEfetivo.Write("[Combustivel" & Format(i + 1, "000") & "]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "cProdANP", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("cProdANP = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "UFcons", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("UFCons = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "descANP", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("descANP = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "pGLP", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pGLP = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "vPart", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vPart = " & varNode.InnerText & vbCrLf)
                        varLogEfetivo.Write(" " & vbCrLf)

                    End If
                    'Impostos Devolução
                    varNodeItensAux2 = cXML.XML_SelectNode(varNodeItensAux, "impostoDevol", 1)
                    If Not IsNothing(varNodeItensAux2) Then
                        varLogEfetivo.Write("[impostoDevol" & Format(i + 1, "000") & "]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "pDevol", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pDevol = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeItensAux2, "vIPIDevol", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vIPIDevol = " & varNode.InnerText & vbCrLf)
                        varLogEfetivo.Write(" " & vbCrLf)
                    End If

                    'Impostos compl.
                    Dim varNodeImpostos As XmlNode = cXML.XML_SelectNode(varNodeItensAux, "ICMS", 1)
                    varLogEfetivo.Write("[ICMS" & Format(i + 1, "000") & "]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "CST", 1)
                    If varRegimeTributario = "3" Then
                        varLogEfetivo.Write("CST = " & varNode.InnerText & vbCrLf)
                    Else
                        varLogEfetivo.Write("CSOSN = " & varNode.InnerText & vbCrLf)
                    End If
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "orig", 1) : varLogEfetivo.Write("Origem = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vBCSTRet", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vBCSTRet = " & cFormat.Moeda(varNode.InnerText.Replace(".", ","), "", -1) & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "pST", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pST = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vICMSSTRet", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vICMSSTRet = " & cFormat.Moeda(varNode.InnerText.Replace(".", ","), "", -1) & vbCrLf)
                    ' vICMSSubstituto gets only the comma swap, while vBCSTRet and vICMSSTRet
                    ' above also pass through Moeda. The ICMS bases, rates and values below
                    ' likewise get only the swap.
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vICMSSubstituto", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vICMSSubstituto = " & varNode.InnerText.Replace(".", ",") & vbCrLf)

                    varNode = cXML.XML_SelectNode(varNodeImpostos, "modBC", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("modBC = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "pRedBC", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("PercentualReducao = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vBC", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vBC = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "pICMS", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pICMS = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vICMS_icms", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vICMS = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "modBCST", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("modBCST = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vBCST", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vBCST = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "pICMSST", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pICMSST = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vICMSST_icms", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vICMSST = " & varNode.InnerText.Replace(".", ",") & vbCrLf)

                    varNode = cXML.XML_SelectNode(varNodeImpostos, "pCredSN", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pCredSN = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeImpostos, "vCredICMSSN", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vCredICMSSN = " & varNode.InnerText.Replace(".", ",") & vbCrLf)


                    varLogEfetivo.Write(" " & vbCrLf)
                    Dim varNodePIS As XmlNode = cXML.XML_SelectNode(varNodeItensAux, "PIS", 1)
                    varLogEfetivo.Write("[PIS" & Format(i + 1, "000") & "]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodePIS, "CST_pis", 1) : varLogEfetivo.Write("CST = " & varNode.InnerText & vbCrLf)
                    ' When a node is absent, the default stays a plain 0. Present values get the
                    ' comma swap, so 1.65 becomes 1,65. The same holds for COFINS and IPI below.
                    varNode = cXML.XML_SelectNode(varNodePIS, "vBC_pis", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("ValorBase = " & varNode.InnerText.Replace(".", ",") & vbCrLf) Else varLogEfetivo.Write("ValorBase = 0" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodePIS, "pPIS", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Aliquota = " & varNode.InnerText.Replace(".", ",") & vbCrLf) Else varLogEfetivo.Write("Aliquota = 0" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodePIS, "vPIS", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Valor = " & varNode.InnerText.Replace(".", ",") & vbCrLf) Else varLogEfetivo.Write("Valor = 0" & vbCrLf)
                    varLogEfetivo.Write(" " & vbCrLf)
                    Dim varNodeCOFINS As XmlNode = cXML.XML_SelectNode(varNodeItensAux, "COFINS", 1)
                    varLogEfetivo.Write("[COFINS" & Format(i + 1, "000") & "]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCOFINS, "CST_cofins", 1) : varLogEfetivo.Write("CST = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCOFINS, "vBC_cofins", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("ValorBase = " & varNode.InnerText.Replace(".", ",") & vbCrLf) Else varLogEfetivo.Write("ValorBase = 0" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCOFINS, "pCOFINS", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Aliquota = " & varNode.InnerText.Replace(".", ",") & vbCrLf) Else varLogEfetivo.Write("Aliquota = 0" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodeCOFINS, "vCOFINS", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Valor = " & varNode.InnerText.Replace(".", ",") & vbCrLf) Else varLogEfetivo.Write("Valor = 0" & vbCrLf)
                    varLogEfetivo.Write(" " & vbCrLf)

                    Dim varNodeIPI As XmlNode = cXML.XML_SelectNode(varNodeItensAux, "IPI", 1)
                    If Not IsNothing(varNodeIPI) Then
                        varLogEfetivo.Write("[IPI" & Format(i + 1, "000") & "]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeIPI, "CST_IPI", 1) : varLogEfetivo.Write("CST = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeIPI, "vBC_IPI", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("ValorBase = " & varNode.InnerText.Replace(".", ",") & vbCrLf) Else varLogEfetivo.Write("ValorBase = 0" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeIPI, "pIPI", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Aliquota = " & varNode.InnerText.Replace(".", ",") & vbCrLf) Else varLogEfetivo.Write("Aliquota = 0" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeIPI, "vIPI", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Valor = " & varNode.InnerText.Replace(".", ",") & vbCrLf) Else varLogEfetivo.Write("Valor = 0" & vbCrLf)
                        varLogEfetivo.Write(" " & vbCrLf)
                    End If
                Next

                'Bases totais 
                varLogEfetivo.Write("[Total]" & vbCrLf)
                Dim varNodeTotal As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "Total", 1)
                ' Every total gets the comma swap, so 1234.56 becomes 1234,56. Which totals are
                ' required and which are optional is the same as in ConverteXMLMigTXTACBr.
                varNode = cXML.XML_SelectNode(varNodeTotal, "vBC_ttlnfe", 1) : varLogEfetivo.Write("BaseICMS = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vICMS_ttlnfe", 1) : varLogEfetivo.Write("ValorICMS = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vICMSDeson_ttlnfe", 1) : varLogEfetivo.Write("vICMSDeson = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vBCST_ttlnfe", 1) : varLogEfetivo.Write("BaseICMSSubstituicao = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vST_ttlnfe", 1) : varLogEfetivo.Write("ValorICMSSubstituicao = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vProd_ttlnfe", 1) : varLogEfetivo.Write("ValorProduto = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vFrete_ttlnfe", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("ValorFrete = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vSeg_ttlnfe", 1) : varLogEfetivo.Write("ValorSeguro = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vDesc_ttlnfe", 1) : varLogEfetivo.Write("ValorDesconto = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vIPI_ttlnfe", 1) : varLogEfetivo.Write("ValorIPI = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vIPIDevol_ttlnfe", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vIPIDevol = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vPIS_ttlnfe", 1) : varLogEfetivo.Write("ValorPIS = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vCOFINS_ttlnfe", 1) : varLogEfetivo.Write("ValorCOFINS = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vOutro", 1) : varLogEfetivo.Write("ValorOutrasDespesas = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vNF", 1) : varLogEfetivo.Write("ValorNota = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTotal, "vTotTrib_ttlnfe", 1) : varLogEfetivo.Write("vTotTrib = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                varLogEfetivo.Write(" " & vbCrLf)

                'Transportador
                varLogEfetivo.Write("[Transportador]" & vbCrLf)
                Dim varNodeTransportador As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "transp", 1)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "modFrete", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("modFrete = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("modFrete = 9" & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "CNPJ_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("CNPJCPF = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "CPF_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("CNPJCPF = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "xNome_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("xNome = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "UF_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("UF = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "xEnder", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("xEnder = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "xMun_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("xMun = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "placa", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("Placa = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "UF_veictransp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("UFPlaca = " & varNode.InnerText & vbCrLf)
                varNode = cXML.XML_SelectNode(varNodeTransportador, "RNTC", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("RNTC = " & varNode.InnerText & vbCrLf)

                varLogEfetivo.Write(" " & vbCrLf)
                'Volumes
                Dim varNodeVolumes As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "vol", 1)
                If Not IsNothing(varNodeVolumes) Then
                    For a = 0 To varNodeVolumes.ChildNodes.Count - 1
                        Dim varNodeVolumesaux As XmlNode = varNodeVolumes.ChildNodes(a)
                        varLogEfetivo.Write("[Volume" & Format(a + 1, "000") & "]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeVolumesaux, "qVol", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("qVol = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeVolumesaux, "esp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("esp = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeVolumesaux, "pesoL_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pesoL = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeVolumesaux, "pesoB_transp", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("pesoB = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                    Next
                    varLogEfetivo.Write(" " & vbCrLf)
                End If

                'Cobrança
                Dim varNodeCobranca As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "cobr", 1)
                ' Fatura and the duplicatas are both optional and read from inside cobr; without a
                ' cobr node neither section is written.
                If Not IsNothing(varNodeCobranca) Then
                    'Fatura
                    Dim varNodeFatura As XmlNode = cXML.XML_SelectNode(varNodeCobranca, "fat", 1)
                    If Not IsNothing(varNodeFatura) Then
                        varLogEfetivo.Write("[Fatura]" & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeFatura, "nFat", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("nFat = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeFatura, "vOrig", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vOrig = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeFatura, "vDesc", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vDesc = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeFatura, "vLiq", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vLiq = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                        varLogEfetivo.Write(" " & vbCrLf)
                    End If

                    'Duplicatas
                    Dim varNodeDuplicatas As XmlNode = cXML.XML_SelectNode(varNodeCobranca, "dup", 1)
                    If Not IsNothing(varNodeDuplicatas) Then
                        For a = 0 To varNodeDuplicatas.ChildNodes.Count - 1
                            Dim varNodeDuplicatasAux As XmlNode = varNodeDuplicatas.ChildNodes(a)
                            Dim varDate As String
                            varLogEfetivo.Write("[Duplicata" & Format(a + 1, "000") & "]" & vbCrLf)
                            ' nDup comes from the XML when present; otherwise the position is
                            ' used, 001 for the first. dVenc and vDup are written only when
                            ' present, and each duplicata ends with a blank line.
                            varNode = cXML.XML_SelectNode(varNodeDuplicatasAux, "nDup", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("nDup = " & varNode.InnerText & vbCrLf) Else varLogEfetivo.Write("nDup = " & Format(a + 1, "000") & vbCrLf)
                            ' dVenc still goes through CDate under the current culture, so a date
                            ' it cannot read ends the conversion in the Catch.
                            varNode = cXML.XML_SelectNode(varNodeDuplicatasAux, "dVenc", 1) : If Not IsNothing(varNode) Then varDate = Format(CDate(varNode.InnerText), "dd/MM/yyyy") : varLogEfetivo.Write("dVenc = " & varDate & vbCrLf)
                            varNode = cXML.XML_SelectNode(varNodeDuplicatasAux, "vDup", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vDup = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                            varLogEfetivo.Write(" " & vbCrLf)
                        Next
                    End If
                End If

                Dim varNodepag As XmlNode = cXML.XML_SelectNode(.ChildNodes(0), "pag", 1)
                ' Numbering follows the child positions exactly as in the other converter, so
                ' children that are not pagItem leave gaps.
                For b As Integer = 0 To varNodepag.ChildNodes.Count - 1
                    Dim varNodepagitem As XmlNode = varNodepag.ChildNodes(b)
                    If varNodepagitem.Name <> "pagItem" Then Continue For
                    varLogEfetivo.Write("[pag" & Format(b + 1, "000") & "]" & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodepagitem, "tPag", 1) : varLogEfetivo.Write("tPag = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodepagitem, "vPag", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("vPag = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodepagitem, "indPag", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("indPag = " & varNode.InnerText & vbCrLf)
                    varNode = cXML.XML_SelectNode(varNodepagitem, "xPag", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("xPag = " & varNode.InnerText & vbCrLf)
                    Dim varNodeTEF As XmlNode = cXML.XML_SelectNode(varNodepagitem, "card", 1)
                    If Not IsNothing(varNodeTEF) Then
                        varNode = cXML.XML_SelectNode(varNodeTEF, "tipoIntegracao", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("tpIntegra = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeTEF, "CNPJ_card", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("CNPJ = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeTEF, "tBand", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("tBand = " & varNode.InnerText & vbCrLf)
                        varNode = cXML.XML_SelectNode(varNodeTEF, "cAut", 1) : If Not IsNothing(varNode) Then varLogEfetivo.Write("cAut = " & varNode.InnerText & vbCrLf)
                    End If
                Next
                varNode = cXML.XML_SelectNode(varNodepag, "vTroco", 1)
                If Not IsNothing(varNode) Then
                    varLogEfetivo.Write(" " & vbCrLf)
                    ' vTroco gets the comma swap and, having no header, belongs to the last
                    ' section written before it.
                    varLogEfetivo.Write("vTroco = " & varNode.InnerText.Replace(".", ",") & vbCrLf)
                End If
                varLogEfetivo.Write(" " & vbCrLf)

                'informacoes adicionais
                varLogEfetivo.Write("[DadosAdicionais]" & vbCrLf)
                varNode = cXML.XML_SelectNode(.ChildNodes(0), "infCpl", 1)
                ' infCpl is required here as well, written under its own name whatever the model.
                varLogEfetivo.Write("infCpl = " & varNode.InnerText & vbCrLf)
                varLogEfetivo.Write(" " & vbCrLf)

                varLogEfetivo.Flush()
                varLogEfetivo.Close()
                varLogEfetivo.Dispose()
            Catch ex As Exception
                ' Same failure handling as the other converter: the writer is closed, the partial
                ' INI deleted and "" returned.
                varLogEfetivo.Flush()
                varLogEfetivo.Close()
                varLogEfetivo.Dispose()
                Try
                    Kill(varArquivo)
                Catch ex2 As Exception

                End Try
                varArquivo = ""
            End Try
            Try
            Catch ex As Exception

            End Try
            Return varArquivo
        End With
    End Function


    ''' <summary>
    ''' Sends NFe.CriarEnviarNFe with the given INI argument and the fixed options 1,0,1. It returns
    ''' "erro" when the answer lacks "OK" anywhere, and the whole answer otherwise. The argument
    ''' goes in exactly as passed, so a "" from a failed conversion still produces a command.
    ''' </summary>
    Public Function NFe_CriarEnviarNFe(varINIACBr As String) As String

        Dim varComando As String = "NFe.CriarEnviarNFe(" & varINIACBr & ",1,0,1)"
        Dim varRetorno As String = ACBrGrava_TXT(varComando)
        If InStr(varRetorno, "OK") = 0 Then Return "erro"
        Return varRetorno
    End Function


    ''' <summary>
    ''' Asks the monitor to build INI text from an XML file. It is declared without a return type,
    ''' so it returns Object: the String "erro" when the answer lacks "OK", otherwise a String
    ''' array. The raw answer, status text included, is saved to varArqINI unless that is "".
    ''' Splitting on vbCrLf.ToCharArray splits on CR and LF separately, so each CRLF yields an empty
    ''' element: "a" CR LF "b" gives {"a", "", "b"}.
    ''' </summary>
    Public Function NFe_GerarIniNFe(varArqXML As String, varArqINI As String)
        Dim varComando As String = "NFe.GerarIniNFe(" & varArqXML & ")"
        Dim varRetorno As String = ACBrGrava_TXT(varComando)
        If InStr(varRetorno, "OK") = 0 Then Return "erro"

        'Grava arquivo INI
        If varArqINI <> "" Then cFile.SaveText(varArqINI, varRetorno, False)

        Dim varMyArray() As String
        varMyArray = varRetorno.Split(vbCrLf.ToCharArray)

        Return varMyArray
    End Function

    ''' <summary>
    ''' Overload taking a flag. True saves the INI next to the XML at the lowercased path with .xml
    ''' replaced, so C:\Notas\A.XML gives c:\notas\a.ini; False saves nothing. A call with only the
    ''' XML path binds to this overload and saves by default, while a String second argument binds
    ''' to the one above.
    ''' </summary>
    Public Function NFe_GerarIniNFe(varArqXML As String, Optional varGeraINI As Boolean = True)
        If varGeraINI Then
            'Grava arquivo INI
            Return NFe_GerarIniNFe(varArqXML, varArqXML.ToLower.Replace(".xml", ".ini"))
        Else
            Return NFe_GerarIniNFe(varArqXML, "")
        End If
    End Function


#End Region

End Class
