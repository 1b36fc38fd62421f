Imports System.Security.Cryptography
Imports System.Text

''' <summary>General helpers: password digest, random keys and numbers, month ends, waits.</summary>
Public Module cFuncoes

    Private ReadOnly vSorteio As New Random()
    Private Const cLetras As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
    Private Const cLetrasMaiusculas As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"

    ''' <summary>One-way digest of a password (SHA-256, hex upper case), as stored in usuarios.Senha.</summary>
    Public Function Cripto(ByVal varTexto As String) As String
        If varTexto Is Nothing Then varTexto = ""
        Using vSha As SHA256 = SHA256.Create()
            Dim vHash As Byte() = vSha.ComputeHash(Encoding.UTF8.GetBytes(varTexto))
            Dim vRet As New StringBuilder
            For Each b As Byte In vHash
                vRet.Append(b.ToString("X2"))
            Next
            Return vRet.ToString
        End Using
    End Function

    ''' <summary>Last day of the month of the date.</summary>
    Public Function Data_MesFim(ByVal varData As Date) As Date
        Return New Date(varData.Year, varData.Month, 1).AddMonths(1).AddDays(-1)
    End Function

    ''' <summary>A unique key from the date and time to the millisecond plus four random digits.</summary>
    Public Function GeraBigKey() As String
        SyncLock vSorteio
            Return Now.ToString("yyyyMMddHHmmssfff") & vSorteio.Next(0, 10000).ToString("0000")
        End SyncLock
    End Function

    ''' <summary>A random key of varTamanho letters and digits; upper case only when varMaiusculas.</summary>
    Public Function GeraBigKeyString(ByVal varTamanho As Integer, ByVal varMaiusculas As Boolean) As String
        Dim vBase As String = If(varMaiusculas, cLetrasMaiusculas, cLetras)
        Dim vRet As New StringBuilder
        SyncLock vSorteio
            For i As Integer = 1 To varTamanho
                vRet.Append(vBase(vSorteio.Next(0, vBase.Length)))
            Next
        End SyncLock
        Return vRet.ToString
    End Function

    ''' <summary>A random whole number from varMin to varMax, both included.</summary>
    Public Function Randomize(ByVal varMin As Integer, ByVal varMax As Integer) As Integer
        If varMax < varMin Then Return varMin
        SyncLock vSorteio
            Dim vFaixa As Long = CLng(varMax) - varMin + 1
            Return CInt(varMin + Math.Floor(vSorteio.NextDouble() * vFaixa))
        End SyncLock
    End Function

    ''' <summary>Waits varMilisegundos; with varDoEvents the screen keeps answering meanwhile.</summary>
    Public Sub TempoMilisec(ByVal varMilisegundos As Integer, ByVal varDoEvents As Boolean)
        Dim vFim As Date = Now.AddMilliseconds(varMilisegundos)
        If Not varDoEvents Then
            Threading.Thread.Sleep(Math.Max(0, varMilisegundos))
            Exit Sub
        End If
        Do While Now < vFim
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

End Module
