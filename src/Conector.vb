''' <summary>
''' Conector: sends an NF-e/NFC-e to the DF-e gateway and keeps its answer (Retorno_*), asks the gateway
''' for a stored document by key, and hands an RT2 (IBS/CBS) INI to ConectorRT2. The authorised XML is
''' saved under Path_Conector\Conector\Arquivos\<CNPJ>\<yyyy-MM>\XML\<NFe|NFCe>\. Retorno_WS_Codigo is
''' "00" when the gateway answered a send, "01" when it returned a requested document.
''' The gateway's address: setting DFe-Gateway (configpn), e.g. http://127.0.0.1:8781; when empty the
''' hosts named in the code are used.
''' </summary>
Public Class Conector
    Public Property varDestinoWS As String = ""
    Public Property ChaveMigrateComunicacao As String = ""
    Public Property Doc_CPFCNPJINI As String = ""
    Public Property Doc_ArquivoINI As String = ""
    Public Property Retorno_WS_Codigo As String = ""
    Public Property Retorno_Situacao_Codigo As String = ""
    Public Property Retorno_Situacao_Mensagem As String = ""
    Public Property Retorno_DocumentoXML As XDocument
    Public Property Path_Conector As String = App_Path()
    Public Property Path_DocumentoXML As String = ""
    Public Property Path_DocumentoPDF As String = ""

    ''' <summary>Picks the gateway server (ACBr1..ACBr4) when none is set.</summary>
    Public Sub Set_Destino2WSDL()
        varDestinoWS = "ACBr1"
    End Sub

    ''' <summary>The gateway URL of the service for varDestinoWS, moved to the DFe-Gateway setting when it is set.</summary>
    Public Function URL_Gateway(varURL As String) As String
        Dim vGateway As String = ""
        Try
            vGateway = mBDSimplicia.Config_VeltaTia2("DFe-Gateway", "", False, False)
        Catch ex As Exception
        End Try
        If vGateway = "" OrElse varURL = "" Then Return varURL
        Return vGateway.TrimEnd("/"c) & New Uri(varURL).PathAndQuery
    End Function

    Private Function URL_Servico(varServico As String) As String
        If varDestinoWS = "" Then Set_Destino2WSDL()
        Dim vHost As String = ""
        If varDestinoWS = "ACBr1" Then vHost = "ws1"
        If varDestinoWS = "ACBr2" Then vHost = "ws2"
        If varDestinoWS = "ACBr3" Then vHost = "ws3"
        If varDestinoWS = "ACBr4" Then vHost = "ws4"
        If vHost = "" Then Return ""
        Return URL_Gateway("https://" & vHost & ".dfe-gateway.example:81/DFe/" & varServico)
    End Function

    Public Sub Envia_DFe(varLabel As Label)
        Envia_DFe("", varLabel)
    End Sub

    ''' <summary>Sends the XML at Path_DocumentoXML ("Migrate" = contingency emission).</summary>
    Public Sub Envia_DFe(varTipoEmissao As String, varLabel As Label)
        If Not IsNothing(varLabel) Then varLabel.Text = "Transmitindo DF-e..." : Application.DoEvents()
        Dim vWS As New cConsomeWSAPI
        vWS.URLWSDL = URL_Servico("Enviar")
        vWS.AddJSon("UserKey", ChaveMigrateComunicacao)
        vWS.AddJSon("ArquivoXML", cFile.ReadAll(Path_DocumentoXML, Nothing))
        vWS.AddJSon("TipoEmissao", varTipoEmissao)
        vWS.ConteudoBody = vWS.GetJSonStr
        If Le_Retorno(vWS.SendRequestPOST("application/json", 15000)) Then Retorno_WS_Codigo = "00"
    End Sub

    Public Sub Envia_DFeRT2(varLabel As Label)
        Retorno_WS_Codigo = ""
        If Not ConectorRT2.EnviaDFe(Me) Then Retorno_Situacao_Mensagem = "Falha de comunicação com o servidor DF-e."
    End Sub

    ''' <summary>Asks the gateway for the authorised document of the key; Retorno_WS_Codigo "01" when it came.</summary>
    Public Sub Solicita_DFe(varChave As String)
        Dim vWS As New cConsomeWSAPI
        vWS.URLWSDL = URL_Servico("Solicitar")
        vWS.AddJSon("UserKey", ChaveMigrateComunicacao)
        vWS.AddJSon("Chave", varChave)
        vWS.ConteudoBody = vWS.GetJSonStr
        If Le_Retorno(vWS.SendRequestPOST("application/json", 15000)) AndAlso Retorno_Situacao_Codigo = "100" Then Retorno_WS_Codigo = "01"
    End Sub

    ''' <summary>Asks each gateway server in turn for the document of the key and saves it at varArquivo.</summary>
    Public Function Solicita_DFe_AllServers(varChave As String, varArquivo As String) As Boolean
        For Each vDestino As String In {"ACBr1", "ACBr2", "ACBr3", "ACBr4"}
            varDestinoWS = vDestino
            Solicita_DFe(varChave)
            If Retorno_WS_Codigo = "01" Then
                cFile.MKDirSub(varArquivo, False)
                cFile.SaveText(varArquivo, Retorno_DocumentoXML.ToString, False)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Reads the gateway's answer ({"status":200,"fields":{...}}) into Retorno_* and saves the returned XML.
    ''' False, with the connector's answer cleared, when the gateway could not be reached or refused.
    ''' </summary>
    Private Function Le_Retorno(varRetorno As String) As Boolean
        Retorno_WS_Codigo = ""
        Retorno_Situacao_Codigo = ""
        Retorno_DocumentoXML = Nothing
        If IsNothing(varRetorno) OrElse cJSon.GetJSonValueStr(varRetorno, "status") <> "200" Then
            Retorno_Situacao_Mensagem = "Falha de comunicação com o servidor DF-e. " & cJSon.GetJSonValueStr(varRetorno, "mensagem")
            Return False
        End If
        Dim vCampos As String = cJSon.GetJSonValue(varRetorno, "fields")
        Retorno_Situacao_Codigo = cJSon.GetJSonValueStr(vCampos, "Retorno_Situacao_Codigo")
        Retorno_Situacao_Mensagem = cJSon.GetJSonValueStr(vCampos, "Retorno_Situacao_Mensagem")
        Dim vXML As String = cJSon.GetJSonValueStr(vCampos, "Retorno_DocumentoXML")
        If vXML <> "" Then
            Retorno_DocumentoXML = XDocument.Parse(vXML)
            Dim vMod As String = cHTML.Get_InnerText(vXML, "<mod>")
            Dim vCNPJ As String = cHTML.Get_InnerText(vXML, "<CNPJ>")
            vMod = If(vMod = "65", "NFCe", "NFe")
            Dim vPath As String = Path_Conector & "\Conector\Arquivos\" & vCNPJ & "\" & Format(Date.Now, "yyyy-MM") & "\XML\" & vMod & "\" & vMod & "-" &
                cFormat.Digito6(cHTML.Get_InnerText(vXML, "<nNF>")) & "-" & cFormat.Digito3(cHTML.Get_InnerText(vXML, "<serie>")) & ".xml"
            cFile.MKDirSub(vPath, False)
            cFile.SaveText(vPath, vXML, False)
            Path_DocumentoXML = vPath
        End If
        Return True
    End Function
End Class
