' Handles the lookups and cost calculations on a purchase-entry screen. Supplier,
' chart-of-accounts and cost-centre fields are normalised and then resolved through single-row SQL
' queries (vlADOCom.FindRow) when their text-change-complete events fire. Modal pickers and the
' product editor return their choice through labels, which are read after the modal closes.
' Freight, other expenses and ST expenses are spread over the product rows in proportion to their
' values, and a price suggestion is computed per row after those columns are filled, so the
' suggestion sees the current costs.
Imports System.Net.Mail
Imports EPPlus.Core.Extensions
Imports Newtonsoft.Json.Linq
Imports NFe_PN.NFeStructure
Imports Lorletia.GerarIntegracao
Imports Lorletia.nf_Classes
Imports Lorletia.wsCadastroNFe

Partial Public Class fComprasAdd2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the product editor for the grid's current row. A row with a code and a valid flag of
    ''' "1" loads that product. Any other row pre-fills description, barcode digits and NCM so a new
    ''' product can be registered. After the modal closes, a non-empty lblID means a product was
    ''' chosen or saved, and its ID is written back into the row.
    ''' </summary>
    Private Sub ProdAutoCadastroSCf()
        Try
            fProdutosSCf.Close()
        Catch ex As Exception
        End Try

        ' lblID is cleared first because a non-empty value after the modal is the only signal that
        ' a product came back.
        fProdutosSCf.lblID.Text = ""
        fProdutosSCf.ConectaBanco()
        Application.DoEvents()
        fProdutosSCf.Active_Load()

        fProdutosSCf.LblAutoCadastro.Visible = True

        If Not IsNothing(grdProdutos.CurrentRow) Then
            Dim iRow As Integer
            iRow = grdProdutos.CurrentRow.Index

            ' `And` does not short-circuit, so both cells are read even when the code is empty.
            If grdProdutos.Rows(iRow).Cells("colbCodigoProduto").FormattedValue <> "" _
                And grdProdutos.Rows(iRow).Cells("colProdutoValido").FormattedValue = "1" Then
                fProdutosSCf.txtCodigoProduto.Text = grdProdutos.Rows(iRow).Cells("colbCodigoProduto").FormattedValue
                fProdutosSCf.Procura_Registro()
            Else

                fProdutosSCf.txtDescricao.Text = grdProdutos.Rows(iRow).Cells("colbDescricao").FormattedValue
                fProdutosSCf.txtCodigoBarras.Text = Somente_Numero(grdProdutos.Rows(iRow).Cells("colbCodigoBarras").FormattedValue, "")
                fProdutosSCf.txtNCM.Text = grdProdutos.Rows(iRow).Cells("coltNCM_XML").FormattedValue
                fProdutosSCf.Procura_NCM()
            End If
        End If

        cForms.OpenModal(fProdutosSCf, -1)

        ' The row index is read again here, so the result goes to whichever row is current once
        ' the modal has closed.
        If Not IsNothing(grdProdutos.CurrentRow) Then
            Dim iRow As Integer
            iRow = grdProdutos.CurrentRow.Index
            If fProdutosSCf.lblID.Text <> "" Then
                grdProdutos.Rows(iRow).Cells("colbCodigoProduto").Value = fProdutosSCf.lblID.Text
                ' Procura_Produto fills the rest of the row from the product ID just returned.
                Procura_Produto(fProdutosSCf.lblID.Text, iRow)
            End If
        End If

        Try
            fProdutosSCf.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Text shorter than 11 characters is treated as a supplier code and normalised by Digito6.
    ''' Anything longer, for example an 11-digit CPF, is formatted as CPF/CNPJ and searched in the
    ''' CPF column. When the normalised text equals TextAnterior the query is skipped, so
    ''' re-confirming the same value costs nothing.
    ''' </summary>
    Private Sub Procura_Fornecedor(varTxt As PN_Text)

        Dim varWhere As String = ""
        If varTxt.Text.Length < 11 Then
            varTxt.Text = Digito6(varTxt.Text)
            If varTxt.Text = varTxt.TextAnterior Then
                Exit Sub
            End If
            varWhere = "Where Codigo = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(varTxt.Text) & "' "
        Else
            varTxt.Text = Format_CPFCNPJ(varTxt.Text, False)
            If varTxt.Text = varTxt.TextAnterior Then
                Exit Sub
            End If
            varWhere = "Where CPF = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(varTxt.Text) & "' "
        End If
        Dim varJoin As String = ""
        Dim varSQL As String
        varSQL = ""
        varSQL = varSQL & "Select * from clientes "
        varSQL = varSQL & varWhere
        ' The name, code and CPF are all overwritten from the same row, so the two input fields
        ' end up describing one record whichever one was typed.
        Dim mRow As DataRow = vlADOCom.FindRow(varSQL)

        lblFornecedor.Text = mRow.Item("Nome").ToString

        txtCodigoFornec.Text = mRow.Item("Codigo").ToString
        txtCPF.Text = mRow.Item("CPF").ToString
    End Sub
    Private Sub txtCodigoFornec_TextChangeComplete(sender As Object, e As EventArgs) Handles txtCodigoFornec.TextChangeComplete
        Procura_Fornecedor(txtCodigoFornec)
    End Sub
    Private Sub txtCPF_TextChangeComplete(sender As Object, e As EventArgs) Handles txtCPF.TextChangeComplete
        Procura_Fornecedor(txtCPF)
    End Sub
    Private Sub btnDesfazer_Click(sender As Object, e As EventArgs) Handles btnDesfazer.Click
        Limpa_Tela()
    End Sub
    Private Sub lblChaveXml_Click(sender As Object, e As EventArgs) Handles lblChaveXml.Click
        ' Only the digits of the access key are copied (none before an XML is read).
        If Somente_Numero(lblChaveXml.Text, "") = "" Then Exit Sub
        Clipboard.SetText(Somente_Numero(lblChaveXml.Text, ""))
        ShowAlert("Chave copiada.", PNAlertType.Info, "")
    End Sub
    Private Sub chkDifEstatual_CheckedChanged(sender As Object, e As EventArgs) Handles chkDifEstatual.CheckedChanged
        CalculaDespesasGeral()
    End Sub
    ''' <summary>
    ''' Rows without a description count as empty placeholders, so deletion is only offered for
    ''' filled rows.
    ''' </summary>
    Private Sub grdProdutos_SelectionChanged(sender As Object, e As EventArgs) Handles grdProdutos.SelectionChanged
        If IsNothing(grdProdutos.CurrentRow) Then
            Exit Sub
        End If
        Dim iRow As Integer
        iRow = grdProdutos.CurrentRow.Index

        If grdProdutos.Rows(iRow).Cells("colbDescricao").FormattedValue <> "" Then
            btnExcluirItem.Enabled = True
        Else
            btnExcluirItem.Enabled = False
        End If
    End Sub
    Private Sub txtPlanoContas_TextChangeComplete(sender As Object, e As EventArgs) Handles txtPlanoContas.TextChangeComplete
        Procura_PlanoContas()
    End Sub
    Private Sub txtCentroCusto_TextChangeComplete(sender As Object, e As EventArgs) Handles txtCentroCusto.TextChangeComplete
        Procura_CentroCusto()
    End Sub
    ''' <summary>
    ''' SubGrupo normalises the typed code. The lookup is skipped only when the value is unchanged
    ''' and non-empty, so an emptied field always re-queries and clears the label.
    ''' </summary>
    Private Sub Procura_PlanoContas()
        txtPlanoContas.Text = SubGrupo(txtPlanoContas.Text)
        If txtPlanoContas.Text = txtPlanoContas.TextAnterior And txtPlanoContas.Text <> "" Then
            Exit Sub
        End If
        lblPlanoContas.Text = ""
        Dim varWhere As String = "Where Codigo = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtPlanoContas.Text) & "' "
        Dim varJoin As String = ""
        Dim varSQL As String
        varSQL = "Select * from caixa_planocontas "
        varSQL = varSQL & varJoin
        varSQL = varSQL & varWhere
        Dim mRow As DataRow = vlADOCom.FindRow(varSQL)
        ' The code is replaced by the one stored in the table, which keeps the field in the
        ' table's own format.
        txtPlanoContas.Text = mRow.Item("Codigo").ToString
        lblPlanoContas.Text = mRow.Item("Descricao").ToString
    End Sub
    Private Sub Procura_CentroCusto()
        txtCentroCusto.Text = SubGrupo(txtCentroCusto.Text)
        If txtCentroCusto.Text = txtCentroCusto.TextAnterior And txtCentroCusto.Text <> "" Then
            Exit Sub
        End If
        lblCentroCusto.Text = ""
        Dim varWhere As String = "Where Codigo = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(txtCentroCusto.Text) & "' "
        Dim varJoin As String = ""
        Dim varSQL As String
        varSQL = "Select * from centrocusto "
        varSQL = varSQL & varJoin
        varSQL = varSQL & varWhere
        Dim mRow As DataRow = vlADOCom.FindRow(varSQL)
        txtCentroCusto.Text = mRow.Item("Codigo").ToString
        lblCentroCusto.Text = mRow.Item("Descricao").ToString
    End Sub
    ''' <summary>
    ''' The picker reports its choice through lblCodigo/lblDescricao. Disposing the default instance
    ''' means the next click gets a fresh form.
    ''' </summary>
    Private Sub btnFindPC_Click(sender As Object, e As EventArgs) Handles btnFindPC.Click
        cForms.OpenModal(fPlanoContasCons, -1)
        txtPlanoContas.Text = fPlanoContasCons.lblCodigo.Text
        lblPlanoContas.Text = fPlanoContasCons.lblDescricao.Text
        fPlanoContasCons.Dispose()
        ' Selecting the main form and then this one brings focus back here after the modal.
        fPrincipal.Select()
        Me.Select()
    End Sub
    ''' <summary>
    ''' pGeral is a generic search form, so its columns, title, table and LIKE field must be set
    ''' before each opening. Disposing it afterwards keeps these columns from piling up on the next
    ''' use.
    ''' </summary>
    Private Sub btnFindCC_Click(sender As Object, e As EventArgs) Handles btnFindCC.Click
        pGeral.grdAddColumn("Codigo", "Código", 80, HorizontalAlignment.Center, False, True)
        pGeral.grdAddColumn("Descricao", "Descrição", 400, HorizontalAlignment.Left, "", True)
        pGeral.lblTitulo.Text = "Pesquisa de Centro de Custo"
        pGeral.vTabela = "centrocusto"
        pGeral.vCampoLike = "Descricao"

        cForms.OpenModal(pGeral, -1)
        txtCentroCusto.Text = pGeral.lblCodigo.Text
        lblCentroCusto.Text = pGeral.lblDescricao.Text
        pGeral.Dispose()

        fPrincipal.Select()
        Me.Select()
    End Sub
    Private Sub btnLPagar_Click(sender As Object, e As EventArgs) Handles btnLPagar.Click
        cForms.openChildForm(fContasPagar)
    End Sub
    ''' <summary>
    ''' Any of the three expense fields is reformatted as currency on leaving it, and then every
    ''' cost is recalculated.
    ''' </summary>
    Private Sub Numericos_LostFocus(sender As Object, e As EventArgs) Handles txtFrete.LostFocus2, txtDespesas.LostFocus2, txtDespesasST.LostFocus2
        Select Case sender.name
            Case "txtFrete", "txtDespesas", "txtDespesasST"
                cFormat.Format_Moeda(sender, False)
                sender.Text = Moeda(sender.Text, "", 15)
                CalculaDespesasGeral()
        End Select
    End Sub
    Private Sub btnGerar_Click(sender As Object, e As EventArgs) Handles btnGerar.Click
        CalculaParcelas()

        ' The due-date grid becomes editable only after installments have been generated.
        grdVencimentos.ReadOnly = False
    End Sub
    ''' <summary>
    ''' Validates an edited installment cell. A date that does not parse, or a value that is
    ''' non-numeric or not above zero, is put back from varValorAnteriorCell. For example, "-5" in
    ''' colrValor is reverted, while "12,5" is kept and reformatted as currency.
    ''' </summary>
    Private Sub grdVencimentos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdVencimentos.CellEndEdit
        Dim id As Integer = e.ColumnIndex.ToString() * 1
        Dim PD As String = sender.Columns(id).Name
        Dim Id2 As Integer = sender.CurrentRow.Index
        If PD = "colrVencimento" Then
            sender.Rows(Id2).Cells("colrVencimento").Value = Data(sender.Rows(Id2).Cells("colrVencimento").FormattedValue)
            If Not IsDate(sender.Rows(Id2).Cells("colrVencimento").FormattedValue) Then
                sender.Rows(Id2).Cells("colrVencimento").Value = Data(varValorAnteriorCell)
            End If
        End If
        If PD = "colrValor" Then
            If Not IsNumeric(sender.Rows(Id2).Cells("colrValor").FormattedValue) Then
                sender.Rows(Id2).Cells("colrValor").Value = Moeda(varValorAnteriorCell, "", -1)
            Else
                If sender.Rows(Id2).Cells("colrValor").FormattedValue * 1 <= 0 Then
                    sender.Rows(Id2).Cells("colrValor").Value = Moeda(varValorAnteriorCell, "", -1)
                End If
            End If

            ' This runs for both valid and reverted values, so the cell always ends up in currency
            ' format.
            sender.Rows(Id2).Cells("colrValor").Value = Moeda(sender.Rows(Id2).Cells("colrValor").FormattedValue, "", -1)

        End If
    End Sub
    Private Sub btnCalcSTPF_Click(sender As Object, e As EventArgs) Handles btnCalcSTPF.Click
        CalculaDespesasGeral()
    End Sub
    ''' <summary>
    ''' The order matters. The extra-cost columns are filled first, so Calcula_Sugestao works from
    ''' up-to-date costs for each non-blank row.
    ''' </summary>
    Private Sub CalculaDespesasGeral()
        Calcula_DifICMS()
        CalculaExtrasNF()
        CalculaSTPF()
        For i As Integer = 0 To grdProdutos.RowCount - 1
            If grdProdutos.Rows(i).Cells("colbDescricao").FormattedValue = "" Then
                Continue For
            End If
            mFPrecoVenda.Calcula_Sugestao(grdProdutos, i)
        Next
    End Sub
    ''' <summary>
    ''' Freight and expenses become ratios of the products total, and each row gets its subtotal
    ''' plus discounts times that ratio. Example: total 1000,00 with freight 50,00 gives 0.05. A row
    ''' with subtotal 190,00 and discount 10,00 gets 200,00 × 0.05 = 10,00 freight.
    ''' </summary>
    Private Sub CalculaExtrasNF()
        Dim varSubTotalNF As Double = lblTotalProdutos.Text * 1
        ' Non-numeric or negative entries are treated as 0,00, which gives a ratio of zero and
        ' zero shares.
        If Not IsNumeric(txtFrete.Text) Then txtFrete.Text = "0,00"
        If txtFrete.Text * 1 < 0 Then txtFrete.Text = "0,00"
        Dim varPFrete As Double = txtFrete.Text / varSubTotalNF

        If Not IsNumeric(txtDespesas.Text) Then txtDespesas.Text = "0,00"
        If txtDespesas.Text * 1 < 0 Then txtDespesas.Text = "0,00"
        Dim varPDespesas As Double = txtDespesas.Text / varSubTotalNF

        For i As Integer = 0 To grdProdutos.RowCount - 1
            Dim varRow As DataGridViewRow = grdProdutos.Rows(i)
            If varRow.Cells("colbDescricao").FormattedValue = "" Then
                Continue For
            End If
            If IsNumeric(varRow.Cells("colbSubtotal").FormattedValue) Then
                Dim varUnitarioFrete As Double = varRow.Cells("colbSubtotal").FormattedValue
                If IsNumeric(varRow.Cells("colbDescontos").FormattedValue) Then varUnitarioFrete = varUnitarioFrete + varRow.Cells("colbDescontos").FormattedValue * 1
                varRow.Cells("coleFrete").Value = Moeda(varUnitarioFrete * varPFrete, "", -1)

                varRow.Cells("coleDespesa").Value = Moeda(varUnitarioFrete * varPDespesas, "", -1)
            End If
        Next
        ' Zero amounts are shown as blank again once the shares are written.
        If txtFrete.Text = "0,00" Then txtFrete.Text = ""
        If txtDespesas.Text = "0,00" Then txtDespesas.Text = ""
    End Sub
    ''' <summary>
    ''' Only rows whose CST_ICMS cell is coloured DarkGreen take part. The first pass sums their
    ''' subtotals, and the second pass gives each of them an ST share and a final unit cost.
    ''' Example: green subtotals of 200,00 and 300,00 with ST of 25,00 give a ratio of 0.05, so the
    ''' shares are 10,00 and 15,00.
    ''' </summary>
    Private Sub CalculaSTPF()
        If Not IsNumeric(txtDespesasST.Text) Then txtDespesasST.Text = "0,00"
        If txtDespesasST.Text * 1 < 0 Then txtDespesasST.Text = "0,00"

        ' The field holds the total ST amount to distribute, not a rate.
        Dim varPFreteST As Double = txtDespesasST.Text * 1
        Dim varCustoTotalFrete As Double = 0
        Dim varPUnitarioST As Double = 0
        Dim i As Integer
        For i = 0 To grdProdutos.RowCount - 1
            If grdProdutos.Rows(i).Cells("coltCST_ICMSXml").Style.ForeColor = Color.DarkGreen Then
                If grdProdutos.Rows(i).Cells("colbDescricao").FormattedValue = "" Then
                    Continue For
                End If
                varCustoTotalFrete = varCustoTotalFrete + grdProdutos.Rows(i).Cells("colbSubtotal").FormattedValue
            End If
        Next

        varPUnitarioST = varPFreteST / varCustoTotalFrete

        For i = 0 To grdProdutos.RowCount - 1
            If grdProdutos.Rows(i).Cells("colbDescricao").FormattedValue = "" Then
                Continue For
            End If
            If grdProdutos.Rows(i).Cells("coltCST_ICMSXml").Style.ForeColor = Color.DarkGreen Then
                ' This is the line's share (Calcula_Sugestao divides it by the quantity). Example:
                ' subtotal 200,00 × 0.05 = 10,00; over quantity 10 the unit cost becomes unit value + 1,00.
                grdProdutos.Rows(i).Cells("colteDespesaST").Value = Moeda(grdProdutos.Rows(i).Cells("colbSubtotal").FormattedValue * varPUnitarioST, "", -1)
                ' The final cost is the unit value plus the row's ST share divided by its total
                ' quantity.
                grdProdutos.Rows(i).Cells("colfCustoFinal").Value = Moeda((grdProdutos.Rows(i).Cells("colbValorUnitario").FormattedValue * 1) + (grdProdutos.Rows(i).Cells("colteDespesaST").FormattedValue / grdProdutos.Rows(i).Cells("colbQtdTotal").FormattedValue), "", -1)
                ' Colouring the ST cell marks it as filled by this distribution.
                grdProdutos.Rows(i).Cells("colteDespesaST").Style.ForeColor = Color.DarkGreen
            End If
        Next
        If txtDespesasST.Text = "0,00" Then txtDespesasST.Text = ""
    End Sub

    Private Sub btnMeuXML_Click(sender As Object, e As EventArgs) Handles btnMeuXML.Click
        ' A configured key of "-" means none is set. With no key the generic login page opens, and
        ' with a key the login page opens with it as the user parameter.
        Dim varKey As String = Config_VeltaTia2("MeuXML-Key", "-", False, False)
        Try
            If varKey <> "-" Then
                System.Diagnostics.Process.Start("https://pn.meuxml.com/Login.aspx?user=" & varKey)
            Else
                System.Diagnostics.Process.Start("https://meuxml.com/Login")
            End If
        Catch ex As Exception
            ' Without a program to open the address (Mono on Linux), the screen and its purchase stay as they are.
        End Try
    End Sub


End Class
