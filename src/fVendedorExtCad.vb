' Declares the controls and state of a Windows Forms window built around grid columns and buttons,
' and manages the window's lifetime; the constructor builds the layout, and Dispose releases the
' designer's component container before the base form is torn down.
Imports System.Net.Mime.MediaTypeNames

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fVendedorExtCad
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents cCodigoVendedor As DataGridViewTextBoxColumn
    Friend WithEvents colVendedor As DataGridViewTextBoxColumn
    Friend WithEvents cCodigoCliente As DataGridViewTextBoxColumn
    Friend WithEvents cNomeCliente As DataGridViewTextBoxColumn
    Friend WithEvents cTotalLiquido As DataGridViewTextBoxColumn
    Friend WithEvents cValorTele As DataGridViewTextBoxColumn
    Friend WithEvents cObservacao As DataGridViewTextBoxColumn
    Friend WithEvents cTotalBruto As DataGridViewTextBoxColumn
    Friend WithEvents cDescontoPerc As DataGridViewTextBoxColumn
    Friend WithEvents cDescontoRS As DataGridViewTextBoxColumn
    Friend WithEvents cSituacao As DataGridViewTextBoxColumn
    Friend WithEvents grdPagamentos As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents colrMesAno As DataGridViewTextBoxColumn
    Friend WithEvents colRQuantidade As DataGridViewTextBoxColumn
    Friend WithEvents colrValorTotal As DataGridViewTextBoxColumn
    Friend WithEvents btnAReceber As PN_BtnFA
    Friend WithEvents LblReceita As LinkLabel
    Friend WithEvents LblRetornoIncluindo As Label
    Friend WithEvents btnInfo As PN_BtnFA
    Friend WithEvents txtObservacao As PN_Text

    Dim vLoad As Boolean = False

    ''' <summary>
    ''' No instance is created here, so it stays Nothing until some code assigns it.
    ''' </summary>
    Private vlADOCom As cBancoDados

    ''' <summary>
    ''' Created when the form is constructed, before InitializeComponent runs.
    ''' </summary>
    Dim vPermissoes As New cPermissoes

    ''' <summary>
    ''' InitializeComponent must run before any of the declared controls are touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, not from finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is always disposed, even if releasing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
