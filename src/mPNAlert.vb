''' <summary>The program's alerts: a plain message box with the icon of the alert type.</summary>
Public Module mPNAlert

    Public Enum PNAlertType
        Success
        Info
        Warning
        [Error]
    End Enum

    ''' <summary>Shows varTitulo (and varDetalhe below it, when given).</summary>
    Public Sub ShowAlert(ByVal varTitulo As String, ByVal varTipo As PNAlertType, Optional ByVal varDetalhe As Object = "")
        Dim vTexto As String = varTitulo
        If Not IsNothing(varDetalhe) AndAlso Not IsDBNull(varDetalhe) AndAlso varDetalhe.ToString <> "" Then vTexto &= vbCrLf & vbCrLf & varDetalhe.ToString
        Dim vIcone As MessageBoxIcon = MessageBoxIcon.Information
        If varTipo = PNAlertType.Warning Then vIcone = MessageBoxIcon.Warning
        If varTipo = PNAlertType.Error Then vIcone = MessageBoxIcon.Error
        MessageBox.Show(vTexto, Application.ProductName, MessageBoxButtons.OK, vIcone)
    End Sub

End Module
