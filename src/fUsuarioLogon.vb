''' <summary>
''' Authorisation of one function (varAcessoCod, e.g. "DescontoSuperior") by a user who has access to
''' it: the user's code and password are checked (cUsuario2) and then the user's access to the function.
''' varAcessoResult tells the caller whether it was authorised.
''' </summary>
Public Class fUsuarioLogon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller sets this before showing the dialog. It is the function code passed to the access
    ''' check.
    ''' </summary>
    Public varAcessoCod As String = ""
    ''' <summary>
    ''' Shown as the dialog heading and as the detail of the refusal alert. It is also passed to the
    ''' access check.
    ''' </summary>
    Public varAcessoDescricao As String = ""
    ''' <summary>
    ''' Only Autoriza can set this to True. Shown and Cancel reset it to False.
    ''' </summary>
    Public varAcessoResult As Boolean = False

    Friend WithEvents lblFuncao As Label
    Friend WithEvents txtUsuario As TextBox
    Friend WithEvents txtSenha As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancelar As Button

    Public Sub New()
        lblFuncao = New Label With {.Location = New Point(12, 10), .Size = New Size(300, 22), .Font = New Font("Segoe UI", 10, FontStyle.Bold)}
        Dim vLbl1 As New Label With {.Text = "Usuário", .Location = New Point(12, 44), .Size = New Size(70, 22)}
        Dim vLbl2 As New Label With {.Text = "Senha", .Location = New Point(12, 76), .Size = New Size(70, 22)}
        txtUsuario = New TextBox With {.Name = "txtUsuario", .Location = New Point(90, 42), .Size = New Size(150, 24)}
        txtSenha = New TextBox With {.Name = "txtSenha", .Location = New Point(90, 74), .Size = New Size(150, 24), .UseSystemPasswordChar = True}
        btnOK = New Button With {.Name = "btnOK", .Text = "Autorizar", .Location = New Point(90, 110), .Size = New Size(90, 30)}
        btnCancelar = New Button With {.Name = "btnCancelar", .Text = "Cancelar", .Location = New Point(186, 110), .Size = New Size(90, 30)}
        Controls.AddRange(New Control() {lblFuncao, vLbl1, vLbl2, txtUsuario, txtSenha, btnOK, btnCancelar})
        Name = "fUsuarioLogon"
        Text = "Autorização"
        ClientSize = New Size(320, 152)
        FormBorderStyle = FormBorderStyle.FixedDialog
        AcceptButton = btnOK
        CancelButton = btnCancelar
    End Sub

    ''' <summary>
    ''' Shown runs again each time the same instance is reopened, so the last result and the typed
    ''' password are cleared on every use.
    ''' </summary>
    Private Sub fMe_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        varAcessoResult = False
        lblFuncao.Text = varAcessoDescricao
        txtSenha.Text = ""
        txtUsuario.Select()
    End Sub

    ''' <summary>True when the user signs in with this password and may use varAcessoCod.</summary>
    Public Function Autoriza(varUsuario As String, varSenha As String) As Boolean
        Dim vUsuario As New cUsuario2(vgADOComLoc)
        ' AndAlso checks access only after the code and password pass. The local connection is
        ' used even when varServidorWebBool is set.
        varAcessoResult = vUsuario.LoginCodigo(varUsuario, varSenha) AndAlso vUsuario.AcessoGetWeb(varAcessoCod, varAcessoDescricao)
        Return varAcessoResult
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' On refusal the dialog stays open for another try. Only success sets DialogResult, which
        ' closes the modal dialog.
        If Not Autoriza(txtUsuario.Text, txtSenha.Text) Then
            ShowAlert("Não autorizado", PNAlertType.Warning, varAcessoDescricao)
            Exit Sub
        End If
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        varAcessoResult = False
        ' Escape also reaches this handler through CancelButton, so both ways leave the result
        ' False.
        DialogResult = DialogResult.Cancel
    End Sub
End Class
