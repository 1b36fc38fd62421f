Imports System.Text
Imports System.Xml

''' <summary>XML helpers for fiscal documents (NF-e/NFC-e).</summary>
Public Class cXML

    Public vDocXML As XmlDocument

    ''' <summary>The varOcorrencia-th element (1 = first) named varNome at or under the node; Nothing when there is none.</summary>
    Public Shared Function XML_SelectNode(ByVal varNode As XmlNode, ByVal varNome As String, ByVal varOcorrencia As Integer) As XmlNode
        If varNode Is Nothing Then Return Nothing
        Dim vConta As Integer = 0
        Return Procura(varNode, varNome, Math.Max(1, varOcorrencia), vConta)
    End Function

    Private Shared Function Procura(ByVal varNode As XmlNode, ByVal varNome As String, ByVal varOcorrencia As Integer, ByRef vConta As Integer) As XmlNode
        If varNode.NodeType = XmlNodeType.Element AndAlso varNode.LocalName = varNome Then
            vConta += 1
            If vConta = varOcorrencia Then Return varNode
        End If
        For Each vFilho As XmlNode In varNode.ChildNodes
            Dim vAchou As XmlNode = Procura(vFilho, varNome, varOcorrencia, vConta)
            If vAchou IsNot Nothing Then Return vAchou
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' True when the document is a fiscal document (NF-e, NFC-e, CT-e) with an access key; the key
    ''' (its 44 digits) comes back in varChave.
    ''' </summary>
    Public Shared Function Confere_DFe(ByVal varDoc As XmlDocument, ByRef varChave As String) As Boolean
        varChave = ""
        If varDoc Is Nothing OrElse varDoc.DocumentElement Is Nothing Then Return False
        For Each vNome As String In {"infNFe", "infCte"}
            Dim vInf As XmlNode = XML_SelectNode(varDoc.DocumentElement, vNome, 1)
            If vInf IsNot Nothing AndAlso vInf.Attributes("Id") IsNot Nothing Then
                varChave = cFormat.Somente_Numero(vInf.Attributes("Id").Value, "")
                Return varChave <> ""
            End If
        Next
        Dim vCh As XmlNode = XML_SelectNode(varDoc.DocumentElement, "chNFe", 1)
        If vCh IsNot Nothing Then varChave = cFormat.Somente_Numero(vCh.InnerText, "")
        Return varChave <> ""
    End Function

    ''' <summary>The XML document whose text is given in Base64 (UTF-8).</summary>
    Public Shared Function LeXMLfromBase64(ByVal varBase64 As String) As XmlDocument
        Dim vDoc As New XmlDocument
        vDoc.LoadXml(Encoding.UTF8.GetString(Convert.FromBase64String(varBase64)).TrimStart(ChrW(&HFEFF)))
        Return vDoc
    End Function

    Public Shared Function XmlDocument2XDocument(ByVal varDoc As XmlDocument) As XDocument
        If varDoc Is Nothing Then Return Nothing
        Using vLeitor As New XmlNodeReader(varDoc)
            vLeitor.MoveToContent()
            Return XDocument.Load(vLeitor)
        End Using
    End Function

End Class
