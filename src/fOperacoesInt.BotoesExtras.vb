' Event handlers for the extra buttons of the operations form. They open one more numbered copy of
' the form, run an administrative command through the TEF app and print its receipt, switch the
' screen to order mode, convert an order into a sale, restore a row's original price, export the
' product grid to a spreadsheet, refresh product prices and ask for a login before a higher
' discount. State is shared through form fields: varNovaTela holds the single extra copy, and
' lblTEF serves as the progress label for both TEF and spreadsheet work.
Imports Lorletia.Funcoes
Imports System.IO.Path
Imports FontAwesome.Sharp
Imports System.Management
Imports Lorletia.cFuncoes

Partial Class fOperacoesInt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' lblTela holds this form's two-digit number as text, and multiplying it by 1 turns it into a
    ''' number. For example, "01" gives 1, which is below 2, so a copy numbered "02" is opened. A
    ''' form showing "02" shows the Limite alert instead and hides the button.
    ''' </summary>
    Private Sub btnFlutuar_Click(sender As Object, e As EventArgs) Handles btnFlutuar.Click

        If (lblTela.Text * 1) >= 2 Then
            mPNAlert.ShowAlert("Limite", mPNAlert.PNAlertType.Warning)
            btnFlutuar.Visible = False
        Else
            If IsNothing(varNovaTela) Then
                ' The copy is created only once and stored in varNovaTela; later clicks just bring
                ' it forward.
                varNovaTela = New fOperacoesInt
                mForms.cForms.openChildForm(varNovaTela)
                varNovaTela.lblTela.Text = Format((lblTela.Text * 1) + 1, "00")
                ' The copy cannot float another copy itself, and it opens 62 pixels lower and 40
                ' to the right of this form.
                varNovaTela.btnFlutuar.Visible = False
                varNovaTela.Top = Me.Top + 62
                varNovaTela.Left = Me.Left + 40
            Else
                Try
                    varNovaTela.Show()
                    varNovaTela.Select()
                Catch ex As Exception
                    ' If showing or selecting the stored copy throws, it is closed, disposed and
                    ' cleared, so only the next click creates a fresh one.
                    varNovaTela.Close()
                    varNovaTela.Dispose()
                    varNovaTela = Nothing
                End Try
            End If
        End If

    End Sub

    Private Sub btnTEFAdmin_Click(sender As Object, e As EventArgs) Handles btnTEFAdmin.Click

        Dim vTEF As New cTEF

        ' Liga_TEFApp returning False means the TEF app was not reached, and no command is sent.
        If Not vTEF.Liga_TEFApp(0) Then

            mPNAlert.ShowAlert("TEF App - Não encontrado.", mPNAlert.PNAlertType.Warning, "")

        Else
            vTEF.Fluxo.Comando = cTEF.TEFComando.Administrativo
            vTEF.EnviaFluxo(lblTEF)

            ' The OK alert appears once the flow has been sent; only the receipt text is checked
            ' afterwards.
            mPNAlert.ShowAlert("OK", mPNAlert.PNAlertType.Success, "")

            If vTEF.Retorno.Comprovante <> "" Then
                ' Pending UI messages are processed before the PDF is generated. The receipt is
                ' then printed on the printer read from the ImpressoraPadrao-48 setting.
                Application.DoEvents()
                vTEF.Gera_ComprovantePDF(Nothing)
                Dim vImp As String = Config_VeltaTia2("ImpressoraPadrao-48", "", True, False)
                Dim vPDF As New cPDF
                vPDF.PDFPrint(vTEF.ComprovantePDF, False, vImp)
            End If

        End If

    End Sub

    Private Sub btnAPedido_Click(sender As Object, e As EventArgs) Handles btnAPedido.Click
        btnPedidoClick()
    End Sub
    ''' <summary>
    ''' A screen that already shows a saved operation (LblGravado visible) is cleared first, so the
    ''' order starts from an empty form.
    ''' </summary>
    Private Sub btnPedidoClick()
        If LblGravado.Visible Then Limpa_Tela()
        btnAPedido.PN_Checked = True
        LblOperacao.Text = "Pedido"
        LblOperacao.ForeColor = Color.SteelBlue
        btnGravar.Text = "Pedido"
        btnImprimir.Text = "Imprimir"
        btnImprimir.Enabled = True
        tTip.SetToolTip(btnImprimir, "{F8}")
        cboImpressora.Visible = False
    End Sub

    Private Sub btnEntregar_Click(sender As Object, e As EventArgs) Handles btnEntregar.Click
        Dim vRes As MsgBoxResult

        ' DefaultButton2 makes No the default answer, so pressing Enter does not deliver the
        ' order.
        vRes = MsgBox("Confirma a entrega deste pedido ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Confirmação")
        If vRes = MsgBoxResult.No Then Exit Sub
        ' The screen is reloaded through Procura_Operacao only when Grava_PedidoEntrega reports
        ' success.
        If Grava_PedidoEntrega() Then
            mPNAlert.ShowAlert("Convertido em venda !", mPNAlert.PNAlertType.Success, "")
            Dim vID As String = lblIdOp.Text
            Procura_Operacao()
        End If
    End Sub

    Private Sub grdProdutos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdProdutos.CellDoubleClick
        ValorOriginal(sender, e)
    End Sub
    Private Sub ValorOriginal(sender As Object, e As DataGridViewCellEventArgs)
        ' Header cells report ColumnIndex -1 and are ignored. The row is taken from the grid's
        ' current row, not from e.
        If e.ColumnIndex < 0 Then Exit Sub
        Dim vIdx As Integer = e.ColumnIndex
        Dim vNome As String = sender.Columns(vIdx).Name

        Dim vRow As Integer = sender.CurrentRow.Index

        ' Only a double click on the unit price column does anything. It copies back the original
        ' price and strips the "(A) - " and "(P) - " markers, so "(P) - Caneta" becomes "Caneta".
        ' It also resets the fonts and paints the whole row white.
        If vNome = "colbValorUnitario" Then
            grdProdutos.Rows(vRow).Cells("colbValorUnitario").Value = grdProdutos.Rows(vRow).Cells("colbValorUnitarioOriginal").FormattedValue
            grdProdutos.Rows(vRow).Cells("colbDescricao").Value = grdProdutos.Rows(vRow).Cells("colbDescricao").FormattedValue.ToString.Replace("(A) - ", "")
            grdProdutos.Rows(vRow).Cells("colbDescricao").Value = grdProdutos.Rows(vRow).Cells("colbDescricao").FormattedValue.ToString.Replace("(P) - ", "")

            Dim vFont As New Font("Segoe UI", 12, FontStyle.Regular)
            grdProdutos.Rows(vRow).Cells("colbDescricao").Style.Font = vFont
            grdProdutos.Rows(vRow).Cells("colbValorUnitario").Style.Font = vFont
            For vCol As Integer = 0 To grdProdutos.Columns.Count - 1
                grdProdutos.Rows(vRow).Cells(vCol).Style.BackColor = Color.White
            Next
        End If

    End Sub

    Private Sub txtVendedor_LostFocus2(sender As Object, e As EventArgs) Handles txtVendedor.LostFocus2
        Procura_Vendedor()
    End Sub


    Private Sub btnContas_Click(sender As Object, e As EventArgs) Handles btnContas.Click
        mForms.cForms.openChildForm(fContasReceber)
        fContasReceber.txtCodigoCliente.Text = txtCodigoCliente.Text
        fContasReceber.lblCliente.Text = lblCliente.Text
        fContasReceber.MostraContas(Nothing)
    End Sub

    Private Sub chkPresencial_CheckedChanged(sender As Object, e As EventArgs) Handles chkPresencial.CheckedChanged
        If chkPresencial.Checked Then
            sender.ForeColor = Color.DarkGreen
            chkPresencial.Text = "Presencial"
        Else
            sender.ForeColor = Color.Firebrick
            chkPresencial.Text = "Não presencial"
        End If

        ' The choice is saved per terminal (vgNTerminal) only while the checkbox is visible and
        ' vlADOCom exists. The value saved is chkPresencial converted by cFormat.chkTo01.
        If chkPresencial.Visible Then
            If Not IsNothing(vlADOCom) Then
                vlADOCom.Config_Set("Venda-NFCe-NP-Padrao", cFormat.chkTo01(chkPresencial), vgNTerminal)
            End If
        End If
    End Sub

    Private Sub txtObservacao_KeyUp2(sender As Object, e As EventArgs) Handles txtObservacao.KeyUp2

        Dim vFont As Font = txtCodigoCliente.Font

        ' The text is compared in upper case, so any spelling of "teste" is shown in bold red at
        ' size 14. Any other text takes txtCodigoCliente's font.
        If txtObservacao.Text.ToUpper = "TESTE" Then
            vFont = New Font("Segoe UI", 14, FontStyle.Bold)
            txtObservacao.ForeColor = Color.Red
            txtObservacao.Font = vFont
        Else
            txtObservacao.ForeColor = Color.FromArgb(64, 64, 64)
            txtObservacao.Font = vFont
        End If

    End Sub

    Private Sub btnAExcel_Click(sender As Object, e As EventArgs) Handles btnAExcel.Click
        ' The button stays disabled while the export runs, which blocks a second click. On an
        ' error, lblTEF, which Gera_Excel shows as progress, is hidden again.
        btnAExcel.Enabled = False
        Try
            Gera_Excel(grdProdutos)
        Catch ex As Exception
            MsgBox("Erro ao gerar planilha : " & vbNewLine & ex.Message, vbInformation, "Aviso de erro")
            lblTEF.Visible = False
        End Try
        btnAExcel.Enabled = True
    End Sub
    Private Sub Gera_Excel(vGridview As DataGridView)

        ' The file goes under App_Path\XLSX, named "OI-" plus two generated keys. Backslashes
        ' become the platform's separator, and MKDirSub creates the missing folders.
        Dim vArq As String = App_Path() & "\XLSX\OI-" & GeraBigKey() & "-" & GeraBigKeyString(6, False) & ".xlsx"
        vArq = vArq.Replace("\"c, IO.Path.DirectorySeparatorChar)
        cFile.MKDirSub(vArq, False)
        Dim vXL As New cExcel(vArq)

        lblTEF.Visible = True
        ' The operation name is written as a bold size-14 title at cell (2,2). The grid is copied
        ' starting at position (5,1), with lblTEF passed in for progress.
        vXL.CellSetValue(2, 2, "-- " & LblOperacao.Text)
        Dim vCellP As New cExcel.CellProperties
        vCellP.FontBold = True
        vCellP.FontSize = 14
        vXL.CellSetProperty(2, 2, vCellP)
        vXL.DataGridView2Excel(vGridview, 5, 1, lblTEF)
        vXL.Save("")
        lblTEF.Visible = False
        mPNAlert.ShowAlert("Planilha gerada, abrindo...", mPNAlert.PNAlertType.Success, "")

        Try
            ' The file is opened first, then its folder.
            Process.Start(vArq)
            Process.Start(App_Path() & "\XLSX\")
        Catch ex As Exception
            ' Without a program to open them the spreadsheet is still made: not an export error.
        End Try

    End Sub

    Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
        ' Hiding the button also hides LblVencido through VisibleChanged.
        btnAtualizar.Visible = False
        For vRow As Integer = 0 To grdProdutos.Rows.Count - 1
            ' Rows with an empty description or product code are skipped.
            If grdProdutos.Rows(vRow).Cells("colbDescricao").FormattedValue = "" Then Continue For
            If grdProdutos.Rows(vRow).Cells("colbCodigoProduto").FormattedValue = "" Then Continue For
            Dim vVU As String = grdProdutos.Rows(vRow).Cells("colbValorUnitario").FormattedValue
            Dim vDesconto As String = grdProdutos.Rows(vRow).Cells("colbDesconto").FormattedValue
            ' Procura_Produto reloads the row, so the discount is saved first and written back
            ' after. The old price text is kept so a change can be marked in bold; for example,
            ' "10,00" becoming "12,00" turns bold. The subtotal is then recalculated.
            Procura_Produto(grdProdutos.Rows(vRow).Cells("colbCodigoProduto").FormattedValue, vRow)
            grdProdutos.Rows(vRow).Cells("colbDesconto").Value = vDesconto
            If vVU <> grdProdutos.Rows(vRow).Cells("colbValorUnitario").FormattedValue Then
                Dim vFont As New Font("Segoe UI", 12, FontStyle.Bold)
                grdProdutos.Rows(vRow).Cells("colbValorUnitario").Style.Font = vFont
            End If
            Calcula_SubTotalItem(vRow)
        Next
    End Sub

    Private Sub btnAtualizar_VisibleChanged(sender As Object, e As EventArgs) Handles btnAtualizar.VisibleChanged
        LblVencido.Visible = btnAtualizar.Visible
    End Sub

    Private Sub chkDesconto_CheckedChanged(sender As Object, e As EventArgs) Handles chkDesconto.CheckedChanged
        ' Checking the box opens the login form as a modal for the DescontoSuperior access, then
        ' selects the main form and this form again. If access is denied, the box is unchecked;
        ' that raises this handler again with Checked False, which does nothing. The login form is
        ' closed in both cases.
        If chkDesconto.Checked Then
            fUsuarioLogon.varAcessoCod = "DescontoSuperior"
            fUsuarioLogon.varAcessoDescricao = "Desconto Superior"
            mForms.cForms.OpenModal(fUsuarioLogon, -1)
            fPrincipal.Select()
            Me.Select()
            If fUsuarioLogon.varAcessoResult Then
                chkDesconto.Text = "Desconto autorizado"
                chkDesconto.ForeColor = Color.DarkGreen
                mPNAlert.ShowAlert("Desconto autorizado", mPNAlert.PNAlertType.Success, "")
            Else
                chkDesconto.Checked = False
                mPNAlert.ShowAlert("Desconto negado", mPNAlert.PNAlertType.Error, "")
            End If
            fUsuarioLogon.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shared flags whose defaults allow sales but not the higher discount or NFCe printing.
    ''' </summary>
    Private Class cPermissoes
        Public Shared DescontoSuperior As Boolean = False
        Public Shared ImpressaoNFCe As Boolean = False
        Public Shared OperacaoVenda As Boolean = True
    End Class

End Class
