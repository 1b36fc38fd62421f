Imports System.IO
Imports System.Text

''' <summary>File helpers: text files, logs, folders and searches.</summary>
Public Class cFile

    ''' <summary>True when the file exists.</summary>
    Public Shared Function Exists(ByVal varArquivo As String) As Boolean
        If String.IsNullOrEmpty(varArquivo) Then Return False
        If File.Exists(varArquivo) Then Return True
        ' On Mono a path built as App_Path() & "\Pasta\arquivo" is also looked up with the system's separator.
        Return Path.DirectorySeparatorChar <> "\"c AndAlso File.Exists(varArquivo.Replace("\"c, Path.DirectorySeparatorChar))
    End Function

    ''' <summary>Deletes the file when it exists.</summary>
    Public Shared Sub Apaga_Arquivo(ByVal varArquivo As String)
        Try
            If Exists(varArquivo) Then File.Delete(varArquivo)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Copies a file, making the destination folder; an existing file is kept unless varSobrescreve.</summary>
    Public Shared Sub CopyFile(ByVal varOrigem As String, ByVal varDestino As String, ByVal varSobrescreve As Boolean)
        Try
            MKDirSub(varDestino, False)
            If Exists(varDestino) And Not varSobrescreve Then Exit Sub
            File.Copy(varOrigem, varDestino, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates a folder and those above it. A path whose last part has an extension is a file path:
    ''' its folder is created. varApagaConteudo empties the folder when it already exists.
    ''' </summary>
    Public Shared Sub MKDirSub(ByVal varPath As String, ByVal varApagaConteudo As Boolean)
        If String.IsNullOrEmpty(varPath) Then Exit Sub
        Try
            Dim vPasta As String = varPath.TrimEnd("\"c, "/"c)
            If Path.GetExtension(vPasta) <> "" Then vPasta = Path.GetDirectoryName(vPasta)
            If String.IsNullOrEmpty(vPasta) Then Exit Sub
            If varApagaConteudo AndAlso Directory.Exists(vPasta) Then
                For Each vArq As String In Directory.GetFiles(vPasta)
                    File.Delete(vArq)
                Next
            End If
            Directory.CreateDirectory(vPasta)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Writes the text to the file (UTF-8), adding to its end when varAcrescenta.</summary>
    Public Shared Sub SaveText(ByVal varArquivo As String, ByVal varTexto As String, ByVal varAcrescenta As Boolean)
        MKDirSub(varArquivo, False)
        If varAcrescenta Then
            File.AppendAllText(varArquivo, varTexto, Encoding.UTF8)
        Else
            File.WriteAllText(varArquivo, varTexto, Encoding.UTF8)
        End If
    End Sub

    ''' <summary>The whole text of the file ("" when missing); UTF-8 unless another encoding is given.</summary>
    Public Shared Function ReadAll(ByVal varArquivo As String, ByVal varEncoding As Encoding) As String
        If Not Exists(varArquivo) Then Return ""
        If varEncoding Is Nothing Then varEncoding = Encoding.UTF8
        Return File.ReadAllText(varArquivo, varEncoding)
    End Function

    ''' <summary>
    ''' Adds one line to a text file (made when missing). varNovo starts the file again; varDataHora
    ''' puts the date and time before the line. False when the file cannot be written.
    ''' </summary>
    Public Shared Function GravaTXT(ByVal varArquivo As String, ByVal varTexto As String, ByVal varNovo As Boolean, ByVal varDataHora As Boolean) As Boolean
        Try
            MKDirSub(varArquivo, False)
            Dim vLinha As String = varTexto
            If varDataHora Then vLinha = Format(Now, "dd/MM/yyyy HH:mm:ss") & " - " & vLinha
            Using vArq As New StreamWriter(varArquivo, Not varNovo, Encoding.UTF8)
                vArq.WriteLine(vLinha)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds a dated line to a log. varArquivoLog is the log file; "" uses PNLog.txt in the program
    ''' folder, and a name without folder (e.g. "Fiscal") becomes PNLog-Fiscal.txt there.
    ''' </summary>
    Public Shared Sub AddLogArqTXT(ByVal varMensagem As String, ByVal varArquivoLog As String)
        Dim vArq As String = varArquivoLog
        If String.IsNullOrEmpty(vArq) Then
            vArq = Path.Combine(App_Path(), "PNLog.txt")
        ElseIf Path.GetExtension(vArq) = "" And Not vArq.Contains("\") And Not vArq.Contains("/") Then
            vArq = Path.Combine(App_Path(), "PNLog-" & vArq & ".txt")
        End If
        GravaTXT(vArq, varMensagem, False, True)
    End Sub

    ''' <summary>
    ''' The full path of the first file in the folder matching one of the names ("a.xml|b.xml", wildcards
    ''' allowed); varOpcao 0 looks only in the folder, 1 also in the folders under it. "" when none.
    ''' A file path given as the folder is looked at in its own folder.
    ''' </summary>
    Public Shared Function Search(ByVal varNomes As String, ByVal varPasta As String, ByVal varOpcao As Integer) As String
        Try
            If String.IsNullOrEmpty(varPasta) Then Return ""
            Dim vPasta As String = varPasta.TrimEnd("\"c, "/"c)
            If Not Directory.Exists(vPasta) Then vPasta = Path.GetDirectoryName(vPasta)
            If String.IsNullOrEmpty(vPasta) OrElse Not Directory.Exists(vPasta) Then Return ""
            Dim vOpcao As SearchOption = If(varOpcao = 1, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)
            For Each vNome As String In varNomes.Split("|"c)
                If vNome.Trim = "" Then Continue For
                Dim vAchados As String() = Directory.GetFiles(vPasta, vNome.Trim, vOpcao)
                If vAchados.Length > 0 Then Return vAchados(0)
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

End Class
