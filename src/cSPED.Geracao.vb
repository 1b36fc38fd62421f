' Produces SPED text files through GeraSPED_PVA and GeraSPED_PC, a stock CSV and an inventory PDF,
' all from the product, participant and note lists held in the cSPED object. Each SPED run first
' prepares that shared data. Pesquisa_ProdForn converts supplier note quantities to the product's
' unit, Pesquisa_H flags products for output, and Pesquisa_0190 derives the unit list from the
' flagged products. The Grava_ methods then write records in block order through the shared writer
' varArqTXT and add to counters such as varT0999 and varT0150, which later count records read.
' After the writer is closed, Corrige_9999 rewrites the last line with the file's line count.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Data.SqlClient

Partial Public Class cSPED

    ''' <summary>
    ''' Writes one semicolon-separated line per product, in list order, with a trailing separator
    ''' after the cost. Every product is written whatever its _Uso flag, and the function returns
    ''' True once the loop finishes.
    ''' </summary>
    Function GeraEstoqueCSV(vArquivo As String) As Boolean
        Dim vLinha As String

        For i = 0 To cProdutos.Count - 1
            vLinha = cProdutos(i).CodigoInterno & ";" & cProdutos(i).CodigoBarras & ";" & cProdutos(i).Descricao & ";" & cProdutos(i).Unidade & ";"
            vLinha = vLinha & cProdutos(i).NCM & ";" & cProdutos(i).TipoItem & ";" & cProdutos(i).CST & ";" & cProdutos(i).AliquotaICMS & ";" & cProdutos(i).Estoque & ";" & cProdutos(i).Custo & ";"
            cFile.GravaTXT(vArquivo, vLinha, False, False)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds cUnidades as the distinct units of products flagged _Uso, so it must run after the
    ''' flags are set by Pesquisa_H. Units are upper-cased and cut to three characters, the same
    ''' form Grava_0200 writes in UNID_INV, so each item's unit has a matching 0190 entry; for
    ''' example "kg", "Kg" and "KG" become one "KG" entry.
    ''' </summary>
    Private Sub Pesquisa_0190()
        cUnidades.Clear()
        varT0190 = 0

        For i = 0 To cProdutos.Count - 1
            If cProdutos(i)._Uso Then
                Dim vcUnidade As New cUnidade
                vcUnidade._Uso = True
                vcUnidade.Unidade = Mid(cProdutos(i).Unidade.ToUpper, 1, 3)
                Dim vTem As Boolean = False
                ' The scan keeps the first occurrence, so later products with the same truncated
                ' unit add nothing.
                For Y = 0 To cUnidades.Count - 1
                    If cUnidades(Y).Unidade = vcUnidade.Unidade Then
                        vTem = True
                        Exit For
                    End If
                Next
                If vTem = False Then
                    cUnidades.Add(vcUnidade)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Flags products for output; flags are only set here, never cleared, so a product flagged
    ''' earlier stays flagged. A product needs both stock and cost above zero, so stock 5 with cost
    ''' 0 is not flagged. When vGerarC180C185 is set, products with CST "060" are flagged even with
    ''' no stock.
    ''' </summary>
    Private Sub Pesquisa_H()
        For i = 0 To cProdutos.Count - 1
            If cProdutos(i).Estoque > 0 And cProdutos(i).Custo > 0 Then
                cProdutos(i)._Uso = True
            End If
            If vGerarC180C185 Then
                If cProdutos(i).CST = "060" Then cProdutos(i)._Uso = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Links each supplier item to a registered product. The lookup first uses the item's
    ''' CodigoInterno and then the supplier's own product code, each time with the same barcode and
    ''' composite supplier code. On a match the SPED id and destination unit are copied, an empty
    ''' internal code is filled in, and differing units trigger Atualiza_C170. With no match the
    ''' program only beeps and the item keeps its previous fields.
    ''' </summary>
    Private Sub Pesquisa_ProdForn()
        For i = 0 To ProdFornList.Count - 1
            Dim vcProduto = GetProduto(ProdFornList(i).CodigoInterno, ProdFornList(i).CodigoBarras, ProdFornList(i).CodigoFornecedorComposto, "")
            If IsNothing(vcProduto) = False Then
                ProdFornList(i).CodigoSpdID = vcProduto.CodigoSpdID
                If ProdFornList(i).CodigoInterno = "" Then ProdFornList(i).CodigoInterno = vcProduto.CodigoInterno
                ProdFornList(i).UnidadeDestino = vcProduto.Unidade
                ' Conversion happens in place on cC170sped, so running this method twice on the
                ' same data applies the factor twice; each generator calls it once.
                If ProdFornList(i).UnidadeOrigem <> vcProduto.Unidade Then
                    Atualiza_C170(ProdFornList(i))
                End If
            Else
                ' Fallback lookup by the supplier's product code, for items whose internal code
                ' matched no registered product.
                vcProduto = GetProduto(ProdFornList(i).CodigoProdutoFornecedor, ProdFornList(i).CodigoBarras, ProdFornList(i).CodigoFornecedorComposto, "")
                If IsNothing(vcProduto) = False Then
                    ProdFornList(i).CodigoSpdID = vcProduto.CodigoSpdID
                    If ProdFornList(i).CodigoInterno = "" Then ProdFornList(i).CodigoInterno = vcProduto.CodigoInterno
                    ProdFornList(i).UnidadeDestino = vcProduto.Unidade
                    If ProdFornList(i).UnidadeOrigem <> vcProduto.Unidade Then
                        Atualiza_C170(ProdFornList(i))
                    End If
                Else
                    Beep()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rewrites the unit and quantity of matching C170 lines to the product's unit. TipoFator "D"
    ''' divides by Multiplicador and any other value multiplies. A quantity of 2 with factor 12 and
    ''' a type other than "D" becomes 24; a quantity of 24 with "D" and factor 12 becomes 2.
    ''' </summary>
    Private Sub Atualiza_C170(vcProdForn As cProdForn)
        For i = 0 To cC170sped.Count - 1
            ' Only the C170 lines of this supplier item are converted, not the same product's lines
            ' from other suppliers or own notes.
            If cC170sped(i)._CodigoFornecedorComposto = vcProdForn.CodigoFornecedorComposto Then
                cC170sped(i).Unidade = vcProdForn.UnidadeDestino
                If vcProdForn.TipoFator = "D" Then
                    cC170sped(i).Quantidade = cC170sped(i).Quantidade / vcProdForn.Multiplicador
                Else
                    cC170sped(i).Quantidade = cC170sped(i).Quantidade * vcProdForn.Multiplicador
                End If
            End If
        Next
    End Sub

    Public Sub GeraPDFInventario(vArquivoMod As String, vArquivoSave As String)
        ' vPageCount - 1 is both the page passed to PDFSetPage and the page number printed in the
        ' header, so body pages are numbered from 2.
        Dim vPageCount As Integer = 3   'primeira pagina
        Dim vLinhaNoPDF As Integer = 1
        Dim vRow As Integer = 0
        Dim vLinhasPorFolha As Integer = 50
        Dim vProdutoAtual As Integer = 0
        Dim vTamanhoFonte As Integer = 10

        Dim vPDF As New Veltatia_PDF
        Dim vCorpoFont As New PdfSharp.Drawing.XFont("", 10)
        vPDF.PDFLoad(vArquivoMod)
        vPDF.DocTitulo = "www.docsite.example"


        Dim vCont As Integer = 0
        ' Counts the body pages at 50 products each. For example, 120 products gives 70, then 20,
        ' then -30, so vLinhaNoPDF = 3; 51 products give 2 pages.
        vCont = cProdutos.Count
        vCont -= vLinhasPorFolha

        Do While vCont > 0
            vLinhaNoPDF += 1
            vCont -= vLinhasPorFolha
        Loop

        Dim vTotPag As Double
        Dim vOffSetX As Integer
        Dim vOffSetY As Integer
        Dim vAllHeight As Integer
        Dim vDatas As String
        Dim vDia As Integer
        Dim vTotalGeral As Double

        If vLinhaNoPDF > 1 Then
            For i2 = 1 To vLinhaNoPDF - 1
                ' Each extra page is a clone of the model's Pages(2), the zero-based third page,
                ' appended at the end of the document.
                vPDF.varDocument.Pages.Add(CType(vPDF.varDocument.Pages(2), PdfSharp.Pdf.PdfDictionary).Clone())
            Next
        End If

        ' The expanded document is saved with "-tmp" before ".pdf" and loaded into a new
        ' Veltatia_PDF instance, so drawing works on a document that already holds every body
        ' page; _ModoDesign is switched off only on this second instance.
        vPDF.PDFSave(vArquivoMod.ToLower.Replace(".pdf", "-tmp.pdf"))
        vPDF = New Veltatia_PDF
        vPDF.PDFLoad(vArquivoMod.ToLower.Replace(".pdf", "-tmp.pdf"))
        vPDF._ModoDesign = False

        vTotPag = 0

' Each new page restarts here through GoTo. Header positions are reset, while vProdutoAtual,
' vPageCount and vTotPag carry over, so the product loop resumes at the next product.
principal:

        vOffSetX = 0
        vOffSetY = 80
        vAllHeight = 14

        vPDF.PDFSetPage(vPageCount - 1)

        ' From the second body page on, the sum of earlier page subtotals is printed near the top
        ' as the amount carried forward.
        If vPageCount > 3 Then
            vPDF._PosTop = 135
            vPDF.PDFText._Width = 54
            vPDF.PDFText._Left = 329
            vPDF.PDFText._FontSize = vTamanhoFonte
            vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Right
            vPDF.Imprime_Texto(cFormat.Moeda(vTotPag, "", -1))
        End If

        '*********************************************************************************
        'cabecalho
        '*********************************************************************************

        vPDF._PosTop = vOffSetY
        vPDF.PDFText._Width = 260
        vPDF.PDFText._Left = 115
        vPDF.PDFText._FontSize = vTamanhoFonte
        vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
        vPDF.Imprime_Texto(vEmitente.RazaoSocial)

        vPDF._PosTop = vOffSetY - 1
        vPDF.PDFText._Width = 75
        vPDF.PDFText._Left = 486
        vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left

        ' Finds the month's last day by trying days from 28 upward until the text no longer parses
        ' as a date. For February 2024, days 28 and 29 parse and 30 fails, giving "29/02/2024";
        ' this relies on the current culture reading the day first.
        vDatas = ""
        vDia = 28
        Do While IsDate(vDia & "/" & vDataReferencia.Month & "/" & vDataReferencia.Year)
            vDatas = vDia & "/" & Format(vDataReferencia.Month, "00") & "/" & vDataReferencia.Year
            vDia += 1
        Loop

        vPDF.Imprime_Texto(vDatas)

        vOffSetY = vOffSetY + 18
        vPDF._PosTop = vOffSetY
        vPDF.PDFText._Width = 120
        vPDF.PDFText._Left = 82
        vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
        vPDF.Imprime_Texto(vEmitente.CNPJ)

        vPDF._PosTop = vOffSetY - 2
        vPDF.PDFText._Width = 130
        vPDF.PDFText._Left = 304
        vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
        vPDF.Imprime_Texto(vEmitente.InscricaoEstadual)

        vPDF._PosTop = vOffSetY - 2
        vPDF.PDFText._Width = 75
        vPDF.PDFText._Left = 487
        vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
        vPDF.Imprime_Texto(vPageCount - 1)

        ' Rows start at y 178, and vRow restarts at 1 on each page. vTotalGeral also restarts, so
        ' it is the page subtotal, not a grand total.
        vOffSetY = 178
        vRow = 1
        vTotalGeral = 0
        For i4 = vProdutoAtual To cProdutos.Count - 1
            Dim varPula As Integer = 1

            vProdutoAtual += 1

            ' vAllHeight serves as the running left edge of each column: 38 for NCM, then 136,
            ' 304, 350, 413 and 489 for description, unit, stock, cost and line total.
            vAllHeight = 38


            vPDF._PosTop = vOffSetY
            vPDF.PDFText._Width = 90
            vPDF.PDFText._Left = vAllHeight
            vPDF.PDFText._FontSize = vTamanhoFonte
            vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Center
            vPDF.Imprime_Texto(cProdutos(i4).NCM)

            vAllHeight = vAllHeight + 98
            vPDF._PosTop = vOffSetY
            vPDF.PDFText._Width = 162
            vPDF.PDFText._Left = vAllHeight
            vPDF.PDFText._FontSize = vTamanhoFonte
            vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
            vPDF.Imprime_Texto(cProdutos(i4).Descricao)

            vAllHeight = vAllHeight + 168
            vPDF._PosTop = vOffSetY
            vPDF.PDFText._Width = 40
            vPDF.PDFText._Left = vAllHeight
            vPDF.PDFText._FontSize = vTamanhoFonte
            vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Center
            vPDF.Imprime_Texto(cProdutos(i4).Unidade)

            vAllHeight = vAllHeight + 46
            vPDF._PosTop = vOffSetY
            vPDF.PDFText._Width = 52
            vPDF.PDFText._Left = vAllHeight
            vPDF.PDFText._FontSize = vTamanhoFonte
            vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Right
            vPDF.Imprime_Texto(cProdutos(i4).Estoque)

            vAllHeight = vAllHeight + 63
            vPDF._PosTop = vOffSetY
            vPDF.PDFText._Width = 60
            vPDF.PDFText._Left = vAllHeight
            vPDF.PDFText._FontSize = vTamanhoFonte
            vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Right
            vPDF.Imprime_Texto(cFormat.Moeda(cProdutos(i4).Custo, "", -1))

            vAllHeight = vAllHeight + 76
            vPDF._PosTop = vOffSetY
            vPDF.PDFText._Width = 64
            vPDF.PDFText._Left = vAllHeight
            vPDF.PDFText._FontSize = vTamanhoFonte
            vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Right

            Dim vTotal As Double = 0
            ' The line total multiplies the cost as returned by cFormat.Moeda, the same value
            ' printed in the cost column, and the subtotal adds the formatted total, so page sums
            ' are built from the values that are printed.
            vTotal = cFormat.Moeda(cProdutos(i4).Custo, "", -1) * cProdutos(i4).Estoque
            vPDF.Imprime_Texto(cFormat.Moeda(vTotal, "", -1))
            vTotalGeral += cFormat.Moeda(vTotal, "", -1)

            '*********************************************************************************
            vOffSetY = vOffSetY + (vCorpoFont.Height * varPula)

            vRow += (1 * varPula)

            ' A break happens once 50 rows are on the page (vRow reaches 51) and at least one
            ' product remains.
            If vRow > vLinhasPorFolha And i4 <> cProdutos.Count - 1 Then

                vPageCount += 1

                vPDF._PosTop = 792
                vPDF.PDFText._Width = 54
                vPDF.PDFText._Left = 346
                vPDF.PDFText._FontSize = vTamanhoFonte
                vPDF.PDFText._Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Right
                vPDF.Imprime_Texto(cFormat.Moeda(vTotalGeral, "", -1))

                ' The page subtotal is added to vTotPag before the jump, so the next page's
                ' carried-forward figure includes it.
                vTotPag += vTotalGeral

                GoTo principal

            End If
        Next

        vPDF.PDFSave(vArquivoSave)

    End Sub

    ''' <summary>
    ''' Order matters: units are converted and products flagged before Pesquisa_0190 builds the unit
    ''' list, and the writer must be closed before Corrige_9999 reopens the same file.
    ''' File.CreateText replaces any existing file, and block H flagging runs only when vGerarBlocoH
    ''' is set.
    ''' </summary>
    Function GeraSPED_PVA(vArquivo As String) As Boolean
        Pesquisa_ProdForn()
        If vGerarBlocoH Then Pesquisa_H()
        Pesquisa_0190()

        varArqTXT = File.CreateText(vArquivo)
        Grava_0000_PVA()
        Grava_0150()
        Grava_0190()
        Grava_0200()
        Grava_BCDEG()
        Grava_H01()
        Grava_H06()
        Grava_K()
        Grava_1000()

        varArqTXT.Flush()
        varArqTXT.Close()
        Corrige_9999(vArquivo)
        Return True
    End Function

    ''' <summary>
    ''' Clears the varPC_ totals, then follows the same preparation order as GeraSPED_PVA except
    ''' that Pesquisa_H runs unconditionally; block C is written by calling Grava_C100 and
    ''' Grava_C990 directly.
    ''' </summary>
    Function GeraSPED_PC(vArquivo As String) As Boolean
        varPC_TotReceitaBruta = 0
        varPC_TotBaseCalculo = 0
        varPC_TotValorPIS = 0
        varPC_TotValorCofins = 0

        Pesquisa_ProdForn()
        Pesquisa_H()
        Pesquisa_0190()

        varArqTXT = File.CreateText(vArquivo)
        Grava_0000_PC()
        Grava_0150()
        Grava_0190()
        Grava_0200()
        Grava_C100()
        Grava_C990()
        Grava_D()
        Grava_F()
        Grava_I()
        Grava_M()
        Grava_1000()

        varArqTXT.Flush()
        varArqTXT.Close()
        Corrige_9999(vArquivo)
        Return True
    End Function

    ''' <summary>
    ''' Rewrites the file so its last line holds the count of all its lines. Every line except the
    ''' last is copied back and the last is replaced, so a 120-line file ends with "|9999|120|" and
    ''' still has 120 lines.
    ''' </summary>
    Private Sub Corrige_9999(vArquivo As String)
        Dim lines As IEnumerable(Of String) = File.ReadAllLines(vArquivo)
        Dim vTotalLine As Integer

        vTotalLine = lines.Count
        If lines(lines.Count - 1) = "|9999|" & vTotalLine & "|" & vbNewLine Then Exit Sub

        Dim vArqTXT = File.CreateText(vArquivo)
        For i = 0 To lines.Count - 2
            vArqTXT.Write(lines(i) & vbNewLine)
        Next
        vArqTXT.Write("|9999|" & vTotalLine & "|" & vbNewLine)
        vArqTXT.Flush()
        vArqTXT.Close()
    End Sub

    ''' <summary>
    ''' Builds the period as ddMMyyyy strings from the first day and from the last valid day, found
    ''' by the same search from day 28 upward; April 2024 gives 01042024 and 30042024. The four
    ''' records written add 4 to varT0999; 0005 and 0100 carry mostly fixed text, and the state
    ''' field in 0000 is fixed at "RS".
    ''' </summary>
    Private Sub Grava_0000_PVA()
        Dim vDataIni As String = ""
        Dim vDataFin As String = ""

        vDataIni = "01" & Format(vDataReferencia.Month, "00") & vDataReferencia.Year

        Dim vDia As Integer = 28
        Do While IsDate(vDia & "/" & vDataReferencia.Month & "/" & vDataReferencia.Year)
            vDataFin = vDia & Format(vDataReferencia.Month, "00") & vDataReferencia.Year
            vDia += 1
        Loop

        Dim vVersaoLVC As String = "013"
        ' Years before 2020 get "013"; from 2025 on the version follows the year (2026 gives "020").
        If vDataReferencia.Year = 2020 Then vVersaoLVC = "014"
        If vDataReferencia.Year = 2021 Then vVersaoLVC = "015"
        If vDataReferencia.Year = 2022 Then vVersaoLVC = "016"
        If vDataReferencia.Year = 2023 Then vVersaoLVC = "017"
        If vDataReferencia.Year = 2024 Then vVersaoLVC = "018"
        If vDataReferencia.Year >= 2025 Then vVersaoLVC = Format(vDataReferencia.Year - 2006, "000")

        varArqTXT.WriteLine("|0000|" & vVersaoLVC & "|0|" & vDataIni & "|" & vDataFin & "|" & cFormat.ASCII_Puro(vEmitente.RazaoSocial) & "|" & cFormat.Somente_Numero(vEmitente.CNPJ, "") & "||RS|" & cFormat.Somente_Numero(vEmitente.InscricaoEstadual, "") & "|" & vEmitente.CodigoMunicipio & "|||A|1|")
        varArqTXT.WriteLine("|0001|0|")
        varArqTXT.WriteLine("|0005|" & cFormat.ASCII_Puro(vEmitente.RazaoSocial) & "|99999999|-rua-|||-bairro-|0000000000|0000000000||")
        varArqTXT.WriteLine("|0100|Nome do Contador|12345678909|9SP999999/9-9||99999999|endereco|99||Bairro|9999999999|9999999999|contador@empresa.com.br|9999999|")
        varT0999 += 4
    End Sub

    ''' <summary>
    ''' Writes one 0150 per participant flagged _Uso and counts it in both varT0999 and varT0150,
    ''' which Grava_0200 uses for the 0990 total. The "||" after CNPJ leaves two fields empty, and
    ''' only the name goes through ASCII_Puro.
    ''' </summary>
    Private Sub Grava_0150()
        For i = 0 To cParticipantes.Count - 1
            If cParticipantes(i)._Uso Then
                varLinha = "|0150|"
                varLinha += cParticipantes(i).CodigoParticipante & "|"       'COD_PART
                varLinha += cFormat.ASCII_Puro(cParticipantes(i).Nome) & "|"                'NOME
                varLinha += cParticipantes(i).CodigoPais & "|"          'COD_PAIS
                varLinha += cParticipantes(i).CNPJ & "|"                     'CNPJ
                varLinha += "||"
                varLinha += cParticipantes(i).CodigoMunicipio & "|"          'COD_MUN
                varLinha += "|"               'SUFRAMA
                varLinha += cParticipantes(i).Logradouro & "|"                      'LOGRADOURO
                varLinha += cParticipantes(i).Numero & "|"                       'NUMERO
                varLinha += cParticipantes(i).Complemento & "|"                   'COMPLEMENTO
                varLinha += cParticipantes(i).Bairro & "|"                      'BAIRRO
                varArqTXT.Write(varLinha & vbNewLine)
                varT0999 += 1
                varT0150 += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' UNID and DESCR both hold the unit code, and any "|" becomes "/" so a value cannot add a
    ''' field to the record; varT0190 counts the lines for 0990.
    ''' </summary>
    Private Sub Grava_0190()
        For i = 0 To cUnidades.Count - 1
            If cUnidades(i)._Uso Then
                varLinha = "|0190|"
                varLinha += cUnidades(i).Unidade.Replace("|", "/") & "|"       'UNID
                varLinha += cUnidades(i).Unidade.Replace("|", "/") & "|"                'DESCR
                varArqTXT.Write(varLinha & vbNewLine)
                varT0999 += 1
                varT0190 += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes a 0200 for each flagged product. COD_ITEM falls back to CodigoSpdID when the internal
    ''' code is empty, which Pesquisa_ProdForn may have filled from the matched product.
    ''' </summary>
    Private Sub Grava_0200()
        For i = 0 To cProdutos.Count - 1

            If cProdutos(i)._Uso Then

                varLinha = "|0200|"
                If cProdutos(i).CodigoInterno <> "" Then
                    varLinha &= cProdutos(i).CodigoInterno & "|"        'COD_ITEM
                Else
                    varLinha &= cProdutos(i).CodigoSpdID & "|"        'COD_ITEM Alterado Abril 2019
                End If

                varLinha &= Trim(cFormat.ASCII_Puro(cProdutos(i).Descricao.Replace("|", "/"))) & "|"                'DESCR_ITEM
                varLinha &= "||"                'COD_ANT_ITEM
                varLinha &= Mid(cProdutos(i).Unidade.ToUpper, 1, 3)                'UNID_INV
                varLinha &= "|" & cProdutos(i).TipoItem & "|"                'TIPO_ITEM
                varLinha &= cFormat.Somente_Numero(cProdutos(i).NCM, "")                'COD_NCM
                Dim vPC As String
                Dim vCST As String
                ' vPC takes the first two characters of the NCM text and vCST takes the product's
                ' AliquotaICMS; each is written after an empty field.
                vPC = cFormat.Left(cProdutos(i).NCM, 2)
                vCST = cProdutos(i).AliquotaICMS
                varLinha &= "||" & vPC & "||" & vCST & "|"

                ' PVA files get one more empty field at the end of each 0200.
                If vcTipoSPED = TipoSPED.PVA Then
                    varLinha &= "|"                'VALORES
                End If

                varArqTXT.Write(varLinha & vbNewLine)
                varT0999 += 1
                varT0200 += 1


            End If
        Next

        ' Counts block 0 records for 0990: 4 opening records, the 0150, 0190 and 0200 counters,
        ' and the 0990 line itself. With 3 participants, 2 units and 10 items that gives
        ' 4+3+2+10+1 = 20, and PC files add 2 for the fixed 0500 record. The counters are not
        ' reset here, so they must start at zero for the run.
        Dim vAux200 As Long = 0
        vAux200 += 4
        vAux200 += varT0150
        vAux200 += varT0190
        vAux200 += varT0200
        vAux200 += 1

        If vcTipoSPED = TipoSPED.PC Then
            varLinha = "|0500|31012025|09|A|2|01.01|Compras|||"
            varArqTXT.Write(varLinha & vbNewLine)
            varT0999 += 1
            vAux200 += 2
        End If


        varLinha = "|0990|" & vAux200 & "|"
        varArqTXT.Write(varLinha & vbNewLine)
        varT0999 += 1

    End Sub

    ''' <summary>
    ''' Writes blocks B, C, D, E and G. B, D and G are empty opening and closing pairs with count 2,
    ''' and C is the same pair when there are no C100 notes; otherwise Grava_C100 writes it. Block E
    ''' holds the period, the ICMS balance, an optional E116 and one E200/E210 pair per entry in
    ''' cE210sped.
    ''' </summary>
    Private Sub Grava_BCDEG()
        Dim vDataIni As String = ""
        Dim vDataFin As String = ""

        vDataIni = "01" & Format(vDataReferencia.Month, "00") & vDataReferencia.Year

        Dim vDia As Integer = 28
        Do While IsDate(vDia & "/" & vDataReferencia.Month & "/" & vDataReferencia.Year)
            vDataFin = vDia & Format(vDataReferencia.Month, "00") & vDataReferencia.Year
            vDia += 1
        Loop

        cC190RowIni = 0
        varArqTXT.WriteLine("|B001|1|")
        varArqTXT.WriteLine("|B990|2|")

        'Bloco C
        If cC100sped.Count = 0 Then
            varArqTXT.WriteLine("|C001|1|")
            varArqTXT.WriteLine("|C990|2|")
        Else
            Grava_C100()
        End If
        varArqTXT.WriteLine("|D001|1|")
        varArqTXT.WriteLine("|D990|2|")
        varArqTXT.WriteLine("|E001|0|")
        varLinha = "|E100|" & vDataIni & "|" & vDataFin & "|"
        varArqTXT.Write(varLinha & vbNewLine)
        varT0999 += 1
        ' The balance is debit minus credit, rounded to two decimals. A negative result becomes
        ' zero and its absolute value goes to varAux2: debit 100 and credit 150 give varAux1 0 and
        ' varAux2 50, and then no E116 is written.
        Dim varAux1 As Double = Format(varEDebitoICMS - (varECreditoICMS * 1), "0.00")

        Dim varAux2 As Double = 0
        If varAux1 < 0 Then
            varAux2 = Format((varAux1 * -1), "0.00")
            varAux1 = 0
        End If

        ' varAux4 starts at 4 for E001, E100, E110 and E990, gains 1 with E116 and 2 per E210
        ' entry, so a positive balance with two states gives 4+1+4 = 9 in E990.
        Dim varAux4 As Integer = 4

        ' Amounts go through cFormat.Moeda with every "." removed from its text.
        varLinha = "|E110|" & cFormat.Moeda(varEDebitoICMS, "", -1).Replace(".", "") & "|0|0|0|" & cFormat.Moeda(varECreditoICMS, "", -1).Replace(".", "") & "|0|0|0|0|" & cFormat.Moeda(varAux1, "", -1).Replace(".", "") & "|0|" & cFormat.Moeda(varAux1, "", -1).Replace(".", "") & "|" & cFormat.Moeda(varAux2, "", -1).Replace(".", "") & "|0|"

        varArqTXT.Write(varLinha & vbNewLine)
        varT0999 += 1

        'Adicionar E116

        Dim varDataAdd As Date
        Dim varE116 As String

        varDataAdd = vDataReferencia.AddMonths(1)

        ' The due date is day 10 of the month after the reference, so March 2024 gives "10042024";
        ' AddMonths carries December into January of the next year.
        varE116 = "10" & Format(varDataAdd, "MMyyyy")

        If varAux1 > 0 Then
            varLinha = "|E116|000|" & varAux1 & "|" & varE116 & "|0285|||||" & Format(vDataReferencia, "MMyyyy") & "|"
            varArqTXT.Write(varLinha & vbNewLine)
            varT0999 += 1
            varAux4 += 1
        End If

        For i As Integer = 0 To cE210sped.Count - 1

            varLinha = "|E200|" & cE210sped(i).SiglaUF & "|" & vDataIni & "|" & vDataFin & "|"
            varArqTXT.Write(varLinha & vbNewLine)
            varT0999 += 1

            ' SaldoST appears in two fields of E210 and is written by default string conversion,
            ' not through cFormat.Moeda.
            varLinha = "|E210|1|0|0|0|" & cE210sped(i).SaldoST & "|0|0|0|0|0|0|0|" & cE210sped(i).SaldoST & "|0|"
            varArqTXT.Write(varLinha & vbNewLine)
            varT0999 += 1

        Next

        varArqTXT.WriteLine("|E990|" & varAux4 + (cE210sped.Count * 2) & "|")

        'Bloco G
        varArqTXT.WriteLine("|G001|1|")
        varArqTXT.WriteLine("|G990|2|")
    End Sub

End Class
