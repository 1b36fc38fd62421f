Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>Calls a web service: a JSON body built with AddJSon, sent by HTTP POST to URLWSDL.</summary>
Public Class cConsomeWSAPI

    Public URLWSDL As String = ""
    Public ConteudoBody As String = ""
    Private vJSon As New cJSon

    Public Sub AddJSon(ByVal varChave As String, ByVal varValor As Object)
        vJSon.AddJSon(varChave, varValor)
    End Sub

    Public Function GetJSonStr() As String
        Return vJSon.GetJSonStr()
    End Function

    ''' <summary>
    ''' Posts ConteudoBody to URLWSDL and returns the answer's body (also for an HTTP error status that
    ''' has one); Nothing when the service cannot be reached in varTimeOut milliseconds.
    ''' </summary>
    Public Function SendRequestPOST(ByVal varContentType As String, ByVal varTimeOut As Integer) As String
        Try
            Dim vPedido As HttpWebRequest = CType(WebRequest.Create(URLWSDL), HttpWebRequest)
            vPedido.Method = "POST"
            vPedido.ContentType = varContentType
            vPedido.Timeout = varTimeOut
            vPedido.ReadWriteTimeout = varTimeOut
            Dim vBytes As Byte() = Encoding.UTF8.GetBytes(If(ConteudoBody, ""))
            vPedido.ContentLength = vBytes.Length
            Using vEnvio As Stream = vPedido.GetRequestStream()
                vEnvio.Write(vBytes, 0, vBytes.Length)
            End Using
            Using vResposta As HttpWebResponse = CType(vPedido.GetResponse(), HttpWebResponse)
                Using vLeitor As New StreamReader(vResposta.GetResponseStream(), Encoding.UTF8)
                    Return vLeitor.ReadToEnd()
                End Using
            End Using
        Catch ex As WebException When ex.Response IsNot Nothing
            Using vLeitor As New StreamReader(ex.Response.GetResponseStream(), Encoding.UTF8)
                Return vLeitor.ReadToEnd()
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
