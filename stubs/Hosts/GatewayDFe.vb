' Stand-in for the DF-e gateway (ws1..ws4.dfe-gateway.example:81) that ConectorRT2 and Lorletia.Conector post
' to. A small HTTP service on 127.0.0.1 (HttpListener). POST /DFe/Enviar with {"UserKey","CPFCNPJ","ArquivoINI"}
' (ACBr INI) or {"ArquivoXML"} (the program's internal XML) checks the invoice as SEFAZ does and answers
' {"status":200,"fields":{"Retorno_Situacao_Codigo","Retorno_Situacao_Mensagem","Retorno_DocumentoXML"}}
' with the authorised nfeProc built from what it received (cStat 100), a rejection, or 204 for a key it
' already authorised. POST /DFe/Solicitar {"Chave"} returns a stored authorised XML. Authorised XMLs are
' kept in the folder given on the command line.
Imports System.Net
Imports Newtonsoft.Json.Linq

''' <summary>
''' Runs a blocking loop on a loopback HttpListener that handles one request at a time. Atende
''' routes by path suffix. Autoriza parses an INI or XML body into DFeDocumento, validates it and
''' writes the authorised nfeProc, named by its key, into the folder. Solicita reads that file back.
''' The files alone record what was authorised, so they drive the duplicate 204 answers. Any
''' exception becomes a JSON 400.
''' </summary>
Module GatewayDFe
    Private varPasta As String

    Sub Executa(varPorta As String, varPastaDocs As String)
        varPasta = varPastaDocs
        Directory.CreateDirectory(varPasta)
        Dim vListener As New HttpListener
        vListener.Prefixes.Add("http://127.0.0.1:" & varPorta & "/")
        vListener.Start()
        Console.WriteLine("Gateway DF-e (stand-in) em http://127.0.0.1:" & varPorta & "/DFe/ - documentos em " & Path.GetFullPath(varPasta))
        Do
            Dim vCtx = vListener.GetContext()
            Try
                Atende(vCtx)
            Catch ex As Exception
                Responde(vCtx, 400, New JObject From {{"status", 400}, {"mensagem", ex.Message}})
            End Try
        Loop
    End Sub

    Private Sub Atende(vCtx As HttpListenerContext)
        Dim vCorpo As String
        Using r As New StreamReader(vCtx.Request.InputStream, Encoding.UTF8)
            vCorpo = r.ReadToEnd()
        End Using
        Dim vPedido As JObject = JObject.Parse(vCorpo)
        Dim vRota = vCtx.Request.Url.AbsolutePath.ToLower.TrimEnd("/"c)
        Dim vCampos As JObject
        If vRota.EndsWith("/dfe/enviar") Then
            vCampos = Autoriza(vPedido)
        ElseIf vRota.EndsWith("/dfe/solicitar") Then
            vCampos = Solicita(DFeDocumento.Digitos(CStr(vPedido("Chave"))))
        Else
            Responde(vCtx, 404, New JObject From {{"status", 404}, {"mensagem", "Servico inexistente: " & vRota}})
            Return
        End If
        Console.WriteLine(Now.ToString("HH:mm:ss") & " " & vRota & " -> " & CStr(vCampos("Retorno_Situacao_Codigo")) & " " & CStr(vCampos("Retorno_Situacao_Mensagem")))
        Responde(vCtx, 200, New JObject From {{"status", 200}, {"fields", vCampos}})
    End Sub

    Private Function Campos(varCStat As String, varMotivo As String, varXML As String) As JObject
        Return New JObject From {{"Retorno_Situacao_Codigo", varCStat}, {"Retorno_Situacao_Mensagem", varMotivo}, {"Retorno_DocumentoXML", varXML}}
    End Function

    Private Function Autoriza(vPedido As JObject) As JObject
        Dim vINI As String = If(CStr(vPedido("ArquivoINI")), "")
        Dim vXML As String = If(CStr(vPedido("ArquivoXML")), "")
        Dim vDoc As DFeDocumento
        Try
            If vINI.Trim <> "" Then
                vDoc = DFeDocumento.LeINI(vINI)
            ElseIf vXML.Trim <> "" Then
                vDoc = DFeDocumento.LeXMLMigrate(vXML)
            Else
                Return Campos("215", "Rejeicao: Falha no schema XML (documento vazio)", "")
            End If
        Catch ex As Exception
            Return Campos("215", "Rejeicao: Falha no schema XML: " & ex.Message, "")
        End Try
        Dim vErro = vDoc.Valida()
        If vErro <> "" Then Return Campos(vErro.Split("|"c)(0), vErro.Split("|"c)(1), "")
        Dim vTpEmis As String = If(CStr(vPedido("TipoEmissao")) = "Migrate", "9", "1")
        Dim vChave = vDoc.Chave(vTpEmis)
        Dim vArquivo = Path.Combine(varPasta, vChave & "-nfe.xml")
        If File.Exists(vArquivo) Then Return Campos("204", "Rejeicao: Duplicidade de NF-e [chNFe:" & vChave & "]", "")
        Dim vProtocolo = vChave.Substring(0, 2) & "1" & Now.ToString("yyMMddHHmmss")
        Dim vAutorizado = vDoc.MontaNFeProc(vChave, "100", "Autorizado o uso da NF-e", vProtocolo)
        File.WriteAllText(vArquivo, vAutorizado, New UTF8Encoding(False))
        Return Campos("100", "Autorizado o uso da NF-e", vAutorizado)
    End Function

    Private Function Solicita(varChave As String) As JObject
        Dim vArquivo = Path.Combine(varPasta, varChave & "-nfe.xml")
        If varChave.Length <> 44 OrElse Not File.Exists(vArquivo) Then Return Campos("217", "Rejeicao: NF-e nao consta na base de dados da SEFAZ", "")
        Return Campos("100", "Autorizado o uso da NF-e", File.ReadAllText(vArquivo, Encoding.UTF8))
    End Function

    Private Sub Responde(vCtx As HttpListenerContext, varCodigo As Integer, varCorpo As JObject)
        Dim vBytes = Encoding.UTF8.GetBytes(varCorpo.ToString(Newtonsoft.Json.Formatting.None))
        vCtx.Response.StatusCode = varCodigo
        vCtx.Response.ContentType = "application/json; charset=utf-8"
        vCtx.Response.ContentLength64 = vBytes.Length
        vCtx.Response.OutputStream.Write(vBytes, 0, vBytes.Length)
        vCtx.Response.OutputStream.Close()
    End Sub
End Module
