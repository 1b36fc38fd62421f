' Creates an immediate PIX charge through an HTTPS API that authenticates the client with a
' certificate. The constructor loads the certificate from a PFX file into the handler of a
' per-instance HttpClient. InitializeToken gets a client-credentials OAuth token and caches it
' with its expiry in shared fields. CriarCobrancaImediata needs that token: it serializes the
' payload to JSON, posts it and returns the parsed reply. Every HTTP call blocks on its task's
' Result.
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class cPIXSicoob
    Private Shared ReadOnly _ApiURL As String = Config_VeltaTia2("PIX.Sicoob.URL", "https://api.sicoob.com.br/pix")
    Private Shared ReadOnly _ClientId As String = Config_VeltaTia2("PIX.Sicoob.ClientId", "SEU_CLIENT_ID")
    Private Shared ReadOnly _PFXPath As String = Config_VeltaTia2("PIX.Sicoob.PFX", "CAMINHO_PARA_SEU_CERTIFICADO.pfx")
    Private Shared ReadOnly _CertPassword As String = Config_VeltaTia2("PIX.Sicoob.SenhaPFX", "SENHA_DO_CERTIFICADO")
    ''' <summary>
    ''' Shared, so a token fetched by one instance is reused by every other instance until
    ''' _TokenExpiration passes.
    ''' </summary>
    Private Shared _ApiToken As String = Nothing
    Private Shared _TokenExpiration As DateTime

    Private vClient As HttpClient
    ''' <summary>
    ''' Null properties are left out of the JSON rather than sent as null, and property names go out
    ''' in camelCase.
    ''' </summary>
    Private ReadOnly _DefaultOptions As New JsonSerializerSettings With {
    .ContractResolver = New Newtonsoft.Json.Serialization.CamelCasePropertyNamesContractResolver(),
    .NullValueHandling = NullValueHandling.Ignore
    }

    Public Sub New()
        InitializeHttpClient()
    End Sub

    Private Sub InitializeHttpClient()
        ' A wrong path or password throws here, so the constructor fails and no instance is
        ' created.
        Dim Certificado As New X509Certificate2(_PFXPath, _CertPassword)
        Dim clientHandler As New HttpClientHandler()
        clientHandler.ClientCertificates.Add(Certificado)
        vClient = New HttpClient(clientHandler)
    End Sub

    Private Function IsTokenExpired() As Boolean
        ' Example: a token fetched at 10:00 UTC with expires_in 3600 counts as expired from 11:00
        ' UTC onward.
        Return String.IsNullOrEmpty(_ApiToken) OrElse DateTime.UtcNow >= _TokenExpiration
    End Function

    Public Function InitializeToken() As Boolean
        If Not IsTokenExpired() Then
            Return True
        End If
        Try
            Dim request As New HttpRequestMessage(HttpMethod.Post, $"{_ApiURL}/oauth/token")
            ' The Basic credential is the client id followed by a colon, with nothing after the
            ' colon.
            request.Headers.Authorization = New AuthenticationHeaderValue("Basic", Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes($"{_ClientId}:")))
            request.Content = New StringContent("grant_type=client_credentials", System.Text.Encoding.UTF8, "application/x-www-form-urlencoded")
            Dim response = vClient.SendAsync(request).Result

            If response.IsSuccessStatusCode Then
                Dim responseJson = JObject.Parse(response.Content.ReadAsStringAsync().Result)
                _ApiToken = responseJson("access_token").ToString()
                Dim expiresIn As Integer = Integer.Parse(responseJson("expires_in").ToString())
                _TokenExpiration = DateTime.UtcNow.AddSeconds(expiresIn)
                Return True
            End If
        Catch ex As Exception
            ' A missing JSON field or a parse error also ends here, and the cached token is left
            ' unchanged.
            Return False
        End Try
        Return False
    End Function

    Public Function CriarCobrancaImediata(cobrancaData As Object) As JObject
        If Not InitializeToken() Then
            Throw New InvalidOperationException("Falha na autenticação.")
        End If

        Try
            Dim content = New StringContent(JsonConvert.SerializeObject(cobrancaData, _DefaultOptions), System.Text.Encoding.UTF8, "application/json")
            vClient.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", _ApiToken)
            ' Remove runs before Add because the shared default headers would otherwise collect
            ' one more value on each call.
            vClient.DefaultRequestHeaders.Remove("x-sicoob-clientid")
            vClient.DefaultRequestHeaders.Add("x-sicoob-clientid", _ClientId)
            Dim response = vClient.PostAsync($"{_ApiURL}/cob", content).Result
            If response.IsSuccessStatusCode Then
                Return JObject.Parse(response.Content.ReadAsStringAsync().Result)
            Else
                Throw New Exception(response.Content.ReadAsStringAsync().Result)
            End If
        Catch ex As Exception
            ' The API error body from above is wrapped again here, so callers get only a plain
            ' Exception with this prefix.
            Throw New Exception("Erro ao criar cobrança imediata: " & ex.Message)
        End Try
    End Function
End Class
