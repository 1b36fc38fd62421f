''' <summary>User access checks of the screens, through cUsuario2.</summary>
Public Module cUsuario

    ''' <summary>
    ''' True when the user may use varFuncao on the screen varTela (administrators always may). The
    ''' rule is cUsuario2.AcessoGetWeb's: the user's permission row in usuarios_acessos for the
    ''' company the user signed in to, else the function's default, which is recorded for the user.
    ''' varEmpresa and vcADOCom name the screen's company and connection; the check uses the user's own.
    ''' </summary>
    Public Function Usuario_Acesso(ByVal varEmpresa As String, ByVal varTela As String, ByVal varFuncao As String,
                                   ByVal varUsuario As cUsuario2, ByVal vcADOCom As cBancoDados) As Boolean
        If varUsuario Is Nothing Then Return False
        Return varUsuario.AcessoGetWeb(varFuncao, If(varTela, ""))
    End Function

End Module
