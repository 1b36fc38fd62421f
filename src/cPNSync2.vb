''' <summary>
''' Starts PNSync2 in the background unless it is already running, first replacing its executable
''' and config in the application folder with copies downloaded from a configurable URL.
''' </summary>
Public Class cPNSync2
    Private Shared Function PNSyncExecutar() As Boolean
        Dim varTempoLimit As Integer = 0
        Dim varProcID As Integer
        Dim varDir As String
        Dim varUrlPNSync As String
        Dim objDown As cDown

        varProcID = cProcessos.ProcuraID("PNSync2")
        ' A running instance skips the download and the launch.
        If varProcID > 0 Then Return True
        varDir = Funcoes.App_Path
        ' A trailing slash is ensured before file names are appended.
        If cFormat.Rigth(varDir, 1) <> "/" Then varDir &= "/"
        cFile.Apaga_Arquivo(varDir & "PNSync2.exe")
        cFile.Apaga_Arquivo(varDir & "PNSync2.exe.config")
        varUrlPNSync = Config_VeltaTia2("PNSync2.URL", "https://www.servidor.example/Downs/Programas/PNSync2/")
        objDown = New cDown
        objDown.Web_Down(varUrlPNSync & "PNSync2.exe", varDir & "PNSync2.exe", Nothing)
        objDown.Web_Down(varUrlPNSync & "PNSync2.exe.config", varDir & "PNSync2.exe.config", Nothing)
        cProcessos.Executa("PNSync2.exe", "")
        Return False
    End Function
    Public Shared Async Function PNSync2Ligar() As Task(Of Boolean)
        ' The result of PNSyncExecutar is discarded, so this always returns True.
        Await Task.Run(Function() PNSyncExecutar())
        Return True
    End Function
End Class
