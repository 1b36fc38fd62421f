Imports Newtonsoft.Json

Public Class ConectorRT2
    ''' <summary>
    ''' Posts the document's INI content as JSON to the endpoint picked by varDestinoWS, fills
    ''' vConector's Retorno_ fields from the reply and saves any returned XML; returns True only
    ''' when the reply status is "200".
    ''' </summary>
    Public Shared Function EnviaDFe(ByRef vConector As Lorletia.Conector) As Boolean
        Dim HTTP_Timeout As Integer = 15000
        Dim vWS As New Lorletia.cConsomeWSAPI
        Dim vURL_WSDL As String = ""

        ' An empty destination is first set by Set_Destino2WSDL; any value other than ACBr1 to
        ' ACBr4 leaves vURL_WSDL empty.
        If vConector.varDestinoWS = "" Then
            vConector.Set_Destino2WSDL()
        End If

        If vConector.varDestinoWS = "ACBr1" Then vURL_WSDL = "https://ws1.dfe-gateway.example:81/DFe/Enviar"
        If vConector.varDestinoWS = "ACBr2" Then vURL_WSDL = "https://ws2.dfe-gateway.example:81/DFe/Enviar"
        If vConector.varDestinoWS = "ACBr3" Then vURL_WSDL = "https://ws3.dfe-gateway.example:81/DFe/Enviar"
        If vConector.varDestinoWS = "ACBr4" Then vURL_WSDL = "https://ws4.dfe-gateway.example:81/DFe/Enviar"

        vWS.URLWSDL = vConector.URL_Gateway(vURL_WSDL)

        vWS.AddJSon("UserKey", "YOUR_USER_KEY")
        vWS.AddJSon("CPFCNPJ", vConector.Doc_CPFCNPJINI)
        vWS.AddJSon("ArquivoINI", vConector.Doc_ArquivoINI)

        vWS.ConteudoBody = vWS.GetJSonStr

        Dim retorno As String = vWS.SendRequestPOST("application/json", HTTP_Timeout)

        ' A Nothing reply or any status other than "200" returns False and leaves vConector
        ' unchanged.
        If Not IsNothing(retorno) Then
            If Lorletia.cJSon.GetJSonValueStr(retorno, "status") = "200" Then

                Dim res01 As String = Lorletia.cJSon.GetJSonValue(retorno, "fields")

                ' "00" records only that the gateway answered with status 200, whatever situation
                ' code comes back in fields.
                vConector.Retorno_WS_Codigo = "00"
                vConector.Retorno_Situacao_Codigo = Lorletia.cJSon.GetJSonValueStr(res01, "Retorno_Situacao_Codigo")
                vConector.Retorno_Situacao_Mensagem = Lorletia.cJSon.GetJSonValueStr(res01, "Retorno_Situacao_Mensagem")

                Dim vRETORNO_DocumentoXML As String = Lorletia.cJSon.GetJSonValueStr(res01, "Retorno_DocumentoXML")

                If vRETORNO_DocumentoXML <> "" Then
                    Dim x As New Lorletia.cXML
                    x.vDocXML = Lorletia.cXML.LeXMLfromBase64(Lorletia.cFormat.EncodeBase64(vRETORNO_DocumentoXML))
                    vConector.Retorno_DocumentoXML = Lorletia.cXML.XmlDocument2XDocument(x.vDocXML)

                    Dim vMOD As String = Lorletia.cHTML.Get_InnerText(vConector.Retorno_DocumentoXML.ToString, "<mod>")
                    Dim vNNF As String = Lorletia.cFormat.Digito6(Lorletia.cHTML.Get_InnerText(vConector.Retorno_DocumentoXML.ToString, "<nNF>"))
                    Dim vSerie As String = Lorletia.cFormat.Digito3(Lorletia.cHTML.Get_InnerText(vConector.Retorno_DocumentoXML.ToString, "<serie>"))

                    ' Any other model value is kept as it is and becomes the folder and file
                    ' prefix.
                    If vMOD = "55" Then vMOD = "NFe"
                    If vMOD = "65" Then vMOD = "NFCe"

                    ' Files are grouped by the digits of the CPF/CNPJ and the current yyyy-MM,
                    ' giving for example ...\XML\NFe\NFe-<nNF>-<serie>.xml.
                    Dim vPastaXML As String = vConector.Path_Conector & "\Conector\Arquivos\" & Lorletia.cFormat.Somente_Numero(vConector.Doc_CPFCNPJINI, "") & "\" & Format(Date.Now, "yyyy-MM") & "\XML\"
                    Dim vPath As String = vPastaXML & vMOD & "\" & vMOD & "-" & vNNF & "-" & vSerie & ".xml"

                    ' The file is written only if its full path resolves inside vPastaXML, so
                    ' values read from the returned XML cannot place it elsewhere; otherwise
                    ' Path_DocumentoXML stays unset but True is still returned.
                    If CaminhoDentroDe(vPastaXML, vPath) Then
                        Lorletia.cFile.MKDirSub(vPath, False)
                        Lorletia.cFile.SaveText(vPath, vRETORNO_DocumentoXML, False)
                        vConector.Path_DocumentoXML = vPath
                    End If
                End If
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Private Shared Function CaminhoDentroDe(ByVal vPasta As String, ByVal vCaminho As String) As Boolean
        Try
            Dim vBase As String = System.IO.Path.GetFullPath(vPasta)
            ' The trailing separator keeps a sibling folder whose name merely begins with the same
            ' text from counting as inside.
            If Not vBase.EndsWith("\") Then vBase &= "\"
            Return System.IO.Path.GetFullPath(vCaminho).StartsWith(vBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' A path that GetFullPath cannot resolve counts as outside.
            Return False
        End Try
    End Function
End Class
