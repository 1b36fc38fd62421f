Imports MySql.Data.MySqlClient

Partial Public Class fOperacoesInt

    ' ------------------------------ Tela ------------------------------

    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles Me.Load
        chkPresencial.Checked = (Config_VeltaTia2("Venda-NFCe-NP-Padrao", "1", True, False) = "1")
        ' The connection is chosen once, at load, as in fBodyVendas.
        If varServidorWebBool Then vlADOCom = vgADOComWeb Else vlADOCom = vgADOComLoc
        ' vLoad makes Active_Load run once, whether Load or Activated reaches it first.
        ' Active_Load sets the flag before it opens the database, so a failed connection is not
        ' retried on the next activation; the form is closed instead. The connection must already
        ' be chosen by then, which is why the choice above comes first.
        If Not vLoad Then Active_Load()
        If varModoCheckOut Then MaximizeCheckOut()
    End Sub

    Private Sub fMe_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activated fires each time the window regains focus. After the first run, vLoad makes
        ' this call do nothing.
        If Not vLoad Then Active_Load()
    End Sub

    ''' <summary>
    ''' Opens the connection chosen in Load, then resets the screen and starts in pre-sale mode. If
    ''' the connection fails, the screen is never reset or given a mode.
    ''' </summary>
    Private Sub Active_Load()
        vLoad = True
        If Not vlADOCom.OpenBD("") Then
            MsgBox("Problemas ao conectar servidor de dados.", MsgBoxStyle.Information, "Aviso")
            Me.Close()
            Exit Sub
        End If
        Limpa_Tela()
        ' Pre-sale is the starting mode. It matches the Case Else fallback of TipoOp_Codigo and
        ' Modo_TipoOp.
        Modo_Operacao(btnAPreVenda, "Pré-Venda", Color.SeaGreen)
    End Sub

    Private Sub fMe_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Enter moves focus to the next control, except where Enter has its own use.
        If e.KeyChar = Chr(13) Then
            ' Form-level key events see keys meant for child controls only when the form's
            ' KeyPreview is on. With no focused control, there is nothing to move from.
            If IsNothing(Me.ActiveControl) Then Exit Sub
            If Me.ActiveControl.Name = "txtObservacao" Then Exit Sub
            ' In the grid and in its cell editor, Enter is left to the grid's own handling, so the
            ' keystroke is not taken away from it.
            If Me.ActiveControl.Name = "grdProdutos" Or TypeOf Me.ActiveControl Is DataGridViewTextBoxEditingControl Then Exit Sub
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            ' Marking the key handled keeps the Enter character from also reaching the control
            ' that just lost focus.
            e.Handled = True
        End If
    End Sub

    Private Sub fMe_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Up Then
            If IsNothing(Me.ActiveControl) Then Exit Sub
            ' Up moves focus backwards, except in the multi-line note box, the grid, and the two
            ' combo boxes. Those controls use the arrow themselves, for lines, cells or list
            ' items.
            If Me.ActiveControl.Name = "txtObservacao" Or Me.ActiveControl.Name = "grdProdutos" Or Me.ActiveControl.Name = "cboTele" Or Me.ActiveControl.Name = "cboImpressora" Then Exit Sub
            If TypeOf Me.ActiveControl Is DataGridViewTextBoxEditingControl Then Exit Sub
            Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
            e.Handled = True
        End If
        ' Function keys named by the tooltips.
        If e.KeyCode = Keys.F6 And btnImprimir.Enabled And btnImprimir.Text = "NFC-e" Then btnImprimir_Click(btnImprimir, e)
        If e.KeyCode = Keys.F8 And btnImprimir.Enabled And btnImprimir.Text = "Imprimir" Then btnImprimir_Click(btnImprimir, e)
    End Sub

    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click, btnMFechar.Click
        Me.Close()
    End Sub

    Private Sub btnMenuH_Click(sender As Object, e As EventArgs) Handles btnMenuH.Click
        pnlMenuL.Visible = Not pnlMenuL.Visible
    End Sub

    Private Sub lblTitulo_MouseMove(sender As Object, e As MouseEventArgs) Handles lblTitulo.MouseMove, lblTela.MouseMove
        ' Drags the window by its title (bz/ca keep the mouse position, as in fConsultaProdutos).
        If e.Button = MouseButtons.Left Then
            ' While the left button is held, the window moves by the pointer's offset from the
            ' position recorded while no button was down. The label moves with the window, so that
            ' offset keeps the grabbed point under the pointer.
            Me.Left += e.X - bz
            Me.Top += e.Y - ca
        Else
            bz = e.X
            ca = e.Y
        End If
    End Sub

    Private Sub pnlTitulo_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlTitulo.MouseMove
        If e.Button = MouseButtons.Left Then
            ' The panel keeps a separate pair of positions. Its e.X/e.Y are relative to the panel,
            ' not to the labels, so the two sets of coordinates cannot be mixed.
            Me.Left += e.X - cb
            Me.Top += e.Y - cc
        Else
            cb = e.X
            cc = e.Y
        End If
    End Sub

    ' ------------------------------ Tipo de operação ------------------------------

    Private Sub btnAVender_Click(sender As Object, e As EventArgs) Handles btnAVender.Click
        ' The caption passed here is the key that TipoOp_Codigo, Habilita_Controles,
        ' Grava_Registro and Grava_Estorno compare against. Each of them must match it exactly,
        ' accents included.
        Modo_Operacao(btnAVender, "Venda", Color.IndianRed)
    End Sub

    Private Sub btnAOrcamento_Click(sender As Object, e As EventArgs) Handles btnAOrcamento.Click
        Modo_Operacao(btnAOrcamento, "Orçamento", Color.DarkOrange)
    End Sub

    Private Sub btnACondicional_Click(sender As Object, e As EventArgs) Handles btnACondicional.Click
        Modo_Operacao(btnACondicional, "Condicional", Color.DarkViolet)
    End Sub

    Private Sub btnAPreVenda_Click(sender As Object, e As EventArgs) Handles btnAPreVenda.Click
        Modo_Operacao(btnAPreVenda, "Pré-Venda", Color.SeaGreen)
    End Sub

    ''' <summary>Sets the screen for one type of operation, as btnPedidoClick and btnFaturar_Click do.</summary>
    Private Sub Modo_Operacao(varBotao As PN_BtnFA, varOperacao As String, varCor As Color)
        ' Choosing a mode after a saved operation starts a new one, so the locked screen is
        ' cleared first. An unsaved operation in progress keeps its items and only changes type.
        If LblGravado.Visible Then Limpa_Tela()
        varBotao.PN_Checked = True
        LblOperacao.Text = varOperacao
        LblOperacao.ForeColor = varCor
        btnGravar.Text = varOperacao
        btnGravar.Visible = True
        ' These defaults are set in every mode, so a previous sale's NFC-e caption, tooltip or
        ' disabled state does not carry over.
        btnImprimir.Text = "Imprimir"
        btnImprimir.Enabled = True
        tTip.SetToolTip(btnImprimir, "{F8}")
        ' The printer choice is shown only for quotes.
        cboImpressora.Visible = (varOperacao = "Orçamento")
        If varOperacao = "Venda" Then
            ' In sale mode, the save button is shown only when varBotaoSalvarVenda is set.
            btnGravar.Visible = varBotaoSalvarVenda
            ' Without NFC-e (MEI) the sale prints its own receipt.
            If Config_VeltaTia2("Operacao.NFCe", "1", False, False) Then
                ' With NFC-e on, printing also depends on the user having the "NFCe-Impressao"
                ' access. Usuario_Acesso checks it with the company CNPJ and this form's title.
                btnImprimir.Enabled = Usuario_Acesso(vgEmpresaDados.CNPJ, lblTitulo.Text, "NFCe-Impressao", vgUsuario, vlADOCom)
                btnImprimir.Text = "NFC-e"
                tTip.SetToolTip(btnImprimir, "{F6}")
            End If
        End If
        ' Called last, so the lock state follows LblGravado after a possible clear.
        Habilita_Controles()
    End Sub

    ''' <summary>
    ''' Turns the on-screen caption into the three-letter code stored in opinternac.CodigoTipoOp.
    ''' For example, "Orçamento" gives "ORC". Any other caption, "Pré-Venda" included, gives "PRE".
    ''' </summary>
    Private Function TipoOp_Codigo(varOperacao As String) As String
        Select Case varOperacao
            Case "Venda" : Return "VEN"
            Case "Orçamento" : Return "ORC"
            Case "Condicional" : Return "CON"
            Case "Pedido" : Return "PED"
            Case Else : Return "PRE"
        End Select
    End Function

    ''' <summary>
    ''' The inverse of TipoOp_Codigo, used when an operation is loaded or the screen is reset. "CON"
    ''' goes to Condicional, which maps back to "CON". "PED" goes through btnPedidoClick. Unknown
    ''' codes fall back to pre-sale.
    ''' </summary>
    Private Sub Modo_TipoOp(varCodigo As String)
        Select Case varCodigo
            Case "VEN" : btnAVender_Click(btnAVender, EventArgs.Empty)
            Case "ORC" : btnAOrcamento_Click(btnAOrcamento, EventArgs.Empty)
            Case "CON" : btnACondicional_Click(btnACondicional, EventArgs.Empty)
            Case "PED" : btnPedidoClick()
            Case Else : btnAPreVenda_Click(btnAPreVenda, EventArgs.Empty)
        End Select
    End Sub

    Private Sub btnAConsOpInterna_Click(sender As Object, e As EventArgs) Handles btnAConsOpInterna.Click
        cForms.openChildForm(fConsultaOperacoes)
    End Sub

    ' ------------------------------ Botões ------------------------------

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' Disabled at once to stop a double click saving twice. Habilita_Controles at the end sets
        ' it to Not LblGravado.Visible, so it stays disabled after a successful save and comes
        ' back after a refused one.
        btnGravar.Enabled = False
        If Grava_Registro() Then
            ' A sale billed from a conditional reverses the conditional, as after the NFC-e.
            If lblIDCondicional.Text <> "" Then
                ' Grava_Estorno works on whatever operation is loaded. So the conditional's id is
                ' put in lblIdOp and loaded, it is reversed, and then the new sale's id is
                ' restored and reloaded so the screen ends on the sale. Procura_Operacao clears
                ' the screen, and lblIDCondicional with it, on each load.
                Dim vIdVenda As String = lblIdOp.Text
                lblIdOp.Text = lblIDCondicional.Text
                Procura_Operacao()
                If Grava_Estorno() Then ShowAlert("Condicional estornado", PNAlertType.Success, "")
                lblIDCondicional.Text = ""
                lblIdOp.Text = vIdVenda
                Procura_Operacao()
            End If
        End If
        Habilita_Controles()
    End Sub

    Private Sub btnDesfazer_Click(sender As Object, e As EventArgs) Handles btnDesfazer.Click
        ' With row adding allowed, the grid always keeps one placeholder row, so a count of 1
        ' means nothing has been entered. Confirmation is asked only for unsaved work.
        If grdProdutos.Rows.Count > 1 And Not LblGravado.Visible Then
            If MsgBox("Desfazer a operação em andamento ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Confirmação") = MsgBoxResult.No Then Exit Sub
        End If
        ' The mode's code is taken before Limpa_Tela, so Modo_TipoOp can re-apply the same mode to
        ' the cleared screen; a "Pedido" screen returns through btnPedidoClick.
        Dim vOperacao As String = TipoOp_Codigo(LblOperacao.Text)
        Limpa_Tela()
        Modo_TipoOp(vOperacao)
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        If btnImprimir.Text = "NFC-e" Then
            ' NFC-e needs payments that cover the total first. Cancelling in the payment form
            ' stops here, and nothing is printed.
            If Not Pagamentos_Confirma() Then Exit Sub
            Imprime_NFCe_Click()
        Else
            Imprime_OperacaoPDF3()
        End If
    End Sub

    Private Sub btnFindVd_Click(sender As Object, e As EventArgs) Handles btnFindVd.Click
        ' Find_Vendedor leaves the choice in varVendedorEscolhido, which is empty when the list
        ' was closed without a choice.
        Find_Vendedor()
        If varVendedorEscolhido = "" Then Exit Sub
        txtVendedor.Text = varVendedorEscolhido
        Procura_Vendedor()
    End Sub

    Private Sub btnFindCliente_Click(sender As Object, e As EventArgs) Handles btnFindCliente.Click
        ' Only active customers are listed. Escolhe_Lista returns the first column, Codigo.
        Dim vTabela As DataTable = vlADOCom.FillTable("Select Codigo, Nome, CPF, Telefone from clientes Where Ativo = '1' Order by Nome")
        Dim vCodigo As String = Escolhe_Lista("Clientes", vTabela)
        If vCodigo = "" Then Exit Sub
        txtCodigoCliente.Text = vCodigo
        Procura_Cliente()
    End Sub

    Private Sub btnAddCliente_Click(sender As Object, e As EventArgs) Handles btnAddCliente.Click
        ' Quick registration: the name is asked; the CPF typed on the screen goes with it, not the loaded customer's.
        Dim vNome As String = InputBox("Nome do cliente :", "Novo cliente", "")
        If Trim(vNome) = "" Then Exit Sub
        ' The new code is the highest numeric code plus one; for example, a highest code of 123
        ' gives 124 to Digito6. With no customers, Max returns null, its text is empty, Val gives
        ' 0, and the first code is 1.
        Dim vRow As DataRow = vlADOCom.FindRow("Select Max(Cast(Codigo as Unsigned)) as MaxCodigo from clientes")
        Dim vCodigo As String = Digito6(Val(vRow("MaxCodigo").ToString) + 1)
        ' Same pattern as the other inserts in this form: the row returned for "+" is filled in,
        ' then written by UpdateRow.
        vRow = vlADOCom.FindRow("clientes", "+")
        vRow("Codigo") = vCodigo
        vRow("Nome") = vNome
        If IsNothing(varDestinatario) OrElse txtCPF.Text <> varDestinatario.CPF Then vRow("CPF") = txtCPF.Text
        vRow("Ativo") = "1"
        If Not vlADOCom.UpdateRow(Nothing) Then
            ShowAlert("Erro ao gravar cliente", PNAlertType.Error, "")
            Exit Sub
        End If
        ' Procura_Cliente reloads the new record, which also fills varDestinatario and the
        ' customer labels.
        txtCodigoCliente.Text = vCodigo
        Procura_Cliente()
    End Sub

    Private Sub txtCodigoCliente_LostFocus2(sender As Object, e As EventArgs) Handles txtCodigoCliente.LostFocus2
        Procura_Cliente()
    End Sub

    Private Sub lblIdOp_TextChanged(sender As Object, e As EventArgs) Handles lblIdOp.TextChanged
        ' An operation loaded and then left without its id (Duplicar) is recorded as a new one.
        If lblIdOp.Text = "" And LblGravado.Visible Then
            LblGravado.Visible = False
            Habilita_Controles()
        End If
    End Sub

    ' ------------------------------ Cliente e vendedor ------------------------------

    ''' <summary>
    ''' Reads the customer typed in txtCodigoCliente (code, or CPF/CNPJ for longer text) and fills
    ''' lblCliente, txtCPF and varDestinatario. An unknown customer is refused and the field cleared.
    ''' </summary>
    Public Sub Procura_Cliente()
        Dim vCodigo As String = Trim(txtCodigoCliente.Text)
        ' The CPF that came with the previous customer goes with it; a CPF typed on the screen stays.
        If Not IsNothing(varDestinatario) AndAlso txtCPF.Text = varDestinatario.CPF Then txtCPF.Text = ""
        varDestinatario = Nothing
        lblCliente.Text = ""
        LblClienteEspecial.Visible = False
        LblCreditoSuspenso.Visible = False
        ' An empty code leaves the screen with no customer; a CPF typed by hand stays.
        If vCodigo = "" Then Exit Sub
        Dim vSQL As String = "Select * from clientes Where Codigo = @Codigo"
        ' With 11 or more digits, the text is searched as a CPF/CNPJ, both as typed and as
        ' returned by cFormat.Format_CPFCNPJ. For example, "123" has 3 digits, so it is looked up
        ' as a code after Digito6. Both parameters are always passed; the code query does not use
        ' @CPF.
        If Len(Somente_Numero(vCodigo, "")) >= 11 Then
            vSQL = "Select * from clientes Where CPF = @Codigo Or CPF = @CPF"
        Else
            vCodigo = Digito6(vCodigo)
        End If
        Dim vTabela As DataTable = vlADOCom.FillTable(vSQL, {New MySqlParameter("@Codigo", vCodigo), New MySqlParameter("@CPF", cFormat.Format_CPFCNPJ(vCodigo, False))})
        ' An unknown customer clears the field, so an unmatched code is not kept and later saved
        ' with the operation.
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 Then
            ShowAlert("Cliente não encontrado", PNAlertType.Warning, vCodigo)
            txtCodigoCliente.Text = ""
            Exit Sub
        End If
        Dim vRow As DataRow = vTabela.Rows(0)
        ' An inactive customer is refused the same way, and varDestinatario stays Nothing.
        If vRow("Ativo").ToString = "0" Then
            ShowAlert("Cliente inativo", PNAlertType.Warning, vRow("Nome").ToString)
            txtCodigoCliente.Text = ""
            Exit Sub
        End If
        ' The field is rewritten with the stored code, so a search by CPF ends with the customer's
        ' code shown.
        txtCodigoCliente.Text = vRow("Codigo").ToString
        lblCliente.Text = vRow("Nome").ToString
        ' The stored CPF replaces the screen's only when the customer has one. Otherwise, a CPF
        ' typed by hand is kept.
        If vRow("CPF").ToString <> "" Then txtCPF.Text = vRow("CPF").ToString
        LblClienteEspecial.Visible = (vRow("ClienteEspecial").ToString = "1")
        LblCreditoSuspenso.Visible = (vRow("CreditoSuspenso").ToString = "1")
        ' varDestinatario holds the record read here. At the next call, its CPF is compared with
        ' txtCPF to tell a loaded CPF from a typed one.
        varDestinatario = New NFeDestinatario
        varDestinatario.CPF = vRow("CPF").ToString
        varDestinatario.Nome = vRow("Nome").ToString
        varDestinatario.Logradouro = vRow("Endereco").ToString
        varDestinatario.Numero = vRow("Numero").ToString
        varDestinatario.Bairro = vRow("Bairro").ToString
        varDestinatario.Telefone = vRow("Telefone").ToString
        varDestinatario.Municipio = vRow("Municipio").ToString
        varDestinatario.UF = vRow("UF").ToString
        varDestinatario.CEP = vRow("CEP").ToString
    End Sub

    ''' <summary>Reads the seller typed in txtVendedor (code or part of the name) into lblVendedor.</summary>
    Private Sub Procura_Vendedor()
        lblVendedor.Text = ""
        If Trim(txtVendedor.Text) = "" Then Exit Sub
        ' Matches the Digito3 form of the text as a code, or the raw text anywhere in the name,
        ' among active sellers. In MySQL, "Codigo = @Codigo" is 1 or 0, so ordering by it Desc
        ' puts an exact code match ahead of name matches, and the first row is the one taken.
        Dim vTabela As DataTable = vlADOCom.FillTable("Select Codigo, Nome from usuarios Where (Codigo = @Codigo Or Nome like @Nome) And Ativo = '1' And Vendedor = '1' Order by Codigo = @Codigo Desc",
                                                     {New MySqlParameter("@Codigo", Digito3(txtVendedor.Text)), New MySqlParameter("@Nome", "%" & txtVendedor.Text & "%")})
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 Then
            ShowAlert("Vendedor não encontrado", PNAlertType.Warning, txtVendedor.Text)
            txtVendedor.Text = ""
            Exit Sub
        End If
        ' The typed text is replaced by the matched seller's code, so a name search leaves the
        ' code in the field.
        txtVendedor.Text = vTabela.Rows(0)("Codigo").ToString
        lblVendedor.Text = vTabela.Rows(0)("Nome").ToString
    End Sub

    ''' <summary>
    ''' The last choice made in Find_Vendedor; it is empty when the list was cancelled.
    ''' </summary>
    Private varVendedorEscolhido As String = ""

    ''' <summary>List of the active sellers; in the grid (F1 on colbVendedor) the choice goes to the current row.</summary>
    Private Sub Find_Vendedor()
        ' Asked before the list opens: the modal list takes the focus from the grid.
        Dim vNaGrade As Boolean = grdProdutos.Focused
        Dim vTabela As DataTable = vlADOCom.FillTable("Select Codigo, Nome from usuarios Where Ativo = '1' And Vendedor = '1' Order by Nome")
        varVendedorEscolhido = Escolhe_Lista("Vendedores", vTabela)
        If varVendedorEscolhido = "" Then Exit Sub
        ' When the list was opened from the grid, the choice also goes into the current row's
        ' seller cell and is looked up there. Callers still read varVendedorEscolhido.
        If vNaGrade AndAlso Not IsNothing(grdProdutos.CurrentRow) Then
            grdProdutos.CurrentRow.Cells("colbVendedor").Value = varVendedorEscolhido
            Procura_VendedorGrdProdutos()
        End If
    End Sub

    ''' <summary>A plain modal list of the table's rows; returns the first column of the chosen row.</summary>
    Private Function Escolhe_Lista(varTitulo As String, varTabela As DataTable) As String
        ' A failed query gives Nothing, which is treated like a cancelled choice.
        If IsNothing(varTabela) Then Return ""
        Dim vForm As New Form
        Dim vGrid As New DataGridView
        vForm.Text = varTitulo
        vForm.Size = New Size(600, 400)
        vForm.StartPosition = FormStartPosition.CenterParent
        vGrid.Dock = DockStyle.Fill
        vGrid.ReadOnly = True
        ' Without the blank new row, every row the user can pick holds data.
        vGrid.AllowUserToAddRows = False
        vGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        vGrid.DataSource = varTabela
        vForm.Controls.Add(vGrid)
        Dim vEscolha As String = ""
        AddHandler vGrid.CellDoubleClick, Sub(s, ev)
                                              ' Double-clicking the header row gives RowIndex -1
                                              ' and is ignored.
                                              If ev.RowIndex >= 0 Then vEscolha = vGrid.Rows(ev.RowIndex).Cells(0).FormattedValue.ToString : vForm.Close()
                                          End Sub
        AddHandler vGrid.KeyDown, Sub(s, ev)
                                      ' The choice is the cell's displayed text. Closing the
                                      ' window any other way returns the empty string set above.
                                      If ev.KeyCode = Keys.Enter AndAlso Not IsNothing(vGrid.CurrentRow) Then vEscolha = vGrid.CurrentRow.Cells(0).FormattedValue.ToString : vForm.Close()
                                  End Sub
        vForm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here. The
        ' lambdas have already written vEscolha by then.
        vForm.Dispose()
        Return vEscolha
    End Function

    ' ------------------------------ Produtos ------------------------------

    ''' <summary>
    ''' Takes the product off the row: an empty code clears it quietly, a code not found is
    ''' warned about. The row being edited is emptied; any other row is removed.
    ''' </summary>
    Private Sub RemoveProduto(varRowProd As Integer)
        ' -1 means the current row; with no current row, nothing happens.
        If varRowProd = -1 Then
            If IsNothing(grdProdutos.CurrentRow) Then Exit Sub
            varRowProd = grdProdutos.CurrentRow.Index
        End If
        ' Indexes outside the grid are ignored.
        If varRowProd < 0 Or varRowProd >= grdProdutos.Rows.Count Then Exit Sub
        Dim vCodigo As String = grdProdutos.Rows(varRowProd).Cells("colbCodigoProduto").FormattedValue.ToString
        If vCodigo <> "" Then ShowAlert("Produto não encontrado", PNAlertType.Warning, vCodigo)
        ' The grid's placeholder new row cannot be removed, so it only gets the warning.
        If grdProdutos.Rows(varRowProd).IsNewRow Then Exit Sub
        If IsNothing(grdProdutos.CurrentRow) OrElse grdProdutos.CurrentRow.Index <> varRowProd Then
            grdProdutos.Rows.RemoveAt(varRowProd)
        Else
            For Each vCell As DataGridViewCell In grdProdutos.Rows(varRowProd).Cells
                vCell.Value = Nothing
            Next
        End If
        ' The totals are recomputed whether the row was removed or emptied.
        Calcula_Total()
    End Sub

    Private Sub grdProdutos_MouseDown(sender As Object, e As MouseEventArgs) Handles grdProdutos.MouseDown
        ' Mono: after a modal window the grid keeps ActiveControl without the focus, and a click gives it none (typing then goes nowhere).
        If Not grdProdutos.Focused Then grdProdutos.Focus()
    End Sub

    Private Sub grdProdutos_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles grdProdutos.CellEnter
        cGridview.EntraLinhaNova(grdProdutos, e)
    End Sub

    ''' <summary>Looks a non-numeric code up as the product's reference (UReferencia).</summary>
    Private Function Procura_ProdReferencia(varReferencia As String, varRowProd As Integer) As Boolean
        ' Only active products match. If several share the reference, the first row returned is
        ' used.
        Dim vTabela As DataTable = vlADOCom.FillTable("Select CodigoProduto from produtos Where UReferencia = @Ref And Ativo = '1'", {New MySqlParameter("@Ref", varReferencia)})
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 Then Return False
        ' -1 means the current row, which must exist here.
        If varRowProd = -1 Then varRowProd = grdProdutos.CurrentRow.Index
        ' The code cell is overwritten with the product code before Procura_Produto fills in the
        ' rest of the row. Returning False tells the caller that nothing matched.
        grdProdutos.Rows(varRowProd).Cells("colbCodigoProduto").Value = vTabela.Rows(0)("CodigoProduto").ToString
        Procura_Produto(vTabela.Rows(0)("CodigoProduto").ToString, varRowProd)
        Return True
    End Function

    ' ------------------------------ Tela: limpar, travar ------------------------------

    ''' <summary>Columns that cannot be edited are shown in gray; the others in varCor.</summary>
    Private Sub PaintReadOnly(varGrid As DataGridView, varCor As Color)
        For Each vCol As DataGridViewColumn In varGrid.Columns
            ' The colours follow the ReadOnly flags as they stand at the time of the call.
            vCol.DefaultCellStyle.ForeColor = If(vCol.ReadOnly, Color.DimGray, varCor)
        Next
    End Sub

    Private Sub Limpa_Tela()
        ' With row adding allowed, the grid keeps its placeholder row after clearing.
        grdProdutos.Rows.Clear()
        txtCodigoCliente.Text = ""
        txtCPF.Text = ""
        lblCliente.Text = ""
        ' Clearing varDestinatario means the next Procura_Cliente has no earlier CPF to compare
        ' against.
        varDestinatario = Nothing
        LblClienteEspecial.Visible = False
        LblCreditoSuspenso.Visible = False
        txtVendedor.Text = ""
        lblVendedor.Text = ""
        txtObservacao.Text = ""
        cboTele.Text = ""
        ' Emptying lblIdOp while LblGravado is still visible fires lblIdOp_TextChanged, which
        ' already hides LblGravado and unlocks. The lines below repeat that.
        lblIdOp.Text = ""
        lblOpOrig.Text = ""
        lblIDCondicional.Text = ""
        lblNumDFe.Text = ""
        lblStatus.Text = ""
        lblTEF.Text = ""
        LblGravado.Visible = False
        ' The text goes back to "Gravado", so a reversed operation's "Estornado" does not carry
        ' into the next one.
        LblGravado.Text = "Gravado"
        btnAtualizar.Visible = False
        chkDesconto.Checked = False
        chkDesconto.Text = "Desconto superior"
        chkDesconto.ForeColor = SystemColors.ControlText
        chkContigencia.Checked = False
        ' The payment form is emptied so a new sale starts with no payments entered.
        fPagamentos.Limpa_Pagamentos()
        lblFormaPgto.Text = ""
        Calcula_Total()
        Habilita_Controles()
    End Sub

    ''' <summary>A saved operation is locked; a saved, open conditional only takes returns; a saved order can be delivered.</summary>
    Private Sub Habilita_Controles()
        ' There are three states. vGravado is any loaded or saved operation. vAtiva is one saved
        ' and not reversed. vCondicional is an active conditional. For example, a reversed
        ' conditional gives vGravado True and vAtiva False: it is locked, with no billing,
        ' reversal or return columns.
        Dim vGravado As Boolean = LblGravado.Visible
        Dim vAtiva As Boolean = vGravado And LblGravado.Text = "Gravado"
        Dim vCondicional As Boolean = vAtiva And LblOperacao.Text = "Condicional"
        btnGravar.Enabled = Not vGravado
        btnFaturar.Visible = vCondicional
        btnEntregar.Visible = vAtiva And LblOperacao.Text = "Pedido"
        btnEstorno.Visible = vAtiva
        ' The return columns appear only for an active conditional. They are not in the lock list
        ' below, so colDigRetorno stays editable while the rest of the row is locked.
        colDigRetorno.Visible = vCondicional
        colbRetorno.Visible = vCondicional
        colDigRetorno.ReadOnly = Not vCondicional
        ' Only these columns follow the lock; the other columns keep their own ReadOnly setting.
        For Each vNome As String In New String() {"colbCodigoProduto", "colbQuantidade", "colbValorUnitario", "colbDesconto", "colbSubtotal", "colbVendedor"}
            grdProdutos.Columns(vNome).ReadOnly = vGravado
        Next
        grdProdutos.AllowUserToAddRows = Not vGravado
        btnFindProdutos.Enabled = Not vGravado
        btnAProdutos.Enabled = Not vGravado
        ' Left disabled on each call.
        btnExcluirProduto.Enabled = False
        txtCodigoCliente.Enabled = Not vGravado
        btnFindCliente.Enabled = Not vGravado
        btnAddCliente.Enabled = Not vGravado
        txtVendedor.Enabled = Not vGravado
        btnFindVd.Enabled = Not vGravado
    End Sub

    ' ------------------------------ Gravação ------------------------------

    ''' <summary>
    ''' Saves the operation: header in opinternac, items in opinternai (Id_Referencia "OPC-"+Id),
    ''' the payments of a sale (pagamentos, caixa_demonstrativo, contas_rp for store credit) and the
    ''' stock out of a sale or conditional. An operation already saved only records the returns.
    ''' </summary>
    Private Function Grava_Registro() As Boolean
        Dim vItens As Integer = 0
        For i = 0 To grdProdutos.Rows.Count - 1
            ' Only rows with a description count as items, so the placeholder row and emptied rows
            ' are skipped.
            If grdProdutos.Rows(i).Cells("colbDescricao").FormattedValue <> "" Then vItens += 1
            ' The text is made numeric by multiplying by 1. For example, with varDescontoMaximo
            ' 10, a row discount of 12,5 blocks the save unless chkDesconto is checked. This check
            ' also runs for operations already saved.
            If IsNumeric(grdProdutos.Rows(i).Cells("colbDesconto").FormattedValue) AndAlso grdProdutos.Rows(i).Cells("colbDesconto").FormattedValue * 1 > varDescontoMaximo And Not chkDesconto.Checked Then
                ShowAlert("Desconto acima do máximo (" & varDescontoMaximo & "%)", PNAlertType.Warning, grdProdutos.Rows(i).Cells("colbDescricao").FormattedValue)
                Return False
            End If
        Next
        If vItens = 0 Then
            ShowAlert("Nenhum produto lançado", PNAlertType.Warning, "")
            Return False
        End If

        ' Rows without a numeric colbId (not stored) or without a typed return are skipped. The
        ' header and the stock are not changed on this path.
        If lblIdOp.Text <> "" Then
            ' Saved already: only the returns typed on a conditional are recorded.
            For i = 0 To grdProdutos.Rows.Count - 1
                If Not IsNumeric(grdProdutos.Rows(i).Cells("colbId").FormattedValue) Then Continue For
                If Not IsNumeric(grdProdutos.Rows(i).Cells("colDigRetorno").FormattedValue) Then Continue For
                vlADOCom.Comando_SQL("Update opinternai Set RetornoGravado = @Retorno Where Id = @Id", False,
                                     {New MySqlParameter("@Retorno", CDec(grdProdutos.Rows(i).Cells("colDigRetorno").FormattedValue)), New MySqlParameter("@Id", grdProdutos.Rows(i).Cells("colbId").FormattedValue)})
            Next
            Return True
        End If

        ' A seller is required only when varExigeVendedor is set.
        If varExigeVendedor And txtVendedor.Text = "" Then
            ShowAlert("Informe o vendedor", PNAlertType.Warning, "")
            Return False
        End If
        ' lblCliente is filled only by a successful Procura_Cliente, so it shows whether a valid
        ' customer was loaded.
        If (LblOperacao.Text = "Condicional" Or LblOperacao.Text = "Pedido") And lblCliente.Text = "" Then
            ShowAlert("Informe o cliente", PNAlertType.Warning, LblOperacao.Text)
            Return False
        End If
        ' Payments are confirmed before any write, so a cancelled payment leaves the database
        ' untouched.
        If LblOperacao.Text = "Venda" AndAlso Not Pagamentos_Confirma() Then Return False

        Dim vArow As DataRow = vlADOCom.FindRow("opinternac", "+")
        vArow("CodigoLoja") = vgEmpresaCodigo
        vArow("CodigoTipoOp") = TipoOp_Codigo(LblOperacao.Text)
        ' "1" marks an active operation. Grava_Estorno sets "0", and Procura_Operacao shows
        ' anything other than "1" as Estornado.
        vArow("Situacao") = "1"
        vArow("DataOperacao") = DateTime.Now
        vArow("CodigoVendedor") = txtVendedor.Text
        vArow("CodigoCliente") = txtCodigoCliente.Text
        vArow("CPF") = txtCPF.Text
        vArow("TotalBruto") = Moeda(lblSubTotal.Text, "0,00", -1)
        vArow("Desconto_RS") = Moeda(txtDescontoRS.Text, "0,00", -1)
        vArow("Desconto_Perc") = Moeda(txtDscntPrcnt.Text, "0,00", 4)
        vArow("ValorTele") = Moeda(cboTele.Text, "0,00", -1)
        vArow("TotalLiquido") = Moeda(lblTotalLiquido.Text, "0,00", -1)
        vArow("Observacao") = txtObservacao.Text
        ' If the header fails, the save stops before any item, payment or stock row is written.
        If Not vlADOCom.UpdateRow(Nothing) Then
            ShowAlert("Erro ao gravar operação", PNAlertType.Error, "")
            Return False
        End If
        ' GetRowID is read right after the header's UpdateRow, before the item inserts, which read
        ' it again for their own ids.
        Dim vId As String = vlADOCom.GetRowID().ToString
        ' This reference ties the items, payments, cash entries, receivables and stock moves to
        ' the header. Procura_Operacao, Grava_Estorno and Grava_PedidoEntrega build it the same
        ' way; for example, Id 1542 gives "OPC-1542".
        Dim vIdRef As String = "OPC-" & vId

        For i = 0 To grdProdutos.Rows.Count - 1
            Dim vRow As DataGridViewRow = grdProdutos.Rows(i)
            If vRow.Cells("colbDescricao").FormattedValue = "" Then Continue For
            vArow = vlADOCom.FindRow("opinternai", "+")
            ' Each grid column is written to the item column of its DataPropertyName.
            For Each vCol As DataGridViewColumn In grdProdutos.Columns
                ' Id is left to the database. Grid columns with no matching item column are
                ' skipped.
                If vCol.DataPropertyName = "Id" Or Not vArow.Table.Columns.Contains(vCol.DataPropertyName) Then Continue For
                Dim vValor As String = vRow.Cells(vCol.Index).FormattedValue.ToString
                If vValor = "" Then Continue For
                ' Empty cells keep the column defaults. Non-string columns take the text only when
                ' it is numeric, through CDec, and other text is dropped.
                If vArow.Table.Columns(vCol.DataPropertyName).DataType Is GetType(String) Then vArow(vCol.DataPropertyName) = vValor Else If IsNumeric(vValor) Then vArow(vCol.DataPropertyName) = CDec(vValor)
            Next
            vArow("Id_Referencia") = vIdRef
            ' Item is the grid position, so skipped rows leave gaps; rows 0 and 2 filled give
            ' items 1 and 3. Procura_Operacao reads them back in Item, Id order.
            vArow("Item") = i + 1
            vlADOCom.UpdateRow(Nothing)
            ' The new item id is written to colbId so the returns path can later address the row.
            vRow.Cells("colbId").Value = vlADOCom.GetRowID()
            ' Only sales and conditionals take stock out ("S") at save. An order takes it out on
            ' delivery, in Grava_PedidoEntrega.
            If LblOperacao.Text = "Venda" Or LblOperacao.Text = "Condicional" Then
                cEstoque.Produtos_MovEstoque(vlADOCom, vIdRef, Date.Now, vgEmpresaCodigo, vRow.Cells("colbCodigoProduto").FormattedValue, vRow.Cells("colbQuantidade").FormattedValue * 1, "S", LblOperacao.Text, "", 0)
            End If
        Next
        ' Stock totals are recomputed once, after all the moves.
        cEstoque.Calcula_EstoqueTotal(vlADOCom)

        ' Only a sale records its payments now; an order records them on delivery.
        If LblOperacao.Text = "Venda" Then Grava_Pagamentos(vIdRef)
        lblFormaPgto.Text = fPagamentos.Resumo()

        ' lblIdOp gets a non-empty id, so its TextChanged handler does nothing. The lock follows
        ' from LblGravado.
        lblIdOp.Text = vId
        LblGravado.Text = "Gravado"
        LblGravado.Visible = True
        Habilita_Controles()
        ShowAlert(LblOperacao.Text & " gravado(a)", PNAlertType.Success, "Nº " & vId)
        ' A sale gives the pickup receipt (not while a conditional is being billed).
        If varComprovanteRetirada And LblOperacao.Text = "Venda" Then Imprime_ComprovanteRetirada()
        Return True
    End Function

    ''' <summary>Payments of the sale: asked in fPagamentos unless already entered for this total.</summary>
    Private Function Pagamentos_Confirma() As Boolean
        ' The total includes the delivery fee in cboTele. For example, 100,00 plus 5,00 gives 105;
        ' payments already totalling 105 return True without opening the form.
        Dim vTotal As Double = CDbl(Moeda(lblTotalLiquido.Text, "0", -1)) + CDbl(Moeda(cboTele.Text, "0", -1))
        ' A zero total always opens the payment form.
        If fPagamentos.Total_Pago() >= vTotal And vTotal > 0 Then Return True
        fPagamentos.varTotal = vTotal
        fPagamentos.varCliente = txtCodigoCliente.Text
        cForms.OpenModal(fPagamentos, -1)
        ' The form's confirmation flag is the result, so closing it without confirming refuses the
        ' sale.
        Return fPagamentos.varConfirmado
    End Function

    Private Sub Grava_Pagamentos(varIdRef As String)
        For i = 0 To fPagamentos.grdPgtos.Rows.Count - 1
            Dim vCells As DataGridViewCellCollection = fPagamentos.grdPgtos.Rows(i).Cells
            ' Rows without a numeric value are skipped.
            If Not IsNumeric(vCells("pValor").FormattedValue) Then Continue For
            Dim vArow As DataRow = vlADOCom.FindRow("pagamentos", "+")
            vArow("Id_Referencia") = varIdRef
            vArow("DocumentoOrigem") = varIdRef
            vArow("TipoPagamento") = vCells("pcolXML").FormattedValue
            vArow("DescricaoPagamento") = vCells("pDescricao").FormattedValue
            vArow("Valor") = CDec(vCells("pValor").FormattedValue)
            ' The payment row is written before the second row is requested from the connection.
            vlADOCom.UpdateRow(Nothing)
            ' Each payment also creates either a receivable ("05") or a cash entry, never both.
            If vCells("pcolXML").FormattedValue = "05" Then
                ' Store credit becomes a receivable of the customer, due in 30 days.
                vArow = vlADOCom.FindRow("contas_rp", "+")
                vArow("Id_Referencia") = varIdRef
                vArow("TipoRP") = "R"
                vArow("Situacao") = "00"
                vArow("Responsavel") = txtVendedor.Text
                vArow("CodigoParticipante") = txtCodigoCliente.Text
                vArow("NumeroDocumento") = varIdRef
                vArow("Vencimento") = Date.Today.AddDays(30)
                vArow("ValorParcela") = CDec(vCells("pValor").FormattedValue)
            Else
                vArow = vlADOCom.FindRow("caixa_demonstrativo", "+")
                vArow("Id_Referencia") = varIdRef
                vArow("NumeroDocumento") = varIdRef
                ' The cash entry goes to the cash register in vCaixa.
                vArow("Caixa") = vCaixa
                vArow("DataMovimento") = DateTime.Now
                vArow("Historico") = "Venda " & varIdRef & " - " & vCells("pDescricao").FormattedValue
                vArow("Valor") = CDec(vCells("pValor").FormattedValue)
            End If
            ' Writes whichever of the two rows was filled above.
            vlADOCom.UpdateRow(Nothing)
        Next
    End Sub

    ''' <summary>Loads operation lblIdOp.Text: header, customer, seller, items and payments.</summary>
    Public Sub Procura_Operacao()
        ' This public method may run before Load has chosen the connection, so it makes the same
        ' choice here.
        If IsNothing(vlADOCom) Then
            If varServidorWebBool Then vlADOCom = vgADOComWeb Else vlADOCom = vgADOComLoc
        End If
        Dim vId As String = lblIdOp.Text
        Dim vTabela As DataTable = vlADOCom.FillTable("Select * from opinternac Where Id = @Id", {New MySqlParameter("@Id", vId)})
        ' If the operation is not found, the current screen is left as it was.
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 Then
            ShowAlert("Operação não encontrada", PNAlertType.Warning, vId)
            Exit Sub
        End If
        Dim vOp As DataRow = vTabela.Rows(0)
        ' Hiding LblGravado first keeps lblIdOp_TextChanged quiet when Limpa_Tela empties the id.
        ' It also keeps Modo_Operacao from clearing the screen a second time.
        LblGravado.Visible = False
        Limpa_Tela()
        Modo_TipoOp(vOp("CodigoTipoOp").ToString)
        ' The id is restored after Limpa_Tela emptied it.
        lblIdOp.Text = vId
        txtCodigoCliente.Text = vOp("CodigoCliente").ToString
        If txtCodigoCliente.Text <> "" Then Procura_Cliente()
        ' Applied after Procura_Cliente, so the CPF stored with the operation wins over the
        ' customer's.
        If vOp("CPF").ToString <> "" Then txtCPF.Text = vOp("CPF").ToString
        txtVendedor.Text = vOp("CodigoVendedor").ToString
        If txtVendedor.Text <> "" Then Procura_Vendedor()
        txtObservacao.Text = vOp("Observacao").ToString
        ' A zero or null fee leaves the fee box empty.
        If Not IsDBNull(vOp("ValorTele")) AndAlso vOp("ValorTele") <> 0 Then cboTele.Text = Moeda(vOp("ValorTele"))

        vTabela = vlADOCom.FillTable("Select opinternai.*, usuarios.Nome as NomeVendedor from opinternai Left Join usuarios On usuarios.Codigo = opinternai.CodigoVendedor Where Id_Referencia = @IdRef Order by Item, Id", {New MySqlParameter("@IdRef", "OPC-" & vId)})
        For Each vItem As DataRow In vTabela.Rows
            Dim vIndex As Integer = grdProdutos.Rows.Add()
            For Each vCol As DataGridViewColumn In grdProdutos.Columns
                ' Each grid column is filled from the item field of the same DataPropertyName.
                ' Null fields stay empty, and decimals are shown through Moeda.
                If vTabela.Columns.Contains(vCol.DataPropertyName) AndAlso Not IsDBNull(vItem(vCol.DataPropertyName)) Then
                    If vTabela.Columns(vCol.DataPropertyName).DataType Is GetType(Decimal) Then
                        grdProdutos.Rows(vIndex).Cells(vCol.Index).Value = Moeda(vItem(vCol.DataPropertyName), "", 3)
                    Else
                        grdProdutos.Rows(vIndex).Cells(vCol.Index).Value = vItem(vCol.DataPropertyName).ToString
                    End If
                End If
            Next
            ' Calcula_Total reads the gross from colbSubTotalOrig: an item stored without it gets quantity x unit price.
            If Not IsNumeric(grdProdutos.Rows(vIndex).Cells("colbSubTotalOrig").FormattedValue) Then grdProdutos.Rows(vIndex).Cells("colbSubTotalOrig").Value = Moeda(grdProdutos.Rows(vIndex).Cells("colbQuantidade").FormattedValue * grdProdutos.Rows(vIndex).Cells("colbValorUnitario").FormattedValue)
            ' For a stored return, the typed-return cell shows it, and colbRetorno gets quantity
            ' minus the returned amount; 5 and 2 give 3.
            If IsNumeric(grdProdutos.Rows(vIndex).Cells("colbRetornoGravado").FormattedValue) Then
                grdProdutos.Rows(vIndex).Cells("colDigRetorno").Value = grdProdutos.Rows(vIndex).Cells("colbRetornoGravado").FormattedValue
                grdProdutos.Rows(vIndex).Cells("colbRetorno").Value = grdProdutos.Rows(vIndex).Cells("colbQuantidade").FormattedValue - grdProdutos.Rows(vIndex).Cells("colbRetornoGravado").FormattedValue
            End If
        Next

        fPagamentos.Limpa_Pagamentos()
        ' The payments are reloaded into the payment form, so Pagamentos_Confirma and Resumo see
        ' what was already paid.
        vTabela = vlADOCom.FillTable("Select * from pagamentos Where Id_Referencia = @IdRef", {New MySqlParameter("@IdRef", "OPC-" & vId)})
        For Each vPgto As DataRow In vTabela.Rows
            fPagamentos.Adiciona_Pagamento(vPgto("TipoPagamento").ToString, vPgto("DescricaoPagamento").ToString, Moeda(vPgto("Valor")), "")
        Next
        lblFormaPgto.Text = fPagamentos.Resumo()

        ' Situacao "1" shows as Gravado; any other value shows as Estornado.
        LblGravado.Text = If(vOp("Situacao").ToString = "1", "Gravado", "Estornado")
        LblGravado.Visible = True
        ' The totals are computed from the loaded items, and the lock is then applied while
        ' LblGravado is visible.
        Calcula_Total()
        Habilita_Controles()
        ' A quote older than its validity gets the price refresh (btnAtualizar shows LblVencido).
        If LblOperacao.Text = "Orçamento" AndAlso Not IsDBNull(vOp("DataOperacao")) AndAlso CDate(vOp("DataOperacao")).AddDays(varOrcamentoValidade) < Date.Now Then btnAtualizar.Visible = True
    End Sub

    ''' <summary>Reverses the loaded operation: cancelled (Situacao 0), its payments and open receivables removed, its stock back.</summary>
    Friend Function Grava_Estorno() As Boolean
        ' Only a loaded, saved and not yet reversed operation can be reversed. Or evaluates all
        ' three conditions.
        If lblIdOp.Text = "" Or Not LblGravado.Visible Or LblGravado.Text <> "Gravado" Then
            ShowAlert("Nenhuma operação gravada para estornar", PNAlertType.Warning, "")
            Return False
        End If
        Dim vIdRef As String = "OPC-" & lblIdOp.Text
        ' The header is cancelled first. Fewer than one changed row stops the reversal before any
        ' deletion.
        If vlADOCom.Comando_SQL("Update opinternac Set Situacao = '0' Where Id = @Id", False, {New MySqlParameter("@Id", lblIdOp.Text)}) < 1 Then
            ShowAlert("Erro ao estornar", PNAlertType.Error, lblIdOp.Text)
            Return False
        End If
        ' Only receivables still in situation "00" are removed; any others stay.
        vlADOCom.Comando_SQL("Delete From contas_rp Where Id_Referencia = @IdRef And Situacao = '00'", False, {New MySqlParameter("@IdRef", vIdRef)})
        vlADOCom.Comando_SQL("Delete From caixa_demonstrativo Where Id_Referencia = @IdRef", False, {New MySqlParameter("@IdRef", vIdRef)})
        vlADOCom.Comando_SQL("Delete From pagamentos Where Id_Referencia = @IdRef", False, {New MySqlParameter("@IdRef", vIdRef)})
        ' Stock comes back ("E") only for the modes that took it out when saved.
        If LblOperacao.Text = "Venda" Or LblOperacao.Text = "Condicional" Then
            For i = 0 To grdProdutos.Rows.Count - 1
                If grdProdutos.Rows(i).Cells("colbDescricao").FormattedValue = "" Then Continue For
                cEstoque.Produtos_MovEstoque(vlADOCom, vIdRef, Date.Now, vgEmpresaCodigo, grdProdutos.Rows(i).Cells("colbCodigoProduto").FormattedValue, grdProdutos.Rows(i).Cells("colbQuantidade").FormattedValue * 1, "E", "Estorno", LblOperacao.Text, 0)
            Next
            cEstoque.Calcula_EstoqueTotal(vlADOCom)
        End If
        ' The screen now shows the reversal and is locked, with no further reversal offered.
        LblGravado.Text = "Estornado"
        Habilita_Controles()
        Return True
    End Function

    ''' <summary>The order is delivered: paid, its stock goes out and it becomes a sale.</summary>
    Private Function Grava_PedidoEntrega() As Boolean
        ' Only an active saved order can be delivered.
        If lblIdOp.Text = "" Or LblOperacao.Text <> "Pedido" Or LblGravado.Text <> "Gravado" Then Return False
        ' Payments come before any write, so cancelling changes nothing.
        If Not Pagamentos_Confirma() Then Return False
        Dim vIdRef As String = "OPC-" & lblIdOp.Text
        ' The CodigoTipoOp = 'PED' condition lets the change happen once. A second delivery finds
        ' no row and returns before moving stock or recording payments.
        If vlADOCom.Comando_SQL("Update opinternac Set CodigoTipoOp = 'VEN' Where Id = @Id And CodigoTipoOp = 'PED'", False, {New MySqlParameter("@Id", lblIdOp.Text)}) < 1 Then Return False
        For i = 0 To grdProdutos.Rows.Count - 1
            If grdProdutos.Rows(i).Cells("colbDescricao").FormattedValue = "" Then Continue For
            ' Stock goes out only now, because saving an order did not move it.
            cEstoque.Produtos_MovEstoque(vlADOCom, vIdRef, Date.Now, vgEmpresaCodigo, grdProdutos.Rows(i).Cells("colbCodigoProduto").FormattedValue, grdProdutos.Rows(i).Cells("colbQuantidade").FormattedValue * 1, "S", "Venda", "Entrega de pedido", 0)
        Next
        cEstoque.Calcula_EstoqueTotal(vlADOCom)
        ' Payments go under the same reference, where Grava_Estorno will find and delete them.
        Grava_Pagamentos(vIdRef)
        Return True
    End Function

End Class
