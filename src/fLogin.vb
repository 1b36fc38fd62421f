''' <summary>Entrada no programa: código e senha do usuário (cUsuario2.LoginCodigo); o usuário aceito fica em vgUsuario.</summary>
Public Class fLogin
    Inherits Form

    ''' <summary>
    ''' Asks for a code and password in a fixed dialog. Entrar checks them through a cUsuario2 on
    ''' the local connection and, on success, stores that object in vgUsuario and sets DialogResult
    ''' to OK. Cancelar sets Cancel, so a caller using ShowDialog learns whether login succeeded.
    ''' </summary>
    Friend WithEvents lblCodigo As New Label With {.Text = "Código", .Location = New Point(20, 20), .AutoSize = True}
    Friend WithEvents txtCodigo As New TextBox With {.Name = "txtCodigo", .Location = New Point(100, 17), .Size = New Size(180, 23)}
    Friend WithEvents lblSenha As New Label With {.Text = "Senha", .Location = New Point(20, 55), .AutoSize = True}
    Friend WithEvents txtSenha As New TextBox With {.Name = "txtSenha", .Location = New Point(100, 52), .Size = New Size(180, 23), .PasswordChar = "*"c}
    Friend WithEvents lblMensagem As New Label With {.Name = "lblMensagem", .Location = New Point(20, 88), .Size = New Size(260, 20), .ForeColor = Color.Firebrick}
    Friend WithEvents btnEntrar As New Button With {.Name = "btnEntrar", .Text = "Entrar", .Location = New Point(100, 115), .Size = New Size(85, 30)}
    Friend WithEvents btnCancelar As New Button With {.Name = "btnCancelar", .Text = "Cancelar", .Location = New Point(195, 115), .Size = New Size(85, 30)}

    Public Sub New()
        Text = "Lorletia - Entrar"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        ClientSize = New Size(300, 160)
        Controls.AddRange(New Control() {lblCodigo, txtCodigo, lblSenha, txtSenha, lblMensagem, btnEntrar, btnCancelar})
        ' Through these properties, Enter triggers Entrar and Escape triggers Cancelar.
        AcceptButton = btnEntrar
        CancelButton = btnCancelar
    End Sub

    Private Sub btnEntrar_Click(sender As Object, e As EventArgs) Handles btnEntrar.Click
        Dim vlUsuario As New cUsuario2(vgADOComLoc)
        If vlUsuario.LoginCodigo(txtCodigo.Text, txtSenha.Text) Then
            ' vgUsuario is replaced only after a successful check, so a failed attempt leaves any
            ' earlier user in place.
            vgUsuario = vlUsuario
            DialogResult = DialogResult.OK
        Else
            lblMensagem.Text = "Código ou senha inválidos."
            ' On failure, the password is cleared and refocused for a retry while the code is
            ' kept, and the dialog stays open.
            txtSenha.Text = ""
            txtSenha.Focus()
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
