''' <summary>Configurações do programa (tabela configpn) através de cConfig.</summary>
Public Module mBDSimplicia

    Private vmConfig As cConfig

    ''' <summary>Lê a configuração (gravando o padrão quando falta); por terminal (vgNTerminal) ou para todos ("*"). varGravar = True grava o valor dado.</summary>
    Public Function Config_VeltaTia2(varCodigo As String, varValorDefault As String, Optional varPorTerminal As Boolean = False, Optional varGravar As Boolean = False) As String
        If vmConfig Is Nothing Then vmConfig = New cConfig(vgADOComLoc)
        Dim vlTerminal As String = If(varPorTerminal, vgNTerminal, "*")
        If varGravar Then
            vmConfig.ConfigSet(varCodigo, varValorDefault, vlTerminal)
            Return varValorDefault
        End If
        Return vmConfig.ConfigGet(varCodigo, varValorDefault, vlTerminal)
    End Function

End Module
