' Stand-in of the TEF payment terminal (the card terminal's TEF application, a device not on this
' machine). It answers the calls the program makes: Liga_TEFApp finds the "application" (always here),
' EnviaFluxo runs the asked command at once (a card charge is approved with a new NSU from the
' acquirer/brand set in the settings TEF.Autorizador / TEF.Bandeira; the administrative menu returns
' its receipt), Gera_ComprovantePDF writes the receipt as a PDF, Get_CNPJAutorizador and Get_Bandeira
' give the NFC-e codes of an acquirer and of a card brand.
Public Class cTEF
    Public Enum TEFComando
        Administrativo
        Credito
        Debito
    End Enum

    Public Class TEFFluxo
        Public Comando As TEFComando = TEFComando.Administrativo
        Public Valor As Double = 0
    End Class

    Public Class TEFRetorno
        Public Comprovante As String = ""
        Public NSU As String = ""
        Public Autorizador As String = ""
        Public Bandeira As String = ""
        Public Mensagem As String = ""
    End Class

    Public Fluxo As New TEFFluxo
    Public Retorno As New TEFRetorno
    Public ComprovantePDF As String = ""

    Public Function Liga_TEFApp(varTentativas As Integer) As Boolean
        Return True
    End Function

    Public Sub EnviaFluxo(varLabel As Label)
        Retorno = New TEFRetorno
        If Not IsNothing(varLabel) Then varLabel.Text = "TEF: processando..."
        Dim vLinhas As New List(Of String) From {"TEF - " & vgEmpresaDados.Nome, Format(Date.Now, "dd/MM/yyyy HH:mm:ss")}
        If Fluxo.Comando = TEFComando.Administrativo Then
            vLinhas.Add("MENU ADMINISTRATIVO")
            vLinhas.Add("Terminal " & vgNTerminal & " - OK")
        Else
            If Fluxo.Valor <= 0 Then
                Retorno.Mensagem = "Valor inválido"
                If Not IsNothing(varLabel) Then varLabel.Text = "TEF: " & Retorno.Mensagem
                Exit Sub
            End If
            Retorno.Autorizador = Config_VeltaTia2("TEF.Autorizador", "CIELO", True, False)
            Retorno.Bandeira = Config_VeltaTia2("TEF.Bandeira", "VISA", True, False)
            Retorno.NSU = Format(Date.Now, "yyMMddHHmmss")
            vLinhas.Add(If(Fluxo.Comando = TEFComando.Credito, "CREDITO", "DEBITO") & " " & Retorno.Bandeira)
            vLinhas.Add("VALOR: " & Moeda(Fluxo.Valor))
            vLinhas.Add("NSU: " & Retorno.NSU & "  " & Retorno.Autorizador)
            Retorno.Mensagem = "APROVADO"
        End If
        Retorno.Comprovante = String.Join(vbCrLf, vLinhas)
        If Not IsNothing(varLabel) Then varLabel.Text = "TEF: " & If(Retorno.Mensagem = "", "OK", Retorno.Mensagem)
    End Sub

    ''' <summary>The receipt as a roll PDF (App_Path\PDF); varPath Nothing = a new file name.</summary>
    Public Sub Gera_ComprovantePDF(varPath As Object)
        Dim vPasta As String = IO.Path.Combine(App_Path(), "PDF")
        IO.Directory.CreateDirectory(vPasta)
        Dim vHTML As String = IO.Path.Combine(vPasta, "TEF-" & Format(Date.Now, "yyyyMMddHHmmss") & "-48.html")
        IO.File.WriteAllText(vHTML, "<html><body>" & String.Join("", Retorno.Comprovante.Split({vbCrLf}, StringSplitOptions.None).Select(Function(l) "<p>" & Net.WebUtility.HtmlEncode(l) & "</p>")) & "</body></html>")
        Dim vPDF As New cPDF
        vPDF.Imprime_HTML(vHTML)
        ComprovantePDF = If(IsNothing(varPath), vPDF.HTMLMascara, varPath.ToString)
        If ComprovantePDF <> vPDF.HTMLMascara Then IO.File.Copy(vPDF.HTMLMascara, ComprovantePDF, True)
    End Sub

    Public Shared Function Get_CNPJAutorizador(varAutorizador As String) As String
        Select Case UCase(Trim(varAutorizador))
            Case "CIELO" : Return "01027058000191"
            Case "REDE" : Return "01425787000104"
            Case "STONE" : Return "16501555000157"
            Case "GETNET" : Return "10440482000154"
            Case Else : Return ""
        End Select
    End Function

    Public Shared Function Get_Bandeira(varBandeira As String) As String
        Select Case UCase(Trim(varBandeira))
            Case "VISA" : Return "01"
            Case "MASTERCARD" : Return "02"
            Case "AMEX", "AMERICAN EXPRESS" : Return "03"
            Case "SOROCRED" : Return "04"
            Case "DINERS" : Return "05"
            Case "ELO" : Return "06"
            Case "HIPERCARD" : Return "07"
            Case Else : Return "99"
        End Select
    End Function
End Class
