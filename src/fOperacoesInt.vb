<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fOperacoesInt
    Inherits System.Windows.Forms.Form

    'Requerido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private vlADOCom As cBancoDados
    ''' <summary>
    ''' This field holds a separate instance of this same form type, with its own controls and its
    ''' own private fields.
    ''' </summary>
    Private varNovaTela As fOperacoesInt
    Private varValorAnteriorCell As String
    Private varAvisoDuplicados As Boolean
    Private varDestinatario As NFeDestinatario


    'Flags para controle das colunas - Construtor do DataGrid

End Class
