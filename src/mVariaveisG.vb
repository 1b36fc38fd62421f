Imports System.Configuration

''' <summary>Variáveis globais do programa e o início (Sub Main): configurações, banco de dados, login e fPrincipal.</summary>
Public Module mVariaveisG

    ''' <summary>
    ''' The local and web connections. Screens choose between them with varServidorWebBool.
    ''' </summary>
    Public vgADOComLoc As cBancoDados
    Public vgADOComWeb As cBancoDados
    Public varServidorWebBool As Boolean = False
    Public vgConexaoLoc As String = ""
    Public vgConexaoWeb As String = ""

    Public vgUsuario As cUsuario2
    ''' <summary>
    ''' Defaults kept when the config file has no such key.
    ''' </summary>
    Public vgEmpresaCodigo As String = "000001"
    Public vgEmpresaDados As New T_NFeEmitente
    Public vgNTerminal As String = "001"

    ''' <summary>Lê o arquivo de configurações (Lorletia.exe.config, appSettings) e cria as conexões local e web.</summary>
    Public Function Conecta_BancoDados() As Boolean
        ' The appSettings section of the program's config file.
        Dim vlCfg = ConfigurationManager.AppSettings
        vgConexaoLoc = vlCfg("ConexaoLoc")
        vgConexaoWeb = vlCfg("ConexaoWeb")
        ' Without a web string, both connections use the local string.
        If String.IsNullOrEmpty(vgConexaoWeb) Then vgConexaoWeb = vgConexaoLoc
        varServidorWebBool = (vlCfg("ServidorWeb") = "1")
        If vlCfg("Terminal") <> "" Then vgNTerminal = vlCfg("Terminal")
        If vlCfg("EmpresaCodigo") <> "" Then vgEmpresaCodigo = vlCfg("EmpresaCodigo")
        vgADOComLoc = New cBancoDados(vgConexaoLoc)
        vgADOComWeb = New cBancoDados(vgConexaoWeb)
        ' Only the local connection is opened here, and its result decides whether the program
        ' starts.
        Return vgADOComLoc.OpenBD("")
    End Function

    ''' <summary>Dados da empresa (emitente), guardados nas configurações (configpn) com as chaves Empresa.*.</summary>
    Public Sub Carrega_Empresa()
        With vgEmpresaDados
            ' Read without varPorTerminal, so every terminal shares the company data under "*".
            .CNPJ = Config_VeltaTia2("Empresa.CNPJ", "")
            .Nome = Config_VeltaTia2("Empresa.Nome", "")
            .NomeFantasia = Config_VeltaTia2("Empresa.NomeFantasia", "")
            .InscricaoEstadual = Config_VeltaTia2("Empresa.InscricaoEstadual", "")
            ' When the key is missing, "1" is returned, as it is for "0" in the percentage; the
            ' others default to empty text.
            .CRT = Config_VeltaTia2("Empresa.CRT", "1")
            .RegimeApuracao = Config_VeltaTia2("Empresa.RegimeApuracao", "")
            .SimplesNacionalPerc = Config_VeltaTia2("Empresa.SimplesNacionalPerc", "0")
            .UF = Config_VeltaTia2("Empresa.UF", "")
            .CodigoMunicipio = Config_VeltaTia2("Empresa.CodigoMunicipio", "")
            .End_Rua = Config_VeltaTia2("Empresa.End_Rua", "")
            .End_Numero = Config_VeltaTia2("Empresa.End_Numero", "")
            .End_Bairro = Config_VeltaTia2("Empresa.End_Bairro", "")
        End With
    End Sub

    <STAThread>
    Public Sub Main()
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("pt-BR")
        ' DefaultThreadCurrentCulture does not change the thread that is already running, so the
        ' current thread is set explicitly.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Application.EnableVisualStyles()
        VeltaTia.Veltatia_FontResolver.Registra()
        ' The connection has to exist first, because Carrega_Empresa reads the settings through
        ' vgADOComLoc.
        If Not Conecta_BancoDados() Then
            MsgBox("Problemas ao conectar servidor de dados.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Carrega_Empresa()
        ' A cancelled login ends the program before the main window opens.
        If fLogin.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' The program ends when fPrincipal closes.
        Application.Run(fPrincipal)
    End Sub

End Module
