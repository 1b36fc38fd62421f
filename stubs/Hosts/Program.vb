' Stand-in hosts for Lorletia: one console program, one mode per outside host it replaces.
'   mono LorletiaHosts.exe dfe [port] [folder]     DF-e gateway (GatewayDFe.vb)
'   mono LorletiaHosts.exe acbr [root]             ACBr monitor (MonitorACBr.vb)
'   mono LorletiaHosts.exe tarefas|info|downs ...  tasks, info and download services (ServicosWeb.vb)
'   mono LorletiaHosts.exe pix [port] [pfx] [senha] [clientId]   PIX API over mutual TLS (PIXSicoob.vb)
'   copied as PNSync2.exe: the update program's stand-in (ServicosWeb.PNSync2)
Module Program
    Sub Main(args As String())
        Dim vModo As String = If(args.Length > 0, args(0).ToLower, "")
        ' This program copied as PNSync2.exe is the stand-in of the update program.
        If Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location).ToLower = "pnsync2" Then vModo = "pnsync2"
        Select Case vModo
            Case "dfe"
                GatewayDFe.Executa(If(args.Length > 1, args(1), "8781"), If(args.Length > 2, args(2), "dfe-gateway"))
            Case "acbr"
                MonitorACBr.Executa(If(args.Length > 1, args(1), "D:\ACBrMonitorPLUS"))
            Case "tarefas"
                ServicosWeb.Tarefas(If(args.Length > 1, args(1), "8791"), If(args.Length > 2, args(2), "tarefas"))
            Case "info"
                ServicosWeb.Info(If(args.Length > 1, args(1), "8792"), If(args.Length > 2, args(2), "127.0.0.1"))
            Case "downs"
                ServicosWeb.Downs(If(args.Length > 1, args(1), "8793"), If(args.Length > 2, args(2), "downs"))
            Case "pix"
                PIXSicoob.Executa(If(args.Length > 1, args(1), "8794"), If(args.Length > 2, args(2), "pix/servidor.pfx"), If(args.Length > 3, args(3), "lorletia"), If(args.Length > 4, args(4), "SEU_CLIENT_ID"))
            Case "pnsync2"
                ServicosWeb.PNSync2()
            Case Else
                Console.WriteLine("Modos: dfe [porta] [pasta] | acbr [raiz]")
        End Select
    End Sub
End Module
