Imports MySql.Data.MySqlClient
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Lorletia.Tests")>
Partial Public Class fConsultaOperacoes

    ''' <summary>
    ''' Both combo boxes are filled in the constructor, before Load runs. This way cboTipo already
    ''' has a selected item when Config_Where first reads its value, and cboRelatorio has one when a
    ''' print is chosen.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Carrega_cboTipo()
        Carrega_cboRelatorio()
    End Sub

    ' Also used on copies never shown (fBodyVendas), where Load does not run.
    Private Sub Abre_Conexao()
        ' The connection is picked only while none is held. The first call chooses between the web
        ' and the local connection from varServidorWebBool, and later calls keep that choice.
        ' Every query method calls this first, so a query still has a connection when Load has not
        ' run.
        If IsNothing(vlADOCom) Then
            If varServidorWebBool Then vlADOCom = vgADOComWeb Else vlADOCom = vgADOComLoc
        End If
    End Sub

    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form is placed below the main window's title panel, a third of the way down the free
        ' body height. With a body 900 high and this form 600 high, the offset is 100. Left sits
        ' 20 pixels past the fixed left menu. The Double from "/" is rounded when it is assigned
        ' to Top.
        Me.Top = fPrincipal.Top + fPrincipal.pnlTitulo.Height + ((fPrincipal.pnlBody.Height - Me.Height) / 3)
        Me.Left = fPrincipal.Left + fPrincipal.pnlMenuLFixo.Width + 20
        Abre_Conexao()
    End Sub

    Private Sub fMe_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' This runs on every activation, not only the first, so the database is opened again each
        ' time the form gets focus. If that fails, the form closes and no grid is loaded.
        If Not vlADOCom.OpenBD("") Then
            MsgBox("Problemas ao conectar servidor de dados.", MsgBoxStyle.Information, "Aviso")
            Me.Close()
            Exit Sub
        End If
        ' vLoad limits the first fill to the first activation whose connection succeeds.
        If Not vLoad Then Active_Load()
    End Sub

    Private Sub Active_Load()
        ' The flag is set before the fill. An Activated raised while the grid loads therefore
        ' finds it true and does not start a second load.
        vLoad = True
        Seleciona_Aba(btnAGeral, 0)
        Preenche_grdOperacoes()
    End Sub

    Private Sub Carrega_cboTipo()
        cboTipo.Items.Clear()
        cCombobox.AddItem(cboTipo, "Todos", "")
        cCombobox.AddItem(cboTipo, "Venda", "VEN")
        cCombobox.AddItem(cboTipo, "Pré-Venda", "PRE")
        cCombobox.AddItem(cboTipo, "Pedido", "PED")
        cCombobox.AddItem(cboTipo, "Orçamento", "ORC")
        cCombobox.AddItem(cboTipo, "Venda Reserva", "CON")
        cboTipo.SelectedIndex = 0
    End Sub

    Private Sub Carrega_cboRelatorio()
        cboRelatorio.Items.Clear()
        ' btnImprimir_Click checks only for "IT"; any other value prints the operations list.
        cCombobox.AddItem(cboRelatorio, "Lista de Operações", "OP")
        cCombobox.AddItem(cboRelatorio, "Produtos das Operações", "IT")
        cboRelatorio.SelectedIndex = 0
    End Sub

    '----- Janela
    Private Sub lblTitulo_MouseMove(sender As Object, e As MouseEventArgs) Handles lblTitulo.MouseMove
        ' While no button is pressed, the pointer position inside the label is stored. While a
        ' button is held, the form moves by the pointer's distance from that stored point: stored
        ' X 40 and current X 55 move the form 15 pixels right. The title panel below keeps its own
        ' stored pair, so each control drags from where the pointer was when the button went down.
        If e.Button = MouseButtons.None Then
            bz = e.X
            ca = e.Y
        Else
            Me.Left = (Me.Left + (e.X - bz))
            Me.Top = (Me.Top + (e.Y - ca))
        End If
    End Sub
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
    Private Sub btnMax_Click(sender As Object, e As EventArgs) Handles btnMax.Click
        pnlMax.Visible = Not pnlMax.Visible
        ' The detail grids are filled only when the panel opens. While it stays open,
        ' Seleciona_Operacao refills them on each row change.
        If pnlMax.Visible Then
            btnMax.IconChar = FontAwesome.Sharp.IconChar.WindowRestore
            Preenche_Detalhes()
        Else
            btnMax.IconChar = FontAwesome.Sharp.IconChar.WindowMaximize
        End If
    End Sub

    '----- Abas
    Private Sub Seleciona_Aba(vBotao As PN_BtnFA, vIndex As Integer)
        ' The button passed in is the only one of the five that ends checked. The tab indexes are
        ' 0 list, 2 groups, 3 products, 4 sellers and 6 reports. Tabs 1 and 5 have no button; they
        ' are reached through btnFiltro and btnMensal.
        For Each vBtn As PN_BtnFA In {btnAGeral, btnAGrupos, btnACProdutos, btnAVendedores, btnARelatorios}
            vBtn.PN_Checked = (vBtn Is vBotao)
        Next
        tabAbas.SelectedIndex = vIndex
    End Sub
    Private Sub btnAGeral_Click(sender As Object, e As EventArgs) Handles btnAGeral.Click
        Seleciona_Aba(btnAGeral, 0)
        Preenche_grdOperacoes()
    End Sub
    Private Sub btnAGrupos_Click(sender As Object, e As EventArgs) Handles btnAGrupos.Click
        Seleciona_Aba(btnAGrupos, 2)
        Preenche_grdGrupos()
    End Sub
    Private Sub btnACProdutos_Click(sender As Object, e As EventArgs) Handles btnACProdutos.Click
        Seleciona_Aba(btnACProdutos, 3)
        Preenche_grdProdutos()
    End Sub
    Private Sub btnAVendedores_Click(sender As Object, e As EventArgs) Handles btnAVendedores.Click
        Seleciona_Aba(btnAVendedores, 4)
        Preenche_grdVendedores()
    End Sub
    Private Sub btnARelatorios_Click(sender As Object, e As EventArgs) Handles btnARelatorios.Click
        Seleciona_Aba(btnARelatorios, 6)
    End Sub
    Private Sub btnFiltro_Click(sender As Object, e As EventArgs) Handles btnFiltro.Click
        ' This switches between the list and tab 1. From any other tab it goes to tab 1.
        If tabAbas.SelectedIndex = 1 Then
            tabAbas.SelectedIndex = 0
        Else
            tabAbas.SelectedIndex = 1
        End If
    End Sub
    Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
        ' Only the grid of the visible tab is reloaded. Tabs 0 and 1 fall to Case Else, which also
        ' returns to the list, so refreshing from tab 1 shows the list with the new filters
        ' applied.
        Select Case tabAbas.SelectedIndex
            Case 2 : Preenche_grdGrupos()
            Case 3 : Preenche_grdProdutos()
            Case 4 : Preenche_grdVendedores()
            Case 5 : Preenche_grdProdMes()
            Case 6 : Preenche_grdRelItens()
            Case Else
                Seleciona_Aba(btnAGeral, 0)
                Preenche_grdOperacoes()
        End Select
    End Sub

    '----- Filtros
    Public Sub Procura_Vendedor()
        Abre_Conexao()
        ' The label is cleared first. An empty code, an unknown code or a user whose Vendedor is
        ' not '1' then leaves it blank instead of showing an earlier name.
        lblVendedor.Text = ""
        If Trim(txtVendedor.Text) = "" Then Exit Sub
        ' The Digito3 result replaces the box text, so the query here and the seller filter in
        ' Config_Where use the same text.
        txtVendedor.Text = Digito3(txtVendedor.Text)
        Dim vlTable As DataTable = vlADOCom.FillTable("Select Nome From usuarios Where Codigo = @Codigo And Vendedor = '1'",
            {New MySqlParameter("@Codigo", txtVendedor.Text)})
        ' The FillTable result is checked for Nothing as well as for zero rows.
        If Not IsNothing(vlTable) AndAlso vlTable.Rows.Count > 0 Then lblVendedor.Text = vlTable.Rows(0).Item("Nome").ToString
    End Sub
    Private Sub txtVendedor_KeyPressEnter(sender As Object, e As EventArgs) Handles txtVendedor.KeyPressEnter
        Procura_Vendedor()
    End Sub
    Private Sub btnFindVend_Click(sender As Object, e As EventArgs) Handles btnFindVend.Click
        ' The shared pGeral lookup is set up for usuarios, searched by Nome, and then opened
        ' modally. It is disposed once the pick has been read.
        pGeral.grdAddColumn("Codigo", "Código", 80, HorizontalAlignment.Center, False, True)
        pGeral.grdAddColumn("Nome", "Nome", 400, HorizontalAlignment.Left, "", True)
        pGeral.lblTitulo.Text = "Pesquisa de Vendedores"
        pGeral.vTabela = "usuarios"
        pGeral.vCampoLike = "Nome"
        cForms.OpenModal(pGeral, -1)
        If pGeral.lblCodigo.Text <> "" Then txtVendedor.Text = pGeral.lblCodigo.Text
        pGeral.Dispose()
        ' This runs even when nothing was picked, so the label is refreshed for whatever code the
        ' box already holds.
        Procura_Vendedor()
    End Sub
    Private Sub btnFindCliente_Click(sender As Object, e As EventArgs) Handles btnFindCliente.Click
        pGeral.grdAddColumn("Codigo", "Código", 80, HorizontalAlignment.Center, False, True)
        pGeral.grdAddColumn("Nome", "Nome", 400, HorizontalAlignment.Left, "", True)
        pGeral.lblTitulo.Text = "Pesquisa de Clientes"
        pGeral.vTabela = "clientes"
        pGeral.vCampoLike = "Nome"
        cForms.OpenModal(pGeral, -1)
        ' Cancelling the lookup leaves the current customer filter as it was.
        If pGeral.lblCodigo.Text = "" Then pGeral.Dispose() : Exit Sub
        txtCodCliente.Text = pGeral.lblCodigo.Text
        lblCliente.Text = pGeral.lblDescricao.Text
        pGeral.Dispose()
        ' The CPF box is cleared and then filled from the chosen customer. Config_Where uses the
        ' code before the CPF, so here the CPF only shows next to the code.
        txtCPFCliente.Text = ""
        If txtCodCliente.Text <> "" Then
            Dim vlTable As DataTable = vlADOCom.FillTable("Select CPF From clientes Where Codigo = @Codigo", {New MySqlParameter("@Codigo", txtCodCliente.Text)})
            If Not IsNothing(vlTable) AndAlso vlTable.Rows.Count > 0 Then txtCPFCliente.Text = vlTable.Rows(0).Item("CPF").ToString
        End If
    End Sub
    Private Sub btnFindProduto_Click(sender As Object, e As EventArgs) Handles btnFindProduto.Click
        ' Both labels are copied without checking for a pick, so an empty code from the lookup
        ' clears the product filter.
        cForms.OpenModal(fConsultaProdutos, -1)
        txtCodProduto.Text = fConsultaProdutos.lblCodigo.Text
        lblProduto.Text = fConsultaProdutos.lblDescricao.Text
    End Sub
    Private Sub lblProduto_TextChanged(sender As Object, e As EventArgs) Handles lblProduto.TextChanged
        ' The product chosen as a filter is also the product of the monthly view.
        If lblProduto.Text <> "" Then lblMProduto.Text = txtCodProduto.Text & " - " & lblProduto.Text
    End Sub
    Private Sub btnFindGI_Click(sender As Object, e As EventArgs) Handles btnFindGI.Click
        pGeral.grdAddColumn("Codigo", "Código", 80, HorizontalAlignment.Center, False, True)
        pGeral.grdAddColumn("Descricao", "Descrição", 400, HorizontalAlignment.Left, "", True)
        pGeral.lblTitulo.Text = "Pesquisa de Grupo Interno"
        pGeral.vTabela = "produtos_grupos"
        pGeral.vCampoLike = "Descricao"
        cForms.OpenModal(pGeral, -1)
        ' The group filter likewise takes the lookup result as it stands. The products grid is
        ' refilled at once, even if another tab is showing.
        txtGrupoInterno.Text = pGeral.lblCodigo.Text
        lblGrupoInterno.Text = pGeral.lblDescricao.Text
        pGeral.Dispose()
        Preenche_grdProdutos()
    End Sub

    ' Builds the Where shared by every tab. vItens: the query runs over opinternai (product and
    ' group filter the items themselves), otherwise over the operations that hold them.
    Private Function Config_Where(vlParametros As List(Of MySqlParameter), vItens As Boolean) As String
        ' The always-true Id <> '' start lets every optional clause begin with "And". Parameters
        ' are appended to the caller's list, which must be the one passed to the FillTable that
        ' runs the returned text. The filter button is reset to blue on each call. It turns orange
        ' only for seller, customer or product filters; dates, type, cancelled and group leave it
        ' blue.
        Dim vlWhere As String = "Where opinternac.Id <> '' "
        btnFiltro.IconColor = Color.FromArgb(40, 139, 184)
        If dtODataInicio.Checked Then
            vlWhere &= "And opinternac.DataOperacao >= @DataInicio "
            vlParametros.Add(New MySqlParameter("@DataInicio", dtODataInicio.Value.Date))
        End If
        If dtODataFinal.Checked Then
            vlWhere &= "And opinternac.DataOperacao < @DataFinal "
            ' The final date runs up to the next midnight. A final date D gives DataOperacao < D+1
            ' at 00:00, so operations at any time on D are included.
            vlParametros.Add(New MySqlParameter("@DataFinal", dtODataFinal.Value.Date.AddDays(1)))
        End If
        If cCombobox.GetValue(cboTipo) <> "" Then
            vlWhere &= "And opinternac.CodigoTipoOp = @TipoOp "
            vlParametros.Add(New MySqlParameter("@TipoOp", cCombobox.GetValue(cboTipo)))
        End If
        ' With the box unchecked, only operations with Situacao '1' are listed; when it is
        ' checked, every situation is.
        If Not chkCanceladas.Checked Then vlWhere &= "And opinternac.Situacao = '1' "
        If Trim(txtVendedor.Text) <> "" Then
            vlWhere &= "And opinternac.CodigoVendedor = @Vendedor "
            vlParametros.Add(New MySqlParameter("@Vendedor", txtVendedor.Text))
            btnFiltro.IconColor = Color.DarkOrange
        End If
        ' A customer code wins over the CPF. The CPF is used only when the code box is empty, and
        ' it can match several customer codes.
        If Trim(txtCodCliente.Text) <> "" Then
            vlWhere &= "And opinternac.CodigoCliente = @Cliente "
            vlParametros.Add(New MySqlParameter("@Cliente", txtCodCliente.Text))
            btnFiltro.IconColor = Color.DarkOrange
        ElseIf Trim(txtCPFCliente.Text) <> "" Then
            vlWhere &= "And opinternac.CodigoCliente In (Select Codigo From clientes Where CPF = @CPF) "
            vlParametros.Add(New MySqlParameter("@CPF", txtCPFCliente.Text))
            btnFiltro.IconColor = Color.DarkOrange
        End If
        Dim vlItem As String = ""
        ' Product and group clauses are collected apart because they test opinternai columns. With
        ' both set, an item must match both.
        If Trim(txtCodProduto.Text) <> "" Then
            vlItem &= "And opinternai.CodigoProduto = @Produto "
            vlParametros.Add(New MySqlParameter("@Produto", txtCodProduto.Text))
            btnFiltro.IconColor = Color.DarkOrange
        End If
        If Trim(txtGrupoInterno.Text) <> "" Then
            vlItem &= "And opinternai.CodigoProduto In (Select CodigoProduto From produtos Where Grupo = @Grupo) "
            vlParametros.Add(New MySqlParameter("@Grupo", txtGrupoInterno.Text))
        End If
        If vlItem <> "" Then
            If vItens Then
                vlWhere &= vlItem
            Else
                ' When querying operations, an operation is kept if at least one of its items
                ' passes the item clauses. Items are linked by Id_Referencia 'OPC-' plus the
                ' operation Id, for example 'OPC-42'.
                vlWhere &= "And CONCAT('OPC-', opinternac.Id) In (Select opinternai.Id_Referencia From opinternai Where opinternai.Id <> '' " & vlItem & ") "
            End If
        End If
        Return vlWhere
    End Function

    ' The count stands right before the total label beside it: "3 operação(ões) - Total" 320,00.
    Private Function Texto_Qtd(vlTable As DataTable, vNome As String) As String
        ' A Nothing table counts as 0.
        Return If(IsNothing(vlTable), 0, vlTable.Rows.Count) & " " & vNome & " - Total"
    End Function

    Private Function Total_Coluna(vlTable As DataTable, vColuna As String) As Double
        ' A missing or empty table totals 0 without calling Compute. A Sum over only null values
        ' returns DBNull, which is also taken as 0. The column name goes into the expression as
        ' given.
        If IsNothing(vlTable) OrElse vlTable.Rows.Count = 0 Then Return 0
        Dim vlSoma As Object = vlTable.Compute("Sum(" & vColuna & ")", "")
        If IsDBNull(vlSoma) Then Return 0
        Return vlSoma
    End Function

    '----- Operações
    Public Sub Preenche_grdOperacoes()
        ' The left joins keep operations whose seller, customer or DF-e row is missing; those
        ' columns come back null. Item and group filters reach this list through the Config_Where
        ' subquery.
        Abre_Conexao()
        Dim vlParametros As New List(Of MySqlParameter)
        Dim vlSQL As String
        vlSQL = "Select opinternac.Id, opinternac.CodigoTipoOp, opinternac.DataOperacao, opinternac.CodigoVendedor, usuarios.Nome As NomeVendedor, "
        vlSQL &= "opinternac.CodigoCliente, clientes.Nome As NomeCliente, opinternac.TotalLiquido, opinternac.ValorTele, opinternac.Observacao, "
        vlSQL &= "opinternac.TotalBruto, opinternac.Desconto_Perc, opinternac.Desconto_RS, opinternac.Situacao, "
        vlSQL &= "dfec.TipoDFe, dfec.NumeroDFe, dfec.CodigoRetornoSEFAZ From opinternac "
        vlSQL &= "Left Join usuarios On usuarios.Codigo = opinternac.CodigoVendedor "
        vlSQL &= "Left Join clientes On clientes.Codigo = opinternac.CodigoCliente "
        vlSQL &= "Left Join dfec On dfec.Id_Referencia = CONCAT('OPC-', opinternac.Id) "
        vlSQL &= Config_Where(vlParametros, False) & "Order by opinternac.DataOperacao, opinternac.Id"

        ' The loading label is shown around the fetch and handed to cGridview.Fill. It is hidden
        ' again after the fill.
        lblCarregando.Visible = True
        Dim vlTable As DataTable = vlADOCom.FillTable(vlSQL, vlParametros.ToArray)
        cGridview.Fill(grdOperacoes, vlTable, lblCarregando)
        lblCarregando.Visible = False

        lblQtdOp.Text = Texto_Qtd(vlTable, "operação(ões)")
        ' The total sums TotalLiquido over the rows returned, so cancelled operations count when
        ' chkCanceladas is checked.
        lblValorTotalOp.Text = cFormat.Moeda(Total_Coluna(vlTable, "TotalLiquido"), "0,00", -1)
        ' Painting and button state are redone after every fill, because the grid's rows are new.
        Pinta_grdOperacoes()
        Seleciona_Operacao()
    End Sub

    Private Sub Pinta_grdOperacoes()
        For I As Integer = 0 To grdOperacoes.Rows.Count - 1
            ' Rows whose situation is not "1" turn red. The style is a copy of the row's current
            ' style with only ForeColor changed.
            If grdOperacoes.Rows(I).Cells("cSituacao").FormattedValue <> "1" Then grdOperacoes.Rows(I).DefaultCellStyle = New DataGridViewCellStyle(grdOperacoes.Rows(I).DefaultCellStyle) With {.ForeColor = Color.Firebrick}
        Next
    End Sub

    Private Function IdOperacao() As String
        ' This returns "" when no row is current. Each action below checks for "" before using the
        ' value.
        If IsNothing(grdOperacoes.CurrentRow) Then Return ""
        Return grdOperacoes.CurrentRow.Cells("cId").FormattedValue
    End Function

    Private Sub Seleciona_Operacao()
        Dim vTemLinha As Boolean = Not IsNothing(grdOperacoes.CurrentRow)
        ' Edit and Cancel need an active row, and Duplicate needs any row. Juntar and NF-e need an
        ' active row with an empty DF-e column.
        Dim vAtiva As Boolean = vTemLinha AndAlso grdOperacoes.CurrentRow.Cells("cSituacao").FormattedValue = "1"
        Dim vSemDFe As Boolean = vTemLinha AndAlso grdOperacoes.CurrentRow.Cells("colDFe").FormattedValue = ""
        btnEditar.Enabled = vAtiva
        btnCancelar.Enabled = vAtiva
        btnDuplicar.Enabled = vTemLinha
        btnSomar.Enabled = vAtiva And vSemDFe
        btnaEmitirNFe.Enabled = vAtiva And vSemDFe
        If pnlMax.Visible Then Preenche_Detalhes()
    End Sub
    Private Sub grdOperacoes_SelectionChanged(sender As Object, e As EventArgs) Handles grdOperacoes.SelectionChanged
        Seleciona_Operacao()
    End Sub
    Private Sub grdOperacoes_Click(sender As Object, e As EventArgs) Handles grdOperacoes.Click
        Seleciona_Operacao()
    End Sub

    ' Items and payments of the selected operation, in pnlMax.
    Friend Sub Preenche_Detalhes()
        Abre_Conexao()
        ' Items and payments are both found by Id_Referencia 'OPC-' plus the operation Id.
        Dim vlIdRef As New MySqlParameter("@IdRef", "OPC-" & IdOperacao())
        Dim vlTable As DataTable
        vlTable = vlADOCom.FillTable("Select opinternai.*, produtos.Descricao As DescricaoProduto From opinternai " &
            "Left Join produtos On produtos.CodigoProduto = opinternai.CodigoProduto Where opinternai.Id_Referencia = @IdRef Order by opinternai.Id", {vlIdRef})
        cGridview.Fill(grdProdMax, vlTable, Nothing)
        ' The second query gets a new parameter with the same value instead of reusing vlIdRef.
        vlTable = vlADOCom.FillTable("Select DescricaoPagamento, Valor From pagamentos Where Id_Referencia = @IdRef", {New MySqlParameter("@IdRef", vlIdRef.Value)})
        cGridview.Fill(grdPgtos, vlTable, Nothing)
    End Sub

    ' Editar / Duplicar: the operation in the sale screen; without its id it is recorded as a new one.
    Friend Sub Abre_Operacao(vDuplicar As Boolean)
        ' The Id is set before Procura_Operacao loads the operation, and it is cleared only
        ' afterwards. A duplicate therefore keeps all the loaded data but no Id.
        If IdOperacao() = "" Then Exit Sub
        ' fOperacoesInt here is the shared default instance opened as a child form, so the sale
        ' screen stays open showing the operation.
        cForms.openChildForm(fOperacoesInt)
        fOperacoesInt.lblIdOp.Text = IdOperacao()
        fOperacoesInt.Procura_Operacao()
        If vDuplicar Then fOperacoesInt.lblIdOp.Text = ""
    End Sub
    Private Sub btnEditar_Click(sender As Object, e As EventArgs) Handles btnEditar.Click
        Abre_Operacao(False)
    End Sub
    Private Sub btnDuplicar_Click(sender As Object, e As EventArgs) Handles btnDuplicar.Click
        Abre_Operacao(True)
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        If IdOperacao() = "" Then Exit Sub
        ' Access is checked before the confirmation, against the key "Operacoes.Cancelar". A user
        ' without it sees a warning and nothing else happens.
        If Not cUsuario.Usuario_Acesso(vgEmpresaDados.CNPJ, lblTitulo.Text, "Operacoes.Cancelar", vgUsuario, vlADOCom) Then
            mPNAlert.ShowAlert("Usuário sem acesso", PNAlertType.Warning, "Operacoes.Cancelar")
            Exit Sub
        End If
        If MsgBox("Cancelar a operação " & IdOperacao() & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Cancelar") <> MsgBoxResult.Yes Then Exit Sub
        If Cancela_Operacao(IdOperacao()) Then mPNAlert.ShowAlert("Operação cancelada", PNAlertType.Success)
        ' Cancela_Operacao brings up the sale screen. This form is therefore reopened and its list
        ' reloaded whether or not the reversal succeeded; the success alert shows only on True.
        cForms.openChildForm(Me)
        Preenche_grdOperacoes()
    End Sub

    ' Cancels through the sale screen's own reversal (stock, payments, open receivables); the sale
    ' screen is left showing the reversed operation.
    Friend Function Cancela_Operacao(vId As String) As Boolean
        ' This uses the same load sequence as Abre_Operacao. The result is whatever Grava_Estorno
        ' returns, and the caller's success alert depends on it.
        cForms.openChildForm(fOperacoesInt)
        fOperacoesInt.lblIdOp.Text = vId
        fOperacoesInt.Procura_Operacao()
        Return fOperacoesInt.Grava_Estorno()
    End Function

    ' Juntar: the open operations of the same customer and type shown in the list, without a
    ' DF-e, are merged into the selected one.
    Private Sub btnSomar_Click(sender As Object, e As EventArgs) Handles btnSomar.Click
        If IdOperacao() = "" Then Exit Sub
        Dim vlOutras As New List(Of String)
        With grdOperacoes.CurrentRow
            ' Only rows now in the grid are candidates, so the active filters limit what can be
            ' merged. Example: the selected operation is 10 (customer 5, VEN). Rows 11 (5, VEN,
            ' active, no DF-e), 12 (5, PED) and 13 (7, VEN) give only 11.
            For Each vlLinha As DataGridViewRow In grdOperacoes.Rows
                If vlLinha.Index = .Index Then Continue For
                If vlLinha.Cells("cSituacao").FormattedValue <> "1" Or vlLinha.Cells("colDFe").FormattedValue <> "" Then Continue For
                If vlLinha.Cells("cCodigoCliente").FormattedValue <> .Cells("cCodigoCliente").FormattedValue Then Continue For
                If vlLinha.Cells("cTipoOp").FormattedValue <> .Cells("cTipoOp").FormattedValue Then Continue For
                vlOutras.Add(vlLinha.Cells("cId").FormattedValue)
            Next
        End With
        If vlOutras.Count = 0 Then
            mPNAlert.ShowAlert("Nenhuma outra operação do cliente para juntar", PNAlertType.Warning)
            Exit Sub
        End If
        If MsgBox("Juntar " & vlOutras.Count & " operação(ões) na operação " & IdOperacao() & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Juntar") <> MsgBoxResult.Yes Then Exit Sub
        ' The list is reloaded after the merge. The merged operations become situation '0' and
        ' drop out unless cancelled ones are shown.
        Junta_Operacoes(IdOperacao(), vlOutras)
        Preenche_grdOperacoes()
    End Sub

    Friend Sub Junta_Operacoes(vId As String, vOutras As List(Of String))
        Abre_Conexao()
        ' Each origin is handled in full before the next, so the destination's totals build up. A
        ' destination at 100 with origins of 30 and 20 ends at 150 in TotalLiquido.
        For Each vlOutra As String In vOutras
            Dim vlPar = Function() {New MySqlParameter("@Destino", "OPC-" & vId), New MySqlParameter("@Origem", "OPC-" & vlOutra), New MySqlParameter("@Id", vId), New MySqlParameter("@IdOrigem", vlOutra)}
            ' A parameter belongs to one command, so each command gets its own set.
            vlADOCom.Comando_SQL("Update opinternai Set Id_Referencia = @Destino Where Id_Referencia = @Origem", False, vlPar())
            ' Items, payments and receivables move by rewriting Id_Referencia from 'OPC-' plus the
            ' origin Id to the destination's value, so afterwards they are found under the
            ' destination.
            vlADOCom.Comando_SQL("Update pagamentos Set Id_Referencia = @Destino Where Id_Referencia = @Origem", False, vlPar())
            vlADOCom.Comando_SQL("Update contas_rp Set Id_Referencia = @Destino Where Id_Referencia = @Origem", False, vlPar())
            ' One multi-table update adds the origin's TotalBruto, Desconto_RS, ValorTele and
            ' TotalLiquido to the destination. The same statement sets the origin's Situacao to
            ' '0'.
            vlADOCom.Comando_SQL("Update opinternac As d, opinternac As o Set d.TotalBruto = d.TotalBruto + o.TotalBruto, d.Desconto_RS = d.Desconto_RS + o.Desconto_RS, " &
                "d.ValorTele = d.ValorTele + o.ValorTele, d.TotalLiquido = d.TotalLiquido + o.TotalLiquido, o.Situacao = '0' Where d.Id = @Id And o.Id = @IdOrigem", False, vlPar())
        Next
    End Sub

    Private Sub btnaEmitirNFe_Click(sender As Object, e As EventArgs) Handles btnaEmitirNFe.Click
        If IdOperacao() = "" Then Exit Sub
        If MsgBox("Emitir NF-e da operação " & IdOperacao() & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Emitir NF-e") <> MsgBoxResult.Yes Then Exit Sub
        Dim varMsg As String = ""
        If Emite_NFe(IdOperacao(), varMsg) Then
            mPNAlert.ShowAlert("NF-e autorizada", PNAlertType.Success, varMsg)
        Else
            mPNAlert.ShowAlert("NF-e não autorizada", PNAlertType.Warning, varMsg)
        End If
        ' The list is reloaded either way. Once the operation has a DF-e row, Juntar and NF-e are
        ' disabled for it.
        Preenche_grdOperacoes()
    End Sub

    ' The NF-e (model 55) of the operation, from the sale screen's own DF-e data (a copy never shown):
    ' checked, recorded in dfec under OPC-<id>, sent, and the SEFAZ answer recorded.
    Friend Function Emite_NFe(vId As String, ByRef varMsg As String) As Boolean
        ' This is a new fOperacoesInt instance, not the shared one Abre_Operacao uses. It is
        ' loaded only to build the DF-e data and is disposed before the NF-e is checked, so no
        ' sale screen is shown.
        Dim vlOperacao As New fOperacoesInt
        vlOperacao.lblIdOp.Text = vId
        vlOperacao.Procura_Operacao()
        Dim varNFe As NFe_VeltaTia = vlOperacao.DFe_PreencheDados()
        vlOperacao.Dispose()
        varNFe.NFeIDE.TipoDoc = "55"
        ' If validation fails, the function returns False with the reason in varMsg, before
        ' anything is recorded.
        If Not varNFe.Verifica_Dados(varMsg, Nothing) Then Return False
        Dim varMargem As Integer = 0
        ' The record is written through the local connection vgADOComLoc, whatever
        ' varServidorWebBool selects for the rest of this form.
        If Not varNFe.Grava_DFe(vgADOComLoc, varMargem, "OPC-" & vId, False) Then
            varMsg = varNFe.vcMensagem
            Return False
        End If
        ' The folder is created and the XML is written to one fixed path, so each emission
        ' overwrites the previous file.
        cFile.MKDirSub("C:\PNXML", False)
        If Not varNFe.Gera_DFe_XML("C:\PNXML\DFe.xml", varMsg, New System.Xml.Linq.XDocument, True) Then Return False
        varNFe.Conector.Envia_DFe(Nothing)
        varNFe.Grava_AtualizacaoSefaz(vgADOComLoc)
        varMsg = varNFe.Conector.Retorno_Situacao_Mensagem
        ' Sending and recording the SEFAZ answer happen whatever the outcome. The function returns
        ' True only when the return code is "100", the case the caller reports as authorized. On
        ' this path varMsg carries the return message.
        Return varNFe.Conector.Retorno_Situacao_Codigo = "100"
    End Function

    Private Sub btnAReceber_Click(sender As Object, e As EventArgs) Handles btnAReceber.Click
        If IsNothing(grdOperacoes.CurrentRow) Then Exit Sub
        cForms.openChildForm(fContasReceber)
        ' The receivables screen opens filtered by the selected operation's customer code and
        ' name.
        fContasReceber.txtCodigoCliente.Text = grdOperacoes.CurrentRow.Cells("cCodigoCliente").FormattedValue
        fContasReceber.lblCliente.Text = grdOperacoes.CurrentRow.Cells("cNomeCliente").FormattedValue
        fContasReceber.MostraContas(Nothing)
    End Sub

    ' Cliente: the list of the selected operation's customer.
    Private Sub btnACliente_Click(sender As Object, e As EventArgs) Handles btnACliente.Click
        If IsNothing(grdOperacoes.CurrentRow) Then Exit Sub
        txtCodCliente.Text = grdOperacoes.CurrentRow.Cells("cCodigoCliente").FormattedValue
        lblCliente.Text = grdOperacoes.CurrentRow.Cells("cNomeCliente").FormattedValue
        ' The CPF is cleared because the code alone filters. The view returns to tab 0 and the
        ' list is reloaded for that customer.
        txtCPFCliente.Text = ""
        Seleciona_Aba(btnAGeral, 0)
        Preenche_grdOperacoes()
    End Sub

    '----- Vendas por grupo, produto, vendedor e mês
    Private Const vcFromItens As String = "From opinternai Inner Join opinternac On opinternai.Id_Referencia = CONCAT('OPC-', opinternac.Id) " &
        "Left Join produtos On produtos.CodigoProduto = opinternai.CodigoProduto "

    Public Sub Preenche_grdGrupos()
        Abre_Conexao()
        Dim vlParametros As New List(Of MySqlParameter)
        ' Groups come from the product of each item, and items whose product row is missing fall
        ' into one null group. Cost is quantity times the product's MCusto_NotaFiscalGeral: 4
        ' units at 2,50 give 10,00. The inner join in vcFromItens drops items whose Id_Referencia
        ' matches no operation, and Config_Where with True applies the product and group filters
        ' to the items themselves.
        Dim vlSQL As String = "Select produtos.Grupo As CodigoGrupo, produtos_grupos.Descricao As DescricaoGrupo, Sum(opinternai.Quantidade) As QtdVendasG, " &
            "Sum(opinternai.Subtotal) As TotalVendasG, Sum(opinternai.Quantidade * produtos.MCusto_NotaFiscalGeral) As TotCusto " & vcFromItens &
            "Left Join produtos_grupos On produtos_grupos.Codigo = produtos.Grupo " & Config_Where(vlParametros, True) &
            "Group by produtos.Grupo, produtos_grupos.Descricao Order by TotalVendasG Desc"
        Dim vlTable As DataTable = vlADOCom.FillTable(vlSQL, vlParametros.ToArray)
        cGridview.Fill(grdGrupos, vlTable, Nothing)
        lblQtdGrupos.Text = Texto_Qtd(vlTable, "grupo(s)")
        lblValorTotalG.Text = cFormat.Moeda(Total_Coluna(vlTable, "TotalVendasG"), "0,00", -1)
        lblTotCustoGrupo.Text = cFormat.Moeda(Total_Coluna(vlTable, "TotCusto"), "0,00", -1)
    End Sub

    Public Sub Preenche_grdProdutos()
        Abre_Conexao()
        Dim vlParametros As New List(Of MySqlParameter)
        ' EstoqueTotal is in the Group by because it is selected. Products with equal sales are
        ' ordered by description.
        Dim vlSQL As String = "Select opinternai.CodigoProduto, produtos.Descricao As DescricaoProduto, Sum(opinternai.Quantidade) As QtdVendasP, " &
            "Sum(opinternai.Subtotal) As TotalVendasP, Sum(opinternai.Quantidade * produtos.MCusto_NotaFiscalGeral) As TotalVendasC, produtos.EstoqueTotal " &
            vcFromItens & Config_Where(vlParametros, True) &
            "Group by opinternai.CodigoProduto, produtos.Descricao, produtos.EstoqueTotal Order by TotalVendasP Desc, produtos.Descricao"
        Dim vlTable As DataTable = vlADOCom.FillTable(vlSQL, vlParametros.ToArray)
        cGridview.Fill(grdProdutos, vlTable, Nothing)
        lblQtdProdutos.Text = Texto_Qtd(vlTable, "produto(s)")
        lblValorTotalP.Text = cFormat.Moeda(Total_Coluna(vlTable, "TotalVendasP"), "0,00", -1)
    End Sub

    ' One row per seller and a totals row last. Itens adicionais: the item lines after the first
    ' one of each sale. vCodVendedor holds the seller's usuarios.Id, which fBodyVendas matches to the goals.
    Public Sub Preenche_grdVendedores()
        Abre_Conexao()
        Dim vlParametros As New List(Of MySqlParameter)
        ' The derived table "it" has one row per operation reference: total quantity, line count,
        ' and TotalAd, which sums the subtotals of all lines except the one with the smallest Id.
        ' Lines with subtotals 50 (lowest Id), 30 and 20 give 3 lines, QtdItensAd 2 and
        ' TotalItensAd 50. Greatest keeps an operation without items at 0 additional lines instead
        ' of -1. Operations whose seller code has no usuarios row form one row with a null Id and
        ' name.
        Dim vlSQL As String = "Select usuarios.Id As CodigoVendedor, usuarios.Nome As NomeVendedor, Count(opinternac.Id) As QtdVendas, " &
            "Sum(IFNULL(it.QtdItens, 0)) As QtdItens, Sum(Greatest(IFNULL(it.Linhas, 0) - 1, 0)) As QtdItensAd, " &
            "Sum(opinternac.TotalLiquido) As TotalVendas, Sum(IFNULL(it.TotalAd, 0)) As TotalItensAd From opinternac " &
            "Left Join usuarios On usuarios.Codigo = opinternac.CodigoVendedor " &
            "Left Join (Select i.Id_Referencia, Sum(i.Quantidade) As QtdItens, Count(i.Id) As Linhas, " &
            "Sum(Case When i.Id = (Select Min(p.Id) From opinternai p Where p.Id_Referencia = i.Id_Referencia) Then 0 Else i.Subtotal End) As TotalAd " &
            "From opinternai i Group by i.Id_Referencia) it On it.Id_Referencia = CONCAT('OPC-', opinternac.Id) " &
            Config_Where(vlParametros, False) & "Group by opinternac.CodigoVendedor, usuarios.Id, usuarios.Nome Order by TotalVendas Desc"
        Dim vlTable As DataTable = vlADOCom.FillTable(vlSQL, vlParametros.ToArray)
        ' A missing table is replaced by an empty one and any absent columns are added. The totals
        ' row below can then be built, and the grid ends with it.
        If IsNothing(vlTable) Then vlTable = New DataTable
        For Each vlColuna As String In {"CodigoVendedor", "NomeVendedor", "QtdVendas", "QtdItens", "QtdItensAd", "TotalVendas", "TotalItensAd"}
            If Not vlTable.Columns.Contains(vlColuna) Then vlTable.Columns.Add(vlColuna)
        Next
        ' All totals are taken before the totals row is added, so that row does not count itself;
        ' vlQtdVend excludes it too.
        Dim vlTotal As Double = Total_Coluna(vlTable, "TotalVendas")
        Dim vlQtdVend As Integer = vlTable.Rows.Count
        Dim vlRowTotal As DataRow = vlTable.NewRow
        vlRowTotal("CodigoVendedor") = DBNull.Value
        vlRowTotal("NomeVendedor") = "Total"
        vlRowTotal("QtdVendas") = Total_Coluna(vlTable, "QtdVendas")
        vlRowTotal("QtdItens") = Total_Coluna(vlTable, "QtdItens")
        vlRowTotal("QtdItensAd") = Total_Coluna(vlTable, "QtdItensAd")
        vlRowTotal("TotalVendas") = vlTotal
        vlRowTotal("TotalItensAd") = Total_Coluna(vlTable, "TotalItensAd")
        vlTable.Rows.Add(vlRowTotal)
        cGridview.Fill(grdVendedores, vlTable, Nothing)
        For I As Integer = 0 To grdVendedores.Rows.Count - 1
            With grdVendedores.Rows(I)
                ' Grid rows and table rows are read by the same index, which assumes the grid
                ' shows rows in table order. The ticket is the sales value divided by the count,
                ' and the share is the value divided by the grand total times 100. For example,
                ' 600 from 3 sales out of a 2400 total gives 200 and 25. The totals row gets the
                ' overall ticket, and 100 when the grand total is not zero.
                Dim vlQtd As Double = Val(vlTable.Rows(I).Item("QtdVendas").ToString)
                Dim vlValor As Double = CDbl(vlTable.Rows(I).Item("TotalVendas"))
                If vlQtd <> 0 Then .Cells("vTicketMedio").Value = vlValor / vlQtd Else .Cells("vTicketMedio").Value = 0
                If vlTotal <> 0 Then .Cells("vParticipacao").Value = vlValor / vlTotal * 100 Else .Cells("vParticipacao").Value = 0
            End With
        Next
        ' The last grid row is the totals row and is set in bold.
        grdVendedores.Rows(grdVendedores.Rows.Count - 1).DefaultCellStyle = New DataGridViewCellStyle(grdVendedores.Rows(grdVendedores.Rows.Count - 1).DefaultCellStyle) With {.Font = New Font(grdVendedores.Font, FontStyle.Bold)}
        lblQtdVendedor.Text = vlQtdVend & " vendedor(es) - Total"
        lblValorTotalV.Text = cFormat.Moeda(vlTotal, "0,00", -1)
    End Sub

    Public Sub Preenche_grdProdMes()
        Abre_Conexao()
        Dim vlParametros As New List(Of MySqlParameter)
        ' This is the products tab's item query plus one fixed product. If the product filter is
        ' also set, both conditions must hold. AnoMes as '%Y/%m' puts the year first and a
        ' zero-padded month after it, so the text sort is chronological.
        Dim vlSQL As String = "Select DATE_FORMAT(opinternac.DataOperacao, '%Y/%m') As AnoMes, Sum(opinternai.Quantidade) As QtdVendasPM, " &
            "Sum(opinternai.Subtotal) As TotalVendasPM " & vcFromItens & Config_Where(vlParametros, True) &
            "And opinternai.CodigoProduto = @ProdutoMes Group by AnoMes Order by AnoMes"
        ' The code is the part of lblMProduto before " - ": "123 - Parafuso" gives "123". It is
        ' added after Config_Where's parameters, which does not matter because the parameters are
        ' named. An empty label gives "" and no rows.
        vlParametros.Add(New MySqlParameter("@ProdutoMes", Trim(Split(lblMProduto.Text, " - ")(0))))
        Dim vlTable As DataTable = vlADOCom.FillTable(vlSQL, vlParametros.ToArray)
        cGridview.Fill(grdProdMes, vlTable, Nothing)
        lblQtdMes.Text = Texto_Qtd(vlTable, "mês(es)")
        lblValorTotalM.Text = cFormat.Moeda(Total_Coluna(vlTable, "TotalVendasPM"), "0,00", -1)
    End Sub

    Private Sub btnProdutosGp_Click(sender As Object, e As EventArgs) Handles btnProdutosGp.Click
        If IsNothing(grdGrupos.CurrentRow) Then Exit Sub
        ' The selected group becomes the group filter and the products tab opens with it. The
        ' other filters stay as they are.
        txtGrupoInterno.Text = grdGrupos.CurrentRow.Cells("gCodigoGrupo").FormattedValue
        lblGrupoInterno.Text = grdGrupos.CurrentRow.Cells("gDescricaoGrupo").FormattedValue
        Seleciona_Aba(btnACProdutos, 3)
        Preenche_grdProdutos()
    End Sub

    Private Function Seleciona_Vendedor() As Boolean
        ' The grid holds usuarios.Id, but the filter uses usuarios.Codigo, so the Id is looked up
        ' and converted. The totals row's null code is not numeric and returns False, as does an
        ' Id with no user row.
        If IsNothing(grdVendedores.CurrentRow) Then Return False
        If Not IsNumeric(grdVendedores.CurrentRow.Cells("vCodVendedor").FormattedValue) Then Return False
        Dim vlTable As DataTable = vlADOCom.FillTable("Select Codigo From usuarios Where Id = @Id", {New MySqlParameter("@Id", grdVendedores.CurrentRow.Cells("vCodVendedor").FormattedValue)})
        If IsNothing(vlTable) OrElse vlTable.Rows.Count = 0 Then Return False
        txtVendedor.Text = vlTable.Rows(0).Item("Codigo").ToString
        Procura_Vendedor()
        Return True
    End Function
    Private Sub btnProdutosVd_Click(sender As Object, e As EventArgs) Handles btnProdutosVd.Click
        If Not Seleciona_Vendedor() Then Exit Sub
        Seleciona_Aba(btnACProdutos, 3)
        Preenche_grdProdutos()
    End Sub
    Private Sub btnGruposVd_Click(sender As Object, e As EventArgs) Handles btnGruposVd.Click
        If Not Seleciona_Vendedor() Then Exit Sub
        Seleciona_Aba(btnAGrupos, 2)
        Preenche_grdGrupos()
    End Sub

    Private Sub btnMensal_Click(sender As Object, e As EventArgs) Handles btnMensal.Click
        If IsNothing(grdProdutos.CurrentRow) Then Exit Sub
        ' The tab is switched directly, without Seleciona_Aba, so the tab buttons keep their
        ' previous checked state.
        lblMProduto.Text = grdProdutos.CurrentRow.Cells("pCodigoProduto").FormattedValue & " - " & grdProdutos.CurrentRow.Cells("pDescricaoProduto").FormattedValue
        tabAbas.SelectedIndex = 5
        Preenche_grdProdMes()
    End Sub
    Private Sub btnFindMProd_Click(sender As Object, e As EventArgs) Handles btnFindMProd.Click
        cForms.OpenModal(fConsultaProdutos, -1)
        ' Cancelling the lookup keeps the current monthly product.
        If fConsultaProdutos.lblCodigo.Text = "" Then Exit Sub
        lblMProduto.Text = fConsultaProdutos.lblCodigo.Text & " - " & fConsultaProdutos.lblDescricao.Text
        Preenche_grdProdMes()
    End Sub
    Private Sub btnVoltarM_Click(sender As Object, e As EventArgs) Handles btnVoltarM.Click
        tabAbas.SelectedIndex = 3
    End Sub

    '----- Impressão
    Public Sub Preenche_grdRelItens()
        Abre_Conexao()
        Dim vlParametros As New List(Of MySqlParameter)
        ' ValorUnitario is the average price weighted by quantity: 2 units at 10 and 3 at 15 give
        ' 65 / 5 = 13.
        Dim vlSQL As String = "Select opinternai.CodigoProduto, produtos.Descricao As DescricaoProduto, Sum(opinternai.Quantidade) As Quantidade, " &
            "Sum(opinternai.Subtotal) / Sum(opinternai.Quantidade) As ValorUnitario, Sum(opinternai.Subtotal) As Subtotal " &
            vcFromItens & Config_Where(vlParametros, True) & "Group by opinternai.CodigoProduto, produtos.Descricao Order by produtos.Descricao"
        ' The FillTable result goes straight to the grid; this method does not check it for
        ' Nothing.
        cGridview.Fill(grdRelItens, vlADOCom.FillTable(vlSQL, vlParametros.ToArray), Nothing)
    End Sub

    ' Writes the grid as a PDF through the project's PDF helper and opens it. Returns the file.
    Friend Function Imprime_Lista(vGrid As DataGridView, vModelo As String) As String
        ' The form's state as JSON and the grid as a DataTable are handed to cPDF with the named
        ' template under the application's Relatorios\Operacoes folder. The HTMLMascara path is
        ' opened and also returned.
        Dim varPDFObj As New cPDF
        varPDFObj.JSonObj = cForms.Form2JSon(Me)
        varPDFObj.DatatableObj.Add(cForms.GridviewToDataTable(vGrid, -1))
        varPDFObj.Imprime_HTML(App_Path() & "\Relatorios\Operacoes\" & vModelo)
        varPDFObj.PDFOpen(varPDFObj.HTMLMascara, False)
        Return varPDFObj.HTMLMascara
    End Function

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        ' The report grid is refilled first, so the printout follows the current filters. The
        ' products print below uses grdProdutos as it was last filled.
        If cCombobox.GetValue(cboRelatorio) = "IT" Then
            Preenche_grdRelItens()
            Imprime_Lista(grdRelItens, "PDF3-ConsultaItens.html")
        Else
            Preenche_grdOperacoes()
            Imprime_Lista(grdOperacoes, "PDF3-ConsultaOperacoes.html")
        End If
    End Sub
    Private Sub btnImprimirProd_Click(sender As Object, e As EventArgs) Handles btnImprimirProd.Click
        Imprime_Lista(grdProdutos, "PDF3-ConsultaProdutos.html")
    End Sub
End Class
