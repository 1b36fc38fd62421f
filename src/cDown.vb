Imports System.Net

''' <summary>Downloads a file from a web address.</summary>
Public Class cDown

    ''' <summary>Saves the file at varURL as varArquivo (its folder is made); varLabel, when given, shows the progress.</summary>
    Public Function Web_Down(ByVal varURL As String, ByVal varArquivo As String, ByVal varLabel As Label) As Boolean
        Try
            cFile.MKDirSub(varArquivo, False)
            If varLabel IsNot Nothing Then varLabel.Text = "Baixando " & IO.Path.GetFileName(varArquivo) & "..." : Application.DoEvents()
            Using vCliente As New WebClient()
                vCliente.DownloadFile(varURL, varArquivo)
            End Using
            If varLabel IsNot Nothing Then varLabel.Text = ""
            Return True
        Catch ex As Exception
            cFile.AddLogArqTXT("Web_Down " & varURL & ": " & ex.Message, "")
            Return False
        End Try
    End Function

End Class
