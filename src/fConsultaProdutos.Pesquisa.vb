Partial Public Class fConsultaProdutos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With no button pressed, the pointer position over the title is stored in bz and ca. While a
    ''' button is held, the form moves by the pointer's distance from that stored point. Because the
    ''' form moves with the pointer, the stored point stays valid. For example, a press at X=10
    ''' followed by a move to X=25 shifts Left by 15.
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
    ''' Works like the title-label drag, but keeps its own pair cb and cc. Dragging from the panel
    ''' is then measured against a point taken over the panel itself.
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
    ''' <summary>
    ''' Toggles the side menu and places btnFiltro at one of two fixed positions, so it is not
    ''' covered while the menu is open.
    ''' </summary>
    Private Sub btnMenuH_Click(sender As Object, e As EventArgs) Handles btnMenuH.Click
        pnlMenuL.Visible = Not pnlMenuL.Visible
        btnFiltro.Left = 962
        If pnlMenuL.Visible Then btnFiltro.Left = 774
    End Sub
    ''' <summary>
    ''' The labels are cleared first, so a caller reading lblCodigo after closing sees no product
    ''' chosen. On the search tab the form is only hidden, and fMe_VisibleChanged turns a modal hide
    ''' into DialogResult.OK. In price or fiscal editing the form is closed and disposed instead.
    ''' </summary>
    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        lblCodigo.Text = ""
        lblDescricao.Text = ""
        If (tabEdit.SelectedIndex = 0) Then
            Me.Hide()
        Else
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub btnMFechar_Click(sender As Object, e As EventArgs)
        pnlMenuL.Visible = False
    End Sub
    ''' <summary>
    ''' Places the form against fPrincipal's title, body and fixed menu. It also picks the web or
    ''' local connection that every query in the form uses through vlADOCom.
    ''' </summary>
    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Top = fPrincipal.Top + fPrincipal.pnlTitulo.Height + ((fPrincipal.pnlBody.Height - Me.Height) / 3)
        Me.Left = fPrincipal.Left + fPrincipal.pnlMenuLFixo.Width + 40
        If varServidorWebBool Then
            vlADOCom = vgADOComWeb
        Else
            vlADOCom = vgADOComLoc
        End If
    End Sub
    ''' <summary>
    ''' The connection is opened on every activation, not only the first. If it fails, the form
    ''' closes before any query runs. Active_Load runs once, guarded by vLoad.
    ''' </summary>
    Private Sub fMe_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Dim bd As Boolean = vlADOCom.OpenBD("")
        If bd = False Then
            MsgBox("Problemas ao conectar servidor de dados.", vbInformation, "Aviso")
            Me.Close()
            Exit Sub
        End If
        If vLoad = False Then Active_Load()
        txtDescricao.SetFocusAll()
    End Sub
    ''' <summary>
    ''' Enter moves focus to the next control, like Tab. The named controls are skipped so that
    ''' Enter keeps its own meaning in them.
    ''' </summary>
    Private Sub fMe_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(13) Then
            If Me.ActiveControl.Name = "txtCPF" Then
                Exit Sub
            ElseIf Me.ActiveControl.Name = "txtObservacao" Then
                Exit Sub
            ElseIf Me.ActiveControl.Name = "txtLimiteCredito" Then
                Exit Sub
            End If
            Dim cSender As Control = CType(sender, Control)
            cSender.SelectNextControl(Me.ActiveControl, True, True, True, True)
            e.Handled = True
        End If
        If e.KeyChar = Chr(27) Then
        End If
    End Sub
    ''' <summary>
    ''' The Up arrow sends Shift+Tab to move focus back one control. The named controls keep the
    ''' arrow for their own use.
    ''' </summary>
    Private Sub fMe_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Up Then
            If Me.ActiveControl.Name = "txtObservacao" Then
                Exit Sub
            ElseIf Me.ActiveControl.Name = "grdContatos" Then
                Exit Sub
            End If
            My.Computer.Keyboard.SendKeys("+{TAB}")
            e.Handled = True
        End If
        If e.KeyCode = Keys.F1 Then
        End If
    End Sub
    ''' <summary>
    ''' The combos must be filled before Limpa_Tela, because it sets cboMargem.SelectedIndex to 0
    ''' without a Try. On an empty combo that would throw. The column widths shrink as each optional
    ''' column becomes visible.
    ''' </summary>
    Private Sub Active_Load()
        Carrega_cboMargem()
        Carrega_cboTipoFind()
        If Config_VeltaTia2("Produtos.Confeccao", "0") Then
            grdProdutos.Columns("cDescricao").Width = 260
            grdProdutos.Columns("cCor").Visible = True
            grdProdutos.Columns("cTam").Visible = True
            grdProdutos.Columns("cUnidade").Visible = False
            Carrega_cboTamanhos()
            pnlConf.Visible = True
        End If
        If Config_VeltaTia2("Produtos.EstoqueComprometido", "0") Then
            grdProdutos.Columns("cDescricao").Width = 250
            grdProdutos.Columns("cEstComprometido").Visible = True
            grdProdutos.Columns("cEstDisponivel").Visible = True
        End If
        grdProdutos.Columns("cReferencia").Visible = Config_VeltaTia2("Produtos.ConsultaReferencia", "0")
        grdProdutos.Columns("cPrecoAtacado").Visible = Config_VeltaTia2("Venda-PrecoAtacado", "0")
        If varMargemGrupo Then grdProdutos.Columns("cMargem").HeaderText = "Margem Gp"
        Limpa_Tela()
        vLoad = True
    End Sub
    ''' <summary>
    ''' cboTamanho is filled only when Produtos.Confeccao is on. Selecting index 0 in an empty combo
    ''' throws, so the Try is needed.
    ''' </summary>
    Private Sub Limpa_Tela()
        cForms.Clear(Me)
        Try
            cboTamanho.SelectedIndex = 0
        Catch ex As Exception
        End Try
        cboMargem.SelectedIndex = 0
        cboCusto.Items.Clear()
        cCombobox.AddItem(cboCusto, "Custo Médio", "M")
        cCombobox.AddItem(cboCusto, "Último Custo", "U")
        ' The cost source defaults to the Estoque.Custo setting. The search type is read per
        ' terminal through vgNTerminal.
        cCombobox.SetIndex(cboCusto, vlADOCom.Config_Get("Estoque.Custo", "M", "*"))
        cCombobox.SetIndex(cboTipoFind, vlADOCom.Config_Get("Produtos.TipoPesquisa", "S", vgNTerminal))
    End Sub
    ''' <summary>
    ''' Entry "0" stands for all sizes. Config_Where treats that value as no size filter.
    ''' </summary>
    Sub Carrega_cboTamanhos()
        Dim tb As DataTable
        cboTamanho.Items.Clear()
        cCombobox.AddItem(cboTamanho, "(Todos)", "0")
        tb = vlADOCom.FillTable("produtos_tam", " Order by Descricao")
        If (Not IsNothing(tb)) Then
            For i As Integer = 0 To tb.Rows.Count - 1
                cCombobox.AddItem(cboTamanho, tb.Rows(i)("Descricao").ToString, tb.Rows(i)("Id").ToString)
            Next
        End If
        Try
            cboTamanho.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
        Atualiza_grdProdutos()
    End Sub
    ''' <summary>
    ''' Backslashes are doubled and single quotes repeated, so that the text stays inside the quoted
    ''' LIKE literals. For example, O'Neil becomes O''Neil. Nothing returns an empty string.
    ''' </summary>
    Private Function EscapaSql(valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' The filter icon starts teal and turns orange only for the advanced filters: inactive
    ''' products, observation, missing NCM and NCM text. Group, brand and color do not change its
    ''' color. Atualiza_grdProdutos reads the color right after this call.
    ''' </summary>
    Private Function Config_Where() As String
        Dim sql As String
        btnFiltro.IconColor = Color.FromArgb(30, 158, 172)
        ' In VB, True equals -1, so multiplying by -1 gives 1 when the box is checked and 0 when
        ' it is not.
        sql = "Where produtos.Id <> '' and produtos.Ativo = '" & chkAtivo.Checked * (-1) & "' " & vWhere
        If txtDescricao.Text <> "" Then
            ' In combined mode, every word must appear in the description. For example, "caneta
            ' azul" gives Descricao like '%caneta%' and Descricao like '%azul%'. The whole text
            ' may instead match UReferencia. A double space yields an empty word, and '%%' matches
            ' any description.
            If cCombobox.GetValue(cboTipoFind) = "C" Then
                Dim palavras = txtDescricao.Text.Split(" ")
                sql = sql & " And ( "
                For r As Integer = 0 To palavras.Length - 1
                    sql = sql & " produtos.Descricao like '%" & EscapaSql(palavras(r)) & "%' and "
                Next
                ' Drops the trailing "and " left by the loop, so the OR on the reference joins a
                ' complete condition.
                sql = cFormat.Left(sql, sql.Length - 4)
                sql = sql & " or produtos.UReferencia like '%" & EscapaSql(txtDescricao.Text) & "%') "
            Else
                sql = sql & " And (produtos.Descricao like '%" & EscapaSql(txtDescricao.Text) & "%' or produtos.UReferencia like '%" & EscapaSql(txtDescricao.Text) & "%') "
            End If
        End If
        If chkAtivo.Checked = False Then btnFiltro.IconColor = Color.DarkOrange
        If txtGrupo.Text <> "" Then sql = sql & " And produtos_grupos.Descricao like '%" & EscapaSql(txtGrupo.Text) & "%' "
        If txtMarca.Text <> "" Then sql = sql & " And fabricantes.Descricao like '%" & EscapaSql(txtMarca.Text) & "%' "
        If txtCor.Text <> "" Then sql = sql & " And produtos_cor.Descricao like '%" & EscapaSql(txtCor.Text) & "%' "
        If txtObservacao.Text <> "" Then
            sql = sql & " And produtos.Observacao like '%" & EscapaSql(txtObservacao.Text) & "%' "
            btnFiltro.IconColor = Color.DarkOrange
        End If
        If chkNCMErros.Checked Then
            sql = sql & " And produtos_ncm.descricao IS null "
            btnFiltro.IconColor = Color.DarkOrange
        End If
        If txtNCM.Text <> "" Then
            sql = sql & " And produtos.NCM_SH like '%" & EscapaSql(txtNCM.Text) & "%' "
            btnFiltro.IconColor = Color.DarkOrange
        End If
        ' Sizes filter only when the clothing panel is shown, and "0" means all sizes.
        If pnlConf.Visible Then
            If cCombobox.GetValue(cboTamanho) <> "0" Then
                sql = sql & " And produtos.Tamanho = '" & cCombobox.GetValue(cboTamanho) & "' "
            End If
        End If
        Return sql
    End Function
    ''' <summary>
    ''' When Produtos.ConsultaEstoque is "L", the total stock column gives way to the store column,
    ''' bound to EstQuantidade_ plus the company code. Pinta_grdProdutos checks which of the two is
    ''' visible to decide the stock that greys a row.
    ''' </summary>
    Private Sub Atualiza_grdProdutos()
        If Config_VeltaTia2("Produtos.ConsultaEstoque", "T") = "L" Then
            grdProdutos.Columns("cEstTotal").Visible = False
            grdProdutos.Columns("cEstLoja").Visible = True
            grdProdutos.Columns("cEstLoja").HeaderText = "Estoque L-" & cFormat.Rigth(vgEmpresaCodigo, 2)
            grdProdutos.Columns("cEstLoja").DataPropertyName = "EstQuantidade_" & vgEmpresaCodigo
        End If
        tabAbas.SelectedIndex = 0
        Dim sWhere As String = Config_Where()
        If btnFiltro.IconColor = Color.DarkOrange Then mPNAlert.ShowAlert("Filtros avançados ativo", PNAlertType.Warning)
        Dim sqlJoin As String
        sqlJoin = ""
        sqlJoin = sqlJoin & " Left Join produtos_grupos on produtos_grupos.codigo = produtos.grupo "
        sqlJoin = sqlJoin & " Left Join fabricantes on fabricantes.codigo = produtos.grupom "
        sqlJoin = sqlJoin & " Left Join tributacaoicms on tributacaoicms.id = produtos.idICMS "
        sqlJoin = sqlJoin & " Left Join produtos_ncm on produtos_ncm.codigo = produtos.ncm_sh "
        Dim cJoin As String = ""
        If pnlConf.Visible Then
            sqlJoin = sqlJoin & " Left Join produtos_cor on produtos_cor.id = produtos.cor "
            sqlJoin = sqlJoin & " Left Join produtos_tam on produtos_tam.id = produtos.tamanho "
            cJoin = ", produtos_cor.Descricao as NomeCor, produtos_tam.descricao as NomeTam "
        End If
        Dim vMargem As String = " produtos.margem as bdMargem, "
        If varMargemGrupo Then vMargem = "produtos_grupos.gmargem as bdMargem, "
        ' With an empty selection, the cost combo is reset from the setting first. Otherwise the
        ' built column name would lack its prefix.
        If cCombobox.GetValue(cboCusto) = "" Then cCombobox.SetIndex(cboCusto, vlADOCom.Config_Get("Estoque.Custo", "M", "*"))
        ' The combo value prefixes the column name. For example, "M" selects
        ' MCusto_NotaFiscalGeral, and "U" selects UCusto_NotaFiscalGeral.
        Dim vCusto As String = " produtos." & cCombobox.GetValue(cboCusto) & "Custo_NotaFiscalGeral as bdCusto, "
        Dim sql As String = "Select produtos.*, " & vMargem & vCusto & " produtos_grupos.descricao as NomeGrupo, tributacaoicms.DescricaoICMS, 
                produtos_ncm.descricao as NCMDescricao, produtos_ncm.VigenciaFim as NCMDataFim, 
                fabricantes.descricao as NomeMarca " & cJoin & " from produtos "
        ' The query returns at most 1000 rows. Above 990 rows, the user is warned that the result
        ' may be cut.
        sql = sql & sqlJoin & sWhere & " Order by Descricao limit 1000"

        Dim tb As DataTable = vlADOCom.FillTable(sql)
        Me.lblCarregando.Visible = True
        Me.grdProdutos.Visible = False
        If (Not IsNothing(tb)) Then
            If tb.Rows.Count > 990 Then
                mPNAlert.ShowAlert("Limite de pesquisa atingido", PNAlertType.Warning)
            End If
        End If
        cGridview.Fill(grdProdutos, tb, lblCarregando)
        ' Painting must follow Fill, because it reads the cells just loaded and writes the
        ' available stock.
        Pinta_grdProdutos()
        Me.grdProdutos.Visible = True
        Me.lblCarregando.Visible = False
    End Sub
    ''' <summary>
    ''' Takes the current row, not e.RowIndex. Hiding the form then ends a modal search with OK.
    ''' </summary>
    Private Sub grdProdutos_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdProdutos.CellContentDoubleClick
        Dim MY_ROW As Integer = grdProdutos.CurrentRow.Index
        lblCodigo.Text = grdProdutos.Rows(MY_ROW).Cells("cCodigo").FormattedValue
        lblDescricao.Text = grdProdutos.Rows(MY_ROW).Cells("cDescricao").FormattedValue
        Me.Hide()
    End Sub
    Private Sub btnFiltro_Click(sender As Object, e As EventArgs) Handles btnFiltro.Click
        If tabAbas.SelectedIndex = 0 Then
            tabAbas.SelectedIndex = 1
        Else
            tabAbas.SelectedIndex = 0
        End If
    End Sub
    Private Sub txtDescricao_KeyPressEnter(sender As Object, e As EventArgs) Handles txtDescricao.KeyPressEnter
        Atualiza_grdProdutos()
        grdProdutos.Select()
    End Sub
    ''' <summary>
    ''' Enter selects the current product. Suppressing the key stops the grid from also moving down
    ''' a row.
    ''' </summary>
    Private Sub grdProdutos_KeyDown(sender As Object, e As KeyEventArgs) Handles grdProdutos.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSelecionar.PerformClick()
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps the labels in step with the current row. When the grid has no current row, On Error
    ''' Resume Next skips the failing reads, and the labels keep their last values.
    ''' </summary>
    Private Sub grdProdutos_SelectionChanged(sender As Object, e As EventArgs) Handles grdProdutos.SelectionChanged
        On Error Resume Next
        Dim MY_ROW As Integer = grdProdutos.CurrentRow.Index
        lblCodigo.Text = grdProdutos.Rows(MY_ROW).Cells("cCodigo").FormattedValue
        lblDescricao.Text = grdProdutos.Rows(MY_ROW).Cells("cDescricao").FormattedValue
    End Sub
    ''' <summary>
    ''' The form hides even if reading the row fails. The caller then reads whatever the labels last
    ''' held.
    ''' </summary>
    Private Sub btnSelecionar_Click(sender As Object, e As EventArgs) Handles btnSelecionar.Click
        Try
            Dim MY_ROW As Integer = grdProdutos.CurrentRow.Index
            lblCodigo.Text = grdProdutos.Rows(MY_ROW).Cells("cCodigo").FormattedValue
            lblDescricao.Text = grdProdutos.Rows(MY_ROW).Cells("cDescricao").FormattedValue
        Catch ex As Exception
        End Try
        Me.Hide()
    End Sub
    Private Sub btnFaltas_Click(sender As Object, e As EventArgs) Handles btnFaltas.Click
        Dim Frm As New fProdutosFaltas
        cForms.OpenModal(Frm)
    End Sub

    ''' <summary>
    ''' Fiscal editing needs the Produtos.Fiscal.Alterar permission. Moving tabEdit off index 0
    ''' makes btnFechar close the form instead of hiding it. It also makes fMe_VisibleChanged
    ''' restore the search layout when the form is hidden.
    ''' </summary>
    Private Sub btnACadastro_Click(sender As Object, e As EventArgs) Handles btnACadastro.Click
        If Not cUsuario.Usuario_Acesso(vgEmpresaDados.CNPJ, lblTitulo.Text, "Produtos.Fiscal.Alterar", vgUsuario, vlADOCom) Then
            mPNAlert.ShowAlert("Usuário sem acesso", PNAlertType.Warning, "Produtos.Fiscal.Alterar")
            Exit Sub
        End If
        tabAbas.SelectedIndex = 0
        grdProdutos.Columns("cNCM").Visible = True
        grdProdutos.Columns("cICMS").Visible = True
        grdProdutos.SelectionMode = DataGridViewSelectionMode.CellSelect
        Carrega_cboTributacoes()
        pnlMenuL.Visible = False
        Me.tabEdit.SelectedTab = TabPage4
    End Sub
    ''' <summary>
    ''' The ids loaded here, ordered by Ordem, are what btnGravar passes to Troca_TributacaoICMS. An
    ''' empty table leaves the combo blank, and the Try absorbs the failed selection.
    ''' </summary>
    Public Sub Carrega_cboTributacoes()
        Dim tb As DataTable
        cboTributacao.Items.Clear()
        tb = vlADOCom.FillTable("tributacaoicms", "Ordem")
        If (Not IsNothing(tb)) Then
            For i As Integer = 0 To tb.Rows.Count - 1
                cCombobox.AddItem(cboTributacao, tb.Rows(i)("DescricaoICMS").ToString, tb.Rows(i)("Id").ToString)
            Next
        End If
        Try
            cboTributacao.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Config_Where reads the values "S" and "C". The stored per-terminal default may not match
    ''' either item, which is why the Try is there.
    ''' </summary>
    Sub Carrega_cboTipoFind()
        cboTipoFind.Items.Clear()
        cCombobox.AddItem(cboTipoFind, "Sequencial", "S")
        cCombobox.AddItem(cboTipoFind, "Combinada", "C")
        Try
            cCombobox.SetIndex(cboTipoFind, vlADOCom.Config_Get("Produtos.TipoPesquisa", "S", vgNTerminal))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Calcula_NovosPrecos compares the value with "Margem" to choose cost plus margin. Any other
    ''' value adds the txtPerc percent to the current price.
    ''' </summary>
    Sub Carrega_cboMargem()
        cboMargem.Items.Clear()
        cCombobox.AddItem(cboMargem, "Baseado no custo + margem", "Margem")
        cCombobox.AddItem(cboMargem, "Preço atual mais ?? %", "PrecoVenda")
        Try
            cboMargem.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
End Class
