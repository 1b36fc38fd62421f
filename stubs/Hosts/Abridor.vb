' Stand-in for the desktop's opener (the browser or the program a file type opens with), which Process.Start reaches
' through xdg-open with BROWSER set to "mono LorletiaHosts.exe abrir <pasta>" (scripts/stubs.sh): it opens nothing
' and records each address or file asked for, one line each, in <pasta>/abertos.txt.
Module Abridor
    Sub Executa(varPasta As String, varEndereco As String)
        Directory.CreateDirectory(varPasta)
        File.AppendAllText(Path.Combine(varPasta, "abertos.txt"), varEndereco & vbLf)
    End Sub
End Module
