' Manages the product grid and several actions of the operations form. When a cell editor appears,
' key handlers are attached to it for that column. When an edit ends, quantity, return and
' subtotal cells are normalised and the row is recomputed through Calcula_SubTotalItem. Grava_DFe
' turns the form into one dfec header row plus one dfei item row per described grid line, and
' links each item to the header by the row ID read back after the header is saved.
' btnFaturar_Click turns a saved operation into a sale that keeps only lines with a positive
' return count, and btnMax_Click switches the checkout layout through the Venda-CheckOut setting.
Partial Public Class fOperacoesInt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid reuses one TextBox editor across columns, so handlers must be detached when another
    ''' column is edited. Each AddHandler is preceded by RemoveHandler so that editing the same
    ''' column again never stacks duplicate handlers. Only the product-code column gets the '*'
    ''' shortcut and the Delete key, and only quantity, unit value and discount get the numeric
    ''' filter.
    ''' </summary>
    Private Sub grdProdutos_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles grdProdutos.EditingControlShowing
        Dim Column As String
        Dim vcol As Integer = sender.CurrentCell.ColumnIndex
        Column = sender.Columns(vcol).Name

        If Column = "colbCodigoProduto" Then
            Dim tb As TextBox = e.Control
            RemoveHandler tb.KeyPress, AddressOf txtEventosKey_Keypress
            AddHandler tb.KeyPress, AddressOf txtEventosKey_Keypress

            RemoveHandler tb.KeyDown, AddressOf grdProdutos_KeyDown
            AddHandler tb.KeyDown, AddressOf grdProdutos_KeyDown
        Else
            Dim tb As TextBox = e.Control
            RemoveHandler tb.KeyPress, AddressOf txtEventosKey_Keypress
            RemoveHandler tb.KeyDown, AddressOf grdProdutos_KeyDown
        End If

        If Column = "colbQuantidade" Or Column = "colbValorUnitario" Or Column = "colbDesconto" Then
            Dim tb As TextBox = e.Control
            RemoveHandler tb.KeyPress, AddressOf txtEditValor_Keypress
            AddHandler tb.KeyPress, AddressOf txtEditValor_Keypress

        Else
            Dim tb As TextBox = e.Control
            RemoveHandler tb.KeyPress, AddressOf txtEditValor_Keypress
        End If

    End Sub

    ''' <summary>
    ''' Editing of unit value and discount is cancelled when the current row's formatted description
    ''' starts with "(A) -" or "(P) -", comparing its first five characters.
    ''' </summary>
    Private Sub grdProdutos_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles grdProdutos.CellBeginEdit
        Dim vCellColumnIndex As Integer = e.ColumnIndex
        Dim Column As String
        Dim vcol As Integer

        vcol = vCellColumnIndex
        Column = sender.Columns(vcol).Name

        If Column = "colbValorUnitario" Or Column = "colbDesconto" Then
            With sender.Rows(sender.CurrentRow.Index)
                If cFormat.Left(.Cells("colbDescricao").FormattedValue, 5) = "(A) -" Then
                    e.Cancel = True
                End If
            End With

            With sender.Rows(sender.CurrentRow.Index)
                If cFormat.Left(.Cells("colbDescricao").FormattedValue, 5) = "(P) -" Then
                    e.Cancel = True
                End If
            End With
        End If
    End Sub

    Private Sub grdProdutos_KeyDown(sender As Object, e As KeyEventArgs) Handles grdProdutos.KeyDown
        ' This handler is also attached to the product-code editor, so Delete pressed while typing
        ' a code removes the item too.
        If e.KeyCode = Keys.Delete Then Excluir_ItemGrdProdutos()
    End Sub

    Private Sub grdProdutos_KeyUp(sender As Object, e As KeyEventArgs) Handles grdProdutos.KeyUp
        ' KeyUp can arrive with no current cell, so it exits before reading a column index.
        If IsNothing(sender.CurrentCell) Then Exit Sub

        Dim vColunm As Integer = sender.CurrentCell.ColumnIndex
        Dim column As String
        column = sender.Columns(vColunm).Name

        If e.KeyCode = Keys.F1 Then
            If column = "colbVendedor" Then Find_Vendedor()
        End If
    End Sub

    ''' <summary>
    ''' Runs after an edit is committed and dispatches on column name. Several branches write other
    ''' cells of the same row and then call Calcula_SubTotalItem so the subtotal follows.
    ''' </summary>
    Private Sub grdProdutos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdProdutos.CellEndEdit
        Dim vCellRowIndex As Integer = e.RowIndex
        Dim vCellColumnIndex As Integer = e.ColumnIndex
        Dim column As String
        column = grdProdutos.Columns(vCellColumnIndex).Name

        Dim vValor As String = grdProdutos.Rows(vCellRowIndex).Cells(vCellColumnIndex).FormattedValue

        ' A finished product code is handed to Procura_Produto with -1 as its second argument.
        If column = "colbCodigoProduto" Then Procura_Produto(grdProdutos.Rows(vCellRowIndex).Cells("colbCodigoProduto").FormattedValue, -1)

        ' Non-numeric or non-positive quantities are reset to 1, so "abc", "0" and "-2" all become
        ' 1.
        If column = "colbQuantidade" Then
            If Not IsNumeric(grdProdutos.Rows(vCellRowIndex).Cells("colbQuantidade").FormattedValue.ToString) Then
                grdProdutos.Rows(vCellRowIndex).Cells("colbQuantidade").Value = 1
            Else
                ' Multiplying by 1 forces the formatted string into a number before the
                ' comparison.
                If grdProdutos.Rows(vCellRowIndex).Cells("colbQuantidade").FormattedValue * 1 <= 0 Then grdProdutos.Rows(vCellRowIndex).Cells("colbQuantidade").Value = 1
            End If
        End If
        ' The typed return is capped at the quantity, and colbRetorno gets quantity minus the
        ' typed value. With quantity 5, typing 7 is capped to 5 and gives retorno 0, while typing
        ' 2 gives retorno 3.
        If column = "colDigRetorno" Then
            If IsNumeric(grdProdutos.Rows(vCellRowIndex).Cells("colDigRetorno").FormattedValue) And
                IsNumeric(grdProdutos.Rows(vCellRowIndex).Cells("colbQuantidade").FormattedValue) Then
                If grdProdutos.Rows(vCellRowIndex).Cells("colDigRetorno").FormattedValue * 1 > grdProdutos.Rows(vCellRowIndex).Cells("colbQuantidade").FormattedValue * 1 Then grdProdutos.Rows(vCellRowIndex).Cells("colDigRetorno").Value = grdProdutos.Rows(vCellRowIndex).Cells("colbQuantidade").FormattedValue
                grdProdutos.Rows(vCellRowIndex).Cells("colbRetorno").Value = grdProdutos.Rows(vCellRowIndex).Cells("colbQuantidade").FormattedValue - (grdProdutos.Rows(vCellRowIndex).Cells("colDigRetorno").FormattedValue * 1)
                Calcula_SubTotalItem(vCellRowIndex)
            End If
        End If
        ' Editing the subtotal back-solves a discount percentage. Gross is quantity × unit value,
        ' and discount is (gross − typed subtotal) / gross. A zero gross gives 0, so there is no
        ' division by zero.
        If column = "colbSubtotal" Then
            If IsNumeric(grdProdutos.Rows(vCellRowIndex).Cells("colbSubtotal").FormattedValue) Then
                If IsNumeric(grdProdutos.Rows(vCellRowIndex).Cells("colbQuantidade").FormattedValue) And IsNumeric(grdProdutos.Rows(vCellRowIndex).Cells("colbValorUnitario").FormattedValue) Then
                    Dim xSubTotalOriginal As String = grdProdutos.Rows(vCellRowIndex).Cells("colbSubtotal").FormattedValue

                    Dim xBruto As Double = grdProdutos.Rows(vCellRowIndex).Cells("colbQuantidade").FormattedValue * grdProdutos.Rows(vCellRowIndex).Cells("colbValorUnitario").FormattedValue
                    Dim xSobra As Double = xBruto - (grdProdutos.Rows(vCellRowIndex).Cells("colbSubtotal").FormattedValue * 1)
                    Dim xDesc As Double = If(xBruto = 0, 0, xSobra / xBruto)
                    ' The percentage is written with 1, 2, 3, then 4 decimals, and the subtotal is
                    ' recomputed each time. The loop stops at the first precision whose formatted
                    ' subtotal equals the typed one. For example, 3 × 10 gives gross 30, and a
                    ' typed 25 gives 16.666…%, tried as 16.7, then 16.67, and so on.
                    Dim strD As String = "00000"
                    For i = 1 To 4
                        grdProdutos.Rows(vCellRowIndex).Cells("colbDesconto").Value = Format(xDesc * 100, "0." & Mid(strD, 1, i))
                        Calcula_SubTotalItem(vCellRowIndex)
                        If cFormat.Moeda(xSubTotalOriginal, "", -1) = cFormat.Moeda(grdProdutos.Rows(vCellRowIndex).Cells("colbSubtotal").FormattedValue, "", -1) Then Exit For
                    Next

                    ' Whatever precision was reached, the typed subtotal is written back,
                    ' formatted by cFormat.Moeda, so the cell keeps exactly what the user entered.
                    grdProdutos.Rows(vCellRowIndex).Cells("colbSubtotal").Value = cFormat.Moeda(xSubTotalOriginal, "", -1)


                End If
            End If
        End If

        ' Direct edits to quantity, unit value or discount recompute the row subtotal.
        If column = "colbQuantidade" Or column = "colbValorUnitario" Or column = "colbDesconto" Then Calcula_SubTotalItem(vCellRowIndex)

        If column = "colbVendedor" Then Procura_VendedorGrdProdutos()
    End Sub

    ''' <summary>
    ''' Attached only to the product-code editor. Typing '*' moves the text typed so far into the
    ''' quantity cell, or 1 if it isn't numeric. It then clears the code and swallows the '*', so
    ''' typing 3* sets quantity 3 and leaves an empty editor for the code.
    ''' </summary>
    Private Sub txtEventosKey_Keypress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar.ToString = "*" Then
            Dim vTexto As String = sender.text
            If Not IsNumeric(vTexto) Then vTexto = "1"
            grdProdutos.Rows(grdProdutos.CurrentRow.Index).Cells("colbQuantidade").Value = vTexto
            grdProdutos.Rows(grdProdutos.CurrentRow.Index).Cells("colbCodigoProduto").Value = ""
            sender.text = ""
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Lets numeric editors accept only digits, backspace (ChrW(8)) and one decimal separator. A
    ''' '.' is turned into ',', a second ',' is blanked when the text already has one, and any other
    ''' key is swallowed.
    ''' </summary>
    Private Sub txtEditValor_Keypress(sender As Object, e As KeyPressEventArgs)
        If IsNumeric(e.KeyChar.ToString) Or e.KeyChar = ChrW(8) Or e.KeyChar = "." Or e.KeyChar = "," Then
            If e.KeyChar = "." Then e.KeyChar = ","
            If InStr(sender.text, ",") <> 0 And e.KeyChar = "," Then
                e.KeyChar = ""
            End If
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only after Grava_Estorno succeeds is the screen cleared and the pre-sale button clicked to
    ''' switch to that mode; on failure the form is left untouched.
    ''' </summary>
    Private Sub btnEstorno_Click(sender As Object, e As EventArgs) Handles btnEstorno.Click
        If Grava_Estorno() Then
            mPNAlert.ShowAlert("Estornado com Sucesso!", mPNAlert.PNAlertType.Success, "")
            Limpa_Tela()
            btnAPreVenda.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Both parameters are ByRef, so the caller receives the number assigned and the check code
    ''' that was used.
    ''' </summary>
    Private Function Grava_DFe(ByRef vNumeroDFe As String, ByRef varCNF As String) As Boolean
        Dim vArow As DataRow

        ' The next number is the highest NFCe NumeroDFe in the current series plus one, padded by
        ' Digito6. With no prior rows, Somente_Numero falls back to "0", so numbering starts from
        ' 1. Backslashes and quotes in the series are escaped before it goes into the SQL text.
        vArow = vlADOCom.FindRow("Select Max(NumeroDFe) as 'MaxNumeroDFe' from dfec Where TipoDFe = 'NFCe' and SerieDFe = '" & Replace(Replace(varSerieDFe, "\", "\\"), "'", "''") & "'")
        vNumeroDFe = Digito6(Somente_Numero(vArow("MaxNumeroDFe").ToString, "0") + 1)

        ' A random eight-digit code is generated only when the caller passed none, so a caller can
        ' supply or reuse its own.
        If varCNF = "" Then varCNF = Format(cFuncoes.Randomize(1, 99999999), "00000000")

        vArow = vlADOCom.FindRow("dfec", "Id = 'New'")
        If lblIdOp.Text <> "" Then vArow("Id_Referencia") = "OPC-" & lblIdOp.Text
        vArow("CodigoOperacao") = "001" ' Vendas
        vArow("NaturezaOperacao") = "Venda de Mercadorias" ' Vendas

        ' If the company data can't be read, CodigoLoja is left unset and the save still goes on.
        Try
            vArow("CodigoLoja") = vgEmpresaDados.CNPJ
        Catch ex As Exception
        End Try

        vArow("ParticipanteId") = txtCodigoCliente.Text
        vArow("DataOperacao") = DateTime.Now
        vArow("DataEmissao") = DateTime.Now
        vArow("HoraEmissao") = DateTime.Now.TimeOfDay
        vArow("TipoDFe") = "NFCe"
        vArow("NumeroDFe") = vNumeroDFe
        vArow("SerieDFe") = varSerieDFe
        ' CodigoNF is filled only when the row doesn't already have one.
        If vArow("CodigoNF").ToString = "" Then vArow("CodigoNF") = varCNF
        ' Money fields go through Moeda with "0,00" as the fallback text.
        vArow("ValorFrete") = Moeda(cCombobox.GetTexto(cboTele), "0,00", -1)
        vArow("ValorProdutos") = Moeda(lblSubTotal.Text, "0,00", -1)
        vArow("ValorDesconto") = Moeda(txtDescontoRS.Text, "0,00", -1)
        vArow("TotalNotaFiscal") = Moeda(lblTotalLiquido.Text, "0,00", -1)
        vlADOCom.UpdateRow(Nothing)
        ' The header ID must be read right after the header's UpdateRow and before any item is
        ' saved, since every item refers to it as "DFE-" plus this ID.
        Dim vIDdaOperacao As Integer = vlADOCom.GetRowID()

        Dim vRow As DataGridViewRow


        For i = 0 To grdProdutos.Rows.Count - 1
            vRow = grdProdutos.Rows(i)
            ' Lines without a description, such as the blank new row, are skipped. Item still uses
            ' the grid index + 1, so item numbers can have gaps.
            If vRow.Cells("colbDescricao").FormattedValue = "" Then Continue For

            vArow = vlADOCom.FindRow("dfei", "Id = 'New'")

            vArow("Id_Referencia") = "DFE-" & vIDdaOperacao
            vArow("Item") = i + 1
            vArow("CodigoProduto") = vRow.Cells("colbCodigoProduto").FormattedValue
            vArow("Descricao") = vRow.Cells("colbDescricao").FormattedValue
            vArow("CFOP") = vRow.Cells("colbCFOP").FormattedValue
            vArow("Quantidade") = vRow.Cells("colbQuantidade").FormattedValue
            vArow("Unidade") = vRow.Cells("colbUnidade").FormattedValue
            vArow("ValorUnitario") = Moeda(vRow.Cells("colbValorUnitario").FormattedValue, "0,00", -1)
            vArow("NCM") = vRow.Cells("colbNCM").FormattedValue
            vArow("PercDesconto") = Moeda(vRow.Cells("colbDesconto").FormattedValue, "0,00", -1)
            vArow("Subtotal") = Moeda(vRow.Cells("colbSubtotal").FormattedValue, "0,00", -1)

            vlADOCom.UpdateRow(Nothing)
        Next i

        Return True

    End Function

    ''' <summary>
    ''' When the Venda-CheckOut setting reads "1", the setting is called again with "0", and the
    ''' form closes and reopens as a fresh child form with its normal layout. Otherwise the checkout
    ''' layout is applied at once and "1" is passed.
    ''' </summary>
    Private Sub btnMax_Click(sender As Object, e As EventArgs) Handles btnMax.Click
        If Config_VeltaTia2("Venda-CheckOut", "0", True, False) = "1" Then
            Config_VeltaTia2("Venda-CheckOut", "0", True, True)

            Me.Close()

            Dim vfForm As New fOperacoesInt
            mForms.cForms.openChildForm(vfForm)
        Else
            MaximizeCheckOut()

            Config_VeltaTia2("Venda-CheckOut", "1", True, True)
        End If
    End Sub

    ''' <summary>
    ''' Fonts are set on the default, rows and row-template styles so that existing rows and rows
    ''' added later share the larger size.
    ''' </summary>
    Private Sub MaximizeCheckOut()

        picIcon.Visible = False
        LblOperacao.Visible = False

        picLogoIcon.Visible = True

        btnMenuH.Visible = True
        pnlLogo.Visible = True
        pnlMenuL.Visible = False


        Dim vFont As System.Drawing.Font = New System.Drawing.Font("Segoe UI", 14)

        grdProdutos.DefaultCellStyle.Font = vFont
        grdProdutos.RowsDefaultCellStyle.Font = vFont
        grdProdutos.RowTemplate.DefaultCellStyle.Font = vFont

        grdProdutos.RowTemplate.Height = 32


        Me.Top = 0
        Me.Left = 0
        Me.Height = fPrincipal.Height
        Me.Width = fPrincipal.Width

        pnlLogo.Width = pnlBody.Width - 900

        picLogo.Height = pnlLogo.Height / 2

        ' The grid height uses pnlSubtotal.Top before pnlSubtotal is resized below, leaving a
        ' 100-pixel gap.
        grdProdutos.Height = pnlSubtotal.Top - grdProdutos.Top - 100

        pnlSubtotal.Height = 100
        pnlSubtotal.Visible = True

        ' Reloads the duplicate-product warning setting as part of entering checkout mode.
        varAvisoDuplicados = Config_VeltaTia2("Operacao.ProdutoDuplicado", "0", False, False)


    End Sub

    Private Sub lblTotalLiquido_TextChanged(sender As Object, e As EventArgs) Handles lblTotalLiquido.TextChanged
        ' Keeps the checkout total label in step with the net total.
        lblTotalCheckOut.Text = lblTotalLiquido.Text
    End Sub

    Private Sub LblOperacao_TextChanged(sender As Object, e As EventArgs) Handles LblOperacao.TextChanged
        ' The title follows the operation name only while in checkout mode.
        If varModoCheckOut Then lblTitulo.Text = LblOperacao.Text
    End Sub

    Private Sub picIcon_Click(sender As Object, e As EventArgs) Handles picIcon.Click
        Dim varArquivo As String = ""
        ' A template is chosen only for "Orçamento": PDF3P-Orcamento.html if it exists, otherwise
        ' the A4 one. For any other operation the file name stays empty.
        If LblOperacao.Text = "Orçamento" Then
            varArquivo = App_Path() & "\Relatorios\Operacoes\PDF3P-Orcamento.html"
            If Not cFile.Exists(varArquivo) Then varArquivo = App_Path() & "\Relatorios\Operacoes\PDF3-Orcamento-A4.html"
        End If

        Dim vPDF As cPDF


        ' Sums numeric quantities of rows that have a product code, so rows with 2 and 1,5 give
        ' 3,5 pieces.
        Dim varQtdPecas As Double = 0
        For i = 0 To grdProdutos.Rows.Count - 1
            If grdProdutos.Rows(i).Cells("colbCodigoProduto").FormattedValue = "" Then Continue For
            If IsNumeric(grdProdutos.Rows(i).Cells("colbQuantidade").FormattedValue) Then varQtdPecas += grdProdutos.Rows(i).Cells("colbQuantidade").FormattedValue * 1
        Next
        vPDF = New cPDF

        ' The report data is the form as JSON, plus QtdPecas and the grid converted to a table.
        vPDF.JSonObj = mForms.cForms.Form2JSon(Me)
        vPDF.JSonObj.AddJSon("QtdPecas", varQtdPecas)
        vPDF.DatatableObj.Add(mForms.cForms.GridviewToDataTable(grdProdutos, -1))

        vPDF.Imprime_HTML(varArquivo)
        vPDF.PDFOpen(vPDF.HTMLMascara, True)
    End Sub

    Private Sub btnFaturar_Click(sender As Object, e As EventArgs) Handles btnFaturar.Click
        ' varComprovanteRetirada is False while Grava_Registro runs and True afterwards, whether
        ' or not the save succeeded.
        varComprovanteRetirada = False
        If Grava_Registro() Then
            varComprovanteRetirada = True
            ' The saved ID moves to lblIDCondicional and lblIdOp is cleared, so the form no longer
            ' shows an operation ID.
            lblIDCondicional.Text = lblIdOp.Text
            lblIdOp.Text = ""

            btnAVender.PN_Checked = True

            LblOperacao.Text = "Venda"
            LblOperacao.ForeColor = Color.IndianRed
            btnGravar.Text = "Venda"

            LblGravado.Visible = False
            btnGravar.Enabled = True

            'Label Origem Condicional
            lblOpOrig.Text = ""

            ' -------------------  Habilita Botões --------------------
            If Config_VeltaTia2("Operacao.NFCe", "1", False, False) Then
                ' NFC-e printing is enabled only if the setting allows it and the user holds
                ' NFCe-Impressao access.
                btnImprimir.Enabled = Usuario_Acesso(vgEmpresaDados.CNPJ, lblTitulo.Text, "NFCe-Impressao", vgUsuario, vlADOCom)
            Else
                btnImprimir.Enabled = False
            End If

            btnImprimir.Text = "NFC-e"
            tTip.SetToolTip(btnImprimir, "{F6}")

            Habilita_Controles()
' Rows whose return count is zero or less are dropped, and the scan restarts from the top after
' each removal because indexes shift. Remaining rows take their return count as quantity, so
' quantity 5 with 2 typed back bills 3.
L0:
            For i = 0 To grdProdutos.Rows.Count - 1
                If IsNumeric(grdProdutos.Rows(i).Cells("colbRetorno").FormattedValue) Then
                    If grdProdutos.Rows(i).Cells("colbRetorno").FormattedValue * 1 <= 0 Then
                        grdProdutos.Rows.Remove(grdProdutos.Rows(i))
                        GoTo L0
                    Else
                        ' Se seleciona qtd digitada, subtrai do retorno.
                        grdProdutos.Rows(i).Cells("colbQuantidade").Value = grdProdutos.Rows(i).Cells("colbRetorno").FormattedValue
                        Calcula_SubTotalItem(i)
                    End If
                End If
            Next

            ' After rows were removed or changed, the grid is repainted and the totals are
            ' recalculated.
            PaintReadOnly(grdProdutos, Color.Black)

            Calcula_Total()
        End If
        varComprovanteRetirada = True
    End Sub

End Class
