Partial Public Class fConsultaOperacoes


    '[VARIAVEL]: A variavel vLoad serve para informar se o formulario foi ou nao todo carregado
    Dim vLoad As Boolean

    '[VARIAVEL OBJ]
    Dim vlADOCom As cBancoDados

    ''' <summary>
    ''' Holds Nothing, not an empty string, until first assigned.
    ''' </summary>
    Dim varValorAnteriorCell As String

End Class
