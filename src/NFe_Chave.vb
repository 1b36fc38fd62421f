''' <summary>
''' The 44-digit access key of an NF-e/NFC-e: UF(2) AAMM(4) CNPJ(14) model(2) series(3) number(9)
''' emission type(1) code(8) check digit(1).
''' </summary>
Public Class NFe_Chave

    ''' <summary>The ACBr monitor folder whose Arqs store holds the XMLs (as in cACBr).</summary>
    Public Shared PathACBr As String = "D:\ACBrMonitorPLUS"

    ''' <summary>The key's 44 digits (separators taken off).</summary>
    Public ReadOnly ChaveNum As String = ""

    ''' <summary>True when the key has 44 digits and its check digit (modulo 11) is right.</summary>
    Public ReadOnly ChaveValida As Boolean = False

    Public Sub New(ByVal varChave As String)
        ChaveNum = cFormat.Somente_Numero(varChave, "")
        ChaveValida = ChaveNum.Length = 44 AndAlso cFormat.DigitoMod11(ChaveNum.Substring(0, 43)) = ChaveNum.Substring(43, 1)
    End Sub

    ''' <summary>The issuer's CNPJ, formatted ("00.000.000/0000-00"); "" for an invalid key.</summary>
    Public ReadOnly Property CNPJ As String
        Get
            If ChaveNum.Length <> 44 Then Return ""
            Return cFormat.Format_CPFCNPJ(ChaveNum.Substring(6, 14), False)
        End Get
    End Property

    ''' <summary>
    ''' Where ACBr stores the document's XML:
    ''' PathACBr\Arqs\&lt;CNPJ digits&gt;\&lt;NFe|NFCe&gt;\20AAMM\&lt;NFe|NFCe&gt;\&lt;key&gt;-nfe.xml ("" for an invalid key).
    ''' </summary>
    Public ReadOnly Property PathACBrFullFile As String
        Get
            If ChaveNum.Length <> 44 Then Return ""
            Dim vModelo As String = ChaveNum.Substring(20, 2)
            If vModelo = "55" Then vModelo = "NFe"
            If vModelo = "65" Then vModelo = "NFCe"
            Return PathACBr & "\Arqs\" & ChaveNum.Substring(6, 14) & "\" & vModelo & "\20" & ChaveNum.Substring(2, 4) & "\" & vModelo & "\" & ChaveNum & "-nfe.xml"
        End Get
    End Property

End Class
