''' <summary>
''' Contas a receber de um vendedor (contas_rp.Responsavel) com vencimento entre duas datas.
''' Aberto pelo painel de vencidas do fBodyVendas.
''' </summary>
Public Class fConsultaReceber
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks one of the two shared connections on first use. When the code box loses focus, it
    ''' resolves the typed salesperson code to a name. On Atualizar, it loads that salesperson's
    ''' open receivables due between the two pickers into the grid, with a row count and a summed
    ''' value. Both public methods call Abre_Conexao first, so either can run first. The query sends
    ''' whatever text txtVendedor holds, so the Digito3 rewrite reaches it only after the box has
    ''' been left.
    ''' </summary>
    Dim vlADOCom As cBancoDados

    Friend WithEvents pnlTitulo As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents btnFechar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txtVendedor As TextBox
    Friend WithEvents lblVendedor As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents dtVDataInicio As DateTimePicker
    Friend WithEvents dtVDataFinal As DateTimePicker
    Friend WithEvents btnAtualizar As Button
    Friend WithEvents grdReceber As DataGridView
    Friend WithEvents lblQtd As Label
    Friend WithEvents lblValorTotal As Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        pnlTitulo = New Panel With {.Name = "pnlTitulo", .Dock = DockStyle.Top, .Height = 32, .BackColor = Color.FromArgb(45, 45, 48)}
        lblTitulo = New Label With {.Name = "lblTitulo", .Text = "Contas a Receber do Vendedor", .ForeColor = Color.White, .Location = New Point(10, 8), .AutoSize = True}
        btnFechar = New Button With {.Name = "btnFechar", .Text = "X", .Dock = DockStyle.Right, .Width = 40, .ForeColor = Color.White, .FlatStyle = FlatStyle.Flat}
        pnlTitulo.Controls.Add(lblTitulo)
        pnlTitulo.Controls.Add(btnFechar)
        Label1 = New Label With {.Name = "Label1", .Text = "Vendedor", .Location = New Point(10, 45), .AutoSize = True}
        txtVendedor = New TextBox With {.Name = "txtVendedor", .Location = New Point(75, 42), .Size = New Size(50, 22)}
        lblVendedor = New Label With {.Name = "lblVendedor", .Text = "", .Location = New Point(130, 45), .Size = New Size(200, 18)}
        Label2 = New Label With {.Name = "Label2", .Text = "Vencimento", .Location = New Point(340, 45), .AutoSize = True}
        dtVDataInicio = New DateTimePicker With {.Name = "dtVDataInicio", .Format = DateTimePickerFormat.Short, .Location = New Point(420, 42), .Size = New Size(110, 22)}
        dtVDataFinal = New DateTimePicker With {.Name = "dtVDataFinal", .Format = DateTimePickerFormat.Short, .Location = New Point(535, 42), .Size = New Size(110, 22)}
        btnAtualizar = New Button With {.Name = "btnAtualizar", .Text = "Atualizar", .Location = New Point(655, 40), .Size = New Size(90, 26)}
        grdReceber = New DataGridView With {.Name = "grdReceber", .Location = New Point(10, 75), .Size = New Size(760, 330), .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .AutoGenerateColumns = False, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .BackgroundColor = Color.White}
        grdReceber.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "rVencimento", .HeaderText = "Vencimento", .DataPropertyName = "Vencimento", .Width = 90, .DefaultCellStyle = New DataGridViewCellStyle With {.Format = "d"}})
        grdReceber.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "rCodigoCliente", .HeaderText = "Cliente", .DataPropertyName = "CodigoParticipante", .Width = 70})
        grdReceber.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "rNomeCliente", .HeaderText = "Nome", .DataPropertyName = "NomeCliente", .Width = 300})
        grdReceber.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "rDocumento", .HeaderText = "Documento", .DataPropertyName = "NumeroDocumento", .Width = 150})
        grdReceber.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "rValor", .HeaderText = "Valor", .DataPropertyName = "ValorParcela", .Width = 110, .DefaultCellStyle = New DataGridViewCellStyle With {.Format = "N2", .Alignment = DataGridViewContentAlignment.MiddleRight}})
        lblQtd = New Label With {.Name = "lblQtd", .Text = "0", .Location = New Point(10, 412), .Size = New Size(200, 20)}
        lblValorTotal = New Label With {.Name = "lblValorTotal", .Text = "0,00", .Location = New Point(570, 412), .Size = New Size(200, 20), .TextAlign = ContentAlignment.MiddleRight}
        Me.Controls.AddRange(New Control() {grdReceber, Label1, txtVendedor, lblVendedor, Label2, dtVDataInicio, dtVDataFinal, btnAtualizar, lblQtd, lblValorTotal, pnlTitulo})
        Me.Name = "fConsultaReceber"
        Me.Text = "Contas a Receber do Vendedor"
        Me.ClientSize = New Size(780, 440)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' The connection is chosen from varServidorWebBool only while vlADOCom is still Nothing, so
    ''' the first choice holds for the form's lifetime even if the flag changes later.
    ''' </summary>
    Private Sub Abre_Conexao()
        If IsNothing(vlADOCom) Then
            If varServidorWebBool Then vlADOCom = vgADOComWeb Else vlADOCom = vgADOComLoc
        End If
    End Sub

    Public Sub Procura_Vendedor()
        Abre_Conexao()
        ' The name is cleared first, so a blank code or one that matches no salesperson leaves the
        ' label empty instead of showing the previous name.
        lblVendedor.Text = ""
        If Trim(txtVendedor.Text) = "" Then Exit Sub
        ' The box is rewritten with Digito3's result before the lookup, and this rewritten text is
        ' also what Preenche_grdReceber later sends as @Vendedor.
        txtVendedor.Text = Digito3(txtVendedor.Text)
        Dim vlTable As DataTable = vlADOCom.FillTable("Select Nome From usuarios Where Codigo = @Codigo And Vendedor = '1'",
            {New MySql.Data.MySqlClient.MySqlParameter("@Codigo", txtVendedor.Text)})
        If Not IsNothing(vlTable) AndAlso vlTable.Rows.Count > 0 Then lblVendedor.Text = vlTable.Rows(0).Item("Nome").ToString
    End Sub

    Public Sub Preenche_grdReceber()
        Abre_Conexao()
        Dim vlSQL As String
        vlSQL = "Select contas_rp.Vencimento, contas_rp.CodigoParticipante, clientes.Nome As NomeCliente, contas_rp.NumeroDocumento, contas_rp.ValorParcela From contas_rp "
        vlSQL = vlSQL & "Left Join clientes On clientes.Codigo = contas_rp.CodigoParticipante "
        vlSQL = vlSQL & "Where contas_rp.Responsavel = @Vendedor And contas_rp.TipoRP = 'R' And contas_rp.Situacao = '00' "
        ' Both bounds are inclusive, and .Date drops the pickers' time of day.
        vlSQL = vlSQL & "And contas_rp.Vencimento >= @DataInicio And contas_rp.Vencimento <= @DataFinal Order by contas_rp.Vencimento"
        Dim vlTable As DataTable = vlADOCom.FillTable(vlSQL, {New MySql.Data.MySqlClient.MySqlParameter("@Vendedor", txtVendedor.Text),
            New MySql.Data.MySqlClient.MySqlParameter("@DataInicio", dtVDataInicio.Value.Date),
            New MySql.Data.MySqlClient.MySqlParameter("@DataFinal", dtVDataFinal.Value.Date)})
        Call cGridview.Fill(grdReceber, vlTable, Nothing)
        Dim vlTotal As Double = 0
        ' Compute runs only when there are rows, because Sum over an empty table gives DBNull,
        ' which cannot go into the Double; with no rows the total stays 0.
        If Not IsNothing(vlTable) AndAlso vlTable.Rows.Count > 0 Then vlTotal = vlTable.Compute("Sum(ValorParcela)", "")
        ' AllowUserToAddRows is False, so the count includes no blank new row.
        lblQtd.Text = grdReceber.Rows.Count & " conta(s)"
        lblValorTotal.Text = cFormat.Moeda(vlTotal, "0,00", -1)
    End Sub

    Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
        Preenche_grdReceber()
    End Sub

    Private Sub txtVendedor_Leave(sender As Object, e As EventArgs) Handles txtVendedor.Leave
        Procura_Vendedor()
    End Sub

    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub
End Class
