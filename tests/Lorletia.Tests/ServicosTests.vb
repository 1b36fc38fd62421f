Imports System.IO
Imports System.Reflection

''' <summary>
''' Tarefas (cTarefas, local e pelo serviço), PIX (cPIXSicoob), PNInfo, PNSync2 e o imposto do item
''' (mVendas). Os serviços são os stand-ins de stubs/Hosts iniciados por scripts/stubs.sh, nos endereços dos
''' settings (configpn, de schema.sql).
''' </summary>
<Collection("DB")>
Public Class TarefasTests
    ''' <summary>
    ''' Every class in the "DB" collection shares this fixture, so tests here run against one
    ''' database whose rows persist between tests. The lookups below therefore use MAX(Id) or unique
    ''' references instead of fixed ids.
    ''' </summary>
    Private ReadOnly fx As DBFixture

    Public Sub New(fx As DBFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row as text. An empty result makes Rows(0) throw, so
    ''' each query passed here must match at least one row.
    ''' </summary>
    Private Function Valor(varSQL As String) As String
        Return fx.Db.FillTable(varSQL).Rows(0)(0).ToString
    End Function

    ''' <summary>
    ''' Checks local card storage in four parts. A partial edit keeps the fields it does not send,
    ''' and a title change logs an activity under the card. Search works by reference. A phase is
    ''' renumbered when a card leaves it.
    ''' </summary>
    <Fact>
    Public Sub CartaoEAtividadeLocais_Pesquisa()
        ' an activity of another card whose Id equals the editing user's id
        fx.Exec("INSERT INTO tarefa_atividades (Codigo, Descricao) VALUES ('Outra', 'Atividade de outro cartao')")
        ' The newest activity has the highest Id, so this is the row just inserted. Its Id is then
        ' reused as the editing user's id, so a write keyed on the wrong column would overwrite
        ' this row.
        Dim vIdOutra = Valor("SELECT MAX(Id) FROM tarefa_atividades")
        Dim c As New cTarefas.Cartao With {.Id_Referencia = "T11-REF", .Titulo = "Compra T11", .Fase = "kanban-fazer", .PrevisaoTermino = New Date(2030, 1, 31)}
        Assert.True(cTarefas.Grava_Tarefa(c, fx.Db))
        Dim vId = Valor("SELECT Id FROM tarefa_cartao WHERE Id_Referencia = 'T11-REF'")

        ' edit with no due date: the stored one stays; the title change is a new activity
        Dim c2 As New cTarefas.Cartao With {.Id = vId, .Id_Referencia = "T11-REF", .Titulo = "Compra T11 revisada", .UsuarioEdit = vIdOutra}
        ' c2 carries no Fase or PrevisaoTermino. The asserts that follow show that Grava_Tarefa
        ' leaves the stored due date unchanged. They also show it records the title change as a
        ' new tarefa_atividades row rather than touching the row whose Id equals UsuarioEdit.
        Assert.True(cTarefas.Grava_Tarefa(c2, fx.Db))
        Assert.Equal(New Date(2030, 1, 31), CDate(Valor("SELECT PrevisaoTermino FROM tarefa_cartao WHERE Id = " & vId)))
        Assert.Equal("Atividade de outro cartao", Valor("SELECT Descricao FROM tarefa_atividades WHERE Id = " & vIdOutra))
        ' ParentNode is compared as text, so the card Id is quoted. Valor throws if no activity
        ' was written for the card.
        Assert.Equal("Cartao-Titulo", Valor("SELECT Codigo FROM tarefa_atividades WHERE ParentNode = '" & vId & "'"))

        Dim t = cTarefas.Pesquisa_Tarefas(New cTarefas.Cartao With {.Id_Referencia = "T11-REF"}, fx.Db)
        ' Only Id_Referencia is set on the filter card, and exactly one row must come back. This
        ' shows the edit updated the card in place instead of adding a second one.
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("Compra T11 revisada", t.Rows(0)("Titulo").ToString)

        ' A card moved to another phase: the cards left behind keep their order.
        Dim vIds As New List(Of String)
        ' Creates five cards in a phase that no other test uses, reading each Id right after its
        ' insert.
        For Each vLetra In {"A", "B", "C", "D", "E"}
            Assert.True(cTarefas.Grava_Tarefa(New cTarefas.Cartao With {.Titulo = "T8 " & vLetra, .Fase = "t8-antiga"}, fx.Db))
            vIds.Add(Valor("SELECT MAX(Id) FROM tarefa_cartao"))
        Next
        ' Moves D (vIds(3)) to another phase, setting only Id, Fase and Posicao. The old phase
        ' then lists A, B, C, E by Posicao with Id as tiebreak, so D's departure leaves no swap
        ' behind.
        Assert.True(cTarefas.Grava_Tarefa(New cTarefas.Cartao With {.Id = vIds(3), .Fase = "t8-nova", .Posicao = 0}, fx.Db))
        Assert.Equal({"T8 A", "T8 B", "T8 C", "T8 E"}, fx.Db.FillTable("SELECT Titulo FROM tarefa_cartao WHERE Fase = 't8-antiga' ORDER BY Posicao, Id").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray)
    End Sub

    ''' <summary>
    ''' Runs the same card and activity flow through the web service, using the overloads that take
    ''' a URL and return a JSON response.
    ''' </summary>
    <Fact>
    Public Sub CartaoPeloServico_GravaEPesquisa()
        Dim vURL = Config_VeltaTia2("Tarefas.WSSalvar", "https://tasks.example/Tarefa/WSSalvar")
        ' A fresh GUID in "N" form makes the reference unique on every run. The single-row
        ' assertion below therefore holds even though the service keeps cards from earlier runs.
        Dim vRef = "T11-WEB-" & Guid.NewGuid.ToString("N")
        Dim c As New cTarefas.Cartao With {.ExternaId = vRef, .Id_Referencia = vRef, .Titulo = "Pelo servico", .Fase = "Aberta"}
        Dim r = cTarefas.Grava_Tarefa(c, vURL)
        Assert.Equal("200", cJSon.GetJSonValue(r, "responseCode"))
        ' The saved card's Id is nested inside the response's "fields" object, so it takes two
        ' GetJSonValue calls to read. It then becomes the activity's ParentNode.
        Dim vId = cJSon.GetJSonValue(cJSon.GetJSonValue(r, "fields"), "Id")
        Dim a As New cTarefas.Atividade With {.ParentNode = vId, .Codigo = "Nota", .Descricao = "Anotacao"}
        Assert.Equal("200", cJSon.GetJSonValue(cTarefas.Grava_Atividade(a, vURL), "responseCode"))

        ' The search endpoint is the save URL with WSSalvar swapped for WSPesquisar, so both must
        ' share one base in the setting.
        Dim t = cTarefas.Pesquisa_Tarefas(New cTarefas.Cartao With {.Id_Referencia = vRef}, vURL.Replace("WSSalvar", "WSPesquisar"))
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("Pelo servico", t.Rows(0)("Titulo").ToString)
    End Sub
End Class

<Collection("DB")>
Public Class ServicosWebTests
    Private ReadOnly fx As DBFixture

    Public Sub New(fx As DBFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Builds the charge request as an anonymous object. Its key and amount are the values the
    ''' payload asserts in PIX_TokenECobranca look for, so changing one means changing the other.
    ''' </summary>
    Private Shared Function Cobranca() As Object
        Return New With {.calendario = New With {.expiracao = 3600}, .valor = New With {.original = "25.90"}, .chave = "11222333000181", .solicitacaoPagador = "Venda T11"}
    End Function

    <Fact>
    Public Sub PIX_TokenECobranca()
        ' CriarCobrancaImediata obtains its token itself before sending, and its result is read by
        ' field name.
        Dim r = New cPIXSicoob().CriarCobrancaImediata(Cobranca())
        Assert.Equal("ATIVA", r("status").ToString)
        Assert.False(String.IsNullOrEmpty(r("txid").ToString))
        Dim vPayload = r("pixCopiaECola").ToString
        ' Only fixed substrings of the copy-and-paste payload are checked, not its full layout.
        Assert.StartsWith("000201", vPayload)
        Assert.Contains("0114" & "11222333000181", vPayload)
        Assert.Contains("540525.90", vPayload)
    End Sub

    <Fact>
    Public Sub PIX_TokenRecusado()
        ' a client id the bank does not know: the token is refused and the charge is not sent
        Dim fCli = GetType(cPIXSicoob).GetField("_ClientId", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim fTok = GetType(cPIXSicoob).GetField("_ApiToken", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim vCli = fCli.GetValue(Nothing)
        fCli.SetValue(Nothing, "CLIENTE-DESCONHECIDO")
        ' Clearing the cached token forces InitializeToken to request one with the unknown client
        ' instead of reusing a token from an earlier test.
        fTok.SetValue(Nothing, Nothing)
        Try
            Dim p As New cPIXSicoob
            Assert.False(p.InitializeToken())
            ' After a refused token the charge call throws InvalidOperationException with this
            ' exact message, so the text is part of what the test pins down.
            Dim ex = Assert.Throws(Of InvalidOperationException)(Function() p.CriarCobrancaImediata(Cobranca()))
            Assert.Equal("Falha na autenticação.", ex.Message)
        Finally
            fCli.SetValue(Nothing, vCli)
            ' The token is cleared again rather than restored, so the next caller requests a new
            ' one under the restored client id.
            fTok.SetValue(Nothing, Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub PNInfo_EnderecoDoServidor()
        Assert.Equal("127.0.0.1", cPNInfo.Verifica_MySqlServerIP())
    End Sub

    <Fact>
    Public Sub PNSync2_BaixaEExecuta()
        ' PNSync2 is expected beside the test binaries, together with its .config and the log it
        ' writes once it runs.
        Dim vExe = Path.Combine(App_Path(), "PNSync2.exe")
        Dim vLog = Path.Combine(App_Path(), "PNSync2.log")
        ' An old log would satisfy the wait below at once, so it is removed before starting.
        If File.Exists(vLog) Then File.Delete(vLog)
        ' PNSync2Ligar returns a task, and .Result blocks until it reports success.
        Assert.True(cPNSync2.PNSync2Ligar().Result)
        Assert.True(File.Exists(vExe))
        Assert.True(File.Exists(vExe & ".config"))
        ' Polls up to 40 times at 500 ms, about 20 seconds, for the launched process to create its
        ' log.
        For i = 1 To 40
            If File.Exists(vLog) Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.True(File.Exists(vLog), "PNSync2.exe não rodou")
    End Sub
End Class

<Collection("DB")>
Public Class ImpostoItemTests
    <Fact>
    Public Sub ICMS_Reducao020_Diferimento051()
        ' A bare grid carrying just the column names that mCalcula_ImpostoItem reads and writes.
        ' Cells hold text with a comma decimal separator, matching the outputs asserted below.
        Using g As New DataGridView
            For Each n In {"colbSubtotal", "colbCST", "colbPercBaseICMS", "colbBaseICMS", "colbAliquotaICMS", "colbValorICMS", "colbBaseICMSST", "colbAliquotaICMSST", "colbValorICMSST", "colbFrete"}
                g.Columns.Add(n, n)
            Next
            ' Without this setting the grid keeps an extra empty new row, and row indexes 0 to 2
            ' must be exactly the three items.
            g.AllowUserToAddRows = False
            ' CST 020 with a 60% base: 200,00 × 60% = 120,00 base, and 120,00 × 18% = 21,60 ICMS.
            g.Rows.Add("200,00", "020", "60", "", "18", "", "", "", "", "")
            ' This CST 051 row leaves base and rates blank, so the ICMS and ST figures asserted
            ' for it come from mCalcula_ImpostoItem itself. Its 12,00 on 100,00 is 12%.
            g.Rows.Add("100,00", "051", "", "", "", "", "", "", "", "")
            ' Same item as row 1 plus 50,00 freight: a base of 100,00 + 50,00 = 150,00 at the same
            ' 12% gives 18,00.
            g.Rows.Add("100,00", "051", "", "", "", "", "", "", "", "50,00")
            ' CRT is global company data read by the calculation. It is set for this run and
            ' restored in Finally whatever happens.
            Dim vCRT = vgEmpresaDados.CRT
            vgEmpresaDados.CRT = "3"
            Try
                mVendas.mCalcula_ImpostoItem(g, 0, True)
                mVendas.mCalcula_ImpostoItem(g, 1, True)
                mVendas.mCalcula_ImpostoItem(g, 2, True)
            Finally
                vgEmpresaDados.CRT = vCRT
            End Try
            Assert.Equal("120,00", g.Rows(0).Cells("colbBaseICMS").Value)
            Assert.Equal("21,60", g.Rows(0).Cells("colbValorICMS").Value)
            Assert.Equal("17,00", g.Rows(1).Cells("colbBaseICMSST").Value)
            Assert.Equal("5,00", g.Rows(1).Cells("colbValorICMSST").Value)
            Assert.Equal("12,00", g.Rows(1).Cells("colbValorICMS").Value)
            ' Freight of a deferred item (company CRT 3) joins the base and keeps the deferral: 150,00 gives 18,00.
            Assert.Equal("150,00", g.Rows(2).Cells("colbBaseICMS").Value)
            Assert.Equal("18,00", g.Rows(2).Cells("colbValorICMS").Value)
        End Using
    End Sub
End Class
