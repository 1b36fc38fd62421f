' Gathers the data for a SPED fiscal file: participants, products, product-by-supplier links,
' document keys, C100/C170/C190/E210 records, record counters and running totals. The constructor
' creates every list, and the Add methods drop duplicates as they go. AddProdC170 and
' AddProdForn(cC170) turn an item line into a product and a product/supplier link. Seleciona_XMLs
' sorts a folder's XML files into Positivos and Negativos subfolders by whether their key is in
' cChavesList. Le_XML_Path and Le_XMLs_fromTXT pass document keys, taken from a folder or from a
' semicolon-separated text file, to Le_XML_Chave.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports SpedNFe_Simplicia
Imports System.Math
Imports Newtonsoft.Json

Partial Public Class cSPED
    Public IDKey As String = ""
    Public varArquivoSPED As String
    Private varArqTXT As StreamWriter
    Private varLinha As String = ""
    ''' <summary>
    ''' Problems are collected here as text starting with "Aviso : " or "Erro : " and processing
    ''' carries on; Get_ProdForn and Le_XMLs_fromTXT write to it.
    ''' </summary>
    Public cAvisosErros As List(Of String)
    Public cUnidades As List(Of cSPED.cUnidade)
    Public cProdutos As List(Of cSPED.cProduto)
    Public ProdFornList As List(Of cSPED.cProdForn)
    Public cParticipantes As List(Of cSPED.cParticipante)
    Public cChavesList As List(Of cSPED.cChave)
    Public cChavesDescartadas As List(Of cSPED.cChave)
    Public cChavesNaoEncontradas As List(Of cSPED.cChave)
    Public cC100sped As List(Of cSPED.cC100)
    Public cC170sped As List(Of cSPED.cC170)
    Private cC170RowIni As Integer = 0
    Private cC190RowIni As Integer = 0
    Public cC190sped As List(Of cSPED.cC190)
    Public cE210sped As List(Of cSPED.cE210)
    Public cEcacList As List(Of cSPED.cECac)
    Public vEmitente As New cSPED.cEmitente
    Public vDataReferencia As Date
    Public vGerarBlocoH As Boolean = False
    Public vGerarC180C185 As Boolean = False
    Private vcTipoSPED As cSPED.TipoSPED
    Private varTemEstoque As Boolean = False
    Private varECreditoICMS As Double = 0
    Private varEDebitoICMS As Double = 0
    Private varT0150 As Long = 0
    Private varT0190 As Long = 0
    Private varT0200 As Long = 0
    Private varTC100 As Long = 0
    Private varTC170 As Long = 0
    Private varTC175 As Long = 0
    Private varTC180 As Long = 0
    Private varTC185 As Long = 0
    Private varTC190 As Long = 0
    Private varTH010 As Long = 0
    Private varT0999 As Long = 0

    Private varPC_TotReceitaBruta As Double = 0
    Private varPC_TotBaseCalculo As Double = 0
    Private varPC_TotValorPIS As Double = 0
    Private varPC_TotValorCofins As Double = 0
    ''' <summary>
    ''' These three are Shared, so they are one set of values for the whole program rather than one
    ''' per instance.
    ''' </summary>
    Public Shared Processando As Boolean = False
    Public Shared ProcStatus As String = ""
    Public Shared ProcPercentual As Double = 0
    ''' <summary>
    ''' Every list is created here, which lets the Add, Get and reading methods loop over them
    ''' without checking for Nothing; vDataReferencia starts as the current date and time.
    ''' </summary>
    Public Sub New(varTipoSped As cSPED.TipoSPED)
        Me.vDataReferencia = Now()
        Me.vcTipoSPED = varTipoSped
        Me.cAvisosErros = New List(Of String)
        Me.ProdFornList = New List(Of cSPED.cProdForn)
        Me.cUnidades = New List(Of cSPED.cUnidade)
        Me.cProdutos = New List(Of cSPED.cProduto)
        Me.cParticipantes = New List(Of cSPED.cParticipante)
        Me.cChavesList = New List(Of cSPED.cChave)
        Me.cChavesDescartadas = New List(Of cSPED.cChave)
        Me.cChavesNaoEncontradas = New List(Of cSPED.cChave)
        Me.cC100sped = New List(Of cSPED.cC100)
        Me.cC170sped = New List(Of cSPED.cC170)
        Me.cC190sped = New List(Of cSPED.cC190)
        Me.cE210sped = New List(Of cSPED.cE210)
        Me.cEcacList = New List(Of cSPED.cECac)

    End Sub
    ''' <summary>
    ''' Participants are unique by CodigoParticipante: the first one added is kept and the other
    ''' fields of a repeat are dropped. A repeat can only raise _Uso to True, never reset it to
    ''' False.
    ''' </summary>
    Private Sub AddParticipante(vParticipante As cParticipante)
        For i As Integer = 0 To Me.cParticipantes.Count - 1
            If Me.cParticipantes(i).CodigoParticipante = vParticipante.CodigoParticipante Then
                If vParticipante._Uso = True Then Me.cParticipantes(i)._Uso = True
                Return
            End If
        Next
        Me.cParticipantes.Add(vParticipante)
    End Sub
    ''' <summary>
    ''' Each stored product is tested in turn against the internal code, then the barcode, then the
    ''' composite supplier code, skipping any key that is empty on the new product. The first match
    ''' returns its CodigoSpdID and copies a True _Uso onto it.
    ''' </summary>
    Private Function AddProduto(vProduto As cSPED.cProduto) As String
        For i As Integer = 0 To Me.cProdutos.Count - 1
            If vProduto.CodigoInterno <> "" Then
                If Me.cProdutos(i).CodigoInterno = vProduto.CodigoInterno Then
                    If vProduto._Uso = True Then Me.cProdutos(i)._Uso = True
                    Return Me.cProdutos(i).CodigoSpdID
                End If
            End If
            ' Both barcodes go through cFormat.Somente_Numero before comparing, so any difference
            ' that function strips does not block a match.
            If cFormat.Somente_Numero(vProduto.CodigoBarras, "") <> "" Then
                If cFormat.Somente_Numero(Me.cProdutos(i).CodigoBarras, "") = cFormat.Somente_Numero(vProduto.CodigoBarras, "") Then
                    If vProduto._Uso = True Then Me.cProdutos(i)._Uso = True
                    Return Me.cProdutos(i).CodigoSpdID
                End If
            End If
            If vProduto.CodigoFornecedorComposto <> "" Then
                If Me.cProdutos(i).CodigoFornecedorComposto = vProduto.CodigoFornecedorComposto Then
                    If vProduto._Uso = True Then Me.cProdutos(i)._Uso = True
                    Return Me.cProdutos(i).CodigoSpdID
                End If
            End If
        Next
        ' The + binds tighter than &, so with 3 products already stored the new id is "SPD.ID-4".
        ' Any CodigoSpdID the caller set is overwritten.
        vProduto.CodigoSpdID = "SPD.ID-" & Me.cProdutos.Count + 1
        Me.cProdutos.Add(vProduto)
        Return vProduto.CodigoSpdID
    End Function
    ''' <summary>
    ''' Unlike AddProduto, barcodes are compared exactly as given, and a CodigoSpdID can also match
    ''' when one is passed. Keys that are blank after Trim never match, and Nothing means no product
    ''' was found.
    ''' </summary>
    Private Function GetProduto(vCodigoInterno As String, vCodigoBarras As String, vCodigoFornecedorComposto As String, Optional vCodigoSpdID As String = "") As cSPED.cProduto
        For i As Integer = 0 To Me.cProdutos.Count - 1
            If Me.cProdutos(i).CodigoInterno = vCodigoInterno And Trim(vCodigoInterno) <> "" Then
                Return Me.cProdutos(i)
            End If
            If Me.cProdutos(i).CodigoBarras = vCodigoBarras And Trim(vCodigoBarras) <> "" Then
                Return Me.cProdutos(i)
            End If
            If Me.cProdutos(i).CodigoFornecedorComposto = vCodigoFornecedorComposto And Trim(vCodigoFornecedorComposto) <> "" Then
                Return Me.cProdutos(i)
            End If
            If vCodigoSpdID <> "" And Me.cProdutos(i).CodigoSpdID = vCodigoSpdID Then
                Return Me.cProdutos(i)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' The tests run in the same order as GetProduto, so the index returned points to the product
    ''' GetProduto would give; -1 when none matches.
    ''' </summary>
    Private Function GetProdutoIndex(vCodigoInterno As String, vCodigoBarras As String, vCodigoFornecedorComposto As String, Optional vCodigoSpdID As String = "") As Integer
        For i As Integer = 0 To Me.cProdutos.Count - 1
            If Me.cProdutos(i).CodigoInterno = vCodigoInterno And Trim(vCodigoInterno) <> "" Then
                Return i
            End If
            If Me.cProdutos(i).CodigoBarras = vCodigoBarras And Trim(vCodigoBarras) <> "" Then
                Return i
            End If
            If Me.cProdutos(i).CodigoFornecedorComposto = vCodigoFornecedorComposto And Trim(vCodigoFornecedorComposto) <> "" Then
                Return i
            End If
            If vCodigoSpdID <> "" And Me.cProdutos(i).CodigoSpdID = vCodigoSpdID Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Only an exact composite-code match counts. On a miss the error is logged and Nothing is
    ''' returned, so callers must check for it.
    ''' </summary>
    Private Function Get_ProdForn(varCodigoFornecedorComposto As String) As cProdForn
        For i As Integer = 0 To Me.ProdFornList.Count - 1
            If ProdFornList(i).CodigoFornecedorComposto = varCodigoFornecedorComposto Then
                Return Me.ProdFornList(i)
            End If
        Next
        Me.cAvisosErros.Add("Erro : Produto x Fornecedor não encontrado : " & varCodigoFornecedorComposto)
        Return Nothing
    End Function
    ''' <summary>
    ''' Copies an item line into a new product and returns the SPD id of whichever product ends up
    ''' stored, which may be an earlier duplicate. When vGerarC180C185 is set, FinalidadeEstoque
    ''' becomes "06" for a three-character CST ending in 60 or 10 (e.g. "060" → "60"), or for CFOP
    ''' 1403.
    ''' </summary>
    Private Function AddProdC170(vC170 As cC170) As String
        Dim varProduto As New cProduto
        varProduto._Uso = vC170._Uso0200
        varProduto.CodigoInterno = vC170._CodigoInterno
        varProduto.CodigoSpdID = vC170._CodigoSpdID
        varProduto.CodigoBarras = vC170._CodigoBarras
        varProduto.CodigoFornecedorComposto = vC170._CodigoFornecedorComposto
        varProduto.Descricao = vC170._Descricao
        varProduto.Unidade = vC170.Unidade
        varProduto.NCM = vC170._NCM
        varProduto.CST = vC170.CST
        varProduto.AliquotaICMS = vC170.AliquotaICMSNormal
        If Me.vGerarC180C185 Then
            If varProduto.CST.Length = 3 Then
                If cFormat.Rigth(varProduto.CST, 2) = "60" Or cFormat.Rigth(varProduto.CST, 2) = "10" Then
                    varProduto.FinalidadeEstoque = "06"
                End If
            End If
            If vC170.CFOP = "1403" Then
                varProduto.FinalidadeEstoque = "06"
            End If
        End If
        Return Me.AddProduto(varProduto)
    End Function
    ''' <summary>
    ''' Links are unique by composite code. The stored instance is returned, so the caller may get
    ''' an earlier object instead of the one passed in.
    ''' </summary>
    Private Function AddProdForn(vcProdForn As cProdForn) As cProdForn
        For i As Integer = 0 To Me.ProdFornList.Count - 1
            If ProdFornList(i).CodigoFornecedorComposto = vcProdForn.CodigoFornecedorComposto Then
                Return Me.ProdFornList(i)
            End If
        Next
        Me.ProdFornList.Add(vcProdForn)
        Return vcProdForn
    End Function
    Private Function AddProdForn(vC170 As cC170) As cProdForn
        Dim varProdForn As New cProdForn
        ' The CNPJ is the text before the first "(#)": for "12345(#)ABC", InStr gives 6 and Mid
        ' takes 5 characters, "12345". Without the separator, InStr gives 0 and Mid receives
        ' length -1, which throws.
        varProdForn.CNPJ = Mid(vC170._CodigoFornecedorComposto, 1, InStr(vC170._CodigoFornecedorComposto, "(#)") - 1)
        varProdForn.CodigoFornecedorComposto = vC170._CodigoFornecedorComposto
        varProdForn.CodigoInterno = vC170._CodigoInterno
        varProdForn.CodigoProdutoFornecedor = vC170.CodigoProdutoFornecedor
        varProdForn.UnidadeOrigem = vC170.Unidade
        Return Me.AddProdForn(varProdForn)
    End Function
    Public Function Seleciona_XMLs(vPath As String) As Boolean
        If Directory.Exists(vPath) = False Then Return False
        ' Runs only when cChavesList has keys to match. With an empty list nothing is moved and False is returned.
        If Me.cChavesList.Count = 0 Then Return False
        ' Files that fail to load as XML are skipped and stay in place. Files that fail
        ' Confere_DFe go to Negativos. Valid documents whose key is not 44 numeric characters are
        ' left where they are.
        Dim varD As New System.IO.DirectoryInfo(vPath)
        Dim varFiles() As System.IO.FileInfo
        varFiles = varD.GetFiles("*.xml")
        cFile.MKDirSub(vPath & "\Positivos", False)
        cFile.MKDirSub(vPath & "\Negativos", False)

        For Each vFile In varFiles
            Dim vXML As New Xml.XmlDocument
            Dim varChave As String = ""
            Try
                vXML.Load(vFile.FullName)
            Catch ex As Exception
                Continue For
            End Try
            If cXML.Confere_DFe(vXML, varChave) Then
                If varChave <> "" And varChave.Length = 44 And IsNumeric(varChave) Then
                    Dim vNF As New NFe_VeltaTia
                    vNF.Conector.Path_DocumentoXML = vFile.FullName
                    vNF.LeiaXML("")
                    Dim varC100 As New cSPED.cC100
                    varC100._Id = vNF.NFeIDE.ChaveDocumento
                    varC100.CodigoParticipante = cFormat.Somente_Numero(vNF.NFeEmitente.CNPJ, "")
                    For lin1 As Integer = 0 To Me.cChavesList.Count - 1
                        ' Keys in the list are reduced by Somente_Numero before comparing; the
                        ' document's key is used as read. A match also marks that list entry as
                        ' used.
                        If vNF.NFeIDE.ChaveDocumento = cFormat.Somente_Numero(Me.cChavesList(lin1).Chave, "") Then
                            Me.cChavesList(lin1)._Uso = True
                            Rename(vFile.FullName, vPath & "\Positivos\" & vFile.Name)
                            Exit For
                        End If
                    Next
                    ' If the file is still at its original path, no key matched it, so it goes to
                    ' Negativos.
                    If File.Exists(vFile.FullName) Then Rename(vFile.FullName, vPath & "\Negativos\" & vFile.Name)
                End If
            Else
                Rename(vFile.FullName, vPath & "\Negativos\" & vFile.Name)
            End If

        Next
        Return True

    End Function
    ''' <summary>
    ''' Returns True whenever the folder exists, however many files loaded; the result of
    ''' Le_XML_Chave is not checked here, and files that are not valid documents are ignored.
    ''' </summary>
    Public Function Le_XML_Path(vPath As String) As Boolean
        If Directory.Exists(vPath) = False Then Return False
        Dim varD As New System.IO.DirectoryInfo(vPath)
        Dim varFiles() As System.IO.FileInfo
        varFiles = varD.GetFiles("*.xml")
        For Each vFile In varFiles
            Dim vXML As New Xml.XmlDocument
            Dim varChave As String = ""
            Try
                vXML.Load(vFile.FullName)
            Catch ex As Exception
                Continue For
            End Try
            If cXML.Confere_DFe(vXML, varChave) Then
                Me.Le_XML_Chave(varChave)
            Else
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Lines before a header whose first field is "dt_Emit" are read as bare keys in the first
    ''' field. Lines after it are read as export rows and must have at least 21 fields, or indexing
    ''' throws.
    ''' </summary>
    Public Function Le_XMLs_fromTXT(vArquivo As String, Optional varCNPJ As String = "", Optional varGravaBD As Boolean = False) As Boolean
        If cFile.Exists(vArquivo) = False Then
            cAvisosErros.Add("Aviso : " & vArquivo & " não encontrado")
            Return False
        End If
        Dim varArquivoSafx As System.Collections.Generic.IEnumerable(Of String) = File.ReadAllLines(vArquivo)
        Dim varSkip As Boolean = False
        For Each lin1 As String In varArquivoSafx
            Dim campos() As String = lin1.Split(";"c)
            If campos(0) = "dt_Emit" Then
                varSkip = True
                Continue For
            End If
            Dim vChaveECAC As New cSPED.cChave

            If varSkip = True Then
                ' Rows whose situation field is "C" in either case are skipped entirely and never
                ' reach cChavesList.
                If campos(18).ToUpper = "C" Then Continue For
                vChaveECAC.Chave = campos(20)
                If IsDate(campos(0)) Then vChaveECAC.DataEmissao = CDate(campos(0))
                vChaveECAC.EmitenteCNPJ = campos(4)
                vChaveECAC.EmitenteNome = campos(5)
                vChaveECAC.DestinatarioUF = campos(7)
                vChaveECAC.DestinatarioCPFCNPJ = campos(8)
                vChaveECAC.DestinatarioNome = campos(9)
                ' CDbl parses with the current culture, so a value that is not numeric in that
                ' culture throws and ends the whole read.
                vChaveECAC.ValorNF = CDbl(campos(13))
                vChaveECAC.Situacao = campos(18)
                vChaveECAC.TipoES = campos(19)
                vChaveECAC.Origem = "Ecac"
                ' A key already present as a C100 ChaveDFe jumps to proximo, so it is neither
                ' reloaded nor added to cChavesList again.
                For i As Integer = 0 To Me.cC100sped.Count - 1
                    If Me.cC100sped(i).ChaveDFe = vChaveECAC.Chave Then
                        GoTo proximo
                    End If
                Next
                ' A failed load is only logged; the key is still added below, with the source file
                ' path in Complemento.
                If Not Le_XML_Chave(vChaveECAC.Chave) Then
                    Me.cAvisosErros.Add("Erro : Problemas com XML : " & vChaveECAC.Chave)
                End If
            Else
                vChaveECAC.Chave = campos(0)
                For i As Integer = 0 To Me.cC100sped.Count - 1
                    If Me.cC100sped(i).ChaveDFe = vChaveECAC.Chave Then
                        GoTo proximo
                    End If
                Next
                If Not Le_XML_Chave(vChaveECAC.Chave) Then
                    Me.cAvisosErros.Add("Erro : Problemas com XML : " & vChaveECAC.Chave)
                End If
            End If
            vChaveECAC.Complemento = vArquivo
            Me.cChavesList.Add(vChaveECAC)
proximo:
        Next
        Return True
    End Function

End Class
