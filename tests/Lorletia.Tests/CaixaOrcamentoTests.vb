Imports System.Reflection

''' <summary>
''' fCaixaOrcamento (issue 8): a 2030 budget for a revenue and an expense account, with receivables and payables
''' (contas_rp) and cash entries (caixa_demonstrativo) against it.
''' </summary>
<Collection("DB")>
Public Class CaixaOrcamentoTests
    ''' <summary>
    ''' Shared database fixture of the DB collection; tests in one xUnit collection run one at a
    ''' time against the same database, so rows one test writes are seen by the others.
    ''' </summary>
    Private ReadOnly fx As DBFixture
    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so this shared flag makes the
    ''' constructor insert the common rows only once per run; inserting them again would duplicate
    ''' them and change counts such as the two cash-flow rows of the participant.
    ''' </summary>
    Private Shared vDados As Boolean = False

    Public Sub New(fx As DBFixture)
        Me.fx = fx
        If vDados Then Exit Sub
        vDados = True
        ' Accounts 7.01 and 9.01 are revenues (E) and 8.01 an expense (S); in this class 9.01 is
        ' touched only by the budget-editing test.
        fx.Exec("Insert into caixa_planocontas (Codigo, Descricao, TipoES) Values ('7.01', 'Vendas 7', 'E'), ('8.01', 'Aluguel 8', 'S'), ('9.01', 'Vendas 9', 'E')")
        fx.Exec("Insert into clientes (Codigo, Nome, Ativo) Values ('870001', 'Participante Caixa', '1')")
        ' Two open items (Situacao 00): a 300 receivable due 10 February on 7.01 and a 120 payable
        ' due 5 February on 8.01. The 999 receivable has Situacao 01, and the later assertions
        ' (300 committed on 7.01, two cash-flow rows for the participant) expect it to be left
        ' out.
        fx.Exec("Insert into contas_rp (TipoRP, Situacao, CodigoParticipante, Vencimento, ValorParcela, PlanoContas) Values " &
                "('R', '00', '870001', '2030-02-10', 300, '7.01'), ('P', '00', '870001', '2030-02-05', 120, '8.01'), ('R', '01', '870001', '2030-02-01', 999, '7.01')")
        ' A 50 cash entry in January on 7.01, which becomes the realized value the comparison test
        ' expects.
        fx.Exec("Insert into caixa_demonstrativo (DataMovimento, Valor, PlanoContas) Values ('2030-01-15 10:00', 50, '7.01')")
    End Sub

    ''' <summary>
    ''' The form's event handlers are not public, so they are called by name through reflection with
    ''' the arguments the grid or button would pass. A misspelt name makes GetMethod return Nothing,
    ''' and the call then fails.
    ''' </summary>
    Private Shared Sub Chama(f As fCaixaOrcamento, vMetodo As String, ParamArray vArgs() As Object)
        GetType(fCaixaOrcamento).GetMethod(vMetodo, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, vArgs)
    End Sub

    ''' <summary>
    ''' Opens the form and runs its load, then sets the ranges every test starts from: the
    ''' comparison covers January to March 2030, and the editable budget covers all of 2030. They
    ''' are set after Active_Load, so these are the values in force when the handlers run.
    ''' </summary>
    Private Function Tela() As fCaixaOrcamento
        Dim f As New fCaixaOrcamento
        f.Show()
        f.Active_Load()
        f.dtPrevistoIni.Value = New Date(2030, 1, 1)
        f.dtPrevistoFim.Value = New Date(2030, 3, 1)
        f.dtEditIni.Value = New Date(2030, 1, 1)
        f.dtEditFim.Value = New Date(2030, 12, 1)
        Return f
    End Function

    <Fact> Public Sub Orcamento_GravaELeDeNovo()
        Dim f = Tela()
        Chama(f, "btnPrevisao_Click", Nothing, EventArgs.Empty)
        ' With the edit range January to December 2030, the count expects six fixed columns plus
        ' eleven month columns. These are named colP plus year and month, so February 2030 is
        ' colP203002, while January is the fixed colPJaneiro.
        Assert.Equal(6 + 11, f.grdPrevisao.Columns.Count)
        Assert.Equal("Fevereiro/30", f.grdPrevisao.Columns("colP203002").HeaderText)
        ' Screen order follows DisplayIndex, not the column index, so the month columns must also
        ' be shown in date order.
        Assert.True(f.grdPrevisao.Columns("colP203002").DisplayIndex < f.grdPrevisao.Columns("colP203003").DisplayIndex)
        Dim vLinha = f.grdPrevisao.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colPCodigo").Value.ToString = "9.01")
        ' Typed as Brazilian text, 1.000,50 must be read as 1000.5; with 200 added in February,
        ' the row total becomes 1200.5.
        vLinha.Cells("colPJaneiro").Value = "1.000,50"
        ' The CellEndEdit handler is what takes the typed value and recomputes colPTotal, so it is
        ' raised after each edit.
        Chama(f, "grdPrevisto_CellEndEdit", f.grdPrevisao, New DataGridViewCellEventArgs(f.colPJaneiro.Index, vLinha.Index))
        vLinha.Cells("colP203002").Value = 200
        Chama(f, "grdPrevisto_CellEndEdit", f.grdPrevisao, New DataGridViewCellEventArgs(f.grdPrevisao.Columns("colP203002").Index, vLinha.Index))
        Assert.Equal(1200.5, CDbl(vLinha.Cells("colPTotal").Value))
        Chama(f, "btnAtPrevisao_Click", Nothing, EventArgs.Empty)
        f.Close()

        ' Saving writes one caixa_orcamento row per filled month, so 9.01 has two rows: January
        ' and February.
        Assert.Equal("2", fx.Db.FillTable("Select Count(*) As N From caixa_orcamento Where PlanoContas = '9.01'").Rows(0)("N").ToString)
        ' A new form reading the table back must show the same January value and the same total.
        Dim f2 = Tela()
        Chama(f2, "btnPrevisao_Click", Nothing, EventArgs.Empty)
        Dim vLinha2 = f2.grdPrevisao.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colPCodigo").Value.ToString = "9.01")
        Assert.Equal(1000.5, CDbl(vLinha2.Cells("colPJaneiro").Value))
        Assert.Equal(1200.5, CDbl(vLinha2.Cells("colPTotal").Value))
        f2.Close()
    End Sub

    <Fact> Public Sub PrevistoExecutado_ComparaOrcamentoComRealizadoEComprometido()
        ' The budgets of 7.01 and 8.01 are cleared first, so the sums below depend only on the
        ' rows inserted next, whatever ran before.
        fx.Exec("Delete From caixa_orcamento Where PlanoContas In ('7.01', '8.01')")
        ' Within January to March 2030, 7.01 has 400 + 100 = 500 budgeted, and the 77 in June
        ' falls outside the range; 8.01 has 150 in February.
        fx.Exec("Insert into caixa_orcamento (PlanoContas, Mes, Valor) Values ('7.01', '2030-01-01', 400), ('7.01', '2030-02-01', 100), ('8.01', '2030-02-01', 150), ('7.01', '2030-06-01', 77)")
        Dim f = Tela()
        Chama(f, "btnAtualizar_Click", Nothing, EventArgs.Empty)
        Dim vLinha = f.grdPrevisto.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colCCodigo").Value.ToString = "7.01")
        ' Trace for 7.01: planned 500, realized 50 from the January cash entry, committed 300 from
        ' the open receivable, balance 500 − 50 − 300 = 150.
        Assert.Equal(500.0, CDbl(vLinha.Cells("colCPrevisto").Value))
        Assert.Equal(50.0, CDbl(vLinha.Cells("colCRealizado").Value))
        Assert.Equal(300.0, CDbl(vLinha.Cells("colCComprometido").Value))
        Assert.Equal(150.0, CDbl(vLinha.Cells("colCSaldo").Value))
        ' The totals are shown with comma decimals: 500 of revenue (7.01) and 150 of expense
        ' (8.01).
        Assert.Equal("500,00", f.lblTotReceitas.Text)
        Assert.Equal("150,00", f.lblTotDespesas.Text)
        f.Close()
    End Sub

    <Fact> Public Sub Fluxo_SaldoCorrenteEAlteraPlanoDeContas()
        Dim f = Tela()
        Chama(f, "btnFluxo_Click", Nothing, EventArgs.Empty)
        ' The current balance is read first because other tests add cash entries, so the
        ' assertions use only differences from this value.
        Dim vSaldoIni As Double = CDbl(f.LblFSaldo.Text)
        ' Only the two open items of the participant appear; the 999 item with Situacao 01 does
        ' not.
        Dim vLinhas = f.grdFluxo.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells("colFParticipante").Value.ToString = "Participante Caixa").ToList
        Assert.Equal(2, vLinhas.Count)
        ' The payable due 5 February comes before the receivable due 10 February.
        Assert.Equal("P", vLinhas(0).Cells("colFTipoRP").Value.ToString)
        ' The projected balance is the current balance minus the 120 payable plus the 300
        ' receivable.
        Assert.Equal(vSaldoIni - 120 + 300, CDbl(f.lblTotFCSaldoP.Text))
        ' Edit the plan of accounts of the payable: an unknown code would be refused, a known one is written back.
        Chama(f, "grdFluxo_CellBeginEdit", f.grdFluxo, New DataGridViewCellCancelEventArgs(f.colFCodPC.Index, vLinhas(0).Index))
        ' The begin-edit event is raised before the cell gets its new value, in the same order the
        ' grid itself follows.
        vLinhas(0).Cells("colFCodPC").Value = "7.01"
        Chama(f, "grdFluxo_CellEndEdit", f.grdFluxo, New DataGridViewCellEventArgs(f.colFCodPC.Index, vLinhas(0).Index))
        ' Ending the edit looks the code up, fills in its description and writes the new code to
        ' the payable in contas_rp.
        Assert.Equal("Vendas 7", vLinhas(0).Cells("colFPlanContas").Value.ToString)
        Assert.Equal("1", fx.Db.FillTable("Select Count(*) As N From contas_rp Where TipoRP = 'P' And PlanoContas = '7.01' And CodigoParticipante = '870001'").Rows(0)("N").ToString)
        ' A cash exit (TipoES S, stored as a positive value) lowers the current balance.
        fx.Exec("Insert into caixa_demonstrativo (DataMovimento, Valor, TipoES) Values ('2030-01-20 10:00', 40, 'S')")
        Chama(f, "btnFluxo_Click", Nothing, EventArgs.Empty)
        ' The 40 exit brings the balance down by exactly 40 from the value read at the start.
        Assert.Equal(vSaldoIni - 40, CDbl(f.LblFSaldo.Text))
        f.Close()
    End Sub

    <Fact> Public Sub Imprimir_PDFComAsLinhasEOsTotaisDaGrade()
        ' An account of its own, in 2031 (outside the other tests' months).
        fx.Exec("Insert into caixa_planocontas (Codigo, Descricao, TipoES) Values ('6.01', 'Servicos 6', 'E')")
        ' The budget for May and June 2031 is 800 + 450,50 = 1.250,50.
        fx.Exec("Insert into caixa_orcamento (PlanoContas, Mes, Valor) Values ('6.01', '2031-05-01', 800), ('6.01', '2031-06-01', 450.5)")
        fx.Exec("Insert into caixa_demonstrativo (DataMovimento, Valor, PlanoContas) Values ('2031-05-10 10:00', 200, '6.01')")
        ' With 200 realized in May and this 100 committed in June, the printed balance is 1.250,50
        ' − 200 − 100 = 950,50.
        fx.Exec("Insert into contas_rp (TipoRP, Situacao, Vencimento, ValorParcela, PlanoContas) Values ('R', '00', '2031-06-10', 100, '6.01')")
        Dim f = Tela()
        ' The comparison range is narrowed to May–June 2031, so this account's 2031 rows are the
        ' ones in range.
        f.dtPrevistoIni.Value = New Date(2031, 5, 1)
        f.dtPrevistoFim.Value = New Date(2031, 6, 1)
        Chama(f, "btnAtualizar_Click", Nothing, EventArgs.Empty)
        ' Printing writes a PDF, which is looked up afterwards among the PDF3-Previsao-A4-*.pdf
        ' files in the PDF folder under App_Path().
        f.btnImprimir.PerformClick()
        ' The row count is taken before Close, to compare with the number of row lines found in
        ' the PDF.
        Dim vLinhas As Integer = f.grdPrevisto.Rows.Count
        f.Close()
        ' The newest matching file is taken, and the next check requires it to have been written
        ' in the last 30 seconds, so a file left by an earlier run cannot pass.
        Dim vPDF As String = IO.Directory.GetFiles(IO.Path.Combine(App_Path(), "PDF"), "PDF3-Previsao-A4-*.pdf").OrderBy(Function(a) IO.File.GetLastWriteTime(a)).Last
        Assert.True(IO.File.GetLastWriteTime(vPDF) > Now.AddSeconds(-30))
        ' Read as Latin-1 (code page 28591), each byte becomes one character, so the regexes can
        ' find the PDF's "(...) Tj" text operators. This works only when the content streams are
        ' stored uncompressed.
        Dim vTexto As String = IO.File.ReadAllText(vPDF, Text.Encoding.GetEncoding(28591))
        Assert.Matches("\(6\.01 +Servicos 6 +1\.250,50 +200,00 +100,00 +950,50 *\) Tj", vTexto)
        ' Each grid row should yield one text line that starts with an account code followed by a
        ' word, so the two counts must match.
        Assert.Equal(vLinhas, Text.RegularExpressions.Regex.Matches(vTexto, "\(\d[\d.]* +\w.*\) Tj").Count)
        Assert.Matches("Receitas Previstas: 1\.250,50\) Tj", vTexto)
    End Sub

End Class
