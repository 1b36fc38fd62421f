Imports MySql.Data.MySqlClient

Partial Public Class fProdutosCad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 0 means no saved product is loaded: Grava_Registro then inserts instead of updating, and the
    ''' promotion, kit, stock, report and label actions refuse to run. Procura_Registro sets it from
    ''' the row's Id, a first save sets it from GetRowID, and Limpa_Tela resets it.
    ''' </summary>
    Dim varIdProduto As Long = 0
    ''' <summary>
    ''' Holds the barcode as last read or saved. Verifica_CodigoBarras puts it back into the box on
    ''' a conflict, and a save removes its produtos_codbar entry when the barcode changed; it is ""
    ''' for a new product, so nothing is removed then.
    ''' </summary>
    Dim varCodigoBarrasAnterior As String = ""
    ''' <summary>
    ''' Read once when the form object is built; when it holds true, Procura_Grupo copies the
    ''' group's margin into txtMargem.
    ''' </summary>
    Dim varMargemGrupo As Boolean = Config_VeltaTia2("CalculoPrecoVenda-MargemGrupo", "0", False, False)

    '---------------------------------------------------------------------------------------------
    ' Janela e menu
    '---------------------------------------------------------------------------------------------
    Private Sub lblTitulo_MouseMove(sender As Object, e As MouseEventArgs) Handles lblTitulo.MouseMove
        ' With no button held, the pointer position is stored. With a button held, the form moves
        ' by the pointer's offset from that stored point, so dragging the title label drags the
        ' window.
        If e.Button = MouseButtons.None Then
            bz = e.X
            ca = e.Y
        Else
            Me.Left = (Me.Left + (e.X - bz))
            Me.Top = (Me.Top + (e.Y - ca))
        End If
    End Sub
    ''' <summary>
    ''' Same drag as on the title label, with a separate pair of stored coordinates for the panel
    ''' around it.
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
    ''' Clicking the icon runs the report through the report button's own click handler.
    ''' </summary>
    Private Sub picIcon_Click(sender As Object, e As EventArgs) Handles picIcon.Click
        btnRelatorio.PerformClick()
    End Sub
    Private Sub btnACadastro_Click(sender As Object, e As EventArgs) Handles btnACadastro.Click
        tabAbas.SelectedTab = TabPage1
    End Sub
    Private Sub btnAEstoque_Click(sender As Object, e As EventArgs) Handles btnAEstoque.Click
        ' Opening the stock tab also rebuilds the per-location grid from the database.
        tabAbas.SelectedTab = TabPage2
        Detalhe_Estoque()
    End Sub
    Private Sub btnAPromocao_Click(sender As Object, e As EventArgs) Handles btnAPromocao.Click, btnPromocao.Click
        tabAbas.SelectedTab = TabPage7
    End Sub
    Private Sub btnAVendas_Click(sender As Object, e As EventArgs) Handles btnAVendas.Click
        Lista_Movimentos("V")
    End Sub
    Private Sub btnACompras_Click(sender As Object, e As EventArgs) Handles btnACompras.Click
        Lista_Movimentos("C")
    End Sub
    Private Sub btnLConsEstoque_Click(sender As Object, e As EventArgs) Handles btnLConsEstoque.Click
        Lista_Movimentos("M")
    End Sub
    Private Sub btnEAlteracao_Click(sender As Object, e As EventArgs) Handles btnEAlteracao.Click
        tabEstoque.SelectedTab = TabPage3
    End Sub
    Private Sub btnETransferir_Click(sender As Object, e As EventArgs) Handles btnETransferir.Click
        tabEstoque.SelectedTab = TabPage4
    End Sub
    Private Sub btnBaixar_Click(sender As Object, e As EventArgs) Handles btnBaixar.Click
        tabEstoque.SelectedTab = TabPage5
    End Sub
    Private Sub btnBalanca_Click(sender As Object, e As EventArgs) Handles btnBalanca.Click
        tabAbas.SelectedTab = TabPage1
        tabTopo.SelectedTab = TabPage10
        ' In SQL LIKE each _ matches exactly one character. So this counts active products whose
        ' barcode has 7 characters starting with 2, such as 2000123, the same condition
        ' Exporta_Filizola selects with.
        Dim vTabela As DataTable = vlADOCom.FillTable("Select count(*) as Qtd from produtos where Ativo = '1' and CodigoBarras like '2______' ")
        ' Only the status label changes; the count does not depend on the product on screen.
        If Not IsNothing(vTabela) Then lblStatusBalancas.Text = vTabela.Rows(0)("Qtd").ToString & " produto(s) de balança"
    End Sub

    '---------------------------------------------------------------------------------------------
    ' Carga e conexão (também chamadas por fComprasAdd2 através de fProdutosSCf)
    '---------------------------------------------------------------------------------------------
    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Active_Load sets vLoad to True at its end; while it is True, Load skips connecting and
        ' refilling the lists.
        If vLoad = False Then
            ConectaBanco()
            Active_Load()
        End If
        txtCodigoProduto.SetFocusAll()
    End Sub
    ''' <summary>
    ''' Points vlADOCom at the shared web or local connection. A failed OpenBD only shows a message
    ''' and does not stop the caller.
    ''' </summary>
    Public Sub ConectaBanco()
        If varServidorWebBool Then
            vlADOCom = vgADOComWeb
        Else
            vlADOCom = vgADOComLoc
        End If
        If Not vlADOCom.OpenBD("") Then
            MsgBox("Problemas ao conectar servidor de dados.", vbInformation, "Aviso")
        End If
    End Sub
    Public Sub Active_Load()
        ' Lets Active_Load be called on its own, before Load, when no connection has been picked
        ' yet.
        If IsNothing(vlADOCom) Then ConectaBanco()
        ' Each list is cleared before filling, so running Active_Load again does not repeat items.
        cboUnidade.Items.Clear()
        For Each vUn As String In {"UN", "KG", "PC", "CX", "LT", "MT", "PCT", "KIT"}
            cboUnidade.Items.Add(vUn)
        Next
        cboTipoItem.Items.Clear()
        ' Each item carries its two-digit code as a second value. SetIndex and GetValue elsewhere
        ' in this form select and read by that code, such as "05" for a kit.
        cCombobox.AddItem(cboTipoItem, "00 - Mercadoria para revenda", "00")
        cCombobox.AddItem(cboTipoItem, "04 - Produto acabado", "04")
        cCombobox.AddItem(cboTipoItem, "05 - Kit (subprodutos)", "05")
        cCombobox.AddItem(cboTipoItem, "07 - Material de uso e consumo", "07")
        cCombobox.AddItem(cboTipoItem, "09 - Serviço", "09")
        cboTributacao.Items.Clear()
        Dim vTabela As DataTable = vlADOCom.FillTable("tributacaoicms", "Ordem")
        If (Not IsNothing(vTabela)) Then
            For i As Integer = 0 To vTabela.Rows.Count - 1
                ' The ICMS row's Id becomes the item's code. Procura_Registro selects by the
                ' product's idICMS, and Grava_Registro stores Val of the code back.
                cCombobox.AddItem(cboTributacao, vTabela.Rows(i)("DescricaoICMS").ToString, vTabela.Rows(i)("Id").ToString)
            Next
        End If
        pnlAtacado.Visible = Config_VeltaTia2("Venda-PrecoAtacado", "0")
        ' Limpa_Tela runs after the lists are filled, because it selects "UN", type "00" and the
        ' first tributação entry in them.
        Limpa_Tela()
        vLoad = True
    End Sub
    Private Sub btnDesfazer_Click(sender As Object, e As EventArgs) Handles btnDesfazer.Click
        Limpa_Tela()
    End Sub
    Public Sub Limpa_Tela()
        ' cForms.Clear runs first and the defaults below come after it, so the defaults are what a
        ' blank screen shows. Resetting varIdProduto makes the next save an insert.
        cForms.Clear(Me)
        varIdProduto = 0
        varPrecoAnterior = 0
        varCodigoBarrasAnterior = ""
        lblID.Text = ""
        For Each vLbl As Label In {lblNCM, lblFabricante, lblGrupo, lblECLocal, lblECEstoque, lblETLocalOrig, lblETLocalDest, lblETEstoqOrig, lblETEstoqDest,
                                   lblEBLocal, lblEBEstoqueA, lblEBCusto, lblEBPlanoContas, lblEBCentroCusto, lblEBCaixaInc, lblStatusBalancas, Label32, Label50}
            vLbl.Text = ""
        Next
        lblCustoMed.Text = "0,00"
        lblCustoUlt.Text = "0,00"
        lblSubTotal.Text = "0,00"
        chkAtivo.Checked = True
        chkCodBarras.Checked = False
        cboUnidade.Text = "UN"
        cCombobox.SetIndex(cboTipoItem, "00")
        ' Setting SelectedIndex to 0 on an empty list would throw, which would happen when the
        ' tributacaoicms query returned no rows.
        If cboTributacao.Items.Count > 0 Then cboTributacao.SelectedIndex = 0
        ' Promotion dates default to today, and a product without stored promotion dates keeps
        ' them.
        dtPDataInicio.Value = Today
        dtPDataFinal.Value = Today
        grdProdutos.Rows.Clear()
        grdEstoque.Rows.Clear()
        grdCB.Rows.Clear()
        grdLista.DataSource = Nothing
        tabAbas.SelectedTab = TabPage1
        tabTopo.SelectedTab = TabPage8
    End Sub

    '---------------------------------------------------------------------------------------------
    ' Pesquisa e leitura do produto
    '---------------------------------------------------------------------------------------------
    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        ' An empty lblCodigo after the modal closes means nothing was chosen, and the screen is
        ' left as it was.
        cForms.OpenModal(fConsultaProdutos, -1)
        If fConsultaProdutos.lblCodigo.Text <> "" Then
            txtCodigoProduto.Text = fConsultaProdutos.lblCodigo.Text
            Procura_Registro()
        End If
        ' Selecting the main window and then this form brings focus back here after the modal
        ' window closes.
        fPrincipal.Select()
        Me.Select()
    End Sub
    Public Sub Procura_Registro()
        ' The typed code passes through Digito6 before the lookup, so CodigoProduto is compared
        ' with that function's result and not with the raw text.
        Dim vCodigo As String = Digito6(txtCodigoProduto.Text)
        Dim vTabela As DataTable = vlADOCom.FillTable("Select * from produtos where CodigoProduto = @p0", {New MySqlParameter("@p0", vCodigo)})
        ' On a miss only the alert is shown; the product already on screen stays, with all its
        ' fields and state.
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 Then
            mPNAlert.ShowAlert("Produto não encontrado", PNAlertType.Warning, txtCodigoProduto.Text)
            Exit Sub
        End If
        ' Clearing runs only after a hit and before filling, so no field of the previous product
        ' survives. It also resets the price and barcode kept for comparison, which are then set
        ' from this row.
        Limpa_Tela()
        Dim vRowProduto As DataRow = vTabela.Rows(0)
        ' From here on, saves update this product's row by its Id.
        varIdProduto = vRowProduto("Id")
        txtCodigoProduto.Text = vRowProduto("CodigoProduto").ToString
        lblID.Text = vRowProduto("CodigoProduto").ToString
        txtDescricao.Text = vRowProduto("Descricao").ToString
        txtReferencia.Text = vRowProduto("UReferencia").ToString
        txtCodigoBarras.Text = vRowProduto("CodigoBarras").ToString
        varCodigoBarrasAnterior = txtCodigoBarras.Text
        ' Checked when the stored barcode is "2" plus the code, e.g. 2000123 for code 000123. The
        ' change handler then writes that same value again, since lblID is already set, and locks
        ' the box.
        chkCodBarras.Checked = (txtCodigoBarras.Text = "2" & txtCodigoProduto.Text)
        cboUnidade.Text = vRowProduto("Unidade").ToString
        cCombobox.SetIndex(cboTipoItem, vRowProduto("TipoItem").ToString)
        txtNCM.Text = vRowProduto("NCM_SH").ToString
        Procura_NCM()
        cCombobox.SetIndex(cboTributacao, vRowProduto("idICMS").ToString)
        txtFabricante.Text = vRowProduto("grupom").ToString
        Procura_Fabricante()
        txtGrupoInterno.Text = vRowProduto("grupo").ToString
        ' Procura_Grupo may put the group's margin into txtMargem, but the stored margin is
        ' written a few lines below and wins.
        Procura_Grupo()
        txtObservacao.Text = vRowProduto("Observacao").ToString
        txtMinimo.Text = vRowProduto("EstoqueMinimo").ToString
        chkAtivo.Checked = (vRowProduto("Ativo").ToString = "1")
        lblCustoMed.Text = Moeda(vRowProduto("MCusto_NotaFiscalGeral"), "0,00")
        lblCustoUlt.Text = Moeda(vRowProduto("UCusto_NotaFiscalGeral"), "0,00")
        ' The column name is built from the Estoque.Custo setting. A returned M reads
        ' MCusto_NotaFiscalGeral, the value shown as average cost, and a U reads
        ' UCusto_NotaFiscalGeral. Grava_Registro writes back to the same column.
        txtCusto.Text = Moeda(vRowProduto(vlADOCom.Config_Get("Estoque.Custo", "M", "*") & "Custo_NotaFiscalGeral").ToString, "0,00")
        txtMargem.Text = Moeda(vRowProduto("margem").ToString, "0,00")
        txtPrecoVenda.Text = Moeda(vRowProduto("PrecoVenda").ToString, "0,00")
        ' Kept so that Grava_Registro adds a price history entry only when the price has changed.
        varPrecoAnterior = Valor(vRowProduto("PrecoVenda").ToString)
        txtAtacadoQtd.Text = vRowProduto("AtacadoQtd").ToString
        txtAtacadoPreco.Text = Moeda(vRowProduto("AtacadoPreco").ToString)
        txtPromocao.Text = Moeda(vRowProduto("PrecoPromocao").ToString)
        ' A promotion date that does not parse leaves its picker at today, as set by Limpa_Tela.
        If IsDate(vRowProduto("DataEntradaPromocao").ToString) Then dtPDataInicio.Value = vRowProduto("DataEntradaPromocao")
        If IsDate(vRowProduto("DataFimPromocao").ToString) Then dtPDataFinal.Value = vRowProduto("DataFimPromocao")
        ' The active-promotion note depends only on txtPromocao having text, not on whether the
        ' dates cover today.
        If txtPromocao.Text <> "" Then Label32.Text = "Promoção ativa de " & cFormat.Data(dtPDataInicio.Value) & " a " & cFormat.Data(dtPDataFinal.Value)
        ' Extra barcodes are read by product code from produtos_codbar into grdCB; Grava_Registro
        ' also stores the product's own barcode there.
        Dim vTabelaCB As DataTable = vlADOCom.FillTable("Select CodigoBarras from produtos_codbar where CodigoProduto = @p0 order by CodigoBarras", {New MySqlParameter("@p0", lblID.Text)})
        If Not IsNothing(vTabelaCB) Then
            For Each vRow As DataRow In vTabelaCB.Rows
                grdCB.Rows.Add(vRow("CodigoBarras").ToString)
            Next
        End If
        ' Loaded last, because Carrega_SubProdutos reads the kit by lblID, which is set above.
        Carrega_SubProdutos()
    End Sub

    '---------------------------------------------------------------------------------------------
    ' Gravação
    '---------------------------------------------------------------------------------------------
    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' Grava_Registro warns on its own about a missing description or a barcode conflict; other
        ' failures return False with no message here.
        If Grava_Registro() Then mPNAlert.ShowAlert("Produto gravado", PNAlertType.Info, txtCodigoProduto.Text & " - " & txtDescricao.Text)
    End Sub
    Public Function Grava_Registro() As Boolean
        If txtDescricao.Text.Trim = "" Then
            mPNAlert.ShowAlert("Informe a descrição do produto", PNAlertType.Warning)
            Return False
        End If
        ' The barcode check comes before anything is written; on a conflict it has already put the
        ' previous barcode back in the box.
        If Not Verifica_CodigoBarras() Then Return False
        ' With False, a zero price is filled from cost and margin; otherwise the margin is
        ' recomputed from the price, so the saved pair is consistent.
        Calcula_PrecoMargem(False)
        Dim vNovo As Boolean = (varIdProduto = 0)
        Dim vCodigo As String
        If vNovo Then
            ' CodigoProduto * 1 makes MySQL compare codes as numbers. If the largest is 123, the
            ' new code is Digito6 of 124. On an empty table max gives NULL, Valor turns it into 0,
            ' and the code is Digito6 of 1.
            Dim vTabela As DataTable = vlADOCom.FillTable("Select max(CodigoProduto * 1) as Ultimo from produtos")
            vCodigo = Digito6(Valor(vTabela.Rows(0)("Ultimo")) + 1)
        Else
            vCodigo = lblID.Text
        End If
        ' The scale barcode is rebuilt with the final code. For a new product lblID was empty when
        ' the box was checked, so the change handler left the barcode alone.
        If chkCodBarras.Checked Then txtCodigoBarras.Text = "2" & vCodigo
        ' vPreco is the price after Calcula_PrecoMargem. varPrecoAnterior is set on read and at
        ' the end of each save, so saving twice with the same price adds no second history entry.
        Dim vPreco As Double = Valor(txtPrecoVenda.Text)
        ' O preço alterado passa primeiro pelo histórico (produtos_precos); depois a linha é gravada.
        If Not vNovo And vPreco <> varPrecoAnterior Then cEstoque.Produto_Precos(vlADOCom, vCodigo, vPreco, lblTitulo.Text)

        Dim vRow As DataRow
        ' FindRow with "+" gives a new row for insertion, otherwise the row with this Id. vRowNew
        ' reports an error before any field is assigned.
        If vNovo Then vRow = vlADOCom.FindRow("produtos", "+") Else vRow = vlADOCom.FindRow("produtos", "Id = " & varIdProduto)
        If vlADOCom.vRowNew = vRowRet.Erro Then Return False
        vRow("CodigoProduto") = vCodigo
        vRow("Descricao") = txtDescricao.Text.Trim
        vRow("UReferencia") = txtReferencia.Text
        vRow("CodigoBarras") = txtCodigoBarras.Text.Trim
        vRow("Unidade") = cboUnidade.Text
        vRow("TipoItem") = cCombobox.GetValue(cboTipoItem)
        ' Only the digits of the NCM are stored, so 1234.56.78 is saved as 12345678.
        vRow("NCM_SH") = Somente_Numero(txtNCM.Text, "")
        vRow("idICMS") = Val(cCombobox.GetValue(cboTributacao))
        vRow("grupom") = txtFabricante.Text
        vRow("grupo") = txtGrupoInterno.Text
        vRow("Observacao") = txtObservacao.Text
        vRow("EstoqueMinimo") = Valor(txtMinimo.Text)
        vRow("Ativo") = cFormat.chkTo01(chkAtivo)
        vRow("margem") = Valor(txtMargem.Text)
        vRow("PrecoVenda") = vPreco
        vRow("AtacadoQtd") = Valor(txtAtacadoQtd.Text)
        vRow("AtacadoPreco") = Valor(txtAtacadoPreco.Text)
        Dim vCusto As Double = Valor(txtCusto.Text)
        ' A new product starts with both cost columns at the entered cost. An existing one updates
        ' only the column picked by Estoque.Custo, the same one Procura_Registro read into
        ' txtCusto.
        If vNovo Then
            vRow("MCusto_NotaFiscalGeral") = vCusto
            vRow("UCusto_NotaFiscalGeral") = vCusto
            ' Only a new product gets DataAlteracaoPrecoVenda from this method.
            vRow("DataAlteracaoPrecoVenda") = Today
            lblCustoMed.Text = Moeda(vCusto, "0,00")
            lblCustoUlt.Text = lblCustoMed.Text
        Else
            vRow(vlADOCom.Config_Get("Estoque.Custo", "M", "*") & "Custo_NotaFiscalGeral") = vCusto
        End If
        ' A failed update returns before the barcode table and the baseline values are touched.
        If Not vlADOCom.UpdateRow(Nothing) Then Return False
        If vNovo Then
            ' GetRowID gives the Id of the row just inserted, so a second save updates it. A type
            ' E movement of quantity 0 follows, with vgEmpresaCodigo where the other movement
            ' calls pass a location, and then the totals are recalculated.
            varIdProduto = vlADOCom.GetRowID()
            cEstoque.Produtos_MovEstoque(vlADOCom, "Cadastro", Now, vgEmpresaCodigo, vCodigo, 0, "E", "Cadastro", "Cadastro do produto", vCusto)
            cEstoque.Calcula_EstoqueTotal(vlADOCom)
        End If
        ' O código de barras fica também em produtos_codbar, onde Produto_FindCB o procura.
        If varCodigoBarrasAnterior <> "" And varCodigoBarrasAnterior <> txtCodigoBarras.Text.Trim Then
            ' This runs only when an earlier barcode existed and differs from the saved one:
            ' changing from barcode A to B deletes the A pair for this product.
            vlADOCom.Comando_SQL("Delete from produtos_codbar where CodigoProduto = @p0 and CodigoBarras = @p1", False, {New MySqlParameter("@p0", vCodigo), New MySqlParameter("@p1", varCodigoBarrasAnterior)})
        End If
        ' A pair is added only when Produto_FindCB returns "" for this barcode, so a barcode
        ' already registered is not inserted again.
        If txtCodigoBarras.Text.Trim <> "" AndAlso cEstoque.Produto_FindCB(vlADOCom, txtCodigoBarras.Text.Trim) = "" Then
            Dim vRowCB As DataRow = vlADOCom.FindRow("produtos_codbar", "+")
            vRowCB("CodigoBarras") = txtCodigoBarras.Text.Trim
            vRowCB("CodigoProduto") = vCodigo
            vlADOCom.UpdateRow(Nothing)
        End If
        ' The stored code, price and barcode become the baseline for the next save and for
        ' Verifica_CodigoBarras.
        txtCodigoProduto.Text = vCodigo
        lblID.Text = vCodigo
        varPrecoAnterior = vPreco
        varCodigoBarrasAnterior = txtCodigoBarras.Text.Trim
        Return True
    End Function

    '---------------------------------------------------------------------------------------------
    ' Código de barras, ativo, preço e margem
    '---------------------------------------------------------------------------------------------
    Private Sub txtCodigoBarras_Load(sender As Object, e As EventArgs) Handles txtCodigoBarras.Load
        tTip.SetToolTip(txtCodigoBarras, "Código de barras; não pode ser o de outro produto")
    End Sub
    Private Sub txtCodigoBarras_LostFocus2(sender As Object, e As EventArgs) Handles txtCodigoBarras.LostFocus2
        ' The result is not used here: on a conflict Verifica_CodigoBarras has already warned and
        ' restored the previous barcode.
        Verifica_CodigoBarras()
    End Sub
    ''' <summary>False (com aviso) quando o código de barras já é de outro produto ou é o código interno de outro produto.</summary>
    Public Function Verifica_CodigoBarras() As Boolean
        Dim vCB As String = txtCodigoBarras.Text.Trim
        If vCB = "" Then Return True
        ' produtos_codbar is searched first. Only when it has no match are other products' main
        ' barcodes and codes checked, so a barcode equal to another product's code, such as
        ' 000045, is refused too.
        Dim vOutro As String = cEstoque.Produto_FindCB(vlADOCom, vCB)
        If vOutro = "" Then
            Dim vTabela As DataTable = vlADOCom.FillTable("Select CodigoProduto from produtos where (CodigoBarras = @p0 or CodigoProduto = @p0) and CodigoProduto <> @p1", {New MySqlParameter("@p0", vCB), New MySqlParameter("@p1", lblID.Text)})
            If Not IsNothing(vTabela) AndAlso vTabela.Rows.Count > 0 Then vOutro = vTabela.Rows(0)("CodigoProduto").ToString
        End If
        ' A match on this product's own code is allowed. For a new product lblID is "", so any
        ' match is a conflict.
        If vOutro <> "" And vOutro <> lblID.Text Then
            mPNAlert.ShowAlert("Código de barras já usado por outro produto", PNAlertType.Warning, "Produto " & vOutro)
            txtCodigoBarras.Text = varCodigoBarrasAnterior
            Return False
        End If
        Return True
    End Function
    Private Sub chkCodBarras_CheckedChanged(sender As Object, e As EventArgs) Handles chkCodBarras.CheckedChanged
        ' Produto de balança: o código de barras é "2" + código (6), como a etiqueta da balança o traz.
        If chkCodBarras.Checked And lblID.Text <> "" Then txtCodigoBarras.Text = "2" & lblID.Text
        ' Only the box's lock follows the check; unchecking leaves the generated barcode in place,
        ' now editable.
        txtCodigoBarras.ReadOnly2 = chkCodBarras.Checked
    End Sub
    Private Sub chkAtivo_CheckedChanged(sender As Object, e As EventArgs) Handles chkAtivo.CheckedChanged
        ' Colour and caption follow the flag, and Gera_Relatorio prints this caption as the
        ' product's situation.
        chkAtivo.ForeColor = If(chkAtivo.Checked, Color.Black, Color.Red)
        chkAtivo.Text = If(chkAtivo.Checked, "Ativo", "Inativo")
    End Sub
    Private Sub txtPrecoVenda_LostFocus2(sender As Object, e As EventArgs) Handles txtPrecoVenda.LostFocus2
        ' True means the user set the price, so a price cleared to 0 is not rebuilt from the
        ' margin.
        Calcula_PrecoMargem(True)
    End Sub
    ''' <summary>
    ''' Mantém preço e margem coerentes com o custo: margem = (preço - custo) / custo * 100 (mFPrecoVenda);
    ''' sem preço, o preço vem de custo * (1 + margem / 100).
    ''' </summary>
    Public Sub Calcula_PrecoMargem(varPrecoDigitado As Boolean)
        ' Example: cost 10,00, margin 30 and price 0 when the price was not typed gives price
        ' 13,00 and margin 30,00. Cost 10,00 with a typed price of 12,50 gives margin 25,00. With
        ' cost 0, both values are only reformatted.
        Dim vCusto As Double = Valor(txtCusto.Text)
        Dim vPreco As Double = Valor(txtPrecoVenda.Text)
        Dim vMargem As Double = Valor(txtMargem.Text)
        If vPreco = 0 And Not varPrecoDigitado And vCusto > 0 Then vPreco = Math.Round(vCusto * (1 + vMargem / 100), 2)
        ' Whenever cost and price are both positive, the margin is derived from the price, so a
        ' margin typed on its own is replaced unless the price is 0.
        If vCusto > 0 And vPreco > 0 Then vMargem = Math.Round((vPreco - vCusto) / vCusto * 100, 2)
        txtPrecoVenda.Text = Moeda(vPreco, "0,00")
        txtMargem.Text = Moeda(vMargem, "0,00")
    End Sub

    '---------------------------------------------------------------------------------------------
    ' NCM, marca e grupo
    '---------------------------------------------------------------------------------------------
    Private Sub txtNCM_KeyUp2(sender As Object, e As KeyEventArgs) Handles txtNCM.KeyUp2
        ' Or evaluates both sides. The lookup runs once the digits reach 8, e.g. 1234.56.78, or on
        ' Enter with any length.
        If Somente_Numero(txtNCM.Text, "").Length = 8 Or e.KeyCode = Keys.Enter Then Procura_NCM()
    End Sub
    Public Sub Procura_NCM()
        ' The label is reset first, so a failed or empty lookup never shows the previous NCM's
        ' text.
        lblNCM.Text = ""
        lblNCM.ForeColor = Color.DimGray
        Dim vNCM As String = Somente_Numero(txtNCM.Text, "")
        If vNCM = "" Then Exit Sub
        Dim vTabela As DataTable = vlADOCom.FillTable("Select * from produtos_ncm where codigo = @p0", {New MySqlParameter("@p0", vNCM)})
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 Then
            lblNCM.Text = "NCM não encontrado"
            lblNCM.ForeColor = Color.Red
            Exit Sub
        End If
        lblNCM.Text = vTabela.Rows(0)("descricao").ToString
        ' AndAlso keeps CDate from running on an empty or unparsable end date; an NCM with such a
        ' date is shown without the warning.
        If IsDate(vTabela.Rows(0)("VigenciaFim").ToString) AndAlso CDate(vTabela.Rows(0)("VigenciaFim")) < Today Then
            lblNCM.Text = "NCM fora de vigência: " & lblNCM.Text
            lblNCM.ForeColor = Color.Red
        End If
    End Sub
    Private Sub btnFindNCM_Click(sender As Object, e As EventArgs) Handles btnFindNCM.Click
        ' Busca_Geral returns True only when a code was picked, so the description lookup runs
        ' only then.
        If Busca_Geral("produtos_ncm", "Pesquisa de NCM", txtNCM) Then Procura_NCM()
    End Sub
    Private Sub txtFabricante_LostFocus2(sender As Object, e As EventArgs) Handles txtFabricante.LostFocus2
        Procura_Fabricante()
    End Sub
    Private Sub Procura_Fabricante()
        lblFabricante.Text = Procura_Descricao("fabricantes", txtFabricante)
    End Sub
    ''' <summary>
    ''' Called on every group lookup, including from Procura_Registro. The group margin replaces
    ''' txtMargem only when the setting is on, the group exists and its gmargem is not 0.
    ''' </summary>
    Private Sub Procura_Grupo()
        lblGrupo.Text = Procura_Descricao("produtos_grupos", txtGrupoInterno)
        If varMargemGrupo And lblGrupo.Text <> "" Then
            Dim vTabela As DataTable = vlADOCom.FillTable("Select gmargem from produtos_grupos where codigo = @p0", {New MySqlParameter("@p0", txtGrupoInterno.Text)})
            If Valor(vTabela.Rows(0)("gmargem")) <> 0 Then txtMargem.Text = Moeda(vTabela.Rows(0)("gmargem").ToString)
        End If
    End Sub
    ''' <summary>
    ''' The table name is joined into the SQL text and only the code is a parameter; every caller in
    ''' this form passes a fixed table name. Returns "" for an empty box or an unknown code.
    ''' </summary>
    Private Function Procura_Descricao(varTabela As String, varTxt As PN_Text) As String
        If varTxt.Text.Trim = "" Then Return ""
        Dim vTabela As DataTable = vlADOCom.FillTable("Select descricao from " & varTabela & " where codigo = @p0", {New MySqlParameter("@p0", varTxt.Text.Trim)})
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 Then Return ""
        Return vTabela.Rows(0)("descricao").ToString
    End Function
    Private Sub btnFindM_Click(sender As Object, e As EventArgs) Handles btnFindM.Click
        If Busca_Geral("fabricantes", "Pesquisa de Marcas", txtFabricante) Then Procura_Fabricante()
    End Sub
    Private Sub btnFindGI_Click(sender As Object, e As EventArgs) Handles btnFindGI.Click
        If Busca_Geral("produtos_grupos", "Pesquisa de Grupos", txtGrupoInterno) Then Procura_Grupo()
    End Sub
    Private Sub btnAddM_Click(sender As Object, e As EventArgs) Handles btnAddM.Click
        ' InputBox returns "" on Cancel, so cancelling adds nothing.
        Dim vDescricao As String = InputBox("Descrição da nova marca", "Marcas")
        If vDescricao.Trim = "" Then Exit Sub
        ' Adiciona_Codigo returns "" when the insert fails; that empties the box, and the
        ' description label is then blanked.
        txtFabricante.Text = Adiciona_Codigo("fabricantes", vDescricao)
        Procura_Fabricante()
    End Sub
    Private Sub btnAddGrupo_Click(sender As Object, e As EventArgs) Handles btnAddGrupo.Click
        Dim vDescricao As String = InputBox("Descrição do novo grupo", "Grupos")
        If vDescricao.Trim = "" Then Exit Sub
        txtGrupoInterno.Text = Adiciona_Codigo("produtos_grupos", vDescricao)
        Procura_Grupo()
    End Sub
    ''' <summary>Inclui uma marca ou um grupo com o próximo código (6 dígitos) e devolve o código.</summary>
    Public Function Adiciona_Codigo(varTabela As String, varDescricao As String) As String
        ' Uses the same numbering as new products: with codes up to 000041 the new one is Digito6
        ' of 42, and an empty table gives Digito6 of 1.
        Dim vTabela As DataTable = vlADOCom.FillTable("Select max(codigo * 1) as Ultimo from " & varTabela)
        Dim vCodigo As String = Digito6(Valor(vTabela.Rows(0)("Ultimo")) + 1)
        Dim vRow As DataRow = vlADOCom.FindRow(varTabela, "+")
        vRow("codigo") = vCodigo
        vRow("descricao") = varDescricao.Trim
        If Not vlADOCom.UpdateRow(Nothing) Then Return ""
        Return vCodigo
    End Function
    ''' <summary>Pesquisa genérica (pGeral) de uma tabela com codigo/descricao; o código escolhido vai para varTxt.</summary>
    Private Function Busca_Geral(varTabela As String, varTitulo As String, varTxt As PN_Text) As Boolean
        ' pGeral is set up for each search: columns, title, table, and the field the typed text is
        ' matched against.
        pGeral.grdAddColumn("Codigo", "Código", 90, HorizontalAlignment.Center, False, True)
        pGeral.grdAddColumn("Descricao", "Descrição", 400, HorizontalAlignment.Left, "", True)
        pGeral.lblTitulo.Text = varTitulo
        pGeral.vTabela = varTabela
        pGeral.vCampoLike = "Descricao"
        cForms.OpenModal(pGeral, -1)
        ' The code is copied out before Dispose. On "" the caller's box is left untouched and
        ' False is returned.
        Dim vCodigo As String = pGeral.lblCodigo.Text
        pGeral.Dispose()
        fPrincipal.Select()
        Me.Select()
        If vCodigo = "" Then Return False
        varTxt.Text = vCodigo
        Return True
    End Function

    '---------------------------------------------------------------------------------------------
    ' Promoção
    '---------------------------------------------------------------------------------------------
    Private Sub btnSalvarPromocao_Click(sender As Object, e As EventArgs) Handles btnSalvarPromocao.Click
        If Grava_Promocao(True) Then mPNAlert.ShowAlert("Promoção gravada", PNAlertType.Info)
    End Sub
    Private Sub btnLimparPromocao_Click(sender As Object, e As EventArgs) Handles btnLimparPromocao.Click
        If Grava_Promocao(False) Then mPNAlert.ShowAlert("Promoção retirada", PNAlertType.Info)
    End Sub
    Public Function Grava_Promocao(varGravar As Boolean) As Boolean
        ' Both saving and clearing need a product already in the database, since the row is found
        ' by its Id.
        If varIdProduto = 0 Then
            mPNAlert.ShowAlert("Grave ou escolha o produto primeiro", PNAlertType.Warning)
            Return False
        End If
        ' Saving needs a positive price and an end date not before the start, so a one-day
        ' promotion with equal dates is accepted. Clearing skips these checks.
        If varGravar And (Valor(txtPromocao.Text) <= 0 Or dtPDataFinal.Value.Date < dtPDataInicio.Value.Date) Then
            mPNAlert.ShowAlert("Informe o preço e o período da promoção", PNAlertType.Warning)
            Return False
        End If
        ' The row is fetched by Id, so only the promotion columns are written, whatever else was
        ' edited on screen.
        Dim vRow As DataRow = vlADOCom.FindRow("produtos", "Id = " & varIdProduto)
        If varGravar Then
            vRow("PrecoPromocao") = Valor(txtPromocao.Text)
            ' Only the date parts are stored, without the time of day.
            vRow("DataEntradaPromocao") = dtPDataInicio.Value.Date
            vRow("DataFimPromocao") = dtPDataFinal.Value.Date
            Label32.Text = "Promoção ativa de " & cFormat.Data(dtPDataInicio.Value) & " a " & cFormat.Data(dtPDataFinal.Value)
        Else
            ' Clearing writes DBNull to the price and both dates, so Procura_Registro later finds
            ' no parseable dates and keeps today in the pickers.
            vRow("PrecoPromocao") = DBNull.Value
            vRow("DataEntradaPromocao") = DBNull.Value
            vRow("DataFimPromocao") = DBNull.Value
            txtPromocao.Text = ""
            Label32.Text = ""
        End If
        Return vlADOCom.UpdateRow(Nothing)
    End Function

    '---------------------------------------------------------------------------------------------
    ' Kit (subprodutos)
    '---------------------------------------------------------------------------------------------
    Private Sub Carrega_SubProdutos()
        ' For each stored line the code is set, and Procura_Componente fills in the description,
        ' unit and current sale price and defaults the quantity to 1. The stored quantity then
        ' overwrites that default before the subtotal is computed.
        grdProdutos.Rows.Clear()
        Dim vTabela As DataTable = vlADOCom.FillTable("Select * from subprodutos where CodigoProduto = @p0 order by Id", {New MySqlParameter("@p0", lblID.Text)})
        If Not IsNothing(vTabela) Then
            For Each vRow As DataRow In vTabela.Rows
                Dim i As Integer = grdProdutos.Rows.Add()
                grdProdutos.Rows(i).Cells("colbCodigoProduto").Value = vRow("CodigoComponente").ToString
                Procura_Componente(i)
                grdProdutos.Rows(i).Cells("colbQuantidade").Value = vRow("Quantidade").ToString
                Calcula_SubTotal(i)
            Next
        End If
        Calcula_Total()
    End Sub
    Private Sub Procura_Componente(varRow As Integer)
        Dim vCodigo As String = grdProdutos.Rows(varRow).Cells("colbCodigoProduto").FormattedValue
        Dim vTabela As DataTable = Nothing
        ' The cell may hold a product code or a barcode: the code is compared after Digito6, and
        ' the barcode as typed.
        If vCodigo.Trim <> "" Then vTabela = vlADOCom.FillTable("Select * from produtos where CodigoProduto = @p0 or CodigoBarras = @p1", {New MySqlParameter("@p0", Digito6(vCodigo)), New MySqlParameter("@p1", vCodigo)})
        ' No match, or a match on the kit itself, clears the code and description. An empty
        ' description is what later marks the line as invalid for subtotal and saving.
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 OrElse vTabela.Rows(0)("CodigoProduto").ToString = lblID.Text Then
            grdProdutos.Rows(varRow).Cells("colbCodigoProduto").Value = ""
            grdProdutos.Rows(varRow).Cells("colbDescricao").Value = ""
            Exit Sub
        End If
        grdProdutos.Rows(varRow).Cells("colbCodigoProduto").Value = vTabela.Rows(0)("CodigoProduto").ToString
        grdProdutos.Rows(varRow).Cells("colbDescricao").Value = vTabela.Rows(0)("Descricao").ToString
        grdProdutos.Rows(varRow).Cells("colbUnidade").Value = vTabela.Rows(0)("Unidade").ToString
        grdProdutos.Rows(varRow).Cells("colbValorUnitario").Value = Moeda(vTabela.Rows(0)("PrecoVenda").ToString, "0,00")
        ' A quantity already typed is kept; anything that is not numeric becomes 1.
        If Not IsNumeric(grdProdutos.Rows(varRow).Cells("colbQuantidade").FormattedValue) Then grdProdutos.Rows(varRow).Cells("colbQuantidade").Value = "1"
    End Sub
    Private Sub Calcula_SubTotal(varRow As Integer)
        ' Example: quantity 2,5 and unit price 4,00 give a subtotal of 10,00.
        Dim vQtd As Double = Valor(grdProdutos.Rows(varRow).Cells("colbQuantidade").FormattedValue)
        Dim vUnit As Double = Valor(grdProdutos.Rows(varRow).Cells("colbValorUnitario").FormattedValue)
        grdProdutos.Rows(varRow).Cells("colbSubtotal").Value = Moeda(vQtd * vUnit, "0,00")
    End Sub
    Private Sub Calcula_Total()
        Dim vTotal As Double = 0
        ' Sums every row's subtotal; empty cells read as 0 through Valor, so the placeholder row
        ' for new entries adds nothing.
        For i As Integer = 0 To grdProdutos.Rows.Count - 1
            vTotal += Valor(grdProdutos.Rows(i).Cells("colbSubtotal").FormattedValue)
        Next
        lblSubTotal.Text = Moeda(vTotal, "0,00")
    End Sub
    Private Sub grdProdutos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdProdutos.CellEndEdit
        ' A code edit triggers the lookup. The subtotal is recomputed only for a row with a found
        ' component, and the total after any edit.
        If grdProdutos.Columns(e.ColumnIndex).Name = "colbCodigoProduto" Then Procura_Componente(e.RowIndex)
        If grdProdutos.Rows(e.RowIndex).Cells("colbDescricao").FormattedValue <> "" Then Calcula_SubTotal(e.RowIndex)
        Calcula_Total()
    End Sub
    Private Sub grdProdutos_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles grdProdutos.CellEnter
        cGridview.EntraLinhaNova(grdProdutos, e)
    End Sub
    Private Sub grdProdutos_KeyDown(sender As Object, e As KeyEventArgs) Handles grdProdutos.KeyDown
        ' The placeholder row for new entries cannot be removed. Handled stops the grid's own
        ' Delete handling after the row is gone.
        If e.KeyCode = Keys.Delete AndAlso Not IsNothing(grdProdutos.CurrentRow) AndAlso Not grdProdutos.CurrentRow.IsNewRow Then
            grdProdutos.Rows.Remove(grdProdutos.CurrentRow)
            Calcula_Total()
            e.Handled = True
        End If
    End Sub
    Private Sub btnSalvarSub_Click(sender As Object, e As EventArgs) Handles btnSalvarSub.Click
        If Grava_SubProdutos() Then mPNAlert.ShowAlert("Composição do kit gravada", PNAlertType.Info)
    End Sub
    ''' <summary>Substitui as linhas de subprodutos do kit pelas da grade e marca o produto como kit (TipoItem 05).</summary>
    Public Function Grava_SubProdutos() As Boolean
        If varIdProduto = 0 Then
            mPNAlert.ShowAlert("Grave ou escolha o produto primeiro", PNAlertType.Warning)
            Return False
        End If
        ' All lines of this kit are deleted first and the valid grid lines inserted again, so
        ' removed lines disappear and the grid becomes the whole composition.
        vlADOCom.Comando_SQL("Delete from subprodutos where CodigoProduto = @p0", False, {New MySqlParameter("@p0", lblID.Text)})
        Dim vQtdLinhas As Integer = 0
        For i As Integer = 0 To grdProdutos.Rows.Count - 1
            ' Skipped: the placeholder row and lines whose component was not found, which have an
            ' empty description.
            If grdProdutos.Rows(i).IsNewRow OrElse grdProdutos.Rows(i).Cells("colbDescricao").FormattedValue = "" Then Continue For
            Dim vRow As DataRow = vlADOCom.FindRow("subprodutos", "+")
            vRow("CodigoProduto") = lblID.Text
            vRow("CodigoComponente") = grdProdutos.Rows(i).Cells("colbCodigoProduto").FormattedValue
            ' Quantity is stored as a number through Valor, so an empty cell becomes 0.
            vRow("Quantidade") = Valor(grdProdutos.Rows(i).Cells("colbQuantidade").FormattedValue)
            vlADOCom.UpdateRow(Nothing)
            vQtdLinhas += 1
        Next
        Dim vRowProduto As DataRow = vlADOCom.FindRow("produtos", "Id = " & varIdProduto)
        ' With at least one line the type becomes 05. With none, a type of 05 falls back to 00 and
        ' any other selected type is kept. The combo is then set from what was written.
        vRowProduto("TipoItem") = If(vQtdLinhas > 0, "05", If(cCombobox.GetValue(cboTipoItem) = "05", "00", cCombobox.GetValue(cboTipoItem)))
        vlADOCom.UpdateRow(Nothing)
        cCombobox.SetIndex(cboTipoItem, vRowProduto("TipoItem").ToString)
        Return True
    End Function
    Private Sub btnDesfazSub_Click(sender As Object, e As EventArgs) Handles btnDesfazSub.Click
        ' Reloads the composition from the database, dropping grid edits that were not saved.
        Carrega_SubProdutos()
    End Sub
    Private Sub btnLimpar2_Click(sender As Object, e As EventArgs) Handles btnLimpar2.Click
        ' Only the screen is cleared; the stored composition changes when Grava_SubProdutos runs.
        grdProdutos.Rows.Clear()
        Calcula_Total()
    End Sub

    '---------------------------------------------------------------------------------------------
    ' Estoque: locais, correção, transferência, baixa, detalhe e movimentos
    '---------------------------------------------------------------------------------------------
    ''' <summary>Mostra o nome do local (loja) e o estoque do produto nele; "" no rótulo quando o local não existe.</summary>
    Private Function Procura_Local(varTxt As PN_Text, varLblLocal As Label, varLblEstoque As Label) As Boolean
        ' Labels are cleared first so a failed lookup never shows another location's data. An
        ' empty box returns False without a warning.
        varLblLocal.Text = ""
        varLblEstoque.Text = ""
        If varTxt.Text.Trim = "" Then Return False
        ' The normalized code is written back into the box, so later movements and comparisons use
        ' that form.
        varTxt.Text = Digito6(varTxt.Text)
        Dim vTabela As DataTable = vlADOCom.FillTable("Select Descricao from estoque_locais where Codigo = @p0", {New MySqlParameter("@p0", varTxt.Text)})
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 Then
            mPNAlert.ShowAlert("Local de estoque não encontrado", PNAlertType.Warning, varTxt.Text)
            Return False
        End If
        varLblLocal.Text = vTabela.Rows(0)("Descricao").ToString
        varLblEstoque.Text = Format(Estoque_Local(varTxt.Text), "0.000")
        Return True
    End Function
    ''' <summary>
    ''' The stock column is named after the location, e.g. EstQuantidade_000002 for location 000002.
    ''' Procura_Local calls this only after finding the location in estoque_locais. With no product
    ''' loaded it returns 0.
    ''' </summary>
    Private Function Estoque_Local(varLocal As String) As Double
        If lblID.Text = "" Then Return 0
        Dim vTabela As DataTable = vlADOCom.FillTable("Select EstQuantidade_" & Digito6(varLocal) & " as Estoque from produtos where CodigoProduto = @p0", {New MySqlParameter("@p0", lblID.Text)})
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 Then Return 0
        Return Valor(vTabela.Rows(0)("Estoque"))
    End Function
    Private Function Busca_Local(varTxt As PN_Text, varLblLocal As Label, varLblEstoque As Label) As Boolean
        If Not Busca_Geral("estoque_locais", "Locais de estoque", varTxt) Then Return False
        Return Procura_Local(varTxt, varLblLocal, varLblEstoque)
    End Function
    Private Sub btnFindECLocal_Click(sender As Object, e As EventArgs) Handles btnFindECLocal.Click
        Busca_Local(txtECLocal, lblECLocal, lblECEstoque)
    End Sub
    Private Sub btnFindETLocalOrig_Click(sender As Object, e As EventArgs) Handles btnFindETLocalOrig.Click
        Busca_Local(txtETLocalOrig, lblETLocalOrig, lblETEstoqOrig)
    End Sub
    Private Sub txtETLocalOrig_KeyPressEnter(sender As Object, e As EventArgs) Handles txtETLocalOrig.KeyPressEnter
        Procura_Local(txtETLocalOrig, lblETLocalOrig, lblETEstoqOrig)
    End Sub
    Private Sub btnFindETLocalDest_Click(sender As Object, e As EventArgs) Handles btnFindETLocalDest.Click
        Busca_Local(txtETLocalDest, lblETLocalDest, lblETEstoqDest)
    End Sub
    Private Sub btnFindEBLocal_Click(sender As Object, e As EventArgs) Handles btnFindEBLocal.Click
        ' The cost label is filled only when a location was chosen and found.
        If Busca_Local(txtEBLocal, lblEBLocal, lblEBEstoqueA) Then lblEBCusto.Text = txtCusto.Text
    End Sub
    ''' <summary>
    ''' Shared guard for the stock, report and label actions: it warns and returns False while no
    ''' saved product is loaded.
    ''' </summary>
    Private Function Produto_Carregado() As Boolean
        If varIdProduto = 0 Then mPNAlert.ShowAlert("Grave ou escolha o produto primeiro", PNAlertType.Warning)
        Return varIdProduto <> 0
    End Function
    Private Sub btnECCorrigir_Click(sender As Object, e As EventArgs) Handles btnECCorrigir.Click
        If Corrige_Estoque() Then mPNAlert.ShowAlert("Estoque corrigido", PNAlertType.Info, lblECEstoque.Text)
    End Sub
    ''' <summary>Correção de contagem: movimento "C" (o saldo passa a ser a quantidade contada) e total recalculado.</summary>
    Public Function Corrige_Estoque() As Boolean
        ' Procura_Local runs again rather than relying on the labels, so a code typed after the
        ' last lookup is checked too.
        If Not Produto_Carregado() Then Return False
        If Not Procura_Local(txtECLocal, lblECLocal, lblECEstoque) Then Return False
        If Not IsNumeric(txtECEstoqueCont.Text) Then
            mPNAlert.ShowAlert("Informe o estoque contado", PNAlertType.Warning)
            Return False
        End If
        ' The counted quantity goes in as given; the balance shown afterwards comes from a fresh
        ' lookup after the totals are recalculated.
        cEstoque.Produtos_MovEstoque(vlADOCom, "Correcao", Now, txtECLocal.Text, lblID.Text, Valor(txtECEstoqueCont.Text), "C", "Correcao", txtECComplemento.Text, Valor(txtCusto.Text))
        cEstoque.Calcula_EstoqueTotal(vlADOCom)
        Procura_Local(txtECLocal, lblECLocal, lblECEstoque)
        Return True
    End Function
    Private Sub btnETTransferir_Click(sender As Object, e As EventArgs) Handles btnETTransferir.Click
        If Transfere_Estoque() Then mPNAlert.ShowAlert("Transferência feita", PNAlertType.Info)
    End Sub
    ''' <summary>Transferência: saída na origem e entrada no destino com a mesma referência.</summary>
    Public Function Transfere_Estoque() As Boolean
        If Not Produto_Carregado() Then Return False
        If Not Procura_Local(txtETLocalOrig, lblETLocalOrig, lblETEstoqOrig) Then Return False
        If Not Procura_Local(txtETLocalDest, lblETLocalDest, lblETEstoqDest) Then Return False
        Dim vQtd As Double = Valor(txtETQuantidade.Text)
        ' Refused when origin and destination are equal after normalization, or for a quantity
        ' such as 0 or a text that Valor reads as 0.
        If txtETLocalOrig.Text = txtETLocalDest.Text Or vQtd <= 0 Then
            mPNAlert.ShowAlert("Informe a quantidade e locais diferentes", PNAlertType.Warning)
            Return False
        End If
        ' The reference is the prefix plus the time to the second. Both movements carry it, and
        ' each one's complement names the other location.
        Dim vRef As String = "Transf-" & Format(Now, "yyyyMMddHHmmss")
        Dim vCusto As Double = Valor(txtCusto.Text)
        ' The exit from the origin is posted before the entry at the destination, and totals are
        ' recalculated once, after both.
        cEstoque.Produtos_MovEstoque(vlADOCom, vRef, Now, txtETLocalOrig.Text, lblID.Text, vQtd, "S", "Transferencia", "Para " & txtETLocalDest.Text & " " & txtETComplemento.Text, vCusto)
        cEstoque.Produtos_MovEstoque(vlADOCom, vRef, Now, txtETLocalDest.Text, lblID.Text, vQtd, "E", "Transferencia", "De " & txtETLocalOrig.Text & " " & txtETComplemento.Text, vCusto)
        cEstoque.Calcula_EstoqueTotal(vlADOCom)
        ' Both labels are refreshed so the new balances show right away.
        Procura_Local(txtETLocalOrig, lblETLocalOrig, lblETEstoqOrig)
        Procura_Local(txtETLocalDest, lblETLocalDest, lblETEstoqDest)
        Return True
    End Function
    Private Sub btnFindEBPC_Click(sender As Object, e As EventArgs) Handles btnFindEBPC.Click
        ' Both boxes are copied even when empty: closing without choosing clears any account
        ' chosen before, since fPlanoContasCons empties its labels on load.
        cForms.OpenModal(fPlanoContasCons, -1)
        txtEBPlanoContas.Text = fPlanoContasCons.lblCodigo.Text
        lblEBPlanoContas.Text = fPlanoContasCons.lblDescricao.Text
        fPlanoContasCons.Dispose()
        fPrincipal.Select()
        Me.Select()
    End Sub
    Private Sub btnFindEBCC_Click(sender As Object, e As EventArgs) Handles btnFindEBCC.Click
        ' The description is looked up only when a code was chosen; otherwise the box and label
        ' keep their values.
        If Busca_Geral("centrocusto", "Pesquisa de Centro de Custo", txtEBCentroCusto) Then lblEBCentroCusto.Text = Procura_Descricao("centrocusto", txtEBCentroCusto)
    End Sub
    Private Sub btnFindEBCaixaInc_Click(sender As Object, e As EventArgs) Handles btnFindEBCaixaInc.Click
        If Busca_Geral("caixas", "Pesquisa de Caixas", txtEBCaixaInc) Then lblEBCaixaInc.Text = Procura_Descricao("caixas", txtEBCaixaInc)
    End Sub
    Private Sub btnEBBaixar_Click(sender As Object, e As EventArgs) Handles btnEBBaixar.Click
        If Baixa_Estoque() Then mPNAlert.ShowAlert("Baixa de estoque feita", PNAlertType.Info)
    End Sub
    ''' <summary>
    ''' Baixa (perda, consumo): saída do estoque e, com plano de contas, o lançamento da despesa
    ''' (quantidade × custo) no caixa_demonstrativo com plano de contas, centro de custo e caixa.
    ''' </summary>
    Public Function Baixa_Estoque() As Boolean
        If Not Produto_Carregado() Then Return False
        If Not Procura_Local(txtEBLocal, lblEBLocal, lblEBEstoqueA) Then Return False
        Dim vQtd As Double = Valor(txtEBQuantidade.Text)
        ' Or evaluates both conditions. A motive is required: it is passed to the movement and,
        ' when there is a chart-of-accounts code, it appears in the cash history.
        If vQtd <= 0 Or txtEBMotivo.Text.Trim = "" Then
            mPNAlert.ShowAlert("Informe a quantidade e o motivo da baixa", PNAlertType.Warning)
            Return False
        End If
        Dim vCusto As Double = Valor(txtCusto.Text)
        Dim vRef As String = "Baixa-" & Format(Now, "yyyyMMddHHmmss")
        cEstoque.Produtos_MovEstoque(vlADOCom, vRef, Now, txtEBLocal.Text, lblID.Text, vQtd, "S", "Baixa", txtEBMotivo.Text, vCusto)
        cEstoque.Calcula_EstoqueTotal(vlADOCom)
        ' The expense entry is written only when a chart-of-accounts code is set; the cash
        ' register and cost centre go in as typed, possibly empty.
        If txtEBPlanoContas.Text <> "" Then
            Dim vRow As DataRow = vlADOCom.FindRow("caixa_demonstrativo", "+")
            vRow("DataLancamento") = Now
            vRow("DataMovimento") = Today
            vRow("CodigoLoja") = txtEBLocal.Text
            vRow("Id_Referencia") = vRef
            vRow("NumeroDocumento") = vRef
            vRow("Caixa") = txtEBCaixaInc.Text
            vRow("PlanoContas") = txtEBPlanoContas.Text
            vRow("CentroCusto") = txtEBCentroCusto.Text
            vRow("TipoES") = "S"
            vRow("Historico") = "Baixa de estoque " & lblID.Text & " - " & txtDescricao.Text & ": " & txtEBMotivo.Text
            ' Rounded to cents, e.g. quantity 3 at cost 2,50 gives 7,50.
            vRow("Valor") = Math.Round(vQtd * vCusto, 2)
            vlADOCom.UpdateRow(Nothing)
        End If
        ' The location lookup runs again so the label shows the balance after the exit.
        Procura_Local(txtEBLocal, lblEBLocal, lblEBEstoqueA)
        lblEBCusto.Text = Moeda(vCusto, "0,00")
        Return True
    End Function
    Private Sub btnDetEstoque_Click(sender As Object, e As EventArgs) Handles btnDetEstoque.Click
        Detalhe_Estoque()
    End Sub
    ''' <summary>Estoque do produto em cada local (lojas 000001 a 000003), o comprometido e o total.</summary>
    Public Sub Detalhe_Estoque()
        ' The grid is cleared and its tab shown before any check, so with no product the tab opens
        ' empty.
        grdEstoque.Rows.Clear()
        tabEstoque.SelectedTab = TabPage6
        If lblID.Text = "" Then Exit Sub
        Dim vTabela As DataTable = vlADOCom.FillTable("Select * from produtos where CodigoProduto = @p0", {New MySqlParameter("@p0", lblID.Text)})
        Dim vTabelaLocais As DataTable = vlADOCom.FillTable("Select * from estoque_locais order by Codigo")
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 OrElse IsNothing(vTabelaLocais) Then Exit Sub
        ' One row per record in estoque_locais, in code order, each reading the product's column
        ' EstQuantidade_ followed by that location's code.
        For Each vLocal As DataRow In vTabelaLocais.Rows
            grdEstoque.Rows.Add(vLocal("Codigo").ToString & " - " & vLocal("Descricao").ToString, Format(Valor(vTabela.Rows(0)("EstQuantidade_" & vLocal("Codigo").ToString)), "0.000"))
        Next
        ' Reserved and total quantities come from the product row's own columns, not from summing
        ' the locations.
        grdEstoque.Rows.Add("Comprometido (reservas)", Format(Valor(vTabela.Rows(0)("EstoqueComprometido")), "0.000"))
        grdEstoque.Rows.Add("Total", Format(Valor(vTabela.Rows(0)("estoquetotal")), "0.000"))
    End Sub
    ''' <summary>Lista do produto na página de movimentos: V = vendas, C = compras, M = todos os movimentos de estoque.</summary>
    Public Sub Lista_Movimentos(varTipo As String)
        ' Each call replaces the list; without a product the list stays empty.
        tabAbas.SelectedTab = TabPage12
        grdLista.DataSource = Nothing
        If lblID.Text = "" Then Exit Sub
        Dim vSQL As String = "Select DataMovimento as Data, CodigoLoja as Loja, TipoES as ES, Quantidade, CustoFiscal as Custo, Calc_SaldoEstoque as Saldo, CodigoHistorico as Historico, ID_Referencia as Referencia, Complemento from produtos_movestoquef where CodigoProduto = @p0 "
        Select Case varTipo
            Case "V"
                Label50.Text = "Vendas de " & txtDescricao.Text
                ' Sales come from operation items joined to their header through Id_Referencia,
                ' which holds OPC- followed by the header Id, e.g. OPC-57 for operation 57. The
                ' newest 500 rows are listed.
                vSQL = "Select opinternac.DataOperacao as Data, opinternac.Id as Operacao, opinternac.CodigoTipoOp as Tipo, opinternac.CodigoCliente as Cliente, opinternai.Quantidade, opinternai.ValorUnitario, opinternai.Subtotal from opinternai " &
                       "inner join opinternac on opinternai.Id_Referencia = concat('OPC-', opinternac.Id) where opinternai.CodigoProduto = @p0 order by opinternac.DataOperacao desc limit 500"
            Case "C"
                Label50.Text = "Compras de " & txtDescricao.Text
                ' The added filter is wrapped in parentheses so the OR stays inside the product
                ' condition. Purchases are movements whose reference starts with CompraNr- or
                ' whose history contains Compra.
                vSQL = vSQL & " and (ID_Referencia like 'CompraNr-%' or CodigoHistorico like '%Compra%') order by DataMovimento desc, Id desc limit 500"
            Case Else
                Label50.Text = "Movimentos de estoque de " & txtDescricao.Text
                vSQL = vSQL & " order by DataMovimento desc, Id desc limit 500"
        End Select
        ' The same @p0 parameter serves all three queries.
        grdLista.DataSource = vlADOCom.FillTable(vSQL, {New MySqlParameter("@p0", lblID.Text)})
    End Sub

    '---------------------------------------------------------------------------------------------
    ' Relatório, etiquetas e balança
    '---------------------------------------------------------------------------------------------
    Private Sub btnRelatorio_Click(sender As Object, e As EventArgs) Handles btnRelatorio.Click
        Dim vArquivo As String = Gera_Relatorio()
        ' An empty path means no product was loaded, so no viewer is opened.
        If vArquivo <> "" Then Call New Veltatia_PDF_Form().PDF_Open(vArquivo)
    End Sub
    Private Sub btnEtiquetas_Click(sender As Object, e As EventArgs) Handles btnEtiquetas.Click
        Dim vQtd As String = InputBox("Quantidade de etiquetas", "Etiquetas", "1")
        ' A cancelled or non-numeric answer stops here; Gera_Etiquetas refuses counts below 1.
        If Not IsNumeric(vQtd) Then Exit Sub
        Dim vArquivo As String = Gera_Etiquetas(CInt(vQtd))
        If vArquivo <> "" Then Call New Veltatia_PDF_Form().PDF_Open(vArquivo)
    End Sub
    ''' <summary>Novo PDF A4 em branco.</summary>
    Private Function Novo_PDF() As Veltatia_PDF
        ' Each PDF starts with one A4 page, and page 0 is selected for the text that follows.
        Dim vPDF As New Veltatia_PDF
        vPDF.varDocument = New PdfSharp.Pdf.PdfDocument
        vPDF.varDocument.AddPage().Size = PdfSharp.PageSize.A4
        vPDF.PDFSetPage(0)
        Return vPDF
    End Function
    Private Sub Texto_PDF(varPDF As Veltatia_PDF, varTexto As String, varLeft As Double, varTop As Double, varWidth As Double, varFonte As Double)
        ' All four position and size values are set on every call, so nothing carries over from
        ' the previous line.
        varPDF.PDFText._Left = varLeft
        varPDF.PDFText._Width = varWidth
        varPDF.PDFText._FontSize = varFonte
        varPDF._PosTop = varTop
        varPDF.Imprime_Texto(varTexto)
    End Sub
    ''' <summary>Grava o PDF na pasta Relatorios/Produtos do programa e devolve o caminho.</summary>
    Private Function Salva_PDF(varPDF As Veltatia_PDF, varNome As String) As String
        ' CreateDirectory does nothing when the folder exists. The file name is the prefix, a dash
        ' and the product code, e.g. Produto-000123.pdf, so each kind of document keeps one path
        ' per product.
        Dim vPasta As String = System.IO.Path.Combine(App_Path(), "Relatorios", "Produtos")
        System.IO.Directory.CreateDirectory(vPasta)
        Dim vArquivo As String = System.IO.Path.Combine(vPasta, varNome & "-" & lblID.Text & ".pdf")
        varPDF.PDFSave(vArquivo)
        Return vArquivo
    End Function
    ''' <summary>Ficha do produto em PDF: cadastro, preços, promoção, estoque por local e últimos movimentos.</summary>
    Public Function Gera_Relatorio() As String
        If Not Produto_Carregado() Then Return ""
        Dim vPDF As Veltatia_PDF = Novo_PDF()
        vPDF.DocTitulo = "Produto " & lblID.Text
        Texto_PDF(vPDF, "Ficha do produto " & lblID.Text & " - " & txtDescricao.Text, 40, 30, 520, 14)
        Dim vLinhas As New List(Of String) From {
            "Código de barras: " & txtCodigoBarras.Text & "    Referência: " & txtReferencia.Text & "    Unidade: " & cboUnidade.Text,
            "Tipo: " & cboTipoItem.Text & "    NCM: " & txtNCM.Text & " " & lblNCM.Text,
            "Tributação ICMS: " & cboTributacao.Text,
            "Marca: " & txtFabricante.Text & " " & lblFabricante.Text & "    Grupo: " & txtGrupoInterno.Text & " " & lblGrupo.Text,
            "Custo: " & txtCusto.Text & "    Custo médio: " & lblCustoMed.Text & "    Último custo: " & lblCustoUlt.Text,
            "Margem: " & txtMargem.Text & " %    Preço de venda: " & txtPrecoVenda.Text,
            "Promoção: " & If(txtPromocao.Text = "", "-", txtPromocao.Text & " de " & cFormat.Data(dtPDataInicio.Value) & " a " & cFormat.Data(dtPDataFinal.Value)),
            "Situação: " & chkAtivo.Text & "    Estoque mínimo: " & txtMinimo.Text,
            "", "Estoque:"}
        ' Detalhe_Estoque refreshes grdEstoque, whose rows are then copied into the text; as a
        ' side effect, the stock tab switches to its detail page.
        Detalhe_Estoque()
        For Each vRow As DataGridViewRow In grdEstoque.Rows
            ' Cells are read by column name, so grdEstoque must keep its colLocal and
            ' colQuantidade columns.
            vLinhas.Add("    " & vRow.Cells("colLocal").FormattedValue & ": " & vRow.Cells("colQuantidade").FormattedValue)
        Next
        vLinhas.Add("")
        vLinhas.Add("Últimos movimentos de estoque:")
        ' Only the 20 newest movements, newest first.
        Dim vTabela As DataTable = vlADOCom.FillTable("Select * from produtos_movestoquef where CodigoProduto = @p0 order by DataMovimento desc, Id desc limit 20", {New MySqlParameter("@p0", lblID.Text)})
        For Each vRowMov As DataRow In vTabela.Rows
            vLinhas.Add("    " & cFormat.Data(vRowMov("DataMovimento")) & "  " & vRowMov("CodigoLoja").ToString & "  " & vRowMov("TipoES").ToString & "  " &
                        Format(Valor(vRowMov("Quantidade")), "0.000") & "  " & vRowMov("CodigoHistorico").ToString & "  " & vRowMov("Complemento").ToString)
        Next
        ' Text starts at 60, below the title at 30, and every line, blank ones included, moves
        ' down 16. All lines go to page 0; none adds a page.
        Dim vTop As Double = 60
        For Each vLinha As String In vLinhas
            Texto_PDF(vPDF, vLinha, 40, vTop, 520, 9)
            vTop += 16
        Next
        Return Salva_PDF(vPDF, "Produto")
    End Function
    ''' <summary>Etiquetas de gôndola em PDF (3 colunas × 10 linhas por folha A4): descrição, preço, código de barras e código.</summary>
    Public Function Gera_Etiquetas(varQuantidade As Integer) As String
        ' Or evaluates both sides, so the missing-product warning appears even for a count below
        ' 1. A loaded product with a count below 1 returns "" with no message.
        If Not Produto_Carregado() Or varQuantidade < 1 Then Return ""
        Dim vPDF As Veltatia_PDF = Novo_PDF()
        vPDF.DocTitulo = "Etiquetas " & lblID.Text
        For i As Integer = 0 To varQuantidade - 1
            ' A page is added each time the zero-based index reaches a multiple of 30; at index 30
            ' the new page is index 1, which PDFSetPage selects.
            If i > 0 And i Mod 30 = 0 Then
                vPDF.varDocument.AddPage().Size = PdfSharp.PageSize.A4
                vPDF.PDFSetPage(i \ 30)
            End If
            ' Three columns 190 apart and ten rows 80 apart: index 31 sits on page 1 at left 210,
            ' top 30; index 29 sits on page 0 at left 400, top 750.
            Dim vLeft As Double = 20 + (i Mod 3) * 190
            Dim vTop As Double = 30 + ((i Mod 30) \ 3) * 80
            Texto_PDF(vPDF, cFormat.Left(txtDescricao.Text, 40), vLeft, vTop, 180, 9)
            ' Price, barcode and code are taken from the screen, so unsaved edits appear on the
            ' labels.
            Texto_PDF(vPDF, "R$ " & txtPrecoVenda.Text, vLeft, vTop + 24, 180, 16)
            Texto_PDF(vPDF, txtCodigoBarras.Text & "   Cód. " & lblID.Text, vLeft, vTop + 50, 180, 8)
        Next
        Return Salva_PDF(vPDF, "Etiquetas")
    End Function
    Private Sub btnFilizola_Click(sender As Object, e As EventArgs) Handles btnFilizola.Click
        Dim vArquivo As String = Exporta_Filizola()
        If vArquivo <> "" Then mPNAlert.ShowAlert("Arquivo da balança gerado", PNAlertType.Info, vArquivo)
    End Sub
    ''' <summary>
    ''' Arquivo de itens (PLU) da balança Filizola, CADTXT.TXT: por linha código(6) + tipo (P peso / U unidade)
    ''' + descrição(22) + preço em centavos(7) + validade em dias(3). Vão os produtos ativos com código de
    ''' barras de balança ("2" + código(6)); a etiqueta impressa volta ao PDV como "2" + código(6) + preço(5),
    ''' lida por fOperacoesInt.Procura_Produto.
    ''' </summary>
    Public Function Exporta_Filizola() As String
        Dim vTabela As DataTable = vlADOCom.FillTable("Select CodigoBarras, Descricao, Unidade, PrecoVenda from produtos where Ativo = '1' and CodigoBarras like '2______' order by CodigoBarras")
        If IsNothing(vTabela) OrElse vTabela.Rows.Count = 0 Then
            lblStatusBalancas.Text = "Nenhum produto de balança"
            Return ""
        End If
        ' Config_Get receives the Balanca.Filizola.Pasta key, a Balancas folder under App_Path,
        ' and vgNTerminal; the resulting folder is created when missing.
        Dim vPasta As String = vlADOCom.Config_Get("Balanca.Filizola.Pasta", System.IO.Path.Combine(App_Path(), "Balancas"), vgNTerminal)
        System.IO.Directory.CreateDirectory(vPasta)
        Dim vTexto As New System.Text.StringBuilder
        For Each vRow As DataRow In vTabela.Rows
            ' Only a unit of KG makes a weighed item; any other unit is sold by piece.
            Dim vTipo As String = If(vRow("Unidade").ToString.ToUpper = "KG", "P", "U")
            ' Padding and then cutting gives exactly 22 characters: short descriptions end in
            ' spaces and long ones are cut.
            Dim vDescricao As String = cFormat.ASCII_Puro(vRow("Descricao").ToString).ToUpper.PadRight(22).Substring(0, 22)
            ' The price is in cents and rounded before formatting, so 39,90 becomes 3990 and is
            ' written 0003990.
            Dim vPreco As String = Format(Math.Round(Valor(vRow("PrecoVenda")) * 100), "0000000")
            ' Mid from position 2 drops the leading 2 of the barcode, so 2000123 gives 000123, and
            ' the validity field is always 000. A line reads 000123, P or U, 22 description
            ' characters, 0003990, 000.
            vTexto.Append(Mid(vRow("CodigoBarras").ToString, 2, 6) & vTipo & vDescricao & vPreco & "000" & vbCrLf)
        Next
        ' The whole file is rewritten on each export.
        Dim vArquivo As String = System.IO.Path.Combine(vPasta, "CADTXT.TXT")
        System.IO.File.WriteAllText(vArquivo, vTexto.ToString, System.Text.Encoding.ASCII) ' texto puro, sem BOM, como a balança lê
        lblStatusBalancas.Text = vTabela.Rows.Count & " produto(s) exportado(s) para " & vArquivo
        Return vArquivo
    End Function

    '---------------------------------------------------------------------------------------------
    ' Números do banco e dos campos
    '---------------------------------------------------------------------------------------------
    ''' <summary>Número de um campo do banco ou de um texto em pt-BR ("1.234,56"); 0 quando vazio.</summary>
    Private Function Valor(varValor As Object) As Double
        ' Anything TryParse cannot read, such as "" or "abc", gives 0, since TryParse leaves the
        ' result at 0 on failure. It parses with the current culture, and database numbers go
        ' through ToString in that same culture first.
        Dim vNum As Double = 0
        If IsNothing(varValor) OrElse IsDBNull(varValor) Then Return 0
        Double.TryParse(varValor.ToString, vNum)
        Return vNum
    End Function
End Class
