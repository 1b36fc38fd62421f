''' <summary>What the user may do on one screen; each screen instance keeps its own (fVendedorExtCad).</summary>
Public Class cPermissoes
End Class
