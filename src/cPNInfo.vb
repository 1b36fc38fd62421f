''' <summary>
''' Asks a web service for a MySQL server IP by posting the user key as JSON; only a reply whose
''' responseCode is 200 yields ServidorIP, otherwise an empty string is returned.
''' </summary>
Public Class cPNInfo
    Private Shared varUserKey As String = "YOUR_USER_KEY"
    Public Shared Function Verifica_MySqlServerIP(Optional ByRef vlblStatus As Label = Nothing)
        Dim objWS As New cConsomeWSAPI
        Dim varResponseBody As String
        Dim objResponseBody As cJSon
        Dim varFields As String
        objWS.URLWSDL = Config_VeltaTia2("PNInfo.URL", "http://info.servidor.example/PNInfo/MySqlIP")
        objWS.AddJSon("usuariokey", varUserKey)
        objWS.ConteudoBody = objWS.GetJSonStr
        varResponseBody = objWS.SendRequestPOST("application/json", 10000)
        If Not IsNothing(varResponseBody) Then
            objResponseBody = New cJSon(varResponseBody)
            If objResponseBody.GetJSonValue("responseCode") = "200" Then
                ' fields holds JSON text, so the shared GetJSonValue parses it again.
                varFields = objResponseBody.GetJSonValue("fields")
                Return cJSon.GetJSonValue(varFields, "ServidorIP")
            End If
        End If
        Return ""
    End Function
End Class
