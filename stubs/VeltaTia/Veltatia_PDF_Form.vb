' Stand-in for the VeltaTia library: Veltatia_PDF_Form prints or opens a PDF. It is also the printer
' stand-in: a print lands as a file in a folder, <print folder>\<printer>\<yyyyMMdd-HHmmss-fff>-<name>.pdf.
' The print folder is the environment variable LORLETIA_IMPRESSORAS, or the folder Impressoras beside the
' program; an empty printer name is the default printer ("Padrao").
Namespace Global.VeltaTia

    Public Class Veltatia_PDF_Form

        Public Shared Function Pasta_Impressoras() As String
            Dim vPasta As String = Environment.GetEnvironmentVariable("LORLETIA_IMPRESSORAS")
            If String.IsNullOrEmpty(vPasta) Then vPasta = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Impressoras")
            Return vPasta
        End Function

        ''' <summary>Prints the PDF on varImpressora (default printer when empty); returns the status text.</summary>
        Public Function PDF_Print(varArquivo As String, varImpressora As String) As String
            If String.IsNullOrEmpty(varArquivo) OrElse Not IO.File.Exists(varArquivo) Then Return "Arquivo não encontrado para impressão: " & varArquivo
            Dim vNome As String = If(String.IsNullOrEmpty(varImpressora), "Padrao", varImpressora)
            For Each c As Char In IO.Path.GetInvalidFileNameChars()
                vNome = vNome.Replace(c, "_"c)
            Next
            Dim vPasta As String = IO.Path.Combine(Pasta_Impressoras(), vNome)
            IO.Directory.CreateDirectory(vPasta)
            IO.File.Copy(varArquivo, IO.Path.Combine(vPasta, Date.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & varArquivo.Substring(varArquivo.LastIndexOfAny({"\"c, "/"c}) + 1)), True)
            Return "Enviado para a impressora " & vNome
        End Function

        ''' <summary>Opens the PDF in the viewer of the system; False when it cannot be opened.</summary>
        Public Function PDF_Open(varArquivo As String) As Boolean
            If String.IsNullOrEmpty(varArquivo) OrElse Not IO.File.Exists(varArquivo) Then Return False
            Try
                Process.Start(New ProcessStartInfo(varArquivo) With {.UseShellExecute = True})
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Namespace
