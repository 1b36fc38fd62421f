''' <summary>HTML/XML text helpers.</summary>
Public Class cHTML

    ''' <summary>The text between the tag (e.g. "&lt;nNF&gt;") and its closing tag; "" when the tag is missing.</summary>
    Public Shared Function Get_InnerText(ByVal varTexto As String, ByVal varTag As String) As String
        If String.IsNullOrEmpty(varTexto) Or String.IsNullOrEmpty(varTag) Then Return ""
        Dim vIni As Integer = varTexto.IndexOf(varTag, StringComparison.Ordinal)
        If vIni < 0 Then Return ""
        vIni += varTag.Length
        Dim vFecha As String = "</" & varTag.TrimStart("<"c)
        Dim vFim As Integer = varTexto.IndexOf(vFecha, vIni, StringComparison.Ordinal)
        If vFim < 0 Then Return ""
        Return varTexto.Substring(vIni, vFim - vIni)
    End Function

End Class
