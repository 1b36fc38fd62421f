' Holds the form's constructor and disposal plumbing, plus per-instance fields whose values are
' fixed when the form is created.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Windows.Forms.LinkLabel
Imports BarcodeLib
Imports Newtonsoft.Json
Imports MySql.Data.MySqlClient
Imports System.Drawing.Drawing2D

Partial Public Class fComprasAdd2
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer

    Dim vLoad As Boolean = False
    Dim varNfe As New NFe_VeltaTia
    ''' <summary>
    ''' Read once when the instance's fields initialize, so a changed setting only affects forms
    ''' opened afterwards.
    ''' </summary>
    Dim varMargemGrupo As Boolean = CBool(mBDSimplicia.Config_VeltaTia2("CalculoPrecoVenda-MargemGrupo", "0", False, False))

    Public vLoja As String = mVariaveisG.vgEmpresaCodigo

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally so the base form is still disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
