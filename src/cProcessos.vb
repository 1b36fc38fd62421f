''' <summary>Running programs: find one by name, start one.</summary>
Public Class cProcessos

    ''' <summary>The id of a running process of that name (without ".exe"); 0 when none.</summary>
    Public Shared Function ProcuraID(ByVal varNome As String) As Integer
        For Each vProc As Process In Process.GetProcessesByName(varNome)
            Return vProc.Id
        Next
        Return 0
    End Function

    ''' <summary>Starts the program (a path or a name in the program folder) with the arguments.</summary>
    Public Shared Sub Executa(ByVal varPrograma As String, ByVal varArgumentos As String)
        Try
            Dim vArquivo As String = varPrograma
            If Not IO.File.Exists(vArquivo) AndAlso IO.File.Exists(IO.Path.Combine(App_Path(), varPrograma)) Then vArquivo = IO.Path.Combine(App_Path(), varPrograma)
            Dim vInfo As New ProcessStartInfo(vArquivo, varArgumentos)
            vInfo.WorkingDirectory = IO.Path.GetDirectoryName(IO.Path.GetFullPath(vArquivo))
            vInfo.UseShellExecute = True
            Process.Start(vInfo)
        Catch ex As Exception
            cFile.AddLogArqTXT("cProcessos.Executa " & varPrograma & ": " & ex.Message, "")
        End Try
    End Sub

End Class
