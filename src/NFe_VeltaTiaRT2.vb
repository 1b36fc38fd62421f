' Holds a NFe_VeltaTia base object plus the section objects and lists of one record. The
' constructor gives every section and list a fresh empty instance, so callers can fill them in
' place without null checks.
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports HtmlAgilityPack


Partial Public Class NFe_VeltaTiaRT2

#Region "Propriedades"

    Public Property BaseNFe As NFe_VeltaTia
    ''' <summary>
    ''' Unlike the other properties, ArquivoINI is not set by the constructor and stays Nothing
    ''' until assigned.
    ''' </summary>
    Public Property ArquivoINI As String()
    Public Property Identificacao As NFeIdentificacao
    Public Property Emitente As NFeEmitente
    Public Property Destinatario As NFeDestinatario
    Public Property Produtos As List(Of NFeProduto)
    Public Property TotalIBS As NFeTotalIBS
    Public Property TotalCBS As NFeTotalCBS
    Public Property TotalIBSCBS As NFeTotalIBSCBS
    Public Property Total As NFeTotal
    Public Property Cobranca As NFeCobr
    Public Property Pagamentos As List(Of NFePagamento)
    ''' <summary>
    ''' InfAdFisco and InfCpl start as empty strings rather than Nothing.
    ''' </summary>
    Public Property InfAdFisco As String = ""
    Public Property InfCpl As String = ""

#End Region

#Region "Construtores"

    ''' <summary>
    ''' When nfe is omitted or Nothing, a new NFe_VeltaTia is created, so BaseNFe is never Nothing
    ''' after construction.
    ''' </summary>
    Public Sub New(Optional nfe As NFe_VeltaTia = Nothing)

        If Not IsNothing(nfe) Then
            Me.BaseNFe = nfe
        Else
            Me.BaseNFe = New NFe_VeltaTia
        End If

        '//Atributos
        Me.Identificacao = New NFeIdentificacao
        Me.Emitente = New NFeEmitente
        Me.Destinatario = New NFeDestinatario
        ' Produtos and Pagamentos start as empty lists, so items can be added at once.
        Me.Produtos = New List(Of NFeProduto)
        Me.Total = New NFeTotal
        Me.TotalIBS = New NFeTotalIBS
        Me.TotalCBS = New NFeTotalCBS
        Me.TotalIBSCBS = New NFeTotalIBSCBS
        Me.Cobranca = New NFeCobr
        Me.Pagamentos = New List(Of NFePagamento)

    End Sub

#End Region

End Class
