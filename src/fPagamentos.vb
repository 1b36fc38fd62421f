''' <summary>
''' Payments of a sale: each form of payment (tPag code of the NFC-e) with its value, the change
''' (lblTroco) and the TEF data of a card paid through the terminal. Read by fOperacoesInt when it
''' saves the sale and fills the NFC-e.
''' </summary>
Public Class fPagamentos
    Inherits System.Windows.Forms.Form

    Friend WithEvents grdPgtos As DataGridView
    Friend WithEvents cboForma As ComboBox
    Friend WithEvents txtValor As TextBox
    Friend WithEvents chkTEF As CheckBox
    Friend WithEvents btnAdicionar As Button
    Friend WithEvents btnExcluir As Button
    Friend WithEvents btnConfirmar As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents lblTotal As Label
    Friend WithEvents lblPago As Label
    Friend WithEvents lblTroco As Label
    Friend WithEvents lblTEFAutorizador As Label
    Friend WithEvents lblTEFBandeira As Label
    Friend WithEvents lblTEFNSU As Label

    ''' <summary>
    ''' varTotal is the amount owed and is set by the caller before showing the form; at zero,
    ''' Adiciona_Pagamento caps nothing. varConfirmado becomes True only in btnConfirmar_Click.
    ''' </summary>
    Public varTotal As Double = 0
    Public varCliente As String = ""
    Public varConfirmado As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        grdPgtos = New DataGridView
        cboForma = New ComboBox
        txtValor = New TextBox
        chkTEF = New CheckBox
        btnAdicionar = New Button
        btnExcluir = New Button
        btnConfirmar = New Button
        btnCancelar = New Button
        lblTotal = New Label
        lblPago = New Label
        lblTroco = New Label
        lblTEFAutorizador = New Label
        lblTEFBandeira = New Label
        lblTEFNSU = New Label
        Poe(lblTotal, "lblTotal", "Total: 0,00", 10, 10, 200, 24)
        lblTotal.Font = New Font("Segoe UI", 12, FontStyle.Bold)
        Poe(cboForma, "cboForma", "", 10, 44, 200, 24)
        cboForma.DropDownStyle = ComboBoxStyle.DropDownList
        cboForma.Items.AddRange(New Object() {"01 - Dinheiro", "03 - Cartão de Crédito", "04 - Cartão de Débito", "05 - Crédito Loja", "17 - PIX", "99 - Outros"})
        cboForma.SelectedIndex = 0
        Poe(txtValor, "txtValor", "", 216, 44, 100, 24)
        Poe(chkTEF, "chkTEF", "TEF", 322, 46, 60, 22)
        Poe(btnAdicionar, "btnAdicionar", "Adicionar", 386, 42, 90, 28)
        Poe(grdPgtos, "grdPgtos", "", 10, 76, 466, 170)
        grdPgtos.AllowUserToAddRows = False
        grdPgtos.ReadOnly = True
        grdPgtos.RowHeadersVisible = False
        grdPgtos.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        For Each vCol As String() In New String()() {New String() {"pcolXML", "Cód.", "40"}, New String() {"pDescricao", "Forma", "170"},
                                                     New String() {"pcolDescXML", "Descrição NFC-e", "0"}, New String() {"pValor", "Valor", "90"},
                                                     New String() {"pValorBruto", "Recebido", "90"}, New String() {"pTipo", "Tipo", "50"}}
            Dim vColuna As New DataGridViewTextBoxColumn
            vColuna.Name = vCol(0)
            vColuna.HeaderText = vCol(1)
            vColuna.Width = Math.Max(CInt(vCol(2)), 5)
            vColuna.Visible = vCol(2) <> "0"
            grdPgtos.Columns.Add(vColuna)
        Next
        Poe(btnExcluir, "btnExcluir", "Excluir", 10, 252, 90, 28)
        Poe(lblPago, "lblPago", "Pago: 0,00", 110, 256, 160, 22)
        Poe(Label_Troco, "Label_Troco", "Troco:", 280, 256, 50, 22)
        Poe(lblTroco, "lblTroco", "0,00", 330, 256, 140, 22)
        Poe(lblTEFAutorizador, "lblTEFAutorizador", "", 10, 286, 150, 20)
        Poe(lblTEFBandeira, "lblTEFBandeira", "", 160, 286, 150, 20)
        Poe(lblTEFNSU, "lblTEFNSU", "", 310, 286, 160, 20)
        Poe(btnConfirmar, "btnConfirmar", "Confirmar", 276, 314, 100, 32)
        Poe(btnCancelar, "btnCancelar", "Cancelar", 380, 314, 96, 32)
        Me.Name = "fPagamentos"
        Me.Text = "Pagamentos"
        Me.ClientSize = New Size(488, 356)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.AcceptButton = btnAdicionar
        Me.CancelButton = btnCancelar
    End Sub

    ''' <summary>
    ''' Field initializers run before the body of New, so this label already exists when
    ''' InitializeComponent places it.
    ''' </summary>
    Private Label_Troco As New Label

    Private Sub Poe(varCtl As Control, varNome As String, varTexto As String, x As Integer, y As Integer, w As Integer, h As Integer)
        varCtl.Name = varNome
        varCtl.Text = varTexto
        varCtl.Location = New Point(x, y)
        varCtl.Size = New Size(w, h)
        Me.Controls.Add(varCtl)
    End Sub

    ''' <summary>
    ''' Each showing starts unconfirmed and pre-fills txtValor with what is still owed, never below
    ''' zero.
    ''' </summary>
    Private Sub fMe_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        varConfirmado = False
        Atualiza_Totais()
        txtValor.Text = Moeda(Math.Max(varTotal - Total_Pago(), 0))
        txtValor.Select()
    End Sub

    ''' <summary>
    ''' This also sets varTotal to zero, so the caller must set it again before the next showing.
    ''' </summary>
    Public Sub Limpa_Pagamentos()
        grdPgtos.Rows.Clear()
        varTotal = 0
        lblTroco.Text = "0,00"
        lblTEFAutorizador.Text = ""
        lblTEFBandeira.Text = ""
        lblTEFNSU.Text = ""
        varConfirmado = False
    End Sub

    ''' <summary>
    ''' Only the capped pValor counts toward the total; rows whose cell is not numeric are skipped.
    ''' </summary>
    Public Function Total_Pago() As Double
        Dim vTotal As Double = 0
        For Each vRow As DataGridViewRow In grdPgtos.Rows
            If IsNumeric(vRow.Cells("pValor").FormattedValue) Then vTotal += vRow.Cells("pValor").FormattedValue * 1
        Next
        Return vTotal
    End Function

    ''' <summary>
    ''' Adds a payment. Cash above what is still owed is kept as received (pValorBruto) and the
    ''' excess becomes change (lblTroco); other forms are limited to what is still owed.
    ''' </summary>
    Public Sub Adiciona_Pagamento(varCodigo As String, varDescricao As String, varValor As String, varTipo As String)
        If Not IsNumeric(varValor) OrElse varValor * 1 <= 0 Then Exit Sub
        Dim vValor As Double = varValor * 1
        Dim vBruto As String = ""
        ' Worked example: total 50,00, already paid 20,00, cash 100,00 gives vFalta 30,00, vBruto
        ' "100,00" and a stored value of 30,00, so the change is 70,00. A card of 40,00 in the
        ' same case is stored as 30,00 with no received value.
        Dim vFalta As Double = Math.Round(varTotal - Total_Pago(), 2)
        If varTotal > 0 And vValor > vFalta Then
            If varCodigo = "01" Then vBruto = Moeda(vValor)
            vValor = vFalta
        End If
        ' When nothing is owed, vFalta is 0, so the capped value is 0 and no row is added.
        If vValor <= 0 Then Exit Sub
        ' The column order is pcolXML, pDescricao, pcolDescXML (left empty here), pValor,
        ' pValorBruto, pTipo.
        grdPgtos.Rows.Add(varCodigo, varDescricao, "", Moeda(vValor), vBruto, varTipo)
        Atualiza_Totais()
    End Sub

    ''' <summary>The payments in one line, e.g. "Dinheiro 10,00; PIX 5,00".</summary>
    Public Function Resumo() As String
        Dim vLista As New List(Of String)
        For Each vRow As DataGridViewRow In grdPgtos.Rows
            vLista.Add(vRow.Cells("pDescricao").FormattedValue & " " & vRow.Cells("pValor").FormattedValue)
        Next
        Return String.Join("; ", vLista)
    End Function

    Private Sub Atualiza_Totais()
        Dim vRecebido As Double = 0
        For Each vRow As DataGridViewRow In grdPgtos.Rows
            ' Only rows with a received value add to the change, and only code "01" sets one, so
            ' the change is the sum of received minus stored over the cash rows.
            If IsNumeric(vRow.Cells("pValorBruto").FormattedValue) Then vRecebido += vRow.Cells("pValorBruto").FormattedValue - vRow.Cells("pValor").FormattedValue
        Next
        lblTotal.Text = "Total: " & Moeda(varTotal)
        lblPago.Text = "Pago: " & Moeda(Total_Pago())
        lblTroco.Text = Moeda(vRecebido)
    End Sub

    Private Sub btnAdicionar_Click(sender As Object, e As EventArgs) Handles btnAdicionar.Click
        If Not IsNumeric(txtValor.Text) Then Exit Sub
        ' The combo items read like "01 - Dinheiro": the first two characters give the tPag code,
        ' and the text from the sixth character on gives the description.
        Dim vCodigo As String = Microsoft.VisualBasic.Left(cboForma.Text, 2)
        Dim vDescricao As String = Mid(cboForma.Text, 6)
        If vCodigo = "05" And varCliente = "" Then
            ShowAlert("Crédito loja exige cliente", PNAlertType.Warning, "")
            Exit Sub
        End If
        Dim vTipo As String = ""
        ' The TEF box only matters for codes 03 and 04; for any other form it is ignored.
        If chkTEF.Checked And (vCodigo = "03" Or vCodigo = "04") Then
            ' The card is charged on the TEF terminal; its answer fills the TEF labels.
            Dim vTEF As New cTEF
            If Not vTEF.Liga_TEFApp(0) Then
                ShowAlert("TEF App - Não encontrado.", PNAlertType.Warning, "")
                Exit Sub
            End If
            vTEF.Fluxo.Comando = If(vCodigo = "03", cTEF.TEFComando.Credito, cTEF.TEFComando.Debito)
            vTEF.Fluxo.Valor = txtValor.Text * 1
            vTEF.EnviaFluxo(lblTEFNSU)
            ' An empty NSU is treated as a refusal, so no payment is added.
            If vTEF.Retorno.NSU = "" Then
                ShowAlert("TEF não autorizado", PNAlertType.Warning, vTEF.Retorno.Mensagem)
                Exit Sub
            End If
            lblTEFAutorizador.Text = vTEF.Retorno.Autorizador
            lblTEFBandeira.Text = vTEF.Retorno.Bandeira
            lblTEFNSU.Text = vTEF.Retorno.NSU
            vTipo = "TEF"
        End If
        Adiciona_Pagamento(vCodigo, vDescricao, txtValor.Text, vTipo)
        txtValor.Text = Moeda(Math.Max(varTotal - Total_Pago(), 0))
        ' Focus moves to Confirmar once the payments cover the total; otherwise it returns to the
        ' value box.
        If Total_Pago() >= varTotal Then btnConfirmar.Select() Else txtValor.Select()
    End Sub

    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click
        If IsNothing(grdPgtos.CurrentRow) Then Exit Sub
        grdPgtos.Rows.Remove(grdPgtos.CurrentRow)
        Atualiza_Totais()
    End Sub

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        ' Both sides are rounded to two decimals, so floating-point leftovers cannot block a
        ' payment that is exactly equal to the total.
        If Math.Round(Total_Pago(), 2) < Math.Round(varTotal, 2) Then
            ShowAlert("Pagamento incompleto", PNAlertType.Warning, "Falta " & Moeda(varTotal - Total_Pago()))
            Exit Sub
        End If
        varConfirmado = True
        ' Setting DialogResult closes the form when it is shown as a modal dialog.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        varConfirmado = False
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
