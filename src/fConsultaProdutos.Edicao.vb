Imports MySql.Data.MySqlClient

Partial Public Class fConsultaProdutos
    Inherits System.Windows.Forms.Form

    ' Escolher e fechar terminam a pesquisa modal com Hide (a instância fica para quem lê lblCodigo). O Mono só
    ' devolve as janelas que o diálogo desabilitou quando ele fecha: o resultado do diálogo o fecha de fato.
    Private Sub fMe_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible AndAlso Me.Modal Then Me.DialogResult = DialogResult.OK
        ' Tirada da janela principal para a pesquisa (OpenModal) enquanto estava na edição de preços ou fiscal: volta à pesquisa.
        If Not Me.Visible AndAlso Me.TopLevel AndAlso tabEdit.SelectedIndex <> 0 Then
            For Each vCol As String In {"cNCM", "cICMS", "cCusto", "cMargem", "cGravar"}
                grdProdutos.Columns(vCol).Visible = False
            Next
            grdProdutos.ReadOnly = True
            grdProdutos.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            tabEdit.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Depois da pesquisa: Disponível = estoque total - reservas; com Produtos.ConsultaZeradosCinza as
    ''' linhas sem estoque ficam em cinza (kits e serviços não têm estoque próprio).
    ''' </summary>
    Public Sub Pinta_grdProdutos()
        Dim vColEstoque As String = "cEstTotal"
        If grdProdutos.Columns("cEstLoja").Visible Then vColEstoque = "cEstLoja"
        For Each vRow As DataGridViewRow In grdProdutos.Rows
            Dim vEstoque As Double = Numero(vRow.Cells(vColEstoque).Value)
            vRow.Cells("cEstDisponivel").Value = Numero(vRow.Cells("cEstTotal").Value) - Numero(vRow.Cells("cEstComprometido").Value)
            Dim vTipo As String = vRow.Cells("colTipoItem").FormattedValue
            If varEstoqueZeroCinza And vEstoque <= 0 And vTipo <> "05" And vTipo <> "09" Then
                vRow.DefaultCellStyle = vRow.DefaultCellStyle.Clone ' cada linha com o seu estilo (o Mono partilha o do modelo)
                vRow.DefaultCellStyle.ForeColor = Color.Gray
                vRow.DefaultCellStyle.BackColor = Color.Gainsboro
            End If
        Next
    End Sub
    Private Function Numero(varValor As Object) As Double
        Dim vNum As Double = 0
        If IsNothing(varValor) OrElse IsDBNull(varValor) Then Return 0
        Double.TryParse(varValor.ToString, vNum)
        Return vNum
    End Function

    '---------------------------------------------------------------------------------------------
    ' Edição de preços
    '---------------------------------------------------------------------------------------------
    Private Sub btnAPrecoVenda_Click(sender As Object, e As EventArgs) Handles btnAPrecoVenda.Click
        tabAbas.SelectedIndex = 0
        grdProdutos.Columns("cCusto").Visible = True
        grdProdutos.Columns("cMargem").Visible = True
        grdProdutos.Columns("cGravar").Visible = True
        grdProdutos.Columns("cGravar").ReadOnly = False
        grdProdutos.ReadOnly = False
        grdProdutos.SelectionMode = DataGridViewSelectionMode.CellSelect
        pnlMenuL.Visible = False
        Me.tabEdit.SelectedTab = TabPage5
    End Sub
    Private Sub btnCalcular_Click(sender As Object, e As EventArgs) Handles btnCalcular.Click
        Calcula_NovosPrecos()
    End Sub
    ''' <summary>
    ''' Novo preço (coluna "a Salvar") de cada linha: custo × (1 + margem / 100), como mFPrecoVenda, ou o
    ''' preço atual mais o percentual de txtPerc. Linhas sem custo ficam sem novo preço no primeiro modo.
    ''' </summary>
    Public Sub Calcula_NovosPrecos()
        Dim vPerc As Double = Numero(txtPerc.Text)
        For Each vRow As DataGridViewRow In grdProdutos.Rows
            Dim vNovo As Double
            If cCombobox.GetValue(cboMargem) = "Margem" Then
                Dim vCusto As Double = Numero(vRow.Cells("cCusto").Value)
                If vCusto <= 0 Then
                    vRow.Cells("cGravar").Value = ""
                    Continue For
                End If
                vNovo = vCusto * (1 + Numero(vRow.Cells("cMargem").Value) / 100)
            Else
                vNovo = Numero(vRow.Cells("cPrecoVenda").Value) * (1 + vPerc / 100)
            End If
            vRow.Cells("cGravar").Value = Moeda(vNovo, "")
        Next
    End Sub
    Private Sub grdProdutos_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles grdProdutos.CellBeginEdit
        varValorAnteriorCell = grdProdutos.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue
    End Sub
    Private Sub grdProdutos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdProdutos.CellEndEdit
        Dim vCell As DataGridViewCell = grdProdutos.Rows(e.RowIndex).Cells(e.ColumnIndex)
        If vCell.FormattedValue = "" Then Exit Sub
        If Not IsNumeric(vCell.FormattedValue) Then
            vCell.Value = varValorAnteriorCell
        Else
            vCell.Value = Moeda(vCell.FormattedValue, "")
        End If
    End Sub
    Private Sub btnSalvarPreco_Click(sender As Object, e As EventArgs) Handles btnSalvarPreco.Click
        Dim vQtd As Integer = Salva_NovosPrecos()
        mPNAlert.ShowAlert("Preços alterados: " & vQtd, PNAlertType.Info)
        Atualiza_grdProdutos()
    End Sub
    ''' <summary>Grava cada novo preço numérico por cEstoque.Produto_Precos (que registra a alteração em produtos_precos).</summary>
    Public Function Salva_NovosPrecos() As Integer
        Dim vQtd As Integer = 0
        For Each vRow As DataGridViewRow In grdProdutos.Rows
            Dim vNovo As String = vRow.Cells("cGravar").FormattedValue
            If vNovo = "" OrElse Not IsNumeric(vNovo) Then Continue For
            If Math.Round(Numero(vNovo), 2) = Numero(vRow.Cells("cPrecoVenda").Value) Then Continue For ' preço igual: nada a alterar
            If cEstoque.Produto_Precos(vlADOCom, vRow.Cells("cCodigo").FormattedValue, Math.Round(Numero(vNovo), 2), lblTitulo.Text) Then vQtd += 1
        Next
        Return vQtd
    End Function

    '---------------------------------------------------------------------------------------------
    ' Edição fiscal (aberta por btnACadastro, que confere Produtos.Fiscal.Alterar): tributação ICMS de toda a pesquisa
    '---------------------------------------------------------------------------------------------
    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Dim vQtd As Integer = Troca_TributacaoICMS(cCombobox.GetValue(cboTributacao))
        mPNAlert.ShowAlert("Tributação alterada em " & vQtd & " produto(s)", PNAlertType.Info)
        Atualiza_grdProdutos()
    End Sub
    ''' <summary>Troca produtos.idICMS de cada produto do resultado da pesquisa.</summary>
    Public Function Troca_TributacaoICMS(varIdICMS As String) As Integer
        Dim vQtd As Integer = 0
        If varIdICMS = "" Then Return 0
        For Each vRow As DataGridViewRow In grdProdutos.Rows
            vQtd += vlADOCom.Comando_SQL("Update produtos set idICMS = @Id where CodigoProduto = @Codigo", False,
                                         {New MySqlParameter("@Id", varIdICMS), New MySqlParameter("@Codigo", vRow.Cells("cCodigo").FormattedValue)})
        Next
        Return vQtd
    End Function
End Class
