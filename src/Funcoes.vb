''' <summary>Program-wide helpers.</summary>
Public Module Funcoes

    ''' <summary>The folder the program runs from, without a closing separator.</summary>
    Public Function App_Path() As String
        Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
    End Function

End Module
