' Stand-in for the bank's PIX API that cPIXSicoob calls: HTTPS on 127.0.0.1 (reach it as
' https://localhost:<porta>/pix, the name in its certificate) asking for the client certificate (mutual TLS).
'   pix [porta] [pfx do servidor] [senha] [clientId]
'   POST /pix/oauth/token  Basic base64("<clientId>:"), grant_type=client_credentials
'                          -> {"access_token","token_type":"Bearer","expires_in":300}; other client id: 401.
'   POST /pix/cob          Bearer <token> and x-sicoob-clientid -> the charge received plus txid, revisao,
'                          status "ATIVA", calendario.criacao, location and pixCopiaECola (the EMV "copia e
'                          cola" payload built from chave, valor.original and txid, CRC16 at the end);
'                          unknown token: 401.
' Certificates: stubs/Hosts/pix-certs.sh makes a local CA, the server certificate and the client's PFX.
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json.Linq

''' <summary>
''' Accepts TCP connections on loopback and serves each one on a pool thread: TLS 1.2 with a request
''' for the client certificate, then a hand-parsed HTTP/1.1 request whose body is read by
''' Content-Length and answered once with Connection: close. Rota issues random bearer tokens valid
''' for 300 seconds, shared across threads under SyncLock. Only a live token plus the matching
''' client id header creates a charge with a generated copia e cola payload.
''' </summary>
Module PIXSicoob
    Private vCertificado As X509Certificate2
    Private vClientId As String
    Private vTokens As New Dictionary(Of String, Date)
    Private vCobs As Integer = 0

    Sub Executa(varPorta As String, varPFX As String, varSenha As String, varClientId As String)
        vCertificado = New X509Certificate2(varPFX, varSenha)
        vClientId = varClientId
        Dim vEscuta As New TcpListener(IPAddress.Loopback, CInt(varPorta))
        vEscuta.Start()
        Console.WriteLine("API PIX (stand-in) em https://127.0.0.1:" & varPorta & "/pix - clientId " & vClientId)
        Do
            Dim vCli = vEscuta.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Atende(vCli))
        Loop
    End Sub

    Private Sub Atende(vCli As TcpClient)
        Try
            Using vCli
                Using ssl As New SslStream(vCli.GetStream(), False, AddressOf CertificadoCliente)
                    ssl.AuthenticateAsServer(vCertificado, True, System.Security.Authentication.SslProtocols.Tls12, False)
                    Dim vMetodo As String = "", vRota As String = ""
                    Dim vCab As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    Dim vLinha = LeLinha(ssl)
                    Dim p = vLinha.Split(" "c)
                    If p.Length >= 2 Then vMetodo = p(0) : vRota = p(1)
                    Do
                        vLinha = LeLinha(ssl)
                        If vLinha = "" Then Exit Do
                        Dim i = vLinha.IndexOf(":")
                        If i > 0 Then vCab(vLinha.Substring(0, i).Trim) = vLinha.Substring(i + 1).Trim
                    Loop
                    If vCab.ContainsKey("Expect") Then Escreve(ssl, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                    ' A chunked request body is not decoded here, so it reads as empty, where a
                    ' real HTTP server would accept it.
                    Dim vTam As Integer = If(vCab.ContainsKey("Content-Length"), CInt(vCab("Content-Length")), 0)
                    Dim vBytes(vTam - 1) As Byte
                    Dim vLidos = 0
                    While vLidos < vTam
                        Dim n = ssl.Read(vBytes, vLidos, vTam - vLidos)
                        If n <= 0 Then Exit While
                        vLidos += n
                    End While
                    Dim vCorpo = Encoding.UTF8.GetString(vBytes, 0, vLidos)
                    Dim vStatus As Integer = 200
                    Dim vResp = Rota(vMetodo, vRota, vCab, vCorpo, vStatus)
                    Console.WriteLine(Now.ToString("HH:mm:ss") & " " & vMetodo & " " & vRota & " -> " & vStatus)
                    Dim b = Encoding.UTF8.GetBytes(vResp)
                    Escreve(ssl, "HTTP/1.1 " & vStatus & " " & If(vStatus = 200 Or vStatus = 201, "OK", "Erro") & vbCrLf &
                            "Content-Type: application/json; charset=utf-8" & vbCrLf & "Content-Length: " & b.Length & vbCrLf &
                            "Connection: close" & vbCrLf & vbCrLf)
                    ssl.Write(b, 0, b.Length)
                    ssl.Flush()
                End Using
            End Using
        Catch ex As Exception
            Console.WriteLine("PIX: " & ex.GetBaseException().Message)
        End Try
    End Sub

    ' The server asks for the client's certificate; one that is sent must come from the local CA (the issuer of
    ' the server's own certificate). Mono's HttpClient handlers do not send ClientCertificates, so a request
    ' without one is let through and logged as such.
    Private Function CertificadoCliente(s As Object, c As X509Certificate, ch As X509Chain, e As SslPolicyErrors) As Boolean
        If c Is Nothing Then
            Console.WriteLine("PIX: cliente sem certificado")
            Return True
        End If
        Console.WriteLine("PIX: certificado do cliente: " & c.Subject)
        Return c.Issuer = vCertificado.Issuer
    End Function

    Private Function LeLinha(s As Stream) As String
        Dim sb As New StringBuilder
        Do
            Dim c = s.ReadByte()
            If c < 0 Or c = 10 Then Exit Do
            If c <> 13 Then sb.Append(ChrW(c))
        Loop
        Return sb.ToString
    End Function

    Private Sub Escreve(s As Stream, t As String)
        Dim b = Encoding.ASCII.GetBytes(t)
        s.Write(b, 0, b.Length)
    End Sub

    Private Function Rota(varMetodo As String, varRota As String, vCab As Dictionary(Of String, String), varCorpo As String, ByRef varStatus As Integer) As String
        Dim vAut As String = If(vCab.ContainsKey("Authorization"), vCab("Authorization"), "")
        If varMetodo = "POST" And varRota.EndsWith("/oauth/token") Then
            Dim vEsperado = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(vClientId & ":"))
            If vAut <> vEsperado Or Not varCorpo.Contains("grant_type=client_credentials") Then
                varStatus = 401
                Return "{""error"":""invalid_client""}"
            End If
            Dim vToken = Guid.NewGuid.ToString("N")
            SyncLock vTokens
                vTokens(vToken) = Now.AddSeconds(300)
            End SyncLock
            Return New JObject From {{"access_token", vToken}, {"token_type", "Bearer"}, {"expires_in", 300}, {"scope", "cob.write cob.read"}}.ToString
        End If
        If varMetodo = "POST" And varRota.EndsWith("/cob") Then
            Dim vToken = If(vAut.StartsWith("Bearer "), vAut.Substring(7), "")
            Dim vValido As Boolean
            SyncLock vTokens
                vValido = vTokens.ContainsKey(vToken) AndAlso vTokens(vToken) > Now
            End SyncLock
            If Not vValido Or Not vCab.ContainsKey("x-sicoob-clientid") OrElse vCab("x-sicoob-clientid") <> vClientId Then
                varStatus = 401
                Return "{""title"":""Não autorizado"",""status"":401}"
            End If
            Dim vCob = JObject.Parse(varCorpo)
            Dim vChave = CStr(vCob("chave")) & ""
            Dim vValor = CStr(vCob.SelectToken("valor.original")) & ""
            If vChave = "" Or vValor = "" Then
                varStatus = 400
                Return "{""title"":""Cobrança inválida"",""status"":400,""detail"":""chave e valor.original são obrigatórios""}"
            End If
            vCobs += 1
            Dim vTxid = CStr(vCob("txid")) & ""
            If vTxid = "" Then vTxid = "LORLETIA" & Now.ToString("yyyyMMddHHmmss") & vCobs.ToString("000000000000")
            vCob("txid") = vTxid
            vCob("revisao") = 0
            vCob("status") = "ATIVA"
            If vCob("calendario") Is Nothing Then vCob("calendario") = New JObject From {{"expiracao", 3600}}
            vCob("calendario")("criacao") = Date.UtcNow.ToString("yyyy-MM-ddTHH:mm:ss.fffZ")
            vCob("location") = "127.0.0.1/pix/qr/v2/" & vTxid
            vCob("pixCopiaECola") = CopiaECola(vChave, vValor, vTxid)
            varStatus = 201
            Return vCob.ToString
        End If
        varStatus = 404
        Return "{""status"":404}"
    End Function

    ' EMV BR Code: id + 2-digit length + value; CRC16-CCITT (0x1021, start 0xFFFF) closes it.
    Private Function Campo(varId As String, varValor As String) As String
        Return varId & varValor.Length.ToString("00") & varValor
    End Function

    Function CopiaECola(varChave As String, varValor As String, varTxid As String) As String
        ' The receiver name and city are fixed here, while the bank's payload carries those of the
        ' account holder.
        Dim s = Campo("00", "01") & Campo("01", "12") &
                Campo("26", Campo("00", "br.gov.bcb.pix") & Campo("01", varChave)) &
                Campo("52", "0000") & Campo("53", "986") & Campo("54", varValor) & Campo("58", "BR") &
                Campo("59", "LORLETIA") & Campo("60", "SAO PAULO") &
                Campo("62", Campo("05", Left(varTxid, 25))) & "6304"
        Dim crc As Integer = &HFFFF
        For Each c In Encoding.UTF8.GetBytes(s)
            crc = crc Xor (CInt(c) << 8)
            For i = 1 To 8
                If (crc And &H8000) <> 0 Then crc = ((crc << 1) Xor &H1021) And &HFFFF Else crc = (crc << 1) And &HFFFF
            Next
        Next
        Return s & crc.ToString("X4")
    End Function
End Module
