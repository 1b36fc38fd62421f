' Declares part of a Windows Form with a grid, its text column, two PN_BtnFA buttons and three
' private state fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fProdutosCad
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grdCB As DataGridView
    Friend WithEvents btnOutros As PN_BtnFA
    Friend WithEvents colCodigoBarras As DataGridViewTextBoxColumn
    Friend WithEvents btnSalvarCBar As PN_BtnFA

    ''' <summary>
    ''' Class-level Dim fields are Private and start as False, Nothing and 0 until assigned.
    ''' </summary>
    Dim vLoad As Boolean
    Dim vlADOCom As cBancoDados
    Dim varPrecoAnterior As Double
End Class
