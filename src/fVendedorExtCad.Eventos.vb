Imports MySql.Data.MySqlClient
Partial Public Class fVendedorExtCad

    ' The external seller is the person's record in clientes, marked VendedorExterno = '1'.
    Private Sub fMe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Puts the window below fPrincipal's title panel, a third of the way down the free height
        ' of the body panel. For example, a body 600 high and a window 300 high give a gap of 100.
        Me.Top = fPrincipal.Top + fPrincipal.pnlTitulo.Height + ((fPrincipal.pnlBody.Height - Me.Height) / 3)
        Me.Left = fPrincipal.Left + fPrincipal.pnlMenuLFixo.Width + 20
        ' The connection must be chosen here, because Activated opens it right after.
        Abre_Conexao()
        pnlBody.Visible = True
    End Sub

    Private Sub Abre_Conexao()
        ' The connection is chosen only once per form instance. A later change to
        ' varServidorWebBool does not switch it.
        If IsNothing(vlADOCom) Then
            If varServidorWebBool Then vlADOCom = vgADOComWeb Else vlADOCom = vgADOComLoc
        End If
    End Sub

    Private Sub fMe_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activated fires on every return to the screen, and openChildForm also raises it for
        ' docked screens. So the connection is checked each time, and a failure closes the screen.
        If Not vlADOCom.OpenBD("") Then
            MsgBox("Problemas ao conectar servidor de dados.", MsgBoxStyle.Information, "Aviso")
            Me.Close()
            Exit Sub
        End If
        ' vLoad limits the clearing to the first activation, so coming back to the screen keeps
        ' what was typed.
        If Not vLoad Then
            Limpa_Tela()
            vLoad = True
        End If
    End Sub

    Private Sub Carrega_cboUF()
        cboUF.Items.Clear()
        ' Split with no delimiter splits on spaces, which gives 27 state codes.
        cboUF.Items.AddRange(Split("AC AL AM AP BA CE DF ES GO MA MG MS MT PA PB PE PI PR RJ RN RO RR RS SC SE SP TO"))
    End Sub

    ''' <summary>
    ''' Puts the screen back to a new, empty record. The blank lblID makes the next Grava_Registro
    ''' insert a row.
    ''' </summary>
    Friend Sub Limpa_Tela()
        cForms.Clear(Me)
        lblID.Text = ""
        chkAtivo.Checked = True
        LblRetornoIncluindo.Text = "-"
        If cboUF.Items.Count = 0 Then Carrega_cboUF()
        cboUF.SelectedIndex = -1
        cboMunicipio.Items.Clear()
        grdOperacoes.Rows.Clear()
        grdProdutos.Rows.Clear()
        grdResumoMensal.Rows.Clear()
        grdPagamentos.Rows.Clear()
        btnAVender.Visible = False
        tabAbas0.SelectedIndex = 0
    End Sub

    Friend Sub Procura_Registro()
        Abre_Conexao()
        ' The code is read before Limpa_Tela runs, because cForms.Clear empties txtCodigoCliente.
        Dim vlCodigo As String = Digito6(Trim(txtCodigoCliente.Text))
        Limpa_Tela()
        ' A blank code leaves the screen empty, with no query.
        If vlCodigo = "" Then Exit Sub
        Dim vlRow As DataRow = vlADOCom.FindRow("clientes", "Codigo = @Codigo", {New MySqlParameter("@Codigo", vlCodigo)})
        ' A True vIDNew after FindRow is taken as meaning no client has this code. The screen
        ' stays cleared and shows a message.
        If vlADOCom.vIDNew Then
            LblRetornoIncluindo.Text = "Código " & vlCodigo & " não encontrado"
            Exit Sub
        End If
        ' Filling lblID sends the next save down the update-by-Id branch.
        lblID.Text = vlRow("Id").ToString
        txtCodigoCliente.Text = vlRow("Codigo").ToString
        txtNome.Text = vlRow("Nome").ToString
        txtCPF.Text = vlRow("CPF").ToString
        txtInscricaoEstadual.Text = vlRow("InscricaoEstadual").ToString
        txtTelefone.Text = vlRow("Telefone").ToString
        txtEmail.Text = vlRow("Email").ToString
        txtEndereco.Text = vlRow("Endereco").ToString
        txtNumero.Text = vlRow("Numero").ToString
        txtBairro.Text = vlRow("Bairro").ToString
        txtComplemento.Text = vlRow("Complemento").ToString
        txtCEP.Text = vlRow("CEP").ToString
        txtObservacao.Text = vlRow("Observacao").ToString
        cboUF.SelectedItem = vlRow("UF").ToString
        ' The city list gets only the saved city, so the combo can show it without loading the
        ' state's cities.
        If vlRow("Municipio").ToString <> "" Then
            cboMunicipio.Items.Add(vlRow("Municipio").ToString)
            cboMunicipio.SelectedIndex = 0
        End If
        chkAtivo.Checked = (vlRow("Ativo").ToString = "1")
        ' Any client can be opened here. Saving marks the client as an external seller.
        If vlRow("VendedorExterno").ToString = "1" Then
            LblRetornoIncluindo.Text = "Vendedor externo"
        Else
            LblRetornoIncluindo.Text = "Cliente, ainda não é vendedor externo"
        End If
        btnAVender.Visible = True
        Preenche_Vendas()
    End Sub

    ''' <summary>
    ''' Inserts when lblID is blank and updates otherwise. Returns False, after an alert, when the
    ''' name is blank or the write fails.
    ''' </summary>
    Friend Function Grava_Registro() As Boolean
        Abre_Conexao()
        If Trim(txtNome.Text) = "" Then
            mPNAlert.ShowAlert("Informe o nome", PNAlertType.Warning)
            Return False
        End If
        Dim vlRow As DataRow
        If lblID.Text <> "" Then
            vlRow = vlADOCom.FindRow("clientes", "Id = @Id", {New MySqlParameter("@Id", lblID.Text)})
        Else
            vlRow = vlADOCom.FindRow("clientes", "+")
            ' The new code is the largest numeric Codigo plus one. For example, codes 000009 and
            ' 000010 give 11, and an empty table gives 1 through IFNULL.
            Dim vlTable As DataTable = vlADOCom.FillTable("Select IFNULL(Max(CAST(Codigo As UNSIGNED)), 0) + 1 As Proximo From clientes")
            vlRow("Codigo") = Digito6(vlTable.Rows(0).Item("Proximo").ToString)
        End If
        vlRow("Nome") = txtNome.Text
        vlRow("CPF") = txtCPF.Text
        vlRow("InscricaoEstadual") = txtInscricaoEstadual.Text
        vlRow("Telefone") = txtTelefone.Text
        vlRow("Email") = txtEmail.Text
        vlRow("Endereco") = txtEndereco.Text
        vlRow("Numero") = txtNumero.Text
        vlRow("Bairro") = txtBairro.Text
        vlRow("Complemento") = txtComplemento.Text
        vlRow("CEP") = txtCEP.Text
        vlRow("UF") = cboUF.Text
        vlRow("Municipio") = cboMunicipio.Text
        vlRow("Observacao") = txtObservacao.Text
        vlRow("Ativo") = cFormat.chkTo01(chkAtivo)
        ' Every save sets this to "1", including for a plain client that was loaded.
        vlRow("VendedorExterno") = "1"
        If Not vlADOCom.UpdateRow(Nothing) Then
            mPNAlert.ShowAlert("Erro ao gravar", PNAlertType.Error)
            Return False
        End If
        ' Copies the row's Id and Codigo back, so a new record shows its code and a filled lblID
        ' routes the next save to the update branch.
        lblID.Text = vlRow("Id").ToString
        txtCodigoCliente.Text = vlRow("Codigo").ToString
        LblRetornoIncluindo.Text = "Vendedor externo"
        btnAVender.Visible = True
        Return True
    End Function

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' The success alert shows only on True. The failure paths have already shown their own
        ' alerts.
        If Grava_Registro() Then mPNAlert.ShowAlert("Gravado com sucesso", PNAlertType.Success)
    End Sub

    Private Sub btnDesfazer_Click(sender As Object, e As EventArgs) Handles btnDesfazer.Click
        Limpa_Tela()
    End Sub

    Private Sub btnFindCliente_Click(sender As Object, e As EventArgs) Handles btnFindCliente.Click
        ' Codigo is added first, hidden, because pGeral returns the first grid column in
        ' lblCodigo. A False format is not a String, so no format is applied.
        pGeral.grdAddColumn("Codigo", "Código", 80, HorizontalAlignment.Center, False, True)
        pGeral.grdAddColumn("Nome", "Nome", 400, HorizontalAlignment.Left, "", True)
        pGeral.lblTitulo.Text = "Pesquisa de Clientes"
        pGeral.vTabela = "clientes"
        pGeral.vCampoLike = "Nome"
        cForms.OpenModal(pGeral, -1)
        ' lblCodigo stays blank when the lookup closes without a pick.
        If pGeral.lblCodigo.Text <> "" Then
            txtCodigoCliente.Text = pGeral.lblCodigo.Text
            Procura_Registro()
        End If
        ' pGeral is used through its default instance. After Dispose, the next use gets a fresh
        ' form without the columns added here.
        pGeral.Dispose()
    End Sub

    Private Sub txtCodigoCliente_KeyPressEnter(sender As Object, e As EventArgs) Handles txtCodigoCliente.KeyPressEnter
        Procura_Registro()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires only when the value changes. Limpa_Tela setting True on an already
    ''' checked box does not repaint it.
    ''' </summary>
    Private Sub chkAtivo_CheckedChanged(sender As Object, e As EventArgs) Handles chkAtivo.CheckedChanged
        If chkAtivo.Checked Then
            chkAtivo.ForeColor = Color.DarkGreen
            chkAtivo.Text = "Cadastro ativo"
        Else
            chkAtivo.ForeColor = Color.Firebrick
            chkAtivo.Text = "Cadastro inativo"
        End If
    End Sub

    '----- Vendas
    Friend Sub Preenche_Vendas()
        Abre_Conexao()
        ' Only operations with Situacao '1' for the screen's client code are included. Each date
        ' limit is added only when its picker is checked.
        Dim vlWhere As String = "Where opinternac.CodigoCliente = @Cliente And opinternac.Situacao = '1' "
        If dtODataInicio.Checked Then vlWhere &= "And opinternac.DataOperacao >= @DataInicio "
        ' The final date is exclusive after one day is added. A final date of the 10th keeps
        ' DataOperacao before midnight of the 11th, so the whole 10th counts.
        If dtODataFinal.Checked Then vlWhere &= "And opinternac.DataOperacao < @DataFinal "
        ' A fresh array is built for each of the four queries. All three parameters are always
        ' passed, even when a date clause is absent.
        Dim vlPar = Function() {New MySqlParameter("@Cliente", txtCodigoCliente.Text), New MySqlParameter("@DataInicio", dtODataInicio.Value.Date),
            New MySqlParameter("@DataFinal", dtODataFinal.Value.Date.AddDays(1))}
        ' Items are tied to their header by Id_Referencia, which is 'OPC-' followed by the header
        ' Id. The Left Join keeps items whose product is missing, with a null description.
        Dim vlFromItens As String = "From opinternai Inner Join opinternac On opinternai.Id_Referencia = CONCAT('OPC-', opinternac.Id) " &
            "Left Join produtos On produtos.CodigoProduto = opinternai.CodigoProduto "

        ' Lists operations newest first, with seller, client and fiscal document, joined by the
        ' same 'OPC-' reference.
        cGridview.Fill(grdOperacoes, vlADOCom.FillTable("Select opinternac.*, usuarios.Nome As NomeVendedor, clientes.Nome As NomeCliente, " &
            "dfec.TipoDFe, dfec.CodigoRetornoSEFAZ From opinternac Left Join usuarios On usuarios.Codigo = opinternac.CodigoVendedor " &
            "Left Join clientes On clientes.Codigo = opinternac.CodigoCliente Left Join dfec On dfec.Id_Referencia = CONCAT('OPC-', opinternac.Id) " &
            vlWhere & "Order by opinternac.DataOperacao Desc", vlPar()), Nothing)
        ' Gives product totals for the same operations, largest subtotal first.
        cGridview.Fill(grdProdutos, vlADOCom.FillTable("Select opinternai.CodigoProduto, produtos.Descricao As DescricaoProduto, Sum(opinternai.Quantidade) As Quantidade, " &
            "Sum(opinternai.Subtotal) As Subtotal " & vlFromItens & vlWhere & "Group by opinternai.CodigoProduto, produtos.Descricao Order by Subtotal Desc", vlPar()), Nothing)
        ' Groups by year/month text such as yyyy/mm. Sorting that text in descending order puts
        ' the newest month first.
        cGridview.Fill(grdResumoMensal, vlADOCom.FillTable("Select DATE_FORMAT(opinternac.DataOperacao, '%Y/%m') As resAnoMes, Count(opinternac.Id) As resQuantidade, " &
            "Sum(opinternac.TotalLiquido) As resTotalLiquido From opinternac " & vlWhere & "Group by resAnoMes Order by resAnoMes Desc", vlPar()), Nothing)
        ' Sums the payments of the filtered operations by payment description.
        cGridview.Fill(grdPagamentos, vlADOCom.FillTable("Select pagamentos.DescricaoPagamento, Sum(pagamentos.Valor) As Valor From pagamentos " &
            "Inner Join opinternac On pagamentos.Id_Referencia = CONCAT('OPC-', opinternac.Id) " & vlWhere & "Group by pagamentos.DescricaoPagamento", vlPar()), Nothing)
    End Sub

    Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
        Preenche_Vendas()
    End Sub

    '----- Janela e abas
    Private Sub btnACadastro_Click(sender As Object, e As EventArgs) Handles btnACadastro.Click
        ' The two buttons work as tabs, so only one is checked at a time.
        btnACadastro.PN_Checked = True
        btnAVender.PN_Checked = False
        tabAbas0.SelectedIndex = 0
    End Sub
    Private Sub btnAVender_Click(sender As Object, e As EventArgs) Handles btnAVender.Click
        btnACadastro.PN_Checked = False
        btnAVender.PN_Checked = True
        tabAbas0.SelectedIndex = 1
        ' Sales are reloaded every time the tab opens, using the current date filters.
        Preenche_Vendas()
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
    Private Sub lblTitulo_MouseMove(sender As Object, e As MouseEventArgs) Handles lblTitulo.MouseMove
        ' With no button held, the pointer position is stored. While a button is held, the window
        ' moves by the offset from that point. For example, stored X 10 and current X 25 move it
        ' 15 right.
        If e.Button = MouseButtons.None Then
            bz = e.X
            ca = e.Y
        Else
            Me.Left = (Me.Left + (e.X - bz))
            Me.Top = (Me.Top + (e.Y - ca))
        End If
    End Sub
    Private Sub pnlTitulo_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlTitulo.MouseMove
        ' The panel keeps its own pair, because the event's coordinates are relative to the
        ' control that raised it.
        If e.Button = MouseButtons.None Then
            cb = e.X
            cc = e.Y
        Else
            Me.Left = (Me.Left + (e.X - cb))
            Me.Top = (Me.Top + (e.Y - cc))
        End If
    End Sub
End Class
