' Stand-in for the VeltaTia library: Veltatia_PDF, a small wrapper on PDFsharp 6.2.4 that opens a PDF
' template, writes text boxes on a chosen page and saves it (used by cSPED.Geracao). Fonts come from
' DejaVu (/usr/share/fonts/truetype/dejavu) through Veltatia_FontResolver.
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout

Namespace Global.VeltaTia

    Public Class Veltatia_PDF

        Public Class T_PDFText
            Public Property _Left As Double = 0
            Public Property _Width As Double = 100
            Public Property _FontSize As Double = 10
            Public Property _Alignment As XParagraphAlignment = XParagraphAlignment.Left
        End Class

        Public Property varDocument As PdfDocument
        Public Property PDFText As New T_PDFText
        Public Property _PosTop As Double = 0
        Public Property _ModoDesign As Boolean = False
        Private varPagina As Integer = 0

        Public Sub New()
            Veltatia_FontResolver.Registra()
        End Sub

        Public Property DocTitulo As String
            Get
                If IsNothing(varDocument) Then Return ""
                Return varDocument.Info.Title
            End Get
            Set(value As String)
                If Not IsNothing(varDocument) Then varDocument.Info.Title = value
            End Set
        End Property

        Public Sub PDFLoad(varArquivo As String)
            varDocument = PdfReader.Open(varArquivo, PdfDocumentOpenMode.Modify)
            varPagina = 0
        End Sub

        Public Sub PDFSetPage(varIndice As Integer)
            varPagina = varIndice
        End Sub

        Public Sub Imprime_Texto(varTexto As Object)
            Dim vPagina As PdfPage = varDocument.Pages(varPagina)
            Using vGfx As XGraphics = XGraphics.FromPdfPage(vPagina)
                Dim vFonte As New XFont(Veltatia_FontResolver.Familia, PDFText._FontSize)
                Dim vTF As New XTextFormatter(vGfx)
                vTF.Alignment = PDFText._Alignment
                If _ModoDesign Then vGfx.DrawRectangle(XPens.Red, PDFText._Left, _PosTop, PDFText._Width, vFonte.Height)
                vTF.DrawString(If(IsNothing(varTexto), "", varTexto.ToString), vFonte, XBrushes.Black, New XRect(PDFText._Left, _PosTop, PDFText._Width, vFonte.Height * 2))
            End Using
        End Sub

        Public Sub PDFSave(varArquivo As String)
            ' PDFsharp's compressed streams come out with a wrong zlib checksum under Mono: saved plain.
            varDocument.Options.NoCompression = True
            varDocument.Options.CompressContentStreams = False
            varDocument.Save(varArquivo)
        End Sub

    End Class

    ''' <summary>Font resolver for PDFsharp on this machine: every family is served from DejaVu.</summary>
    Public Class Veltatia_FontResolver
        Implements PdfSharp.Fonts.IFontResolver

        Public Const Familia As String = "DejaVu Sans"
        Private Shared varPastaFontes As String = "/usr/share/fonts/truetype/dejavu"

        Public Shared Sub Registra()
            If IsNothing(PdfSharp.Fonts.GlobalFontSettings.FontResolver) Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New Veltatia_FontResolver
        End Sub

        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
            If familyName IsNot Nothing AndAlso familyName.ToLower.Contains("mono") Then
                Return New PdfSharp.Fonts.FontResolverInfo(If(bold, "DejaVuSansMono-Bold", "DejaVuSansMono"))
            End If
            Return New PdfSharp.Fonts.FontResolverInfo(If(bold, "DejaVuSans-Bold", "DejaVuSans"))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
            Dim vArquivo As String = System.IO.Path.Combine(varPastaFontes, faceName & ".ttf")
            If Not System.IO.File.Exists(vArquivo) Then vArquivo = System.IO.Path.Combine(varPastaFontes, "DejaVuSans.ttf")
            Return System.IO.File.ReadAllBytes(vArquivo)
        End Function
    End Class

End Namespace
