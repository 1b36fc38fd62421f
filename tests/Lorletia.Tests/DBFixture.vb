Imports System.IO
Imports MySql.Data.MySqlClient

''' <summary>
''' Banco de testes: uma vez por execução apaga e cria o banco LORLETIA_TEST_DB (padrão lorletia_test), carrega
''' src/sql/schema.sql e liga os globais do programa a ele, com o primeiro usuário (admin) logado.
''' </summary>
Public Class DBFixture
    Implements IDisposable

    Public ReadOnly Db As cBancoDados

    Public Sub New()
        Dim vlCultura As New Globalization.CultureInfo("pt-BR")
        Globalization.CultureInfo.DefaultThreadCurrentCulture = vlCultura
        Threading.Thread.CurrentThread.CurrentCulture = vlCultura

        Dim Banco As String = Environment.GetEnvironmentVariable("LORLETIA_TEST_DB")
        If String.IsNullOrEmpty(Banco) Then Banco = "lorletia_test"
        Dim vlServidor As String = "Server=127.0.0.1;Port=3306;Uid=lorletia;Pwd=lorletia;SslMode=None;CharSet=utf8mb4;Convert Zero Datetime=True"
        Dim vlSchema As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(DBFixture).Assembly.CodeBase).LocalPath), "schema.sql")
        Using vlCn As New MySqlConnection(vlServidor)
            vlCn.Open()
            Using vlCmd As New MySqlCommand("DROP DATABASE IF EXISTS `" & Banco & "`; CREATE DATABASE `" & Banco & "` CHARACTER SET utf8mb4; USE `" & Banco & "`;", vlCn)
                vlCmd.ExecuteNonQuery()
            End Using
            Using vlCmd As New MySqlCommand(File.ReadAllText(vlSchema), vlCn)
                vlCmd.ExecuteNonQuery()
            End Using
        End Using

        vgConexaoLoc = vlServidor & ";Database=" & Banco
        vgConexaoWeb = vgConexaoLoc
        vgADOComLoc = New cBancoDados(vgConexaoLoc)
        vgADOComWeb = New cBancoDados(vgConexaoWeb)
        varServidorWebBool = False
        vgADOComLoc.OpenBD("")
        Db = New cBancoDados(vgADOComLoc)
        vgEmpresaDados.CNPJ = "11.222.333/0001-81"
        vgUsuario = New cUsuario2(vgADOComLoc)
        vgUsuario.LoginCodigo("admin", "admin")
    End Sub

    ''' <summary>Executa um comando SQL no banco de testes.</summary>
    Public Function Exec(varSQL As String) As Long
        Return Db.Comando_SQL(varSQL, False)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If vgADOComLoc IsNot Nothing Then vgADOComLoc.vADOComLoc.Close()
    End Sub

End Class

<CollectionDefinition("DB")>
Public Class DBCollection
    Implements ICollectionFixture(Of DBFixture)
End Class

''' <summary>Janelas modais abertas pelo código do programa durante um teste.</summary>
Public Module Janelas

    ''' <summary>
    ''' Roda varAcao respondendo as janelas modais que ela abrir: varNaJanela trata a janela, depois o botão
    ''' Sim/Yes/Autorizar é clicado ou a janela fechada. Devolve o texto das janelas.
    ''' </summary>
    Public Function ComAviso(varAcao As Action, Optional varNaJanela As Action(Of Form) = Nothing) As String
        Dim vTexto As String = ""
        Dim vTimer As New Timer With {.Interval = 150}
        AddHandler vTimer.Tick, Sub()
                                    For Each vForm As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If Not vForm.Modal Then Continue For
                                        ' The message box of Mono draws its text: it is read from the window's fields.
                                        Dim vCampos = vForm.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(c) c.FieldType Is GetType(String))
                                        vTexto &= vForm.Text & " " & String.Join(" ", vForm.Controls.Cast(Of Control).Select(Function(c) c.Text)) & " " &
                                                  String.Join(" ", vCampos.Select(Function(c) c.GetValue(vForm))) & " | "
                                        If varNaJanela IsNot Nothing Then varNaJanela(vForm)
                                        Dim vBotao = vForm.Controls.OfType(Of Button).FirstOrDefault(Function(b) {"Yes", "Sim", "Autorizar"}.Contains(b.Text.Replace("&", "")))
                                        If vBotao IsNot Nothing Then vBotao.PerformClick() Else vForm.Close()
                                    Next
                                End Sub
        vTimer.Start()
        varAcao()
        vTimer.Stop()
        vTimer.Dispose()
        Return vTexto
    End Function

End Module
