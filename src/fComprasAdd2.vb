Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json.Linq
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fComprasAdd2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for non-control components created by the designer. It stays Nothing when the form
    ''' has none, so anything that disposes it has to check for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each column below is a Friend WithEvents field, so methods in this class can attach to its
    ''' events with Handles clauses. Assigning a different column object to the field moves those
    ''' handlers from the old column to the new one.
    ''' </summary>
    Friend WithEvents colbDescricaoXML As DataGridViewTextBoxColumn
    Friend WithEvents colbDescricaoProd As DataGridViewTextBoxColumn
    Friend WithEvents colbQuantidade As DataGridViewTextBoxColumn
    Friend WithEvents colbQtdEmb As DataGridViewTextBoxColumn
    Friend WithEvents colbQtdTotal As DataGridViewTextBoxColumn
    Friend WithEvents colConferido As DataGridViewTextBoxColumn
    Friend WithEvents colbUnidade As DataGridViewTextBoxColumn
    Friend WithEvents colbValorUnitario As DataGridViewTextBoxColumn
    Friend WithEvents colbDescontos As DataGridViewTextBoxColumn
    Friend WithEvents colbSubtotal As DataGridViewTextBoxColumn
    Friend WithEvents colbEstoque As DataGridViewTextBoxColumn
    Friend WithEvents colfCustoXML As DataGridViewTextBoxColumn
    Friend WithEvents colfCustoFinal As DataGridViewTextBoxColumn
    Friend WithEvents colfCustoMedio As DataGridViewTextBoxColumn
    ''' <summary>
    ''' colfCustoMedio and colbCustoMedio differ only in their prefix but are separate columns, so
    ''' writing a cell in one leaves the other unchanged.
    ''' </summary>
    Friend WithEvents colbCustoMedio As DataGridViewTextBoxColumn
    Friend WithEvents colfMargem As DataGridViewTextBoxColumn
    Friend WithEvents colfSugestao As DataGridViewTextBoxColumn
    Friend WithEvents colfValorAtual As DataGridViewTextBoxColumn
    Friend WithEvents colfPrecoGravar As DataGridViewTextBoxColumn
    ''' <summary>
    ''' coltNCMProd and coltNCM_XML, like the CST pairs below, are distinct columns, so each row
    ''' holds both values side by side for comparison.
    ''' </summary>
    Friend WithEvents coltNCMProd As DataGridViewTextBoxColumn
    Friend WithEvents coltNCM_XML As DataGridViewTextBoxColumn
    Friend WithEvents coltCFOP As DataGridViewTextBoxColumn
    Friend WithEvents coltCST_ICMSCad As DataGridViewTextBoxColumn
    Friend WithEvents coltCST_ICMSXml As DataGridViewTextBoxColumn
    Friend WithEvents coltDescICMS As DataGridViewTextBoxColumn
    Friend WithEvents coltCST_PISProd As DataGridViewTextBoxColumn
    Friend WithEvents coltCST_PISXML As DataGridViewTextBoxColumn
    Friend WithEvents coltDescPIS_Cofins As DataGridViewTextBoxColumn
    Friend WithEvents colxValorPIS As DataGridViewTextBoxColumn
    Friend WithEvents colxValorCofins As DataGridViewTextBoxColumn
    Friend WithEvents coltPercIPI As DataGridViewTextBoxColumn
    Friend WithEvents coltValorIPI As DataGridViewTextBoxColumn
    Friend WithEvents coltBaseICMSNormal As DataGridViewTextBoxColumn
    Friend WithEvents coltPercICMSNormal As DataGridViewTextBoxColumn
    Friend WithEvents coltValorICMSNormal As DataGridViewTextBoxColumn
    Friend WithEvents coltBaseICMSST As DataGridViewTextBoxColumn
    Friend WithEvents coltPercICMSST As DataGridViewTextBoxColumn
    Friend WithEvents coltValorICMSST As DataGridViewTextBoxColumn
    Friend WithEvents colteDespesaST As DataGridViewTextBoxColumn
    Friend WithEvents coltDifICMS As DataGridViewTextBoxColumn
    Friend WithEvents colteFCPST As DataGridViewTextBoxColumn
    ''' <summary>
    ''' colxFrete and coleFrete, like colxDespesaXML and coleDespesa, are separate columns. A text
    ''' box cell holds its value as an Object rather than a number, so arithmetic on it needs a
    ''' conversion first.
    ''' </summary>
    Friend WithEvents colxFrete As DataGridViewTextBoxColumn
    Friend WithEvents coleFrete As DataGridViewTextBoxColumn
    Friend WithEvents colxDespesaXML As DataGridViewTextBoxColumn
    Friend WithEvents coleDespesa As DataGridViewTextBoxColumn
    ''' <summary>
    ''' cEspaco has the same type and WithEvents form as the columns above, even without the col
    ''' prefix.
    ''' </summary>
    Friend WithEvents cEspaco As DataGridViewTextBoxColumn
    ''' <summary>
    ''' btnBaixar is typed as PN_BtnFA rather than a standard Button, so Handles clauses on it can
    ''' only use events that this type declares.
    ''' </summary>
    Friend WithEvents btnBaixar As PN_BtnFA

    'Renderizado

    'Banco de Dados
    Dim vlADOCom As cBancoDados

    'Manipulação Rápida
    Dim varValorAnteriorCell As String

    'NFe

End Class
