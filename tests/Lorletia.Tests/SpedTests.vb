Imports System.IO
Imports OfficeOpenXml

''' <summary>
''' cSPED through its public calls: NF-e XMLs made here (two months, purchases from two suppliers, an own NF-e
''' and an own NFC-e sale, three products) in a folder laid out as the ACBr store, the product and
''' supplier-product CSVs, then the EFD ICMS/IPI (PVA) and EFD-Contribuições (PC) files and the exports.
''' </summary>
<Collection("DB")>
Public Class SpedTests
    Private ReadOnly fx As DBFixture

    ''' <summary>
    ''' The company's CNPJ. Notes it emits are own sales and the rest are purchases, and the PVA
    ''' asserts show it never appears as a participant.
    ''' </summary>
    Private Const cEmpresa As String = "11222333000181"
    Private Const cFornA As String = "12345678000195"   ' SC
    Private Const cFornB As String = "22333444000181"   ' RS
    Private Const cCliente As String = "33444555000181"

    ' item: cProd;xProd;NCM;CFOP;uCom;qCom;vUnCom;CST(orig+CST);vBC;pICMS;vICMS;vBCST;pICMSST;vICMSST
    Private Shared ReadOnly vNotas As String()() = {
        New String() {Chave("42", "2610", cFornA, "55", 101), "2026-10-15", cFornA, "SC", cEmpresa,
            "A1;ARROZ 5KG;10063021;6102;UN;10;6.00;000;60.00;12;7.20;0;0;0",
            "A2;REFRIGERANTE 2L;22021000;6403;UN;5;8.00;010;40.00;12;4.80;60.00;17;5.40"},
        New String() {Chave("43", "2611", cFornB, "55", 202), "2026-11-05", cFornB, "RS", cEmpresa,
            "B1;FEIJAO CX 12;07133399;5102;CX;2;30.00;000;60.00;17;10.20;0;0;0"},
        New String() {Chave("43", "2611", cEmpresa, "55", 1), "2026-11-10", cEmpresa, "RS", cCliente,
            "001;ARROZ 5KG;10063021;5102;UN;10;10.00;000;100.00;17;17.00;0;0;0",
            "002;REFRIGERANTE 2L;22021000;5405;UN;2;12.00;060;0;0;0;0;0;0",
            "003;FEIJAO 1KG;07133399;5102;UN;1;9.00;000;9.00;17;1.53;0;0;0"},
        New String() {Chave("43", "2611", cEmpresa, "65", 1), "2026-11-12", cEmpresa, "RS", "",
            "003;FEIJAO 1KG;07133399;5102;UN;3;9.00;000;27.00;17;4.59;0;0;0"}}

    Public Sub New(fx As DBFixture)
        Me.fx = fx
    End Sub

    ''' <summary>
    ''' Builds a 44-digit NF-e access key from 43 digits plus a check digit. The 43 digits are the
    ''' UF, year-month and CNPJ, then the model and series 001, then the nine-digit number, a fixed
    ''' 1, and an eight-digit code made from the same number.
    ''' </summary>
    Private Shared Function Chave(vUF As String, vAAMM As String, vCNPJ As String, vMod As String, vNum As Integer) As String
        Dim vBase As String = vUF & vAAMM & vCNPJ & vMod & "001" & vNum.ToString("000000000") & "1" & vNum.ToString("00000000")
        Dim vSoma As Integer = 0, vPeso As Integer = 2
        ' Weights 2 to 9 are applied from the rightmost of the 43 digits leftward, restarting at 2
        ' after 9.
        For i As Integer = 42 To 0 Step -1
            vSoma += Val(vBase(i)) * vPeso
            vPeso = If(vPeso = 9, 2, vPeso + 1)
        Next
        ' Modulo-11 check digit: a remainder of 0 or 1 gives 0, otherwise the digit is 11 minus
        ' the remainder. For example, a remainder of 7 gives 4.
        Return vBase & If(vSoma Mod 11 < 2, 0, 11 - vSoma Mod 11).ToString
    End Function

    ''' <summary>
    ''' Writes a minimal nfeProc XML for one vNotas entry. Fields 0 to 4 are the key, emission date,
    ''' emitter, emitter UF and recipient, and every later field is one item.
    ''' </summary>
    Private Shared Function NotaXML(vNota As String()) As String
        Dim vDets As String = "", vBC As Double, vICMS As Double, vBCST As Double, vST As Double, vProd As Double
        Dim N = Function(s As String) Double.Parse(s, Globalization.CultureInfo.InvariantCulture)
        ' Items start at index 5, so nItem = i − 4 numbers them from 1.
        For i As Integer = 5 To vNota.Length - 1
            Dim c() As String = vNota(i).Split(";"c)
            ' vProd is quantity times unit price, e.g. 10 × 6.00 = 60.00 for A1. The tax fields
            ' are copied as given and only summed.
            Dim vTot As Double = N(c(5)) * N(c(6))
            vProd += vTot : vBC += N(c(8)) : vICMS += N(c(10)) : vBCST += N(c(11)) : vST += N(c(13))
            ' The CST field carries the origin digit first: "010" gives orig 0, CST 10 and the
            ' group ICMS10.
            vDets &= "<det nItem=""" & (i - 4) & """><prod><cProd>" & c(0) & "</cProd><cEAN>SEM GTIN</cEAN><xProd>" & c(1) & "</xProd><NCM>" & c(2) &
                "</NCM><CFOP>" & c(3) & "</CFOP><uCom>" & c(4) & "</uCom><qCom>" & c(5) & "</qCom><vUnCom>" & c(6) & "</vUnCom><vProd>" &
                vTot.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & "</vProd></prod><imposto><ICMS><ICMS" & c(7).Substring(1) & "><orig>" &
                c(7).Substring(0, 1) & "</orig><CST>" & c(7).Substring(1) & "</CST><vBC>" & c(8) & "</vBC><pICMS>" & c(9) & "</pICMS><vICMS>" & c(10) &
                "</vICMS><vBCST>" & c(11) & "</vBCST><pICMSST>" & c(12) & "</pICMSST><vICMSST>" & c(13) & "</vICMSST></ICMS" & c(7).Substring(1) &
                "></ICMS><PIS><PISAliq><CST>01</CST></PISAliq></PIS><COFINS><COFINSAliq><CST>01</CST></COFINSAliq></COFINS></imposto></det>"
        Next
        Dim F = Function(v As Double) v.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        ' An empty recipient, as on the NFC-e, leaves out the dest group entirely.
        Dim vDest As String = If(vNota(4) = "", "", "<dest><CNPJ>" & vNota(4) & "</CNPJ><xNome>NOME " & vNota(4) & "</xNome><enderDest><xLgr>RUA B</xLgr><nro>20</nro><xBairro>CENTRO</xBairro><cMun>4314902</cMun><UF>RS</UF></enderDest><IE>0960000002</IE></dest>")
        ' Model and number are cut from the key at positions 20 and 25, matching Chave's layout.
        ' vNF is products plus ST, so the first note totals 100.00 + 5.40 = 105.40.
        Return "<?xml version=""1.0"" encoding=""UTF-8""?><nfeProc xmlns=""http://www.portalfiscal.inf.br/nfe"" versao=""4.00""><NFe><infNFe Id=""NFe" & vNota(0) &
            """ versao=""4.00""><ide><mod>" & vNota(0).Substring(20, 2) & "</mod><serie>1</serie><nNF>" & CInt(vNota(0).Substring(25, 9)) & "</nNF><dhEmi>" & vNota(1) &
            "T10:00:00-03:00</dhEmi><tpNF>1</tpNF><indPag>0</indPag></ide><emit><CNPJ>" & vNota(2) & "</CNPJ><xNome>NOME " & vNota(2) &
            "</xNome><enderEmit><xLgr>RUA A</xLgr><nro>10</nro><xBairro>CENTRO</xBairro><cMun>4314902</cMun><UF>" & vNota(3) & "</UF></enderEmit><IE>0960000001</IE></emit>" &
            vDest & vDets & "<total><ICMSTot><vBC>" & F(vBC) & "</vBC><vICMS>" & F(vICMS) & "</vICMS><vBCST>" & F(vBCST) & "</vBCST><vST>" & F(vST) & "</vST><vProd>" &
            F(vProd) & "</vProd><vNF>" & F(vProd + vST) & "</vNF></ICMSTot></total></infNFe></NFe></nfeProc>"
    End Function

    ''' <summary>A clean folder for one test (lower case: GeraPDFInventario lower-cases the model path); XMLs go to its ACBr store.</summary>
    Private Shared Function Pasta(vNome As String) As String
        Dim vPasta As String = Path.Combine(Path.GetTempPath(), "lorletia_sped", vNome)
        ' Deleting the previous run's folder keeps old outputs from satisfying the file-exists and
        ' line-count checks.
        If Directory.Exists(vPasta) Then Directory.Delete(vPasta, True)
        Directory.CreateDirectory(vPasta)
        ' PathACBr is shared, so every call to Pasta repoints key lookups to this test's own
        ' folder. Each note is then saved at the path NFe_Chave derives from its key.
        NFe_Chave.PathACBr = Path.Combine(vPasta, "acbr")
        For Each vNota As String() In vNotas
            cFile.SaveText(New NFe_Chave(vNota(0)).PathACBrFullFile, NotaXML(vNota), False)
        Next
        Return vPasta
    End Function

    ''' <summary>The steps of the notes' flow up to the documents: company, date, output path, products, links, XMLs by key.</summary>
    Private Shared Function NovoSPED(vTipo As cSPED.TipoSPED, vPasta As String) As cSPED
        ' Each note is read back from the store by its key after the products and supplier links
        ' are loaded, and every step must report success.
        Dim s As New cSPED(vTipo)
        s.vEmitente.CNPJ = cEmpresa
        s.vEmitente.CodigoMunicipio = "4314902"
        s.vDataReferencia = #11/30/2026#
        s.varArquivoSPED = Path.Combine(vPasta, "sped.txt")
        s.vGerarBlocoH = True
        ' Product fields in order are code, barcode, description, unit, NCM, type, CST, ICMS rate,
        ' stock, cost and sale price. 001 is 20 at 5,00, 002 is 10 at 8,00 and 003 is 30 at 2,50.
        File.WriteAllLines(Path.Combine(vPasta, "produtos.csv"), {
            "001;7891000000011;ARROZ 5KG;UN;10063021;00;000;17;20;5;10;01;",
            "002;7891000000028;REFRIGERANTE 2L;un;22021000;00;060;0;10;8;12;01;",
            "003;7891000000035;FEIJAO 1KG;UN;07133399;00;000;17;30;2,5;9;01;"})
        ' Supplier A's A1 and A2 map one to one onto 001 and 002. Supplier B's B1 maps onto 003
        ' with a multiplier of 12, so each box counts as twelve units.
        File.WriteAllLines(Path.Combine(vPasta, "prodforn.csv"), {"001;;" & cFornA & ";A1;1", "002;;" & cFornA & ";A2;1", "003;;" & cFornB & ";B1;12"})
        Assert.True(s.Le_CSV_Produtos(Path.Combine(vPasta, "produtos.csv"), True))
        Assert.True(s.Le_CSV_ProdForn(Path.Combine(vPasta, "prodforn.csv")))
        For Each vNota As String() In vNotas
            Assert.True(s.Le_XML_Chave(vNota(0)))
        Next
        Return s
    End Function

    ''' <summary>Every 9900 count matches the records written, every record has its 9900 line, each X990 counts its block, 9999 the file.</summary>
    Private Shared Sub ConfereContagens(vLinhas As String())
        ' The record code is the second split field because every line starts with "|".
        Dim vRegs As List(Of String) = vLinhas.Select(Function(l) l.Split("|"c)(1)).ToList
        ' ToDictionary throws if two 9900 lines name the same record, so duplicates also fail
        ' here.
        Dim v9900 As Dictionary(Of String, Integer) = vLinhas.Where(Function(l) l.StartsWith("|9900|")).ToDictionary(Function(l) l.Split("|"c)(2), Function(l) CInt(l.Split("|"c)(3)))
        For Each vReg As String In vRegs.Distinct
            Assert.True(v9900.ContainsKey(vReg), "sem 9900 para " & vReg)
        Next
        For Each vPar In v9900
            Assert.True(vPar.Value = vRegs.Where(Function(r) r = vPar.Key).Count, "9900|" & vPar.Key & " diz " & vPar.Value)
        Next
        ' Each X990 count is compared with every line whose record starts with the block letter,
        ' which includes the block's opening and the X990 line itself.
        For Each vFim As String In vRegs.Where(Function(r) r.EndsWith("990"))
            Dim vBloco As String = vFim.Substring(0, 1)
            Dim vLinha As String = vLinhas.First(Function(l) l.StartsWith("|" & vFim & "|"))
            Assert.True(CInt(vLinha.Split("|"c)(2)) = vRegs.Where(Function(r) r.StartsWith(vBloco)).Count, vLinha)
        Next
        ' The closing line must be 9999 carrying the file's total line count.
        Assert.Equal("|9999|" & vLinhas.Length & "|", vLinhas.Last)
    End Sub

    <Fact>
    Public Sub GeraSPED_PVA_EscreveBlocosERegistrosComContagensCertas()
        Dim vPasta As String = Pasta("pva")
        Dim s As cSPED = NovoSPED(cSPED.TipoSPED.PVA, vPasta)
        Assert.True(s.GeraSPED_PVA(s.varArquivoSPED))
        Dim vLinhas As String() = File.ReadAllLines(s.varArquivoSPED)

        ConfereContagens(vLinhas)
        Assert.StartsWith("|0000|020|0|01112026|30112026|", vLinhas(0))
        For Each vBloco As String In {"0", "B", "C", "D", "E", "G", "H", "K", "1", "9"}
            Assert.Contains(vLinhas, Function(l) l.StartsWith("|" & vBloco & "001|") OrElse l.StartsWith("|" & vBloco & "000|"))
        Next
        ' Participants: the two suppliers and the customer of the own NF-e, never the company itself.
        Assert.Equal(3, vLinhas.Count(Function(l) l.StartsWith("|0150|")))
        Assert.DoesNotContain(vLinhas, Function(l) l.StartsWith("|0150|" & cEmpresa))
        Assert.Contains(vLinhas, Function(l) l.StartsWith("|C100|1|0|" & cCliente & "|55|"))
        ' Four C100 lines: the two purchases, the own NF-e and the NFC-e.
        Assert.Equal(4, vLinhas.Count(Function(l) l.StartsWith("|C100|")))
        ' Own notes carry only C190; the October purchase is booked on the first day of November.
        Assert.Equal(3, vLinhas.Count(Function(l) l.StartsWith("|C170|")))
        Assert.Contains(vLinhas, Function(l) l.StartsWith("|C100|0|1|" & cFornA & "|55|00|1|101|" & vNotas(0)(0) & "|15102026|01112026|"))
        ' Two boxes of 12 become 24 units (supplier-product link).
        Assert.Contains(vLinhas, Function(l) l.StartsWith("|C170|1|003||24|UN|"))
        ' ICMS: debit 17,00 + 1,53 + 4,59 = 23,12; credit 7,20 + 10,20 = 17,40 (the ST item's own ICMS is taken out).
        Assert.Contains("|E110|23,12|0|0|0|17,40|0|0|0|0|5,72|0|5,72|0,00|0|", vLinhas)
        ' The balance 23,12 − 17,40 = 5,72 becomes the E116 obligation.
        Assert.Contains(vLinhas, Function(l) l.StartsWith("|E116|000|5,72|10122026|0285|||||112026|"))
        ' E200 opens for SC, supplier A's state, where the refrigerant's 5,40 ST came from.
        Assert.Contains("|E200|SC|01112026|30112026|", vLinhas)
        Assert.Contains(vLinhas, Function(l) l.StartsWith("|E210|1|0|0|0|5,4|"))
        Assert.Contains("|0200|002|REFRIGERANTE 2L|||UN|00|22021000||22||0||", vLinhas)
        ' H005 totals stock × cost: 20 × 5,00 + 10 × 8,00 + 30 × 2,50 = 255,00.
        Assert.Contains("|H005|30112026|255,00|01|", vLinhas)
        Assert.Equal(3, vLinhas.Count(Function(l) l.StartsWith("|H010|")))

        ' Logs: warnings, C100 keys and the key list, each beside the file.
        s.Exporta_Avisos(s.varArquivoSPED)
        s.Exporta_C100(s.varArquivoSPED)
        s.Exporta_Chaves(s.varArquivoSPED, "List")
        Assert.True(File.Exists(Path.Combine(vPasta, "sped-(LOG).TXT")))
        Assert.Equal(4, File.ReadAllLines(Path.Combine(vPasta, "sped-(c100).TXT")).Length)
        Assert.True(File.Exists(Path.Combine(vPasta, "sped-LOG.TXT")))
        Assert.Equal(vLinhas.Length, File.ReadAllLines(s.varArquivoSPED).Length)

        ' A product kept for another purpose (06) gets its own H005, totalling only its H010 lines.
        s.cProdutos.Add(New cSPED.cProduto With {.CodigoInterno = "009", .Descricao = "CAIXA PAPELAO", .Unidade = "UN", .FinalidadeEstoque = "06"})
        Assert.True(s.GeraSPED_PVA(Path.Combine(vPasta, "sped06.txt")))
        Assert.Contains("|H005|31102026|0,00|06|", File.ReadAllLines(Path.Combine(vPasta, "sped06.txt")))
    End Sub

    <Fact>
    Public Sub GeraSPED_PC_EscreveBlocosDaContribuicaoComContagensCertas()
        Dim s As cSPED = NovoSPED(cSPED.TipoSPED.PC, Pasta("pc"))
        Assert.True(s.GeraSPED_PC(s.varArquivoSPED))
        Dim vLinhas As String() = File.ReadAllLines(s.varArquivoSPED)

        ConfereContagens(vLinhas)
        For Each vReg As String In {"0000", "0110", "0140", "0500", "C010", "C175", "F001", "I001", "M200", "M600", "1001"}
            Assert.Contains(vLinhas, Function(l) l.StartsWith("|" & vReg & "|"))
        Next
        For Each vReg As String In {"0005", "E001", "G001", "H001", "K001", "1010", "B001"}
            Assert.DoesNotContain(vLinhas, Function(l) l.StartsWith("|" & vReg & "|") OrElse l.StartsWith("|9900|" & vReg & "|"))
        Next
        ' Own NF-e items as C170: the link's x12 of supplier B's boxes does not touch the own sale of 003.
        Assert.Contains(vLinhas, Function(l) l.StartsWith("|C170|3|003||1|UN|"))
        Assert.Contains(vLinhas, Function(l) l.StartsWith("|C170|1|003||24|UN|"))
        ' Own sales 160,00 (NF-e 133,00 + NFC-e 27,00) are the PIS base at 0,65%.
        Assert.Contains(vLinhas, Function(l) l.StartsWith("|M210|51|160,00|160,00|0|0|160,00|0,65|||"))
    End Sub

    <Fact>
    Public Sub GeraEstoqueCSV_e_Gera_InventarioXLSX_GeramPlanilhaQueAbre()
        Dim vPasta As String = Pasta("xlsx")
        Dim s As cSPED = NovoSPED(cSPED.TipoSPED.PVA, vPasta)
        Dim vCSV As String = Path.Combine(vPasta, "estoque.csv")
        ' With 002's stock zeroed, the CSV still has three lines, but the spreadsheet below lists
        ' only 001 and 003.
        s.cProdutos(1).Estoque = 0
        Assert.True(s.GeraEstoqueCSV(vCSV))
        Assert.Equal(3, File.ReadAllLines(vCSV).Length)
        s.Gera_InventarioXLSX(vCSV, "", 0)   ' without the product of no stock
        ' The spreadsheet is written beside the CSV with "-F" added to its name.
        Using vPacote As New ExcelPackage(New FileInfo(Path.Combine(vPasta, "estoque-F.xlsx")))
            Dim vSheet As ExcelWorksheet = vPacote.Workbook.Worksheets(1)
            Assert.Equal("Código", vSheet.Cells(5, 2).Text)
            Assert.Equal("ARROZ 5KG", vSheet.Cells(6, 4).Text)
            Assert.Equal(20.0, CDbl(vSheet.Cells(6, 10).Value))
            Assert.Equal("FEIJAO 1KG", vSheet.Cells(7, 4).Text)
            ' The total sums the value column: 20 × 5,00 + 30 × 2,50 = 175,00 after Calculate.
            Assert.Equal("SUM(L6:L7)", vSheet.Cells(3, 11).Formula)
            vSheet.Calculate()
            Assert.Equal(175.0, CDbl(vSheet.Cells(3, 11).Value))
        End Using
    End Sub

    <Fact>
    Public Sub GeraPDFInventario_ClonaPaginasDoModelo()
        Dim vPasta As String = Pasta("pdf")
        Dim s As cSPED = NovoSPED(cSPED.TipoSPED.PVA, vPasta)
        ' 48 more products join the three from the CSV, making 51.
        For i As Integer = 4 To 51   ' 51 products: two body pages
            s.cProdutos.Add(New cSPED.cProduto With {.CodigoInterno = i.ToString("000"), .Descricao = "ITEM " & i, .Unidade = "UN", .NCM = "10063021", .Estoque = 1, .Custo = 1})
        Next
        Dim vModelo As String = Path.Combine(vPasta, "modelo.pdf")
        ' A blank three-page PDF serves as the template.
        Using vDoc As New PdfSharp.Pdf.PdfDocument
            vDoc.AddPage() : vDoc.AddPage() : vDoc.AddPage()
            vDoc.Save(vModelo)
        End Using
        Dim vSaida As String = Path.Combine(vPasta, "inventario.pdf")
        s.GeraPDFInventario(vModelo, vSaida)
        ' The output must begin with the PDF signature and open with four pages.
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(vSaida), 0, 4))
        Assert.Equal(4, PdfSharp.Pdf.IO.PdfReader.Open(vSaida, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)
    End Sub

    <Fact>
    Public Sub Le_CSV_Produtos_e_ProdForn_ReportamLinhasRuins()
        Dim vPasta As String = Pasta("csv")
        Dim s As New cSPED(cSPED.TipoSPED.PVA)
        ' Two rows are valid (001 and 003). Three are rejected: one with too few fields, one
        ' blank, and one with only two fields. 003's CST 9 is reported, but the product is still
        ' kept.
        File.WriteAllLines(Path.Combine(vPasta, "p.csv"), {"001;;ARROZ;UN;10063021;00;000;17;20;5;10;01;", "002;;SEM CAMPOS;UN", "", "004;X", "003;;FEIJAO;UN;07133399;00;9;17;1;1;1;01;"})
        ' A rejected line makes the read return False even though the good rows are kept.
        Assert.False(s.Le_CSV_Produtos(Path.Combine(vPasta, "p.csv"), True))
        Assert.Equal(2, s.cProdutos.Count)
        Assert.Equal(3, s.cAvisosErros.Where(Function(a) a.StartsWith("Erro : Produto não importado corretamente")).Count)
        Assert.Contains(s.cAvisosErros, Function(a) a.StartsWith("Erro : CST desconhecida"))
        ' The spreadsheet on top: a price given replaces the first product's, none keeps 003's, a blank type becomes 00.
        Using vPacote As New ExcelPackage(New FileInfo(Path.Combine(vPasta, "p.xlsx")))
            Dim vSheet As ExcelWorksheet = vPacote.Workbook.Worksheets.Add("Planilha1")
            ' Data starts on row 7: code in column 3, description in 5, type in 8 and price in 13.
            vSheet.Cells(7, 3).Value = "001" : vSheet.Cells(7, 5).Value = "ARROZ" : vSheet.Cells(7, 8).Value = "00" : vSheet.Cells(7, 13).Value = 15
            vSheet.Cells(8, 3).Value = "003" : vSheet.Cells(8, 5).Value = "FEIJAO" : vSheet.Cells(8, 8).Value = "00"
            vSheet.Cells(9, 3).Value = "005" : vSheet.Cells(9, 5).Value = "SAL" : vSheet.Cells(9, 13).Value = 7
            vPacote.Save()
        End Using
        ' 005 is new and is appended, and 003 has no price cell, so it keeps 1.
        Assert.True(s.Le_XLS_Produtos(Path.Combine(vPasta, "p.xlsx"), False))
        Assert.Equal({15.0, 1.0, 7.0}, s.cProdutos.Select(Function(p) p.PrecoVenda).ToArray)
        Assert.Equal("00", s.cProdutos(2).TipoItem)
        ' The second link's CNPJ fails validation, so it is warned about and dropped, yet the read
        ' still returns True.
        File.WriteAllLines(Path.Combine(vPasta, "f.csv"), {"001;;" & cFornA & ";A1;1", "002;;11111111111111;X;1"})
        Assert.True(s.Le_CSV_ProdForn(Path.Combine(vPasta, "f.csv")))
        Assert.Single(s.ProdFornList)
        ' The composite key joins the supplier CNPJ and supplier code with "(#)", the form that
        ' later warnings quote.
        Assert.Equal(cFornA & "(#)A1", s.ProdFornList(0).CodigoFornecedorComposto)
        Assert.Contains(s.cAvisosErros, Function(a) a.StartsWith("Erro : CNPJ inválido Prod x forn"))
    End Sub

    <Fact>
    Public Sub Le_XML_Path_LeAsNotasDaPasta()
        Dim vPasta As String = Pasta("path")
        Dim vNotasPasta As String = Path.Combine(vPasta, "xmls")
        Directory.CreateDirectory(vNotasPasta)
        File.WriteAllText(Path.Combine(vNotasPasta, "a.xml"), NotaXML(vNotas(0)))
        File.WriteAllText(Path.Combine(vNotasPasta, "b.xml"), NotaXML(vNotas(2)))
        ' A file that is XML but not an NF-e is skipped without failing the read.
        File.WriteAllText(Path.Combine(vNotasPasta, "c.xml"), "<nada/>")
        Dim s As New cSPED(cSPED.TipoSPED.PVA)
        s.vEmitente.CNPJ = cEmpresa
        s.varArquivoSPED = Path.Combine(vPasta, "sped.txt")
        Assert.True(s.Le_XML_Path(vNotasPasta))
        Assert.Equal({vNotas(0)(0), vNotas(2)(0)}, s.cC100sped.Select(Function(c) c.ChaveDFe).OrderBy(Function(c) c).ToArray)
        Assert.Equal("1", s.cC100sped.First(Function(c) c.ChaveDFe = vNotas(0)(0)).Emitente)
        ' Five C170 lines: two items from supplier A and three from the own NF-e.
        Assert.Equal(5, s.cC170sped.Count)
        ' No supplier-product link loaded: the supplier's items are logged beside the SPED file.
        Assert.Equal(2, File.ReadAllLines(Path.Combine(vPasta, "sped-(ProdForn).TXT")).Length)
    End Sub

    <Fact>
    Public Sub Seleciona_XMLs_e_Procura_Xmls_SeparamPelasChavesDaLista()
        Dim vPasta As String = Pasta("seleciona")
        Dim vNotasPasta As String = Path.Combine(vPasta, "xmls")
        Directory.CreateDirectory(vNotasPasta)
        File.WriteAllText(Path.Combine(vNotasPasta, vNotas(0)(0) & "-nfe.xml"), NotaXML(vNotas(0)))
        File.WriteAllText(Path.Combine(vNotasPasta, vNotas(1)(0) & "-nfe.xml"), NotaXML(vNotas(1)))
        Dim vSemXML As String = Chave("43", "2611", cFornB, "55", 999)
        File.WriteAllLines(Path.Combine(vPasta, "chaves.csv"), {vNotas(0)(0) & ";x", vSemXML & ";x"})
        Dim s As New cSPED(cSPED.TipoSPED.PVA)
        ' With an empty key list there is nothing to select, so it returns False.
        Assert.False(s.Seleciona_XMLs(vNotasPasta))   ' no keys listed yet
        Assert.True(s.Le_CSV_ChavesAdd(Path.Combine(vPasta, "chaves.csv")))

        ' Procura_Xmls marks each listed key by whether its file exists and warns for the one that
        ' is missing.
        s.Procura_Xmls(vNotasPasta)
        Assert.Equal({"True", "False"}, s.cChavesList.Select(Function(c) c.PossuiXML).ToArray)
        Assert.Contains("Erro : XML não encontrado : " & vSemXML, s.cAvisosErros)

        ' XMLs whose key is listed go to Positivos and the rest to Negativos. The listed key that
        ' was found is then flagged _Uso.
        Assert.True(s.Seleciona_XMLs(vNotasPasta))
        Assert.True(File.Exists(vNotasPasta & "\Positivos\" & vNotas(0)(0) & "-nfe.xml"))   ' the folders as the code names them
        Assert.True(File.Exists(vNotasPasta & "\Negativos\" & vNotas(1)(0) & "-nfe.xml"))
        Assert.True(s.cChavesList(0)._Uso)
    End Sub

    <Fact>
    Public Sub Le_XML_Chave_SemArquivo_FicaEmAvisosErros()
        ' Pasta repoints the store, and key 998 is not among the notes written there, so its file
        ' does not exist.
        Pasta("semxml")
        Dim vChave As String = Chave("43", "2611", cFornB, "55", 998)
        Dim s As New cSPED(cSPED.TipoSPED.PVA)
        Assert.False(s.Le_XML_Chave(vChave))
        Assert.Contains("XML não encontrado : " & vChave & " não encontrado", s.cAvisosErros)
        Assert.Empty(s.cC100sped)
        ' A string too short to be a key is refused as well.
        Assert.False(s.Le_XML_Chave("123"))
    End Sub

    <Fact>
    Public Sub Gera_ChavesListXLSX_PreencheOModeloDaLista()
        Dim vPasta As String = Pasta("chavesxlsx")
        Dim vModelo As String = Path.Combine(vPasta, "modelo.xlsx")
        Using vPacote As New ExcelPackage(New FileInfo(vModelo))
            Dim vSheet As ExcelWorksheet = vPacote.Workbook.Worksheets.Add("Chaves")
            ' The template has a model line on row 7 and a Total on row 8.
            vSheet.Cells(7, 4).Value = "linha modelo"
            vSheet.Cells(8, 2).Value = "Total"
            vPacote.Save()
        End Using
        Dim s As New cSPED(cSPED.TipoSPED.PVA)
        Assert.True(s.Le_CSV_ChavesAdd(ChavesCSV(vPasta, "Compra")))
        Dim vDestino As String = Path.Combine(vPasta, "lista.xlsx")
        s.Gera_ChavesListXLSX(vDestino, vModelo)
        Using vPacote As New ExcelPackage(New FileInfo(vDestino))
            Dim vSheet As ExcelWorksheet = vPacote.Workbook.Worksheets(1)
            ' The four keys fill column 4 from row 7 to row 10 in list order, pushing Total from
            ' row 8 to row 11.
            Assert.Equal(vNotas.Select(Function(n) n(0)).ToArray, Enumerable.Range(7, 4).Select(Function(r) vSheet.Cells(r, 4).Text).ToArray)
            Assert.Equal("Total", vSheet.Cells(11, 2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Le_SPED_PVA_LeProdutosEEstoqueDeUmArquivoAnterior()
        Dim vArquivo As String = Path.Combine(Pasta("anterior"), "anterior.txt")
        ' Written in ISO-8859-1 so the accented description round-trips. The file holds one
        ' product with a 0200 line and an H010 for code 999, which has none.
        File.WriteAllLines(vArquivo, {"|0000|019|0|01122025|31122025|EMPRESA|" & cEmpresa & "||RS|1|4314902|||A|1|", "|0190|UN|UN|",
            "|0200|001|AÇÚCAR 5KG|7891000000011||UN|00|10063021||10||17||", "|H005|31122025|100,00|01|",
            "|H010|001|UN|20,000|5,00|100,00|0|||99||", "|H010|999|UN|1,000|1,00|1,00|0|||99||"}, Text.Encoding.GetEncoding("ISO-8859-1"))
        Dim s As New cSPED(cSPED.TipoSPED.PVA)
        Assert.True(s.Le_SPED_PVA(vArquivo))
        ' The CNPJ comes back with punctuation, unlike its form in 0000.
        Assert.Equal("11.222.333/0001-81", s.vEmitente.CNPJ)
        Assert.Equal(#12/31/2025#, s.vDataReferencia)
        ' 999 does not become a product; only 001 takes its H010 quantity and unit cost.
        Assert.Equal(20.0, s.cProdutos.Single.Estoque)
        Assert.Equal(5.0, s.cProdutos.Single.Custo)
        Assert.Equal("AÇÚCAR 5KG", s.cProdutos.Single.Descricao)
        Assert.Contains(s.cAvisosErros, Function(a) a.StartsWith("Erro : Registro H010 sem 0200") AndAlso a.EndsWith("999"))
    End Sub

    ''' <summary>Short key list (key; competence; type; recipient; total) made from the notes.</summary>
    Private Shared Function ChavesCSV(vPasta As String, vTipoCompra As String) As String
        ' Notes emitted by the company are typed Venda, and the rest take vTipoCompra. The last
        ' field is always 1, and each call overwrites the same chaves.csv.
        Dim vArquivo As String = Path.Combine(vPasta, "chaves.csv")
        File.WriteAllLines(vArquivo, vNotas.Select(Function(n) n(0) & ";" & CDate(n(1)).ToString("dd/MM/yyyy") & ";" & If(n(2) = cEmpresa, "Venda", vTipoCompra) & ";" & n(4) & ";1"))
        Return vArquivo
    End Function

    <Fact>
    Public Sub Calcula_Estoque_AtualizaEstoqueECustoMedio()
        Dim vPasta As String = Pasta("estoque")
        Dim s As cSPED = NovoSPED(cSPED.TipoSPED.PVA, vPasta)
        Dim vChaves As String = ChavesCSV(vPasta, "Compra")
        ' SPD_AddEcacList stores the list in the database and Le_CSV_ChavesAdd loads it into the
        ' object, and both run before Calcula_Estoque.
        Assert.True(s.SPD_AddEcacList(vChaves, cEmpresa, vPasta, fx.Db))
        Assert.True(s.Le_CSV_ChavesAdd(vChaves))
        s.ProdFornList.RemoveAll(Function(p) p.CodigoProdutoFornecedor = "A2")   ' an unlinked supplier item: warnings

        Assert.True(s.Calcula_Estoque(fx.Db, vPasta, cEmpresa))
        ' 001: 20 at 5,00 + 10 bought at 6,00 = 5,33; 10 sold. 003: 30 at 2,50 + 2 boxes of 12 at 30,00 each = 2,50; 4 sold.
        Dim p1 As cSPED.cProduto = s.cProdutos.First(Function(p) p.CodigoInterno = "001")
        Dim p3 As cSPED.cProduto = s.cProdutos.First(Function(p) p.CodigoInterno = "003")
        ' 001 is (20 × 5,00 + 10 × 6,00) / 30 = 160 / 30 = 5,33, then 30 − 10 sold = 20. 003 is
        ' (30 × 2,50 + 2 × 30,00) / (30 + 24) = 135 / 54 = 2,50, then 54 − 1 − 3 = 50.
        Assert.Equal({20.0, 5.33, 50.0, 2.5}, {p1.Estoque, p1.Custo, p3.Estoque, p3.Custo})
        Dim vDasNotas As String = "ChaveDFe In ('" & String.Join("','", vNotas.Select(Function(n) n(0))) & "')"
        ' Seven movements, one per item: two, one, three and one across the four notes. None lacks
        ' a product code, even with A2's link removed.
        Assert.Equal(7L, CLng(fx.Db.FillTable("Select count(*) From spd_movxml Where " & vDasNotas).Rows(0)(0)))
        Assert.Equal(0L, CLng(fx.Db.FillTable("Select count(*) From spd_movxml Where CodigoProduto = '' And " & vDasNotas).Rows(0)(0)))
        ' Each warning is stored once, with the key that raised it.
        Assert.Contains(s.cAvisosErros, Function(a) a.StartsWith("Erro : prod forn nao encontrado : " & cFornA & "(#)A2"))
        ' The spd_avisos count for the company matches the in-memory list, so no warning is stored
        ' twice.
        Assert.Equal(CLng(s.cAvisosErros.Count), CLng(fx.Db.FillTable("Select count(*) From spd_avisos Where EmpresaCNPJ = '" & cEmpresa & "'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub PipelineBD_MovimentosCustoMedioEInventarioDoMes()
        Dim vPasta As String = Pasta("bd")
        Dim s As cSPED = NovoSPED(cSPED.TipoSPED.PVA, vPasta)
        ' The reference moves to the end of the month before the notes, so BDGrava_Inventario
        ' stores the opening inventory there.
        s.vDataReferencia = #9/30/2026#
        Dim vEmp As String = "11.222.333/0001-81"
        ' These tables are cleared because the collection shares one database with the other
        ' tests.
        fx.Exec("Delete From spd_movxml; Delete From spd_inventarios; Delete From spd_ecaxmls; Delete From spd_prodforn")
        ' Links are stored under the company's punctuated CNPJ, with the same mapping as
        ' prodforn.csv.
        fx.Exec("Insert Into spd_prodforn (EmpresaCNPJ, FornecedorCNPJ, FornecedorCodigoProduto, EmpresaCodigoProduto, CodigoBarras) Values ('" & vEmp & "','" & cFornA & "','A1','001',''), ('" & vEmp & "','" & cFornA & "','A2','002',''), ('" & vEmp & "','" & cFornB & "','B1','003','')")
        Assert.True(s.BDGrava_Produtos(fx.Db))
        Assert.True(s.BDGrava_Inventario(fx.Db))
        ' The e-CAC listing gives every note its emission date; the short list marks the purchases as booked.
        Dim vEcac As String = Path.Combine(vPasta, "ecac.csv")
        ' One listing line per note. Only the emission date, UFs, CNPJs and key vary, and the
        ' amounts are zeros.
        File.WriteAllLines(vEcac, {"dt_Emit;Dt_Ent/Sai;IE;UF;CNPJ;Nome;IE;UF;CNPJ;Nome;Mod;Serie;Num;Total;BC;ICMS;BCST;ST;Sit;ES;Chave"}.Concat(vNotas.Select(Function(n) _
            CDate(n(1)).ToString("dd/MM/yyyy") & ";;1;" & n(3) & ";" & n(2) & ";NOME;;RS;" & n(4) & ";NOME;55;1;1;1;0;0;0;0;A;E;" & n(0))))
        Assert.True(s.SPD_AddEcacList(vEcac, cEmpresa, vPasta, fx.Db))
        ' The first two lines of the short list are the two purchases, typed Entrada here.
        File.WriteAllLines(Path.Combine(vPasta, "compras.csv"), File.ReadAllLines(ChavesCSV(vPasta, "Entrada")).Take(2))
        Assert.True(s.SPD_AddEcacList(Path.Combine(vPasta, "compras.csv"), cEmpresa, vPasta, fx.Db))

        ' Movements are built for the two months of the notes, and then balances and average cost
        ' are run over them.
        Assert.True(s.SPD_GeraMovXML(cEmpresa, #10/1/2026#, #11/30/2026#, vPasta, fx.Db))
        Assert.True(s.SPD_CalculaSaldoCustoMedio(fx.Db))
        Dim vMov As DataTable = fx.Db.FillTable("Select TipoOperacao, TipoES, Quantidade, CustoFiscal, SaldoTotal From spd_movxml Where CodigoProduto = '001' Order by DataMovimento, Id")
        ' 001's history is the opening SPED balance, then the purchase, then the own sale.
        Assert.Equal({"SPED", "Compra", "EP"}, vMov.Rows.Cast(Of DataRow).Select(Function(r) r("TipoOperacao").ToString).ToArray)
        ' The purchase read from the XML counts as Compra (the list said "Entrada"); the own sale takes the average cost.
        Assert.Equal({5.33D, 5.33D}, {CDec(vMov.Rows(1)("CustoFiscal")), CDec(vMov.Rows(2)("CustoFiscal"))})
        ' 20 + 10 = 30 after the purchase and 30 − 10 = 20 after the sale.
        Assert.Equal({30D, 20D}, {CDec(vMov.Rows(1)("SaldoTotal")), CDec(vMov.Rows(2)("SaldoTotal"))})
        ' 003: 30 at 2,50, then 2 boxes of 12 at 30,00 (link multiplier 12): 24 more at 2,50 each.
        Dim vCaixas As DataRow = fx.Db.FillTable("Select Quantidade, CustoFiscal From spd_movxml Where CodigoProduto = '003' And TipoOperacao = 'Compra'").Rows(0)
        Assert.Equal({24D, 2.5D}, {CDec(vCaixas("Quantidade")), CDec(vCaixas("CustoFiscal"))})

        ' A company with no inventory yet starts from now: nothing to close.
        Assert.False(s.SPD_GeraInventariosParciais("99888777000166", fx.Db))
        ' The next month after the last inventory (30/09) is closed on 31/10 from the balances of that day.
        Assert.True(s.SPD_GeraInventariosParciais(cEmpresa, fx.Db))
        Dim vInv As DataTable = fx.Db.FillTable("Select CodigoProduto, Estoque, CustoMedio From spd_inventarios Where DataInventario = '2026-10-31' Order by CodigoProduto")
        Assert.Equal({"001", "002", "003"}, vInv.Rows.Cast(Of DataRow).Select(Function(r) r("CodigoProduto").ToString).ToArray)
        ' 001 closes at 30 × 5,33 because its sale falls in the following month. 002 is 10 at 8,00
        ' plus 5 bought at 8,00: (80 + 40) / 15 = 8,00.
        Assert.Equal({30D, 5.33D, 15D, 8D}, {CDec(vInv.Rows(0)("Estoque")), CDec(vInv.Rows(0)("CustoMedio")), CDec(vInv.Rows(1)("Estoque")), CDec(vInv.Rows(1)("CustoMedio"))})
    End Sub

End Class
