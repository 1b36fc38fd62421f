' Declares part of a Windows Forms form: grid text columns, a label and a text box as WithEvents
' fields, plus state fields and a constructor that builds the controls through
' InitializeComponent. Two Boolean settings are read each time an instance is created, and the
' public vWhere string starts empty.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fConsultaProdutos
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When called with disposing False, as from a finalizer, the component container is
            ' left alone; it is also skipped if it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cGrupo As DataGridViewTextBoxColumn
    Friend WithEvents cNCM As DataGridViewTextBoxColumn
    Friend WithEvents cNCMDesc As DataGridViewTextBoxColumn
    Friend WithEvents cNCMDataFim As DataGridViewTextBoxColumn
    Friend WithEvents cICMS As DataGridViewTextBoxColumn
    Friend WithEvents cMarca As DataGridViewTextBoxColumn
    Friend WithEvents cCor As DataGridViewTextBoxColumn
    Friend WithEvents cTam As DataGridViewTextBoxColumn
    Friend WithEvents cUnidade As DataGridViewTextBoxColumn
    Friend WithEvents cCusto As DataGridViewTextBoxColumn
    Friend WithEvents cMargem As DataGridViewTextBoxColumn
    Friend WithEvents cPrecoVenda As DataGridViewTextBoxColumn
    Friend WithEvents cPrecoAtacado As DataGridViewTextBoxColumn
    Friend WithEvents cGravar As DataGridViewTextBoxColumn
    Friend WithEvents cEstLoja As DataGridViewTextBoxColumn
    Friend WithEvents cEstDeposito As DataGridViewTextBoxColumn
    Friend WithEvents cEstDisponivel As DataGridViewTextBoxColumn
    Friend WithEvents cEstTotal As DataGridViewTextBoxColumn
    Friend WithEvents cEstComprometido As DataGridViewTextBoxColumn
    Friend WithEvents colTipoItem As DataGridViewTextBoxColumn
    Friend WithEvents Label12 As Label
    Friend WithEvents txtObservacao As PN_Text

    ''' <summary>
    ''' Starts False on every new instance.
    ''' </summary>
    Dim vLoad As Boolean = False
    Dim vlADOCom As cBancoDados
    Dim varValorAnteriorCell As String
    Public vWhere As String = ""
    ''' <summary>
    ''' Field initializers run before InitializeComponent in the constructor, so this value is fixed
    ''' per instance and converted to Boolean.
    ''' </summary>
    Dim varMargemGrupo As Boolean = Config_VeltaTia2("CalculoPrecoVenda-MargemGrupo", "0", False, False)
    'Config Privada
    Dim varEstoqueZeroCinza As Boolean = Config_VeltaTia2("Produtos.ConsultaZeradosCinza", CStr(True), False, False)

    ''' <summary>
    ''' Calls InitializeComponent to create the declared controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
