''' <summary>Combo box helpers: items with a shown text and a stored value.</summary>
Public Class cCombobox

    ''' <summary>An item: Texto is shown, Valor is what the program stores.</summary>
    Public Class cItem
        Public Texto As String
        Public Valor As String
        Public Sub New(varTexto As String, varValor As String)
            Texto = varTexto
            Valor = varValor
        End Sub
        Public Overrides Function ToString() As String
            Return Texto
        End Function
    End Class

    Public Shared Sub AddItem(ByVal varCombo As ComboBox, ByVal varTexto As String, ByVal varValor As String)
        varCombo.Items.Add(New cItem(varTexto, varValor))
    End Sub

    ''' <summary>The value of the chosen item (its text for a plain item; "" when none is chosen).</summary>
    Public Shared Function GetValue(ByVal varCombo As ComboBox) As String
        Dim vItem As Object = varCombo.SelectedItem
        If vItem Is Nothing Then Return ""
        If TypeOf vItem Is cItem Then Return CType(vItem, cItem).Valor
        Return vItem.ToString
    End Function

    ''' <summary>The text shown in the combo box.</summary>
    Public Shared Function GetTexto(ByVal varCombo As ComboBox) As String
        Return varCombo.Text
    End Function

    ''' <summary>Chooses the item whose value (or else text) is varValor; when none, the item at varPadrao (-1 = none).</summary>
    Public Shared Sub SetIndex(ByVal varCombo As ComboBox, ByVal varValor As String, Optional ByVal varPadrao As Integer = -1)
        For i As Integer = 0 To varCombo.Items.Count - 1
            Dim vItem As Object = varCombo.Items(i)
            If TypeOf vItem Is cItem AndAlso CType(vItem, cItem).Valor = varValor Then varCombo.SelectedIndex = i : Exit Sub
        Next
        For i As Integer = 0 To varCombo.Items.Count - 1
            If varCombo.Items(i).ToString = varValor Then varCombo.SelectedIndex = i : Exit Sub
        Next
        If varPadrao < varCombo.Items.Count Then varCombo.SelectedIndex = varPadrao
    End Sub

End Class
