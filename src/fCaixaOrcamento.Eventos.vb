Imports MySql.Data.MySqlClient

Partial Public Class fCaixaOrcamento

    ''' <summary>
    ''' The form is dragged by its title label. While no button is held, each move records the
    ''' cursor position inside the label. While a button is held, the form moves by the distance
    ''' from that recorded point. Because the label moves with the form, the cursor comes back to
    ''' about the same spot inside it. For example, a grab at X=40 followed by a move to X=55 shifts
    ''' Left by 15, and the next event reads X near 40 again.
    ''' </summary>
    Private Sub lblTitulo_MouseMove(sender As Object, e As MouseEventArgs) Handles lblTitulo.MouseMove
        If e.Button = MouseButtons.None Then
            bz = e.X
            ca = e.Y
        Else
            Me.Left = (Me.Left + (e.X - bz))
            Me.Top = (Me.Top + (e.Y - ca))
        End If
    End Sub
    ''' <summary>
    ''' This is the same drag for the title panel. It keeps its own pair of recorded coordinates, so
    ''' a grab on the panel is never measured against a point recorded on the label.
    ''' </summary>
    Private Sub pnlTitulo_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlTitulo.MouseMove
        If e.Button = MouseButtons.None Then
            cb = e.X
            cc = e.Y
        Else
            Me.Left = (Me.Left + (e.X - cb))
            Me.Top = (Me.Top + (e.Y - cc))
        End If
    End Sub
    Private Sub btnMenuH_Click(sender As Object, e As EventArgs) Handles btnMenuH.Click
        pnlMenuL.Visible = Not pnlMenuL.Visible
    End Sub
    Private Sub btnMFechar_Click(sender As Object, e As EventArgs) Handles btnMFechar.Click
        pnlMenuL.Visible = False
    End Sub
    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Toggles tabDem between its first two pages. From any page other than the first, it goes back
    ''' to the first.
    ''' </summary>
    Private Sub btnFiltro_Click(sender As Object, e As EventArgs) Handles btnFiltro.Click
        If tabDem.SelectedIndex = 0 Then
            tabDem.SelectedIndex = 1
        Else
            tabDem.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Picks the web or the local connection once, at load. The Activated handler and every query
    ''' on this screen use vlADOCom, so it must be set before they run.
    ''' </summary>
    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If varServidorWebBool Then
            vlADOCom = vgADOComWeb
        Else
            vlADOCom = vgADOComLoc
        End If
    End Sub
    ''' <summary>
    ''' Activated fires each time the form gets focus, so the connection is opened again each time.
    ''' Active_Load runs only once, because it sets vLoad at its end.
    ''' </summary>
    Private Sub fMe_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Not vlADOCom.OpenBD("") Then
            MsgBox("Problemas ao conectar servidor de dados.", vbInformation, "Aviso")
            Me.Close()
            Exit Sub
        End If
        If vLoad = False Then Active_Load()
    End Sub
    Public Sub Active_Load()
        ' Both periods default to January through December of the current year. January 1 plus 11
        ' months is December 1, and MesFim later stretches the end to the last day of that month.
        Dim vIni As Date = New Date(Date.Today.Year, 1, 1)
        dtPrevistoIni.Value = vIni
        dtPrevistoFim.Value = vIni.AddMonths(11)
        dtEditIni.Value = vIni
        dtEditFim.Value = vIni.AddMonths(11)
        ' Levels of the plan of accounts: one per part of the longest code ("1.01.001" has 3).
        Dim vNiveis As Integer = 1
        Dim vTabela As DataTable = vlADOCom.FillTable("caixa_planocontas", "Codigo")
        If Not IsNothing(vTabela) Then
            For Each vRow As DataRow In vTabela.Rows
                vNiveis = Math.Max(vNiveis, vRow("Codigo").ToString.Split("."c).Length)
            Next
        End If
        cboNivel.Items.Clear()
        cboNivel.Items.Add("Todos")
        For i As Integer = 1 To vNiveis
            cboNivel.Items.Add(i.ToString)
        Next
        cboNivel.SelectedIndex = 0
        If cboTipo.Items.Count > 0 Then cboTipo.SelectedIndex = 0
        vLoad = True
    End Sub

    ''' <summary>
    ''' One handler serves the three side buttons. Only the button that raised the event is marked
    ''' checked, and the tab page at its position is shown.
    ''' </summary>
    Private Sub btnAConsulta_Click(sender As Object, e As EventArgs) Handles btnAConsulta.Click, btnADemonstrativo.Click, btnAOutros.Click
        btnAConsulta.PN_Checked = (sender Is btnAConsulta)
        btnADemonstrativo.PN_Checked = (sender Is btnADemonstrativo)
        btnAOutros.PN_Checked = (sender Is btnAOutros)
        If sender Is btnAConsulta Then tabAbas.SelectedIndex = 0
        If sender Is btnADemonstrativo Then tabAbas.SelectedIndex = 1
        If sender Is btnAOutros Then tabAbas.SelectedIndex = 2
    End Sub

    Private Function MesIni(varData As Date) As Date
        ' First day of the date's month.
        Return New Date(varData.Year, varData.Month, 1)
    End Function
    Private Function MesFim(varData As Date) As Date
        ' Last day of the date's month, found as the first of the next month minus one day. A date
        ' in February of a leap year gives February 29.
        Return MesIni(varData).AddMonths(1).AddDays(-1)
    End Function

    ' ----- Previsto / Executado -----
    Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
        ' The period always covers whole months, from the first day of the start month to the last
        ' day of the end month.
        Dim vIni As Date = MesIni(dtPrevistoIni.Value), vFim As Date = MesFim(dtPrevistoFim.Value)
        Dim vFiltro As String = ""
        ' @p0 and @p1 are the period. Each optional filter takes the next name from the list's
        ' current count, so names and positions stay in step. For example, a document and a cost
        ' centre given alone become @p2 and @p3.
        Dim vParametros As New List(Of MySqlParameter) From {New MySqlParameter("@p0", vIni), New MySqlParameter("@p1", vFim)}
        ' In a single-line If, every statement joined by ":" belongs to the Then part, so the
        ' filter text and its parameter are added together or not at all.
        If txtDocumento.Text <> "" Then vFiltro &= " And NumeroDocumento Like @p" & vParametros.Count : vParametros.Add(New MySqlParameter("@p" & vParametros.Count, "%" & txtDocumento.Text & "%"))
        If txtParticipante.Text <> "" Then vFiltro &= " And CodigoParticipante = @p" & vParametros.Count : vParametros.Add(New MySqlParameter("@p" & vParametros.Count, txtParticipante.Text))
        If txtCentroCusto.Text <> "" Then vFiltro &= " And CentroCusto = @p" & vParametros.Count : vParametros.Add(New MySqlParameter("@p" & vParametros.Count, txtCentroCusto.Text))
        ' Values are read through MoedaMySQL and Val. An empty or zero value sets no bound, so a
        ' bound of exactly 0 cannot be asked for.
        If Val(cFormat.MoedaMySQL(txtValorIni.Text, "0")) > 0 Then vFiltro &= " And ValorParcela >= @p" & vParametros.Count : vParametros.Add(New MySqlParameter("@p" & vParametros.Count, Val(cFormat.MoedaMySQL(txtValorIni.Text, "0"))))
        If Val(cFormat.MoedaMySQL(txtValorFim.Text, "0")) > 0 Then vFiltro &= " And ValorParcela <= @p" & vParametros.Count : vParametros.Add(New MySqlParameter("@p" & vParametros.Count, Val(cFormat.MoedaMySQL(txtValorFim.Text, "0"))))

        ' An empty txtCodigoPC matches every account through the "@p0 = ''" branch. Otherwise only
        ' that exact code is listed.
        Dim vTabelaPC As DataTable = vlADOCom.FillTable("Select Id, TipoES, Codigo, Descricao From caixa_planocontas Where (@p0 = '' Or Codigo = @p0) Order by Codigo", {New MySqlParameter("@p0", txtCodigoPC.Text)})
        ' Budgeted amounts, summed per account over the months of the period.
        Dim vTabelaPrev As DataTable = vlADOCom.FillTable("Select PlanoContas, Sum(Valor) As Valor From caixa_orcamento Where Mes Between @p0 And @p1 Group by PlanoContas", {New MySqlParameter("@p0", vIni), New MySqlParameter("@p1", vFim)})
        ' Actual movements per account. The upper bound is one day after the period's last day.
        ' Only the document filter applies here, and @p2 is always passed even when the text does
        ' not use it.
        Dim vTabelaReal As DataTable = vlADOCom.FillTable("Select PlanoContas, Sum(Valor) As Valor From caixa_demonstrativo Where DataMovimento Between @p0 And @p1 + Interval 1 Day" &
                                           If(txtDocumento.Text <> "", " And NumeroDocumento Like @p2", "") & " Group by PlanoContas", {New MySqlParameter("@p0", vIni), New MySqlParameter("@p1", vFim), New MySqlParameter("@p2", "%" & txtDocumento.Text & "%")})
        ' Committed amounts are open entries of contas_rp (Situacao '00') due in the period, with
        ' every optional filter built above.
        Dim vTabelaComp As DataTable = vlADOCom.FillTable("Select PlanoContas, Sum(ValorParcela) As Valor From contas_rp Where Situacao = '00' And Vencimento Between @p0 And @p1" & vFiltro & " Group by PlanoContas", vParametros.ToArray)

        Dim vNivel As Integer = cboNivel.SelectedIndex
        Dim vTotReceitas, vTotDespesas As Double
        grdPrevisto.Rows.Clear()
        For Each vPC As DataRow In vTabelaPC.Rows
            Dim vCodigo As String = vPC("Codigo").ToString
            ' At level 2, "1.01" is kept, while "1" and "1.01.001" are skipped.
            If vNivel > 0 AndAlso vCodigo.Split("."c).Length <> vNivel Then Continue For
            Dim vPrevisto As Double = Soma(vTabelaPrev, vCodigo, vNivel > 0)
            Dim vRealizado As Double = Soma(vTabelaReal, vCodigo, vNivel > 0)
            Dim vComprometido As Double = Soma(vTabelaComp, vCodigo, vNivel > 0)
            ' The last column is the balance still available. A budget of 1000 with 300 actual and
            ' 200 committed gives 500.
            grdPrevisto.Rows.Add(vPC("Id"), vPC("TipoES"), vCodigo, vPC("Descricao"), vPrevisto, vRealizado, vComprometido, vPrevisto - vRealizado - vComprometido)
            ' The totals add up only the budget. Any TipoES other than "E" counts as an expense.
            If vPC("TipoES").ToString = "E" Then vTotReceitas += vPrevisto Else vTotDespesas += vPrevisto
        Next
        lblTotReceitas.Text = cFormat.Moeda(vTotReceitas, "0,00", 2)
        lblTotDespesas.Text = cFormat.Moeda(vTotDespesas, "0,00", 2)
        tabDem.SelectedIndex = 0
    End Sub
    ''' <summary>Sum of the table's Valor for the account (and, when grouping, for the accounts below it).</summary>
    Private Function Soma(varTabela As DataTable, varCodigo As String, varAgrupa As Boolean) As Double
        ' Each row of the table is scanned for every account listed, so the cost grows with
        ' accounts times rows.
        Dim vSoma As Double = 0
        For Each vRow As DataRow In varTabela.Rows
            Dim vPC As String = vRow("PlanoContas").ToString
            ' The dot is added to the prefix so that "1.01" takes "1.01.003" but not "1.010". The
            ' comma is replaced because Val reads only a dot as the decimal separator.
            If vPC = varCodigo OrElse (varAgrupa AndAlso vPC.StartsWith(varCodigo & ".")) Then vSoma += Val(vRow("Valor").ToString.Replace(",", "."))
        Next
        Return vSoma
    End Function

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        ' The report is built from the form's fields as JSON plus the period text and the grid as
        ' a table. These are applied to the A4 HTML template, and the resulting page is opened as
        ' a PDF.
        Dim varPDFObj As New cPDF
        varPDFObj.JSonObj = cForms.Form2JSon(Me)
        varPDFObj.JSonObj.AddJSon("Periodo", Format(dtPrevistoIni.Value, "MM/yyyy") & " a " & Format(dtPrevistoFim.Value, "MM/yyyy"))
        varPDFObj.DatatableObj.Add(cForms.GridviewToDataTable(grdPrevisto, -1))
        varPDFObj.Imprime_HTML(App_Path() & "\Relatorios\Caixa\PDF3-Previsao-A4.html")
        varPDFObj.PDFOpen(varPDFObj.HTMLMascara, False)
    End Sub

    ' ----- Previsão / Orçamentos (budget per account and month, table caixa_orcamento) -----
    Private Sub btnPrevisao_Click(sender As Object, e As EventArgs) Handles btnPrevisao.Click
        ' Budget editing uses whole months, from the start month to the end month.
        Dim vIni As Date = MesIni(dtEditIni.Value), vFim As Date = MesFim(dtEditFim.Value)
        grdPrevisao.Rows.Clear()
        ' Month columns left from the previous run are removed. The loop runs from the last column
        ' backward, so the removals do not shift the indexes still to visit.
        For i As Integer = grdPrevisao.Columns.Count - 1 To colPJaneiro.Index + 1 Step -1
            grdPrevisao.Columns.RemoveAt(i)
        Next
        ' If the end is before the start, the grid stays empty with only colPJaneiro as its month
        ' column.
        If vFim < vIni Then Exit Sub
        ' One column per month: colPJaneiro takes the first, a copy of it each further month.
        Dim vMes As Date = vIni
        Do While vMes <= vFim
            Dim vCol As DataGridViewColumn = colPJaneiro
            If vMes > vIni Then
                vCol = CType(colPJaneiro.Clone, DataGridViewColumn)
                ' Each copy gets its own new header cell. Its name comes from the month in yyyyMM
                ' form, so no two months share a name, and it is shown at the far right.
                vCol.HeaderCell = New DataGridViewColumnHeaderCell
                vCol.Name = "colP" & Format(vMes, "yyyyMM")
                grdPrevisao.Columns.Add(vCol)
                vCol.DisplayIndex = grdPrevisao.Columns.Count - 1
            End If
            vCol.HeaderText = StrConv(Format(vMes, "MMMM/yy"), VbStrConv.ProperCase)
            ' The Tag holds the first day of the month. Loading, totalling and saving find a
            ' column's month through this Tag alone.
            vCol.Tag = vMes
            vMes = vMes.AddMonths(1)
        Loop
        Dim vTabelaPC As DataTable = vlADOCom.FillTable("Select Id, TipoES, Codigo, Descricao From caixa_planocontas Order by Codigo")
        Dim vTabelaOrc As DataTable = vlADOCom.FillTable("Select PlanoContas, Mes, Valor From caixa_orcamento Where Mes Between @p0 And @p1", {New MySqlParameter("@p0", vIni), New MySqlParameter("@p1", vFim)})
        For Each vPC As DataRow In vTabelaPC.Rows
            ' Every account gets a row, whether or not it has a budget. The fifth value starts at
            ' 0, and Calcula_TotalPrevisao recomputes the total.
            Dim vLinha As Integer = grdPrevisao.Rows.Add(vPC("Id"), vPC("TipoES"), vPC("Codigo"), vPC("Descricao"), 0)
            ' Apostrophes in the code are doubled, so a code containing a quote does not break the
            ' DataTable filter expression.
            For Each vOrc As DataRow In vTabelaOrc.Select("PlanoContas = '" & vPC("Codigo").ToString.Replace("'", "''") & "'")
                For c As Integer = colPJaneiro.Index To grdPrevisao.Columns.Count - 1
                    ' A budget row fills the column whose Tag equals its Mes. A Mes that is not
                    ' the first day of a month matches no column and is not shown.
                    If CDate(grdPrevisao.Columns(c).Tag) = CDate(vOrc("Mes")) Then grdPrevisao.Rows(vLinha).Cells(c).Value = CDbl(vOrc("Valor"))
                Next
            Next
            Calcula_TotalPrevisao(vLinha)
        Next
        lblGravando.Text = "-"
    End Sub
    Private Sub Calcula_TotalPrevisao(varLinha As Integer)
        ' Sums the formatted text of the row's month cells through MoedaMySQL and Val, so empty
        ' cells count as 0.
        Dim vTotal As Double = 0
        For c As Integer = colPJaneiro.Index To grdPrevisao.Columns.Count - 1
            vTotal += Val(cFormat.MoedaMySQL(grdPrevisao.Rows(varLinha).Cells(c).FormattedValue, "0"))
        Next
        grdPrevisao.Rows(varLinha).Cells("colPTotal").Value = vTotal
    End Sub
    Private Sub grdPrevisto_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdPrevisto.CellEndEdit, grdPrevisao.CellEndEdit
        ' Both grids share this handler, but only the month cells of grdPrevisao are handled. The
        ' typed text is turned into a number, the row total is recomputed, and the change is
        ' flagged as not yet saved.
        If sender IsNot grdPrevisao OrElse e.ColumnIndex < colPJaneiro.Index Then Exit Sub
        Dim vCell As DataGridViewCell = grdPrevisao.Rows(e.RowIndex).Cells(e.ColumnIndex)
        vCell.Value = Val(cFormat.MoedaMySQL(If(vCell.Value, "").ToString, "0"))
        Calcula_TotalPrevisao(e.RowIndex)
        lblGravando.Text = "Alterado, não gravado"
    End Sub
    Private Sub btnAtPrevisao_Click(sender As Object, e As EventArgs) Handles btnAtPrevisao.Click
        ' Saving writes every row and every month column shown, whether or not it was changed.
        ' Months outside the shown columns are left untouched in the table.
        If grdPrevisao.Rows.Count = 0 Then Exit Sub
        lblGravando.Text = "Gravando..."
        lblGravando.Refresh()
        For Each vLinha As DataGridViewRow In grdPrevisao.Rows
            For c As Integer = colPJaneiro.Index To grdPrevisao.Columns.Count - 1
                Dim vCodigo As String = vLinha.Cells("colPCodigo").Value.ToString, vMes As Date = CDate(grdPrevisao.Columns(c).Tag)
                ' The existing value for the account and month is always deleted first, so a month
                ' is never stored twice. Clearing a cell to 0 removes the record, because the
                ' insert below is skipped.
                vlADOCom.Comando_SQL("Delete From caixa_orcamento Where PlanoContas = @pc And Mes = @mes", False, {New MySqlParameter("@pc", vCodigo), New MySqlParameter("@mes", vMes)})
                Dim vValor As Double = Val(cFormat.MoedaMySQL(vLinha.Cells(c).FormattedValue, "0"))
                If vValor = 0 Then Continue For
                vlADOCom.Comando_SQL("Insert Into caixa_orcamento (PlanoContas, Mes, Valor) Values (@pc, @mes, @valor)", False,
                                     {New MySqlParameter("@pc", vCodigo), New MySqlParameter("@mes", vMes), New MySqlParameter("@valor", vValor)})
            Next
        Next
        lblGravando.Text = "Gravado em " & Format(Now, "dd/MM/yyyy HH:mm")
    End Sub

    ' ----- Fluxo de Caixa (contas_rp open, by due date, with the running balance) -----
    Private Sub btnFluxo_Click(sender As Object, e As EventArgs) Handles btnFluxo.Click
        ' Cash flow uses the same period as the budget-versus-actual page.
        Dim vIni As Date = MesIni(dtPrevistoIni.Value), vFim As Date = MesFim(dtPrevistoFim.Value)
        ' The opening balance is all of caixa_demonstrativo with no date limit, where "S"
        ' movements subtract and all others add.
        Dim vTabelaSaldo As DataTable = vlADOCom.FillTable("Select Sum(If(TipoES = 'S', -Valor, Valor)) As Saldo From caixa_demonstrativo")
        ' With no movements, Sum gives NULL. Its text is empty, and Val turns it into 0.
        Dim vSaldo As Double = Val(vTabelaSaldo.Rows(0)("Saldo").ToString.Replace(",", "."))
        LblFSaldo.Text = cFormat.Moeda(vSaldo, "0,00", 2)
        Dim vTabela As DataTable = vlADOCom.FillTable("Select contas_rp.Id, TipoRP, Vencimento, clientes.Nome As NomeParticipante, contas_rp.PlanoContas, " &
                                       "caixa_planocontas.Descricao As DPlanoContas, ValorParcela, centrocusto.Descricao As DCentroCusto, NumeroDocumento " &
                                       "From contas_rp Left Join clientes On clientes.Codigo = contas_rp.CodigoParticipante " &
                                       "Left Join caixa_planocontas On caixa_planocontas.Codigo = contas_rp.PlanoContas " &
                                       "Left Join centrocusto On centrocusto.Codigo = contas_rp.CentroCusto " &
                                       "Where contas_rp.Situacao = '00' And Vencimento Between @p0 And @p1 Order by Vencimento, contas_rp.Id", {New MySqlParameter("@p0", vIni), New MySqlParameter("@p1", vFim)})
        Dim vReceitas, vDespesas As Double
        grdFluxo.Rows.Clear()
        For Each vRow As DataRow In vTabela.Rows
            Dim vValor As Double = CDbl(vRow("ValorParcela"))
            ' Payables ("P") are negated and added to the expenses as a positive amount. Any other
            ' TipoRP counts as a receivable. Starting from 1000, a receivable of 200 gives 1200,
            ' and then a payable of 300 gives 900.
            If vRow("TipoRP").ToString = "P" Then vValor = -vValor : vDespesas -= vValor Else vReceitas += vValor
            vSaldo += vValor
            grdFluxo.Rows.Add(vRow("Id"), vRow("TipoRP"), vRow("Vencimento"), vRow("NomeParticipante"), vRow("PlanoContas"), vRow("DPlanoContas"),
                              vRow("ValorParcela"), 0, vValor, vSaldo, vRow("DCentroCusto"), vRow("NumeroDocumento"), vRow("Vencimento"))
        Next
        lblTotFCReceitas.Text = cFormat.Moeda(vReceitas, "0,00", 2)
        lblTotFCDespesas.Text = cFormat.Moeda(vDespesas, "0,00", 2)
        ' The final label shows the running balance after the last entry of the period.
        lblTotFCSaldoP.Text = cFormat.Moeda(vSaldo, "0,00", 2)
    End Sub
    Private Sub grdFluxo_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles grdFluxo.CellBeginEdit
        ' The value before editing is kept so CellEndEdit can detect an unchanged code and put
        ' back the old one when the new code is unknown.
        varValorAnteriorCell = If(grdFluxo.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, "").ToString
    End Sub
    Private Sub grdFluxo_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdFluxo.CellEndEdit
        ' Only the plan-of-accounts column is handled. A changed code that exists is written to
        ' contas_rp at once, and the row shows its description. An unknown code raises an alert
        ' and the old value is restored.
        If e.ColumnIndex <> colFCodPC.Index Then Exit Sub
        Dim vLinha As DataGridViewRow = grdFluxo.Rows(e.RowIndex)
        Dim vCodigo As String = If(vLinha.Cells(e.ColumnIndex).Value, "").ToString.Trim
        If vCodigo = varValorAnteriorCell Then Exit Sub
        Dim vTabela As DataTable = vlADOCom.FillTable("Select Descricao From caixa_planocontas Where Codigo = @p0", {New MySqlParameter("@p0", vCodigo)})
        If vTabela.Rows.Count = 0 Then
            mPNAlert.ShowAlert("Plano de contas não encontrado", PNAlertType.Warning, vCodigo)
            vLinha.Cells(e.ColumnIndex).Value = varValorAnteriorCell
            Exit Sub
        End If
        vlADOCom.Comando_SQL("Update contas_rp Set PlanoContas = @pc Where Id = @id", False, {New MySqlParameter("@pc", vCodigo), New MySqlParameter("@id", vLinha.Cells("colFId").Value)})
        vLinha.Cells("colFPlanContas").Value = vTabela.Rows(0)("Descricao")
    End Sub

End Class
