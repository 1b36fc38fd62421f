Imports MySql.Data.MySqlClient

''' <summary>
''' Receivables of one customer (contas_rp, TipoRP "R"): the open ones (Situacao "00") by due date,
''' the overdue ones in red, with their total.
''' </summary>
Public Class fContasReceber
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes a customer code, either typed into the box or set by a caller that also fills
    ''' lblCliente and then calls MostraContas. It loads that customer's open receivables through
    ''' the local connection into the grid and totals them. After each binding, the
    ''' DataBindingComplete handler colours overdue rows. Atualizar reruns the same load for the
    ''' code currently in the box.
    ''' </summary>
    Friend WithEvents txtCodigoCliente As TextBox
    Friend WithEvents lblCliente As Label
    Friend WithEvents grdContas As DataGridView
    Friend WithEvents lblTotal As Label
    Friend WithEvents btnAtualizar As Button
    Friend WithEvents btnFechar As Button

    Public Sub New()
        txtCodigoCliente = New TextBox With {.Name = "txtCodigoCliente", .Location = New Point(12, 12), .Size = New Size(90, 24)}
        lblCliente = New Label With {.Name = "lblCliente", .Location = New Point(110, 14), .Size = New Size(360, 22), .Font = New Font("Segoe UI", 10, FontStyle.Bold)}
        btnAtualizar = New Button With {.Name = "btnAtualizar", .Text = "Atualizar", .Location = New Point(480, 10), .Size = New Size(90, 28)}
        btnFechar = New Button With {.Name = "btnFechar", .Text = "Fechar", .Location = New Point(576, 10), .Size = New Size(90, 28)}
        ' AutoGenerateColumns keeps its default, so the columns come from the query's aliases;
        ' this is why the colour handler and the total read cells named Vencimento and Valor.
        grdContas = New DataGridView With {.Name = "grdContas", .Location = New Point(12, 44), .Size = New Size(654, 300), .ReadOnly = True,
            .AllowUserToAddRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom}
        lblTotal = New Label With {.Name = "lblTotal", .Location = New Point(12, 350), .Size = New Size(654, 22), .TextAlign = ContentAlignment.MiddleRight,
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        Controls.AddRange(New Control() {txtCodigoCliente, lblCliente, btnAtualizar, btnFechar, grdContas, lblTotal})
        Name = "fContasReceber"
        Text = "Contas a Receber"
        ClientSize = New Size(680, 380)
    End Sub

    Public Sub MostraContas(sender As Object)
        ' Always queries vgADOComLoc, whatever varServidorWebBool holds, and sends the code text
        ' exactly as typed.
        Dim vTabela As DataTable = vgADOComLoc.FillTable("Select Vencimento, NumeroDocumento as Documento, ValorParcela as Valor, Responsavel as Vendedor from contas_rp " &
            "Where TipoRP = 'R' And Situacao = '00' And CodigoParticipante = @Cliente Order by Vencimento", {New MySqlParameter("@Cliente", txtCodigoCliente.Text)})
        grdContas.DataSource = vTabela
        Dim vTotal As Double = 0
        If Not IsNothing(vTabela) Then
            For Each vRow As DataRow In vTabela.Rows
                ' Each row's Valor is converted with CDbl and added, so 100.50 and 49.50 give a
                ' total of 150.00.
                vTotal += CDbl(vRow("Valor"))
            Next
        End If
        lblTotal.Text = "Total em aberto: " & Moeda(vTotal)
    End Sub

    Private Sub grdContas_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles grdContas.DataBindingComplete
        For Each vRow As DataGridViewRow In grdContas.Rows
            ' Only due dates strictly before today turn red; a parcel due yesterday turns red, and
            ' one due today keeps the default colour.
            If IsDate(vRow.Cells("Vencimento").Value) AndAlso CDate(vRow.Cells("Vencimento").Value) < Date.Today Then vRow.DefaultCellStyle.ForeColor = Color.Firebrick
        Next
    End Sub

    Private Sub btnAtualizar_Click(sender As Object, e As EventArgs) Handles btnAtualizar.Click
        MostraContas(sender)
    End Sub

    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        Close()
    End Sub
End Class
