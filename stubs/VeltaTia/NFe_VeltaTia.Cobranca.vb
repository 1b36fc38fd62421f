' Stand-in for the VeltaTia library, for the purchase entry fComprasAdd2: the installments (<cobr><dup>) of an
' NF-e, which the purchase screen turns into payables.
' LeiaXMLCobranca reads them from the file named in Conector.Path_DocumentoXML (the file LeiaXML reads).
Namespace Global.VeltaTia

    Public Class NFeDuplicata
        Public Property Numero As String = ""
        Public Property Vencimento As Date
        Public Property Valor As Double
    End Class

    Partial Public Class NFe_VeltaTia

        Public Property NFeDuplicatas As New List(Of NFeDuplicata)

        Public Sub LeiaXMLCobranca()
            NFeDuplicatas.Clear()
            Dim vDoc As XDocument = XDocument.Load(Conector.Path_DocumentoXML)
            For Each vDup As XElement In vDoc.Descendants().Where(Function(x) x.Name.LocalName = "dup")
                Dim vD As New NFeDuplicata
                For Each vCampo As XElement In vDup.Elements()
                    Select Case vCampo.Name.LocalName
                        Case "nDup" : vD.Numero = vCampo.Value
                        Case "dVenc" : vD.Vencimento = Date.ParseExact(vCampo.Value, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
                        Case "vDup" : vD.Valor = Double.Parse(vCampo.Value, Globalization.CultureInfo.InvariantCulture)
                    End Select
                Next
                NFeDuplicatas.Add(vD)
            Next
        End Sub

    End Class

End Namespace
