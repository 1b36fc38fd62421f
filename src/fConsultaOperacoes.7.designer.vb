Partial Class fConsultaOperacoes
    Inherits System.Windows.Forms.Form

End Class
