' Stand-ins for three outside web services of Lorletia, each a small HTTP service on 127.0.0.1:
'   tarefas [porta] [pasta]   the tasks service (cTarefas): POST .../WSSalvar with {"UserKey","Cartao":"<json>"}
'                             or {"UserKey","Atividade":"<json>"} keeps the card/activity (pasta/tarefas.json) and
'                             answers {"responseCode":"200","fields":{"Id":..}}; POST .../WSPesquisar with
'                             {"Cartao":"<json>"} answers {"responseCode":"200","fields":{"Cartoes":[..]}} (filter on
'                             the card's Id, Id_Referencia, Fase and Titulo, as the program's local search does).
'   info [porta] [ip]         the info service (cPNInfo): POST /PNInfo/MySqlIP {"usuariokey"} answers
'                             {"responseCode":"200","fields":{"ServidorIP":"<ip>"}}; no key: responseCode 401.
'   downs [porta] [pasta]     the download server (cPNSync2): GET .../<arquivo> serves that file of the folder.
Imports System.Net
Imports Newtonsoft.Json.Linq

Module ServicosWeb

    Private Sub Serve(varPorta As String, varNome As String, vAtende As Action(Of HttpListenerContext))
        Dim vListener As New HttpListener
        vListener.Prefixes.Add("http://127.0.0.1:" & varPorta & "/")
        vListener.Start()
        Console.WriteLine(varNome & " (stand-in) em http://127.0.0.1:" & varPorta & "/")
        Do
            Dim vCtx = vListener.GetContext()
            Try
                vAtende(vCtx)
            Catch ex As Exception
                Responde(vCtx, 400, New JObject From {{"responseCode", "400"}, {"mensagem", ex.Message}}.ToString)
            End Try
        Loop
    End Sub

    Private Sub Responde(vCtx As HttpListenerContext, varStatus As Integer, varCorpo As String)
        Dim b = Encoding.UTF8.GetBytes(varCorpo)
        vCtx.Response.StatusCode = varStatus
        vCtx.Response.ContentType = "application/json; charset=utf-8"
        vCtx.Response.ContentLength64 = b.Length
        vCtx.Response.OutputStream.Write(b, 0, b.Length)
        vCtx.Response.Close()
    End Sub

    Private Function Corpo(vCtx As HttpListenerContext) As JObject
        Using r As New StreamReader(vCtx.Request.InputStream, Encoding.UTF8)
            Dim s = r.ReadToEnd()
            If s.Trim = "" Then Return New JObject
            Return JObject.Parse(s)
        End Using
    End Function

    ' A value sent as JSON text inside the body ("Cartao":"{...}") or as an object.
    Private Function Objeto(vTok As JToken) As JObject
        If vTok Is Nothing OrElse vTok.Type = JTokenType.Null Then Return Nothing
        If vTok.Type = JTokenType.Object Then Return vTok
        Return JObject.Parse(CStr(vTok))
    End Function

    '---------------------------------------------------------------- tarefas
    Private vArqTarefas As String
    Private vTarefas As JObject

    Sub Tarefas(varPorta As String, varPasta As String)
        Directory.CreateDirectory(varPasta)
        vArqTarefas = Path.Combine(varPasta, "tarefas.json")
        If File.Exists(vArqTarefas) Then vTarefas = JObject.Parse(File.ReadAllText(vArqTarefas)) Else vTarefas = New JObject From {{"Cartoes", New JArray}, {"Atividades", New JArray}}
        Serve(varPorta, "Servico de tarefas", AddressOf AtendeTarefas)
    End Sub

    Private Sub AtendeTarefas(vCtx As HttpListenerContext)
        Dim vPedido = Corpo(vCtx)
        If CStr(vPedido("UserKey")) & "" = "" Then
            Responde(vCtx, 401, "{""responseCode"":""401"",""mensagem"":""UserKey ausente""}")
            Return
        End If
        Dim vRota = vCtx.Request.Url.AbsolutePath.ToLower
        Dim vCartao = Objeto(vPedido("Cartao"))
        Dim vAtividade = Objeto(vPedido("Atividade"))
        SyncLock vTarefas
            If vRota.Contains("pesquis") Then
                Dim vLista As New JArray
                For Each c As JObject In vTarefas("Cartoes")
                    If Confere(c, vCartao, "Id") And Confere(c, vCartao, "Id_Referencia") And Confere(c, vCartao, "Fase", True) And Confere(c, vCartao, "Titulo", True) Then vLista.Add(c)
                Next
                Responde(vCtx, 200, New JObject From {{"responseCode", "200"}, {"fields", New JObject From {{"Cartoes", vLista}}}}.ToString)
                Return
            End If
            Dim vId As String
            If vCartao IsNot Nothing Then
                vId = Guarda(vTarefas("Cartoes"), vCartao)
            ElseIf vAtividade IsNot Nothing Then
                vId = Guarda(vTarefas("Atividades"), vAtividade)
            Else
                Responde(vCtx, 400, "{""responseCode"":""400"",""mensagem"":""sem Cartao ou Atividade""}")
                Return
            End If
            File.WriteAllText(vArqTarefas, vTarefas.ToString)
            Console.WriteLine(Now.ToString("HH:mm:ss") & " " & vRota & " -> Id " & vId)
            Responde(vCtx, 200, New JObject From {{"responseCode", "200"}, {"fields", New JObject From {{"Id", vId}}}}.ToString)
        End SyncLock
    End Sub

    ' Id/Id_Referencia filter when given and not empty; Fase/Titulo whenever not null.
    Private Function Confere(vGuardado As JObject, vFiltro As JObject, varCampo As String, Optional varVazioFiltra As Boolean = False) As Boolean
        If vFiltro Is Nothing Then Return True
        Dim t = vFiltro(varCampo)
        If t Is Nothing OrElse t.Type = JTokenType.Null Then Return True
        If CStr(t) = "" And Not varVazioFiltra Then Return True
        Return CStr(vGuardado(varCampo)) & "" = CStr(t)
    End Function

    ' A record with a known Id or ExternaId is updated with its non-null fields; otherwise it is added.
    Private Function Guarda(vLista As JArray, vNovo As JObject) As String
        Dim vAchado As JObject = Nothing
        Dim vId = CStr(vNovo("Id")) & ""
        Dim vExt = CStr(vNovo("ExternaId")) & ""
        For Each c As JObject In vLista
            If (vId <> "" And vId <> "Add" And CStr(c("Id")) = vId) Or (vExt <> "" And CStr(c("ExternaId")) & "" = vExt) Then vAchado = c : Exit For
        Next
        If vAchado Is Nothing Then
            vAchado = New JObject
            vAchado("Id") = CStr(vLista.Count + 1)
            vLista.Add(vAchado)
        End If
        For Each p In vNovo.Properties
            If p.Name <> "Id" And p.Value.Type <> JTokenType.Null Then vAchado(p.Name) = p.Value
        Next
        Return CStr(vAchado("Id"))
    End Function

    '---------------------------------------------------------------- info
    Sub Info(varPorta As String, varIP As String)
        Serve(varPorta, "Servico PNInfo (servidor " & varIP & ")",
              Sub(vCtx)
                  Dim vPedido = Corpo(vCtx)
                  If Not vCtx.Request.Url.AbsolutePath.ToLower.EndsWith("/mysqlip") Then
                      Responde(vCtx, 404, "{""responseCode"":""404""}")
                  ElseIf CStr(vPedido("usuariokey")) & "" = "" Then
                      Responde(vCtx, 200, "{""responseCode"":""401"",""mensagem"":""usuariokey ausente""}")
                  Else
                      Responde(vCtx, 200, New JObject From {{"responseCode", "200"}, {"fields", New JObject From {{"ServidorIP", varIP}}}}.ToString)
                  End If
              End Sub)
    End Sub

    '---------------------------------------------------------------- downs
    Sub Downs(varPorta As String, varPasta As String)
        Console.WriteLine("Arquivos de " & Path.GetFullPath(varPasta))
        Serve(varPorta, "Servidor de downloads",
              Sub(vCtx)
                  Dim vArq = Path.Combine(varPasta, Path.GetFileName(Uri.UnescapeDataString(vCtx.Request.Url.AbsolutePath)))
                  If Not File.Exists(vArq) Then
                      Responde(vCtx, 404, "{""responseCode"":""404""}")
                      Return
                  End If
                  Dim b = File.ReadAllBytes(vArq)
                  vCtx.Response.ContentType = "application/octet-stream"
                  vCtx.Response.ContentLength64 = b.Length
                  vCtx.Response.OutputStream.Write(b, 0, b.Length)
                  vCtx.Response.Close()
                  Console.WriteLine(Now.ToString("HH:mm:ss") & " " & vCtx.Request.Url.AbsolutePath & " (" & b.Length & " bytes)")
              End Sub)
    End Sub

    '---------------------------------------------------------------- PNSync2
    ' Plain stand-in of the maker's update program PNSync2.exe: this program copied under that name
    ' (the download server serves it). It notes that it ran, beside itself, and ends.
    Sub PNSync2()
        Dim vDir = AppDomain.CurrentDomain.BaseDirectory
        File.AppendAllText(Path.Combine(vDir, "PNSync2.log"), Now.ToString("yyyy-MM-dd HH:mm:ss") & " PNSync2 (stand-in): nada a atualizar" & Environment.NewLine)
        Console.WriteLine("PNSync2 (stand-in): nada a atualizar")
    End Sub
End Module
