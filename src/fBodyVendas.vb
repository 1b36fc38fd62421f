''' <summary>
''' Builds a sales dashboard for the logged-in user: a count and value of "Venda Reserva"
''' operations, a count and sum of receivables 31 to 90 days past due, and a grid comparing this
''' month's daily goals per seller with today's sales. Each activation reopens the data connection,
''' and the first successful one fills every panel. A private fConsultaOperacoes instance,
''' vConsVendas, serves as the query engine: its filters are set, its fill methods run, and its
''' labels and grid cells are copied here. Clicking the summary labels opens the matching query form
''' preset to the same filters.
''' </summary>
Public Class fBodyVendas
    ''' <summary>
    ''' Becomes True after the first Active_Load, so later activations only reopen the connection
    ''' and leave the figures unchanged; btnAtualizar then refreshes them on demand.
    ''' </summary>
    Dim vLoad As Boolean = False
    Private vlADOCom As cBancoDados
    ''' <summary>
    ''' This instance's filters are changed by Atualiza_Condicional and then reset by
    ''' Atualiza_Geral, so every use must set the filters it needs first.
    ''' </summary>
    Dim vConsVendas As New fConsultaOperacoes
    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Centers the form vertically in a third of the free space of fPrincipal's body panel,
        ' below its title panel, and to the right of its fixed menu.
        Me.Top = fPrincipal.Top + fPrincipal.pnlTitulo.Height + (fPrincipal.pnlBody.Height - Me.Height) / 3
        Me.Left = fPrincipal.Left + fPrincipal.pnlMenuLFixo.Width + 20

        If varServidorWebBool Then vlADOCom = vgADOComWeb Else vlADOCom = vgADOComLoc
    End Sub

    Private Sub fMe_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Runs on every activation, not just the first; if the connection fails, the form closes
        ' before any query can run.
        If Not vlADOCom.OpenBD("") Then
            MsgBox("Problemas ao conectar servidor de dados.", MsgBoxStyle.Information, "Aviso")
            Me.Close()
            Exit Sub
        End If
        If Not vLoad Then Active_Load()
    End Sub

    Private Sub fMe_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Enter moves focus to the next tab stop, wrapping at the end and going into nested
        ' containers. CPF, observation and credit-limit fields keep Enter for themselves. Setting
        ' Handled stops the key from reaching the control.
        If e.KeyChar = Chr(13) Then
            If Me.ActiveControl.Name = "txtCPF" Then Exit Sub
            If Me.ActiveControl.Name = "txtObservacao" Then Exit Sub
            If Me.ActiveControl.Name = "txtLimiteCredito" Then Exit Sub

            Dim vForm As Control
            vForm = CType(sender, Control)
            vForm.SelectNextControl(Me.ActiveControl, True, True, True, True)
            e.Handled = True
        End If

        If e.KeyChar = Chr(27) Then
        End If

    End Sub

    Private Sub fMe_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Up arrow sends Shift+Tab to step focus backwards, except in the observation field and
        ' contacts grid, where Up keeps its normal behavior.
        If e.KeyCode = Keys.Up Then
            If Me.ActiveControl.Name = "txtObservacao" Then Exit Sub
            If Me.ActiveControl.Name = "grdContatos" Then Exit Sub
            My.Computer.Keyboard.SendKeys("+{TAB}")
            e.Handled = True
        End If

        If e.KeyCode = Keys.F1 Then
        End If
    End Sub

    Private Sub Active_Load()
        ' Data is refreshed first, then cForms.Clear runs on the form, and only then is vLoad set.
        Atualiza_Geral()
        Limpa_Tela()
        vLoad = True
    End Sub

    Private Sub Limpa_Tela()
        cForms.Clear(Me)
    End Sub

    Public Sub Atualiza_Geral()
        ' Atualiza_Condicional must come first because it leaves vConsVendas filtered on
        ' reservations with no dates. The lines below then switch it to today's sales by any
        ' seller for the goal grid.
        Atualiza_Condicional()
        Atualiza_ReceberVencidas()
        ' The goals compare the day's sales: the conditional filter left on vConsVendas is undone first.
        cCombobox.SetIndex(vConsVendas.cboTipo, "VEN")
        vConsVendas.txtVendedor.Text = ""
        vConsVendas.dtODataInicio.Value = Date.Today
        vConsVendas.dtODataFinal.Value = Date.Today
        vConsVendas.dtODataInicio.Checked = True
        vConsVendas.dtODataFinal.Checked = True
        Preenche_grdVendaMetas()
        Label9.Visible = True
        grdVendDiario.Visible = True
        btnVender.Visible = True
        Label5.Visible = True
        Label1.Visible = True
        Panel1.Visible = True
        Label7.Visible = True
        Label2.Visible = True
        Panel2.Visible = True
    End Sub

    Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
        ' Hiding the button while the refresh runs keeps it from being clicked again mid-refresh.
        btnAtualizar.Visible = False
        Atualiza_Geral()
        btnAtualizar.Visible = True
    End Sub

    Private Sub Atualiza_Condicional()
        With vConsVendas
            Call cCombobox.SetIndex(.cboTipo, "Venda Reserva", -1)
            .txtVendedor.Text = vgUsuario.Codigo
            Call .Procura_Vendedor()
            .dtODataInicio.Checked = False
            .dtODataFinal.Checked = False

            Call .Preenche_grdOperacoes()

            ' The quantity label is reduced to digits, so the "* 1" below converts a plain number.
            ' For example, text of "12" gives 12 and leaves the colors as they are, while "0"
            ' turns the labels and panel gray.
            lblQtdCondicional.Text = cFormat.Somente_Numero(.lblQtdOp.Text, "")
            lblValorCondicional.Text = .lblValorTotalOp.Text

            If lblQtdCondicional.Text * 1 = 0 Then
                lblQtdCondicional.ForeColor = Color.LightGray
                lblValorCondicional.ForeColor = Color.LightGray
                pnlCond.BackColor = Color.LightGray
            End If
        End With
    End Sub

    Private Sub Atualiza_ReceberVencidas()
        Dim vlSQL, vlSQLFrom, vlWhere, vlTabela As String
        Dim vlDataInicial, vlDataFinal As String
        Dim vlTable As DataTable

        ' The window covers due dates from 90 to 31 days ago, both inclusive. If today is day 100
        ' of the year, rows due between day 10 and day 69 count.
        vlDataInicial = cFormat.DataMySQL(Date.Now.AddDays(-31))   '31 dias de atraso
        vlDataFinal = cFormat.DataMySQL(Date.Now.AddDays(-90))     '90 dias depois do vencimento, deixa de ser considerada vencida, mas sim incobravel

        vlWhere = ""
        ' The user code is embedded in the SQL after doubling backslashes and single quotes. Only
        ' open receivable rows (Situacao '00', TipoRP 'R') of active clients count.
        vlWhere = vlWhere & "Where contas_rp.Id <> '' and contas_rp.Responsavel = '" & Replace(Replace(vgUsuario.Codigo, "\", "\\"), "'", "''") & "' And "
        vlWhere = vlWhere & "Vencimento <= '" & vlDataInicial & "' "
        vlWhere = vlWhere & "And Vencimento >= '" & vlDataFinal & "' And contas_rp.Situacao = '00' "
        vlWhere = vlWhere & "And contas_rp.TipoRP = 'R' And clientes.Ativo = '1' "

        vlSQLFrom = ""
        vlSQLFrom = vlSQLFrom & "Left Join clientes On clientes.Codigo = contas_rp.CodigoParticipante "

        vlSQL = ""
        vlSQL = vlSQL & "Select Count(contas_rp.Id) As ReceberVencidas, Sum(ValorParcela) as Valor "
        vlSQL = vlSQL & "From contas_rp "
        vlSQL = vlSQL & vlSQLFrom
        vlSQL = vlSQL & vlWhere

        vlTable = vlADOCom.FillTable(vlSQL)
        ' An aggregate query without Group By returns exactly one row. When nothing matches, Count
        ' is 0 and Sum is DBNull, whose ToString is an empty string passed to cFormat.Moeda.
        If Not IsNothing(vlTable) Then
            lblQtdReceberVencidas.Text = vlTable.Rows(0).Item("ReceberVencidas").ToString
            lblValorReceberVencidas.Text = cFormat.Moeda(vlTable.Rows(0).Item("Valor").ToString, "0,00", -1)
        End If
        ' Compares the label text, so the gray styling depends on the count being written as
        ' exactly "0".
        If lblQtdReceberVencidas.Text = "0" Then
            LblTRVencidas.ForeColor = Color.LightGray
            lblQtdReceberVencidas.ForeColor = Color.LightGray
            lblValorReceberVencidas.ForeColor = Color.LightGray
            pnlCRec.BackColor = Color.LightGray
        End If
    End Sub

    Private Sub Preenche_grdVendaMetas()
        Dim vId As Integer
        Dim vlDataCorrente As Date
        Dim vlWhere, vlSQLFrom, vlSQL As String
        Dim vlRow As DataRow
        Dim vlTotalMeta As Double = 0
        Dim vlLinha, vlLastLinha As Integer

        ' Goals are stored per month under the month's first day. For example, any day in March
        ' looks up the row dated March 1.
        vlDataCorrente = New Date(Date.Now.Year, Date.Now.Month, 1)

        vlRow = vlADOCom.FindRow("vendametageral", "Data = '" & cFormat.DataMySQL(vlDataCorrente) & "'")
        ' When FindRow sets vIDNew, there is no goal row for this month and the grid and totals
        ' are left as they were.
        If Not vlADOCom.vIDNew Then
            vId = vlRow.Item("Id")
        Else : Exit Sub
        End If

        vlWhere = "Where vendametavendedor.Id_Referencia = '" & vId & "' Order by usuarios.nome"

        vlSQLFrom = "Left Join usuarios On usuarios.Id = vendametavendedor.IdVendedor "

        vlSQL = "Select vendametavendedor.*, usuarios.nome As 'NomeVendedor' From vendametavendedor "
        vlSQL = vlSQL & vlSQLFrom
        vlSQL = vlSQL & vlWhere

        Dim vlTable As System.Data.DataTable
        vlTable = vlADOCom.FillTable(vlSQL)
        Call cGridview.Fill(grdVendDiario, vlTable, Nothing)

        '----------
        vConsVendas.Preenche_grdVendedores()
        ' The outer loop walks the sellers' rows and the inner loop walks the goal rows. Goals are
        ' summed only during the first outer pass (vVend = 0), so each goal is added once. Rows
        ' whose seller code is not numeric are skipped. A match compares colmId and the seller
        ' code as numbers, so "007" matches 7.
        For vVend As Integer = 0 To vConsVendas.grdVendedores.Rows.Count - 1
            For vMeta As Integer = 0 To grdVendDiario.Rows.Count - 1
                If vVend = 0 Then
                    vlTotalMeta += grdVendDiario.Rows.Item(vMeta).Cells("colmMetaDiaria").FormattedValue * 1
                End If

                Dim vNumVend As String = vConsVendas.grdVendedores.Rows.Item(vVend).Cells("vCodVendedor").FormattedValue
                If Not IsNumeric(vNumVend) Then Continue For

                If grdVendDiario.Rows.Item(vMeta).Cells("colmId").FormattedValue * 1 = vNumVend * 1 Then
                    grdVendDiario.Rows.Item(vMeta).Cells("colmVendaDiaria").Value = vConsVendas.grdVendedores.Rows.Item(vVend).Cells("vTotalVendas").FormattedValue
                    grdVendDiario.Rows.Item(vMeta).Cells("colmTicket").Value = vConsVendas.grdVendedores.Rows.Item(vVend).Cells("vTicketMedio").FormattedValue
                    grdVendDiario.Rows.Item(vMeta).Cells("colmItemAdicional").Value = vConsVendas.grdVendedores.Rows.Item(vVend).Cells("vQtdItensAd").FormattedValue
                    grdVendDiario.Rows.Item(vMeta).Cells("colmValorAdicional").Value = vConsVendas.grdVendedores.Rows.Item(vVend).Cells("vTotalItensAd").FormattedValue

                End If
            Next
        Next

        '----- Totais
        grdVendDiario.Rows.Add()

        vlLinha = grdVendDiario.Rows.Count - 1
        ' The last row of grdVendedores is read as the overall total, including the name shown in
        ' the seller column of the added totals row.
        vlLastLinha = vConsVendas.grdVendedores.Rows.Count - 1

        grdVendDiario.Rows.Item(vlLinha).Cells("colmMetaDiaria").Value = cFormat.Moeda(vlTotalMeta, "", -1)
        grdVendDiario.Rows.Item(vlLinha).Cells("colmVendaDiaria").Value = vConsVendas.grdVendedores.Rows.Item(vlLastLinha).Cells("vTotalVendas").FormattedValue
        grdVendDiario.Rows.Item(vlLinha).Cells("colmTicket").Value = vConsVendas.grdVendedores.Rows.Item(vlLastLinha).Cells("vTicketMedio").FormattedValue
        grdVendDiario.Rows.Item(vlLinha).Cells("colmItemAdicional").Value = vConsVendas.grdVendedores.Rows.Item(vlLastLinha).Cells("vQtdItensAd").FormattedValue
        grdVendDiario.Rows.Item(vlLinha).Cells("colmValorAdicional").Value = vConsVendas.grdVendedores.Rows.Item(vlLastLinha).Cells("vTotalItensAd").FormattedValue

        grdVendDiario.Rows.Item(vlLinha).Cells("colmVendedor").Value = vConsVendas.grdVendedores.Rows.Item(vlLastLinha).Cells("vNomeVendedor").FormattedValue

        Pinta_grdMetas()
    End Sub

    Private Sub Pinta_grdMetas()
' Target of the GoTo below. Removing a row shifts the indexes of all later rows, so the scan
' starts again from row 0 instead of continuing.
nv:
        For I As Integer = 0 To grdVendDiario.Rows.Count - 1
            ' An empty or non-numeric sale becomes "0,00" so that the numeric comparisons below
            ' can convert it.
            If Not IsNumeric(grdVendDiario.Rows.Item(I).Cells("colmVendaDiaria").FormattedValue) Then grdVendDiario.Rows.Item(I).Cells("colmVendaDiaria").Value = "0,00"

            If (grdVendDiario.Rows.Item(I).Cells("colmVendaDiaria").FormattedValue * 1 = 0) And (grdVendDiario.Rows.Item(I).Cells("colmMetaDiaria").FormattedValue * 1 = 0) Then
                grdVendDiario.Rows.Remove(grdVendDiario.Rows(I))
                GoTo nv
            End If

            ' A sale at or above the goal shows in bold dark green. For example, a goal of 500 and
            ' a sale of 520 give green, while 480 gives firebrick. The totals row is included in
            ' this check.
            If grdVendDiario.Rows.Item(I).Cells("colmVendaDiaria").FormattedValue * 1 >= grdVendDiario.Rows.Item(I).Cells("colmMetaDiaria").FormattedValue * 1 Then
                grdVendDiario.Rows.Item(I).Cells("colmVendaDiaria").Style.ForeColor = Color.DarkGreen
                Dim fontB As New Font("Segoe UI", 12, FontStyle.Bold)
                grdVendDiario.Rows.Item(I).Cells("colmVendaDiaria").Style.Font = fontB
            Else
                grdVendDiario.Rows.Item(I).Cells("colmVendaDiaria").Style.ForeColor = Color.Firebrick
            End If

            ' The last row, the totals line added by Preenche_grdVendaMetas, gets a smaller italic
            ' font in every column.
            If I = grdVendDiario.Rows.Count - 1 Then
                Dim fontS As New Font("Segoe UI", 10, FontStyle.Italic)
                For CI As Integer = 0 To grdVendDiario.Columns.Count - 1
                    grdVendDiario.Rows.Item(I).Cells(CI).Style.Font = fontS
                Next
            End If
        Next
    End Sub

    Private Sub btnVender_Click(sender As Object, e As EventArgs) Handles btnVender.Click
        cForms.openChildForm(fOperacoesInt)
    End Sub

    ''' <summary>
    ''' Uses the same 31-to-90-day window as Atualiza_ReceberVencidas, so the list that opens
    ''' matches the summary figures. The refresh is triggered only after the seller and dates are
    ''' set.
    ''' </summary>
    Private Sub lblQtdReceberVencidas_Click(sender As Object, e As EventArgs) Handles lblQtdReceberVencidas.Click, LblTRVencidas.Click, lblValorReceberVencidas.Click
        cForms.openChildForm(fConsultaReceber)

        fConsultaReceber.txtVendedor.Text = vgUsuario.Codigo
        fConsultaReceber.Procura_Vendedor()

        fConsultaReceber.dtVDataInicio.Value = cFormat.DataMySQL(Date.Now.AddDays(-90))
        fConsultaReceber.dtVDataFinal.Value = cFormat.DataMySQL(Date.Now.AddDays(-31))

        fConsultaReceber.btnAtualizar.PerformClick()

    End Sub

    Private Sub lblQtdCondicional_Click(sender As Object, e As EventArgs) Handles lblQtdCondicional.Click, lblValorCondicional.Click
        ' Applies the same filters as Atualiza_Condicional, but to the default fConsultaOperacoes
        ' form the user sees, not to the private vConsVendas instance.
        cForms.openChildForm(fConsultaOperacoes)

        With fConsultaOperacoes
            Call cCombobox.SetIndex(.cboTipo, "Venda Reserva", -1)
            .txtVendedor.Text = vgUsuario.Codigo
            .Procura_Vendedor()
            .dtODataInicio.Checked = False
            .dtODataFinal.Checked = False
            .Preenche_grdOperacoes()
        End With
    End Sub
End Class
