Imports HtmlAgilityPack
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

''' <summary>
''' Reports as PDF from the HTML templates under Relatorios\Operacoes (PDF3-*.html). The template's
''' {{key}} fields take the values of JSonObj (the screen's fields by name, plus Empresa.Nome,
''' Empresa.CNPJ and DataHora); the block between &lt;!--ITENS--&gt; and &lt;!--/ITENS--&gt; repeats for each
''' row of DatatableObj(0), with {{column}} fields. Settings of the template are comments
''' &lt;!--#Name=Value--&gt; (GetConfig). The filled page is written as plain lines of a monospaced font:
''' 48 columns on a roll ("48" in the template's name), 96 on A4. HTMLMascara is the PDF made.
''' </summary>
Public Class cPDF
    ''' <summary>
    ''' Imprime_HTML creates this when it is Nothing and then sets Empresa.Nome, Empresa.CNPJ and
    ''' DataHora on it, so a caller's object comes back with those three keys added or overwritten.
    ''' </summary>
    Public JSonObj As cJSon
    ''' <summary>
    ''' Only the first table is used, and a row is skipped when the table has a colbDescricao column
    ''' whose value is empty.
    ''' </summary>
    Public DatatableObj As New List(Of DataTable)
    ''' <summary>
    ''' Reset to "" at the start of each Imprime_HTML, so it stays "" when the template file does
    ''' not exist.
    ''' </summary>
    Public HTMLMascara As String = ""

    ''' <summary>
    ''' Cleared and refilled by each Imprime_HTML, so GetConfig sees only the last template read; a
    ''' setting repeated in one template keeps its last value.
    ''' </summary>
    Private varConfig As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New()
        ' Runs in the constructor, so it has already been called by the time Gera_PDF creates its
        ' XFont objects.
        Veltatia_FontResolver.Registra()
    End Sub

    Private Shared Function Caminho(varPath As String) As String
        ' "Relatorios\Operacoes\x.html" becomes "Relatorios/Operacoes/x.html" where the separator
        ' is "/".
        Return varPath.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
    End Function

    Public Sub Imprime_HTML(varPathArquivo As String)
        Dim vArquivo As String = Caminho(varPathArquivo)
        HTMLMascara = ""
        ' No template (e.g. the PDF icon outside a quote): no PDF, and PDFOpen finds nothing to open.
        If Not System.IO.File.Exists(vArquivo) Then Exit Sub
        Dim vHTML As String = System.IO.File.ReadAllText(vArquivo, System.Text.Encoding.UTF8)
        varConfig.Clear()
        ' The name is word characters and the value runs lazily to the first "-->"; "<!--#Copias=
        ' 2 -->" stores Copias = "2" after the trim.
        For Each vM As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(vHTML, "<!--#(\w+)=(.*?)-->")
            varConfig(vM.Groups(1).Value) = vM.Groups(2).Value.Trim
        Next

        If IsNothing(JSonObj) Then JSonObj = New cJSon
        JSonObj.AddJSon("Empresa.Nome", vgEmpresaDados.Nome)
        JSonObj.AddJSon("Empresa.CNPJ", vgEmpresaDados.CNPJ)
        JSonObj.AddJSon("DataHora", Format(Date.Now, "dd/MM/yyyy HH:mm"))

        ' Item rows first (their fields are the table's columns), then the screen's fields.
        Dim vIni As Integer = vHTML.IndexOf("<!--ITENS-->")
        Dim vFim As Integer = vHTML.IndexOf("<!--/ITENS-->")
        ' Without both markers in this order, the block is left as it is and its {{column}} fields
        ' go through the screen-field step below.
        If vIni >= 0 And vFim > vIni Then
            ' 12 is the length of "<!--ITENS-->", so the copied block excludes the opening marker.
            Dim vModelo As String = vHTML.Substring(vIni + 12, vFim - vIni - 12)
            Dim vLinhas As New System.Text.StringBuilder
            If DatatableObj.Count > 0 Then
                Dim vTabela As DataTable = DatatableObj(0)
                For Each vRow As DataRow In vTabela.Rows
                    If vTabela.Columns.Contains("colbDescricao") AndAlso vRow("colbDescricao").ToString = "" Then Continue For
                    Dim vLinha As String = vModelo
                    For Each vCol As DataColumn In vTabela.Columns
                        ' Entitize keeps text such as "A<B" from being read as markup in Gera_PDF,
                        ' where Texto decodes it back; a {{field}} with no matching column
                        ' survives to the next step.
                        vLinha = vLinha.Replace("{{" & vCol.ColumnName & "}}", HtmlEntity.Entitize(vRow(vCol).ToString))
                    Next
                    vLinhas.Append(vLinha)
                Next
            End If
            ' 13 is the length of "<!--/ITENS-->", so both markers are removed; with no table the
            ' block becomes empty.
            vHTML = vHTML.Substring(0, vIni) & vLinhas.ToString & vHTML.Substring(vFim + 13)
        End If
        ' A number (QtdPecas) is written as the item rows are, in the program's culture (8,5).
        Dim vDados As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(JSonObj.GetJSonStr())
        ' A field matching no key gets "" from GetJSonValue, so unknown fields disappear from the
        ' page.
        vHTML = System.Text.RegularExpressions.Regex.Replace(vHTML, "\{\{([\w\.]+)\}\}",
            Function(m)
                Dim vToken As Newtonsoft.Json.Linq.JToken = vDados.GetValue(m.Groups(1).Value, StringComparison.OrdinalIgnoreCase)
                ' Any other type goes through GetJSonValue, which would give "8.5" in the
                ' invariant culture.
                If vToken IsNot Nothing AndAlso (vToken.Type = Newtonsoft.Json.Linq.JTokenType.Float Or vToken.Type = Newtonsoft.Json.Linq.JTokenType.Integer) Then Return HtmlEntity.Entitize(CType(vToken, Newtonsoft.Json.Linq.JValue).Value.ToString)
                Return HtmlEntity.Entitize(JSonObj.GetJSonValue(m.Groups(1).Value))
            End Function)

        Dim vNome As String = System.IO.Path.GetFileNameWithoutExtension(vArquivo)
        Dim vPasta As String = System.IO.Path.Combine(App_Path(), "PDF")
        System.IO.Directory.CreateDirectory(vPasta)
        ' The name combines the template name, the time to the second and four random letters or
        ' digits, so reports made in the same second still get different names.
        HTMLMascara = System.IO.Path.Combine(vPasta, vNome & "-" & Format(Date.Now, "yyyyMMddHHmmss") & "-" & GeraBigKeyString(4, False) & ".pdf")
        ' The filled HTML is kept beside the PDF, with the same name and an .html extension.
        System.IO.File.WriteAllText(System.IO.Path.ChangeExtension(HTMLMascara, ".html"), vHTML, System.Text.Encoding.UTF8)
        ' "48" anywhere in the template's name chooses the roll layout.
        Gera_PDF(vHTML, vNome.Contains("48"), HTMLMascara)
    End Sub

    ''' <summary>Writes the page's blocks (titles, paragraphs, table rows, rules) as lines of text.</summary>
    Private Sub Gera_PDF(varHTML As String, varBobina As Boolean, varArquivo As String)
        Dim vColunas As Integer = If(varBobina, 48, 96)
        Dim vTamanho As Double = If(varBobina, 7, 9)
        Dim vLinhas As New List(Of KeyValuePair(Of String, Boolean))   ' text, bold
        Dim vDoc As New HtmlDocument
        vDoc.LoadHtml(varHTML)
        ' Without a body element, the whole document is walked.
        Dim vCorpo As HtmlNode = If(vDoc.DocumentNode.SelectSingleNode("//body"), vDoc.DocumentNode)
        For Each vNo As HtmlNode In vCorpo.Descendants
            If vNo.NodeType <> HtmlNodeType.Element Then Continue For
            Select Case vNo.Name
                Case "h1", "h2", "h3", "p"
                    ' Text inside a cell is already written by its row, so a heading or paragraph
                    ' in a td or th is skipped here.
                    If vNo.Ancestors("td").Any Or vNo.Ancestors("th").Any Then Continue For
                    For Each vTexto As String In Quebra(Texto(vNo), vColunas)
                        ' The default alignment is center for headings and left for paragraphs;
                        ' headings are bold.
                        vLinhas.Add(New KeyValuePair(Of String, Boolean)(Alinha(vTexto, vColunas, vNo.GetAttributeValue("align", If(vNo.Name = "p", "left", "center"))), vNo.Name <> "p"))
                    Next
                Case "hr"
                    vLinhas.Add(New KeyValuePair(Of String, Boolean)(New String("-"c, vColunas), False))
                Case "tr"
                    ' Only direct child cells count, so cells of a nested table do not join this
                    ' row.
                    Dim vCelulas = vNo.ChildNodes.Where(Function(c) c.Name = "td" Or c.Name = "th").ToList
                    If vCelulas.Count = 0 Then Continue For
                    Dim vLinha As String = ""
                    For Each vCelula As HtmlNode In vCelulas
                        ' The width attribute is a count of characters; without it the cells share
                        ' the line equally, so 3 cells on a roll get 16 each.
                        Dim vLargura As Integer = vCelula.GetAttributeValue("width", vColunas \ vCelulas.Count)
                        vLinha &= Alinha(Microsoft.VisualBasic.Left(Texto(vCelula), vLargura), vLargura, vCelula.GetAttributeValue("align", "left"))
                    Next
                    ' A row is bold when its first cell is a th.
                    vLinhas.Add(New KeyValuePair(Of String, Boolean)(vLinha, vCelulas(0).Name = "th"))
            End Select
        Next

        ' A monospaced font makes the space padding from Alinha line up as columns.
        Dim vFonte As New XFont("DejaVu Sans Mono", vTamanho)
        Dim vNegrito As New XFont("DejaVu Sans Mono", vTamanho, XFontStyleEx.Bold)
        ' At 7 pt on a roll a line takes 9.45 pt.
        Dim vAltura As Double = vTamanho * 1.35
        Dim vMargem As Double = If(varBobina, 8, 30)
        Dim vLarguraPag As Double = If(varBobina, 226.77, 595.28)
        ' A roll page is sized to hold every line plus one spare, so it never splits: 20 lines
        ' give 16 + 9.45 × 21 = 214.45 pt.
        Dim vAlturaPag As Double = If(varBobina, vMargem * 2 + vAltura * (vLinhas.Count + 1), 841.89)
        Dim vPDF As New PdfDocument
        vPDF.Options.NoCompression = True
        vPDF.Options.CompressContentStreams = False
        Dim vGfx As XGraphics = Nothing
        Dim vY As Double = 0
        ' At least one pass runs, so a page and vGfx exist even with no lines, and the Dispose
        ' after the loop does not meet Nothing.
        For i As Integer = 0 To Math.Max(vLinhas.Count, 1) - 1
            ' On A4 (12.15 pt lines, margin 30) the test starts a new page after 64 lines.
            If IsNothing(vGfx) OrElse vY + vAltura > vAlturaPag - vMargem Then
                If Not IsNothing(vGfx) Then vGfx.Dispose()
                Dim vPagina As PdfPage = vPDF.AddPage
                vPagina.Width = XUnit.FromPoint(vLarguraPag)
                vPagina.Height = XUnit.FromPoint(vAlturaPag)
                vGfx = XGraphics.FromPdfPage(vPagina)
                vY = vMargem
            End If
            ' The baseline sits one font size below the line's top.
            If i < vLinhas.Count Then vGfx.DrawString(vLinhas(i).Key, If(vLinhas(i).Value, vNegrito, vFonte), XBrushes.Black, New XPoint(vMargem, vY + vTamanho))
            vY += vAltura
        Next
        vGfx.Dispose()
        vPDF.Save(varArquivo)
    End Sub

    Private Shared Function Texto(varNo As HtmlNode) As String
        ' Runs of whitespace, including line breaks, collapse to one space.
        Return System.Text.RegularExpressions.Regex.Replace(HtmlEntity.DeEntitize(varNo.InnerText), "\s+", " ").Trim
    End Function

    Private Shared Function Alinha(varTexto As String, varLargura As Integer, varAlinhamento As String) As String
        If varAlinhamento = "right" Then Return varTexto.PadLeft(varLargura)
        ' "ab" in 6 columns becomes "  ab  "; text longer than the width is returned unchanged,
        ' since padding never cuts.
        If varAlinhamento = "center" Then Return varTexto.PadLeft((varLargura + varTexto.Length) \ 2).PadRight(varLargura)
        Return varTexto.PadRight(varLargura)
    End Function

    Private Shared Function Quebra(varTexto As String, varLargura As Integer) As List(Of String)
        Dim vLista As New List(Of String)
        Do While varTexto.Length > varLargura
            ' The search starts at index varLargura and goes backward; at width 10, "abcde fghij
            ' klm" splits at 5 into "abcde" and "fghij klm".
            Dim vCorte As Integer = varTexto.LastIndexOf(" "c, varLargura)
            ' With no space, or only one at the start, the text is cut hard at the width.
            If vCorte <= 0 Then vCorte = varLargura
            vLista.Add(varTexto.Substring(0, vCorte).TrimEnd)
            varTexto = varTexto.Substring(vCorte).TrimStart
        Loop
        ' Empty text gives an empty list, so an empty paragraph adds no line.
        If varTexto <> "" Then vLista.Add(varTexto)
        Return vLista
    End Function

    ''' <summary>A setting of the last template (&lt;!--#Name=Value--&gt;); "" when absent.</summary>
    Public Function GetConfig(varChave As String) As String
        Dim vValor As String = ""
        ' A leading "#" is ignored, so "#Copias" and "Copias" find the same setting.
        If varConfig.TryGetValue(varChave.TrimStart("#"c), vValor) Then Return vValor
        Return ""
    End Function

    ''' <summary>Opens the PDF in the viewer; False when it is missing or still open (locked) elsewhere.</summary>
    Public Function PDFOpen(varArquivo As String, varAguardar As Boolean) As Boolean
        varArquivo = Caminho(varArquivo)
        If Not System.IO.File.Exists(varArquivo) Then Return False
        Try
            ' An exclusive open fails while another process holds the file, and the stream is
            ' closed again at once.
            Using vTeste As New System.IO.FileStream(varArquivo, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.None)
            End Using
        Catch ex As Exception
            Return False
        End Try
        Dim vForm As New Veltatia_PDF_Form
        vForm.PDF_Open(varArquivo)
        Return True
    End Function

    ''' <summary>Prints the PDF on the named printer; returns the printer's status text.</summary>
    Public Function PDFPrint(varArquivo As String, varMostrar As Boolean, varImpressora As String) As String
        Dim vForm As New Veltatia_PDF_Form
        Return vForm.PDF_Print(Caminho(varArquivo), varImpressora)
    End Function
End Class
