' Declares the fields of a Windows Forms window: grids and their columns, tab pages, totals
' labels, date pickers, a year combo box, action buttons and three form-level state fields. Its
' only logic is declarations. Each control field is declared WithEvents, so event handlers
' elsewhere in the class can bind to it with Handles clauses. The MySqlClient import makes that
' library's types available by short name inside this part of the class.
Imports MySql.Data.MySqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fCaixaOrcamento
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one of them moves its
    ''' Handles-bound handlers to the new instance and detaches them from the old one.
    ''' </summary>
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents btnPrevisao As PN_BtnFA
    Friend WithEvents cboAno As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents grdPrevisao As DataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PN_Tab1 As PN_Tab
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents lblGravando As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents lblTotReceitas As Label
    Friend WithEvents lblTotDespesas As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents lblTotFCSaldoP As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents lblTotFCDespesas As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents lblTotFCReceitas As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents lblTotPrevistos As Label
    Friend WithEvents lblTotExecutados As Label
    ''' <summary>
    ''' The C, P and F prefixes group the column fields into three sets by name only; which grid
    ''' owns a column is decided wherever it is added to that grid's Columns collection.
    ''' </summary>
    Friend WithEvents colCId As DataGridViewTextBoxColumn
    Friend WithEvents colCTipoES As DataGridViewTextBoxColumn
    Friend WithEvents colCCodigo As DataGridViewTextBoxColumn
    Friend WithEvents colCDescricao As DataGridViewTextBoxColumn
    Friend WithEvents colCPrevisto As DataGridViewTextBoxColumn
    Friend WithEvents colCRealizado As DataGridViewTextBoxColumn
    Friend WithEvents colCComprometido As DataGridViewTextBoxColumn
    Friend WithEvents colCSaldo As DataGridViewTextBoxColumn
    Friend WithEvents Label24 As Label
    Friend WithEvents dtEditFim As DateTimePicker
    Friend WithEvents Label26 As Label
    Friend WithEvents dtEditIni As DateTimePicker
    Friend WithEvents colPId As DataGridViewTextBoxColumn
    Friend WithEvents colPTipoES As DataGridViewTextBoxColumn
    Friend WithEvents colPCodigo As DataGridViewTextBoxColumn
    Friend WithEvents colPPlanoContas As DataGridViewTextBoxColumn
    Friend WithEvents colPTotal As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Only the January column is declared as a month column, next to the total column.
    ''' </summary>
    Friend WithEvents colPJaneiro As DataGridViewTextBoxColumn
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents dtpPagamento As DateTimePicker
    Friend WithEvents Label35 As Label
    Friend WithEvents btnAlterar As PN_BtnFA
    Friend WithEvents lblIDPrev As Label
    Friend WithEvents btnExcluir As PN_BtnFA
    Friend WithEvents btnImprimeFluxo As PN_BtnFA
    Friend WithEvents Label36 As Label
    Friend WithEvents colFId As DataGridViewTextBoxColumn
    Friend WithEvents colFTipoRP As DataGridViewTextBoxColumn
    Friend WithEvents colFVencimento As DataGridViewTextBoxColumn
    Friend WithEvents colFParticipante As DataGridViewTextBoxColumn
    Friend WithEvents colFCodPC As DataGridViewTextBoxColumn
    Friend WithEvents colFPlanContas As DataGridViewTextBoxColumn
    Friend WithEvents colFPrevisao As DataGridViewTextBoxColumn
    Friend WithEvents colFRealizado As DataGridViewTextBoxColumn
    Friend WithEvents colFComprometido As DataGridViewTextBoxColumn
    Friend WithEvents colFSaldo As DataGridViewTextBoxColumn
    Friend WithEvents colFCentroCusto As DataGridViewTextBoxColumn
    Friend WithEvents colFDocumento As DataGridViewTextBoxColumn
    Friend WithEvents colVencDia As DataGridViewTextBoxColumn

    ''' <summary>
    ''' As a class-level Boolean, this starts as False for each new form instance and keeps its
    ''' value between events until code sets it.
    ''' </summary>
    Dim vLoad As Boolean
    'Conexão
    Dim vlADOCom As cBancoDados
    ''' <summary>
    ''' Starts as Nothing and keeps whatever was last stored in it across grid events, for the life
    ''' of the form.
    ''' </summary>
    Dim varValorAnteriorCell As String

End Class
