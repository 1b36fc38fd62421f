Imports System.Globalization
Imports System.Text

''' <summary>
''' Formatting helpers of the program: money and dates in the Brazilian way, digits, CPF/CNPJ.
''' Money is "1.234,56" (pt-BR), dates for MySQL are "yyyy-MM-dd".
''' </summary>
Public Module cFormat

    Private ReadOnly vCultura As CultureInfo = New CultureInfo("pt-BR")

    ''' <summary>
    ''' Money text "1.234,56". varPadrao is returned when the value is empty or not a number.
    ''' varDecimais: -1 = two decimals; otherwise up to that many decimals (at least two shown, or
    ''' the number asked when it is less than two).
    ''' </summary>
    Public Function Moeda(ByVal varValor As Object, Optional ByVal varPadrao As String = "", Optional ByVal varDecimais As Integer = -1) As String
        Dim vNum As Double
        If Not Numero(varValor, vNum) Then Return varPadrao
        Dim vFixas As Integer = 2
        Dim vExtras As Integer = 0
        If varDecimais >= 0 Then
            vFixas = Math.Min(varDecimais, 2)
            vExtras = Math.Min(varDecimais, 15) - vFixas
        End If
        Dim vMascara As String = "#,##0"
        If vFixas + vExtras > 0 Then vMascara &= "." & New String("0"c, vFixas) & New String("#"c, vExtras)
        Return Math.Round(vNum, vFixas + vExtras, MidpointRounding.AwayFromZero).ToString(vMascara, vCultura)
    End Function

    ''' <summary>A money or quantity value for SQL text: "1234.56" (point, no grouping, up to 6 decimals); varPadrao when not a number.</summary>
    Public Function MoedaMySQL(ByVal varValor As Object, ByVal varPadrao As String) As String
        Dim vNum As Double
        If Not Numero(varValor, vNum) Then Return varPadrao
        Return Math.Round(vNum, 6, MidpointRounding.AwayFromZero).ToString("0.00####", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Formats the Text of a text control as money in place; an empty text stays empty when varVazio.</summary>
    Public Sub Format_Moeda(ByVal varControle As Object, ByVal varVazio As Boolean)
        If varControle Is Nothing Then Exit Sub
        Dim vTexto As String = varControle.Text.ToString
        If vTexto.Trim = "" And varVazio Then Exit Sub
        varControle.Text = Moeda(vTexto, "0,00", -1)
    End Sub

    ''' <summary>Date for MySQL: "yyyy-MM-dd" ("" when not a date).</summary>
    Public Function DataMySQL(ByVal varData As Object) As String
        Dim vData As Date
        If Not DataValor(varData, vData) Then Return ""
        Return vData.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Date and time for MySQL: "yyyy-MM-dd HH:mm:ss".</summary>
    Public Function DataHoraMySQL(ByVal varData As Object) As String
        Dim vData As Date
        If Not DataValor(varData, vData) Then Return ""
        Return vData.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Date shown as "dd/MM/yyyy"; "" when the value is not a date.</summary>
    Public Function Data(ByVal varData As Object) As String
        Dim vData As Date
        If Not DataValor(varData, vData) Then Return ""
        Return vData.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>First day of the month of the date.</summary>
    Public Function Data_MesIni(ByVal varData As Date) As Date
        Return New Date(varData.Year, varData.Month, 1)
    End Function

    ''' <summary>Only the digits of the value; varPadrao when there is none.</summary>
    Public Function Somente_Numero(ByVal varValor As Object, ByVal varPadrao As String) As String
        If varValor Is Nothing OrElse IsDBNull(varValor) Then Return varPadrao
        Dim vRet As New StringBuilder
        For Each c As Char In varValor.ToString
            If c >= "0"c And c <= "9"c Then vRet.Append(c)
        Next
        If vRet.Length = 0 Then Return varPadrao
        Return vRet.ToString
    End Function

    ''' <summary>A code padded with zeros to 3 digits ("7" -> "007"); text that is not a number stays as it is.</summary>
    Public Function Digito3(ByVal varValor As Object) As String
        Return Digitos(varValor, 3)
    End Function

    ''' <summary>A code padded with zeros to 6 digits ("124" -> "000124"); text that is not a number stays as it is.</summary>
    Public Function Digito6(ByVal varValor As Object) As String
        Return Digitos(varValor, 6)
    End Function

    ''' <summary>The last varQtd characters (the whole text when shorter).</summary>
    Public Function Rigth(ByVal varTexto As Object, ByVal varQtd As Integer) As String
        Dim vTexto As String = Texto(varTexto)
        If varQtd <= 0 Then Return ""
        If vTexto.Length <= varQtd Then Return vTexto
        Return vTexto.Substring(vTexto.Length - varQtd)
    End Function

    ''' <summary>The first varQtd characters (the whole text when shorter).</summary>
    Public Function Left(ByVal varTexto As Object, ByVal varQtd As Integer) As String
        Dim vTexto As String = Texto(varTexto)
        If varQtd <= 0 Then Return ""
        If vTexto.Length <= varQtd Then Return vTexto
        Return vTexto.Substring(0, varQtd)
    End Function

    ''' <summary>"1" for a checked box, "0" otherwise.</summary>
    Public Function chkTo01(ByVal varCheck As CheckBox) As String
        If varCheck IsNot Nothing AndAlso varCheck.Checked Then Return "1"
        Return "0"
    End Function

    ''' <summary>
    ''' CPF "000.000.000-00" or CNPJ "00.000.000/0000-00" from any text holding its digits.
    ''' varCompletaZeros puts back the leading zeros a spreadsheet drops (12 or 13 digits -> CNPJ,
    ''' 9 or 10 -> CPF). Anything else is returned as its digits.
    ''' </summary>
    Public Function Format_CPFCNPJ(ByVal varValor As Object, ByVal varCompletaZeros As Boolean) As String
        Dim vNum As String = Somente_Numero(varValor, "")
        If varCompletaZeros And vNum <> "" Then
            If vNum.Length > 11 And vNum.Length < 14 Then vNum = vNum.PadLeft(14, "0"c)
            If vNum.Length > 8 And vNum.Length < 11 Then vNum = vNum.PadLeft(11, "0"c)
        End If
        If vNum.Length = 14 Then
            Return vNum.Substring(0, 2) & "." & vNum.Substring(2, 3) & "." & vNum.Substring(5, 3) & "/" & vNum.Substring(8, 4) & "-" & vNum.Substring(12, 2)
        End If
        If vNum.Length = 11 Then
            Return vNum.Substring(0, 3) & "." & vNum.Substring(3, 3) & "." & vNum.Substring(6, 3) & "-" & vNum.Substring(9, 2)
        End If
        Return vNum
    End Function

    ''' <summary>True when the text holds a CPF (11 digits) or CNPJ (14 digits) whose check digits are right.</summary>
    Public Function Confere_CPF_CNPJ(ByVal varValor As Object) As Boolean
        Dim vNum As String = Somente_Numero(varValor, "")
        If vNum.Length <> 11 And vNum.Length <> 14 Then Return False
        If vNum = New String(vNum(0), vNum.Length) Then Return False
        If vNum.Length = 11 Then
            Return vNum.Substring(9, 2) = DigitoMod11(vNum.Substring(0, 9), 11) & DigitoMod11(vNum.Substring(0, 10), 11)
        End If
        Return vNum.Substring(12, 2) = DigitoMod11(vNum.Substring(0, 12)) & DigitoMod11(vNum.Substring(0, 13))
    End Function

    ''' <summary>Text with accents taken off and only printable ASCII kept (for tax files).</summary>
    Public Function ASCII_Puro(ByVal varTexto As Object) As String
        Dim vTexto As String = Texto(varTexto).Normalize(NormalizationForm.FormD)
        Dim vRet As New StringBuilder
        For Each c As Char In vTexto
            If AscW(c) >= 32 And AscW(c) < 127 Then vRet.Append(c)
        Next
        Return vRet.ToString
    End Function

    ''' <summary>Base64 of the text's UTF-8 bytes.</summary>
    Public Function EncodeBase64(ByVal varTexto As String) As String
        If varTexto Is Nothing Then Return ""
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(varTexto))
    End Function

    ''' <summary>Percentage done: varAtual of varTotal (100 when the total is zero).</summary>
    Public Function Percentual(ByVal varAtual As Double, ByVal varTotal As Double) As Double
        If varTotal <= 0 Then Return 100
        Return Math.Round(varAtual * 100 / varTotal, 2)
    End Function

    '---- internos
    Private Function Texto(ByVal varValor As Object) As String
        If varValor Is Nothing OrElse IsDBNull(varValor) Then Return ""
        Return varValor.ToString
    End Function

    Private Function Numero(ByVal varValor As Object, ByRef vNum As Double) As Boolean
        If varValor Is Nothing OrElse IsDBNull(varValor) Then Return False
        If TypeOf varValor Is String Then
            Dim vTexto As String = CStr(varValor).Replace("R$", "").Trim
            If vTexto = "" Then Return False
            Return Double.TryParse(vTexto, NumberStyles.Number, vCultura, vNum)
        End If
        Try
            vNum = Convert.ToDouble(varValor)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function DataValor(ByVal varData As Object, ByRef vData As Date) As Boolean
        If varData Is Nothing OrElse IsDBNull(varData) Then Return False
        If TypeOf varData Is Date Then vData = CDate(varData) : Return True
        Dim vTexto As String = varData.ToString.Trim
        If vTexto = "" Then Return False
        If Date.TryParse(vTexto, vCultura, DateTimeStyles.None, vData) Then Return True
        Return Date.TryParse(vTexto, CultureInfo.InvariantCulture, DateTimeStyles.None, vData)
    End Function

    Private Function Digitos(ByVal varValor As Object, ByVal varQtd As Integer) As String
        Dim vTexto As String = Texto(varValor).Trim
        If vTexto = "" Then Return ""
        If vTexto.Length >= varQtd Then Return vTexto
        For Each c As Char In vTexto
            If c < "0"c Or c > "9"c Then Return vTexto
        Next
        Return vTexto.PadLeft(varQtd, "0"c)
    End Function

    ''' <summary>Modulo-11 check digit: weights 2, 3, ... from the right, back to 2 after varPesoMax (9 for a CNPJ or an NF-e key, 11 for a CPF).</summary>
    Public Function DigitoMod11(ByVal varBase As String, Optional ByVal varPesoMax As Integer = 9) As String
        Dim vSoma As Integer = 0
        Dim vPeso As Integer = 2
        For i As Integer = varBase.Length - 1 To 0 Step -1
            vSoma += (AscW(varBase(i)) - 48) * vPeso
            vPeso += 1
            If vPeso > varPesoMax Then vPeso = 2
        Next
        Dim vResto As Integer = vSoma Mod 11
        If vResto < 2 Then Return "0"
        Return (11 - vResto).ToString
    End Function

End Module
