Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' JSON helpers. An instance is a JSON object being built (AddJSon, GetJSonStr) or read
''' (New(json), GetJSonValue(key)); the Shared functions read values out of JSON text.
''' </summary>
Public Class cJSon

    Private vObjeto As JObject

    Public Sub New()
        vObjeto = New JObject
    End Sub

    Public Sub New(ByVal varJSon As String)
        Try
            vObjeto = JObject.Parse(varJSon)
        Catch ex As Exception
            vObjeto = New JObject
        End Try
    End Sub

    ''' <summary>Sets the key to the value (text, number, True/False or Nothing).</summary>
    Public Sub AddJSon(ByVal varChave As String, ByVal varValor As Object)
        If varValor Is Nothing OrElse IsDBNull(varValor) Then
            vObjeto(varChave) = JValue.CreateNull
        Else
            vObjeto(varChave) = JToken.FromObject(varValor)
        End If
    End Sub

    ''' <summary>The object as JSON text.</summary>
    Public Function GetJSonStr() As String
        Return vObjeto.ToString(Formatting.None)
    End Function

    ''' <summary>The value of the key in this object (see the Shared GetJSonValue).</summary>
    Public Function GetJSonValue(ByVal varChave As String) As String
        Return Valor(vObjeto, varChave)
    End Function

    ''' <summary>
    ''' The value of the key in the JSON text: a text or number as it is, an object or list as JSON text;
    ''' "" when the key is missing or the text is not JSON.
    ''' </summary>
    Public Shared Function GetJSonValue(ByVal varJSon As String, ByVal varChave As String) As String
        Return Valor(Ler(varJSon), varChave)
    End Function

    ''' <summary>The value of the key as text, as GetJSonValue ("" for a null or missing key).</summary>
    Public Shared Function GetJSonValueStr(ByVal varJSon As String, ByVal varChave As String) As String
        Return Valor(Ler(varJSon), varChave)
    End Function

    ''' <summary>A JSON list of objects as a table (one column per key); an empty table when it is not one.</summary>
    Public Shared Function JSon2Datatable(ByVal varJSon As String) As DataTable
        Try
            Dim vTabela As DataTable = JsonConvert.DeserializeObject(Of DataTable)(varJSon)
            If vTabela IsNot Nothing Then Return vTabela
        Catch ex As Exception
        End Try
        Return New DataTable
    End Function

    Private Shared Function Ler(ByVal varJSon As String) As JObject
        If String.IsNullOrEmpty(varJSon) Then Return Nothing
        Try
            Return JObject.Parse(varJSon)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Shared Function Valor(ByVal vObj As JObject, ByVal varChave As String) As String
        If vObj Is Nothing Then Return ""
        Dim vToken As JToken = Nothing
        If Not vObj.TryGetValue(varChave, StringComparison.OrdinalIgnoreCase, vToken) Then Return ""
        If vToken Is Nothing OrElse vToken.Type = JTokenType.Null Then Return ""
        If vToken.Type = JTokenType.Object Or vToken.Type = JTokenType.Array Then Return vToken.ToString(Formatting.None)
        Return CType(vToken, JValue).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
