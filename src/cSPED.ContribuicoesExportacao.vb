' Exports SPED data kept in the shared lists and fields of cSPED. It writes plain text dumps of
' document keys and product conversions, a formatted inventory workbook built from a CSV, a key
' list filled into a workbook template, and the fixed and total records of a SPED text file. The
' Grava_ methods need the shared writer varArqTXT to be open already. Each one adds the lines it
' writes to the shared counter varT0999, and they share the line buffer varLinha with
' Exporta_ProdForn. Several nested classes hold the record data that these methods read.
Imports System.IO

Partial Public Class cSPED

    Public Sub Exporta_C100(ByVal vArquivo As String)
        cFile.MKDirSub(vArquivo, False)
        ' The extension is matched in any case, so ".txt" in any case gets the suffix.
        vArquivo = Replace(vArquivo, ".TXT", "-(c100).TXT", Compare:=CompareMethod.Text)

        ' Every occurrence of ".txt" in the path is replaced, not just the extension, and the
        ' suffix is always written as "-(c100).TXT", so "saida.txt" becomes "saida-(c100).TXT".
        ' CreateText overwrites an existing file of that name.
        Dim varArq As StreamWriter = File.CreateText(vArquivo)
        ' An empty list still yields a file, holding a single placeholder line instead of keys.
        If cC100sped.Count = 0 Then varArq.Write("Sem dados em c100." & vbCrLf)

        For i As Integer = 0 To cC100sped.Count - 1
            ' One key per CRLF-terminated line, in list order.
            varArq.Write(cC100sped(i).ChaveDFe & vbCrLf)
        Next
        varArq.Flush()
        varArq.Close()
    End Sub

    Private Sub Exporta_ProdForn(ByVal vArquivo As String)
        ' The extension is matched in any case, so ".txt" in any case gets the suffix.
        vArquivo = Replace(vArquivo, ".TXT", "-ProdForn.TXT", Compare:=CompareMethod.Text)
        ' Same renaming as Exporta_C100: "itens.TXT" becomes "itens-ProdForn.TXT".
        Dim varArq As StreamWriter = File.CreateText(vArquivo)

        For i As Integer = 0 To ProdFornList.Count - 1
            ' Builds a nine-field pipe-separated line in the shared varLinha, and the prefixes
            ' CI-, CB- and CC- tell the last three codes apart. Multiplicador is a Double joined
            ' with &, so it prints in the current culture: 2.5 appears as "2,5" under a
            ' comma-decimal culture.
            varLinha = ProdFornList(i).CodigoSpdID
            varLinha &= "|" & ProdFornList(i).UnidadeOrigem
            varLinha &= "|" & ProdFornList(i).TipoFator
            varLinha &= "|" & ProdFornList(i).Multiplicador
            varLinha &= "|" & ProdFornList(i).UnidadeDestino
            varLinha &= "|" & ProdFornList(i).CNPJ
            varLinha &= "|CI-" & ProdFornList(i).CodigoInterno
            varLinha &= "|CB-" & ProdFornList(i).CodigoBarras
            varLinha &= "|CC-" & ProdFornList(i).CodigoFornecedorComposto
            varArq.Write(varLinha & vbCrLf)
        Next

        varArq.Flush()
        varArq.Close()
    End Sub

    ''' <summary>
    ''' Inventory sheet from the CSV written by GeraEstoqueCSV (varArquivo). The layout is built here, so
    ''' varArquivoMod is not read; varIncluirZerados = 0 leaves out the lines with no stock.
    ''' </summary>
    Public Sub Gera_InventarioXLSX(ByVal varArquivo As String, Optional varArquivoMod As String = "", Optional varIncluirZerados As Integer = 1)
        ' A missing CSV ends the call silently and no workbook is produced.
        If File.Exists(varArquivo) = False Then
            Exit Sub
        End If

        Dim vFile As New FileInfo(varArquivo)
        ' String.Replace swaps every occurrence of the extension text, so estoque.csv becomes
        ' estoque.xlsx. That path is opened below, so it relies on CSV2XLSX producing that file.
        Dim varArqXLSX As String = vFile.FullName.Replace(vFile.Extension, ".xlsx")

        cExcel.CSV2XLSX(varArquivo)

        Dim vExcel As New cExcel(varArqXLSX)
        Dim varProp As cExcel.CellProperties

        If varIncluirZerados = 0 Then
            ' Walks the rows bottom-up so that removing a row does not shift rows still to be
            ' checked. Column 9 holds the quantity, which ends up under "Quantidade" after the
            ' column insert below. An empty cell reads as "0" and is removed, while non-numeric
            ' text makes CDbl throw.
            For vLin As Integer = vExcel.GetLastRow(1, True, 1) - 1 To 1 Step -1
                If CDbl(If(vExcel.CellGetValue(vLin, 9), "0")) = 0 Then vExcel.RemoveRow(vLin)
            Next
            vExcel.GetLastRow(1, True, 1)
        End If

        ' These column formats address the CSV layout before InsertCol shifts everything one
        ' column right, so the Moeda columns 10 and 11 end up as "Custo Unit." and "Subtotal".
        varProp = New cExcel.CellProperties
        varProp.Width = 12
        varProp.Format = cExcel.CellProperties.CellFormat.Text
        varProp.Alignment = HorizontalAlignment.Center
        vExcel.ColSetProperty(1, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 10
        varProp.Format = cExcel.CellProperties.CellFormat.Text
        varProp.Alignment = HorizontalAlignment.Center
        vExcel.ColSetProperty(1, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 18
        varProp.Format = cExcel.CellProperties.CellFormat.Text
        varProp.Alignment = HorizontalAlignment.Center
        vExcel.ColSetProperty(2, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 40
        varProp.Format = cExcel.CellProperties.CellFormat.Text
        vExcel.ColSetProperty(3, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 8
        varProp.Format = cExcel.CellProperties.CellFormat.Text
        varProp.Alignment = HorizontalAlignment.Center
        vExcel.ColSetProperty(4, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 12
        varProp.Format = cExcel.CellProperties.CellFormat.Text
        varProp.Alignment = HorizontalAlignment.Center
        vExcel.ColSetProperty(5, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 5
        varProp.Format = cExcel.CellProperties.CellFormat.Text
        varProp.Alignment = HorizontalAlignment.Center
        vExcel.ColSetProperty(6, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 8
        varProp.Format = cExcel.CellProperties.CellFormat.Text
        varProp.Alignment = HorizontalAlignment.Center
        vExcel.ColSetProperty(7, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 10
        varProp.Format = cExcel.CellProperties.CellFormat.Numeric
        vExcel.ColSetProperty(8, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 11
        vExcel.ColSetProperty(9, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 12
        varProp.Format = cExcel.CellProperties.CellFormat.Moeda
        vExcel.ColSetProperty(10, varProp)

        varProp = New cExcel.CellProperties
        varProp.Width = 14
        varProp.Format = cExcel.CellProperties.CellFormat.Moeda
        vExcel.ColSetProperty(11, varProp)

        ' Each data row gets its subtotal as quantity times unit cost; row 3, for example, gets
        ' =(I3*J3) in column K.
        For varRowAtual = 1 To vExcel.GetLastRow(1, False, 1) - 1
            vExcel.CellSetFormula(varRowAtual, 11, "=(I" & varRowAtual & "*J" & varRowAtual & ")")
        Next

        ' An empty column A and five empty rows are opened in front of the data, so a CSV cell at
        ' row r, column c ends at row r+5, column c+1. Rows 2, 3 and 5 take the header block and
        ' the data start at row 6.
        vExcel.InsertCol(1)

        vExcel.InsertRow(1)
        vExcel.InsertRow(1)
        vExcel.InsertRow(1)
        vExcel.InsertRow(1)
        vExcel.InsertRow(1)

        ' The grand total sits in K3, beside the "Valor Total :" label in J3. The merge with L3 is
        ' there to give it room.
        vExcel.CellSetFormula(3, 11, "=SUM(L6:L" & vExcel.GetLastRow(1, False, 1) - 1 + 5 & ")")
        ' The SUM bound above is plain arithmetic, because & binds looser than - and +. A
        ' GetLastRow result of 11 gives =SUM(L6:L15).
        vExcel.MergeCells("K3:L3")

        varProp = New cExcel.CellProperties
        varProp.Alignment = HorizontalAlignment.Left

        ' Labels go in column B and values in column C, and the left alignment is applied to each
        ' value cell after its merge.
        vExcel.CellSetValue(2, 2, "Empresa :")
        vExcel.CellSetValue(2, 3, "***Nome da Empresa***")
        vExcel.MergeCells("C2:L2")
        vExcel.CellSetProperty(2, 3, varProp)

        vExcel.CellSetValue(3, 2, "CNPJ :")
        vExcel.CellSetValue(3, 3, "00.000.000/0000-00")
        vExcel.MergeCells("C3:D3")
        vExcel.CellSetProperty(3, 3, varProp)

        vExcel.CellSetValue(3, 5, "Data :")
        ' Today's date in the current culture's short format, not a date taken from the data.
        vExcel.CellSetValue(3, 6, Date.Now.ToShortDateString)
        vExcel.MergeCells("F3:G3")
        vExcel.CellSetProperty(3, 6, varProp)

        vExcel.CellSetValue(3, 10, "Valor Total :")

        ' A second property set gives C2, C3, F3 and the K3 total a 14-point bold font.
        varProp = New cExcel.CellProperties
        varProp.FontSize = 14
        varProp.FontBold = True
        vExcel.CellSetProperty(2, 3, varProp)
        vExcel.CellSetProperty(3, 3, varProp)
        vExcel.CellSetProperty(3, 6, varProp)
        vExcel.CellSetProperty(3, 11, varProp)

        vExcel.CellSetValue(5, 2, "Código")
        vExcel.CellSetValue(5, 3, "EAN")
        vExcel.CellSetValue(5, 4, "Descrição")
        vExcel.CellSetValue(5, 5, "Unidade")
        vExcel.CellSetValue(5, 6, "NCM/SH")
        vExcel.CellSetValue(5, 7, "Tipo")
        vExcel.CellSetValue(5, 8, "CST")
        vExcel.CellSetValue(5, 9, "% ICMS")
        vExcel.CellSetValue(5, 10, "Quantidade")
        vExcel.CellSetValue(5, 11, "Custo Unit.")
        vExcel.CellSetValue(5, 12, "Subtotal")


        varProp = New cExcel.CellProperties
        varProp.Alignment = HorizontalAlignment.Center
        vExcel.CellSetProperty(5, 2, varProp)
        vExcel.CellSetProperty(5, 5, varProp)
        vExcel.CellSetProperty(5, 6, varProp)
        vExcel.CellSetProperty(5, 7, varProp)
        vExcel.CellSetProperty(5, 8, varProp)

        varProp = New cExcel.CellProperties
        varProp.Alignment = HorizontalAlignment.Right
        vExcel.CellSetProperty(5, 9, varProp)
        vExcel.CellSetProperty(5, 10, varProp)
        vExcel.CellSetProperty(5, 11, varProp)
        vExcel.CellSetProperty(5, 12, varProp)

        varProp = New cExcel.CellProperties
        ' Header row B5:L5 gets a green fill and bold text.
        varProp.BackColor = Color.FromArgb(198, 224, 180)
        varProp.FontBold = True

        For v As Integer = 2 To 12
            vExcel.CellSetProperty(5, v, varProp)
        Next

        varProp = New cExcel.CellProperties
        ' The yellow fill frames the sheet. It covers the row at GetLastRow + 5, rows 1 to 4, and
        ' columns A and M down to that same row.
        varProp.BackColor = Color.FromArgb(255, 242, 204)
        For v As Integer = 2 To 12
            vExcel.CellSetProperty(vExcel.GetLastRow(1, False, 1) + 5, v, varProp)
        Next

        For lin As Integer = 1 To 4
            For col As Integer = 1 To 13
                vExcel.CellSetProperty(lin, col, varProp)
            Next
        Next


        For v = 1 To vExcel.GetLastRow(1, False, 1) + 5
            vExcel.CellSetProperty(v, 1, varProp)
            vExcel.CellSetProperty(v, 13, varProp)
        Next
        varProp = New cExcel.CellProperties
        ' The frame columns A and M are narrowed to width 3.
        varProp.Width = 3
        vExcel.ColSetProperty(1, varProp)
        vExcel.ColSetProperty(13, varProp)

        ' The formatted sheet is saved beside the plain conversion with a -F suffix, so
        ' estoque.xlsx becomes estoque-F.xlsx. Replace changes every ".xlsx" in the path.
        vExcel.Save(varArqXLSX.Replace(".xlsx", "-F.xlsx"))
        vExcel.Close()


    End Sub

    Public Sub Gera_ChavesListXLSX(ByVal varArquivoDest As String, ByVal varArquivoMod As String)
        ' Without the template file nothing is written.
        If File.Exists(varArquivoMod) = False Then
            Exit Sub
        End If

        Dim vExcel As New cExcel(varArquivoMod)

        ' Each key is inserted as a new row starting at row 8, which pushes the template rows
        ' below it down, and is filled in columns C to O.
        Dim linExcel As Integer = 8
        For i As Integer = 0 To cChavesList.Count - 1
            ' ProcPercentual and ProcStatus are shared progress fields, set from the index against
            ' the last index and from the current key.
            ProcPercentual = cFormat.Percentual(i, cChavesList.Count - 1)
            ProcStatus = cChavesList(i).Chave

            vExcel.InsertRow(linExcel)
            vExcel.CellSetValue(linExcel, 3, cChavesList(i).Origem)
            vExcel.CellSetValue(linExcel, 4, cChavesList(i).Chave)
            vExcel.CellSetValue(linExcel, 5, cChavesList(i).DataEmissao)
            vExcel.CellSetValue(linExcel, 6, cChavesList(i).EmitenteCNPJ)
            vExcel.CellSetValue(linExcel, 7, cChavesList(i).EmitenteNome)
            vExcel.CellSetValue(linExcel, 8, cChavesList(i).DestinatarioCPFCNPJ)
            vExcel.CellSetValue(linExcel, 9, cChavesList(i).DestinatarioNome)
            vExcel.CellSetValue(linExcel, 10, cChavesList(i).DestinatarioUF)
            vExcel.CellSetValue(linExcel, 11, cChavesList(i).ValorNF)
            vExcel.CellSetValue(linExcel, 12, cChavesList(i).Situacao)
            vExcel.CellSetValue(linExcel, 13, cChavesList(i).Contabilizada)
            vExcel.CellSetValue(linExcel, 14, cChavesList(i).PossuiXML)
            vExcel.CellSetValue(linExcel, 15, cChavesList(i).Complemento)
            linExcel += 1
        Next

        ' After the loop, row 7, just above the first filled row, is deleted, so the keys start at
        ' row 7 in the saved file.
        vExcel.RemoveRow(7)

        vExcel.Save(varArquivoDest)
        vExcel.Close()
    End Sub

    Private Sub Grava_0000_PC()
        Dim vIni1 As String = ""
        Dim vIni2 As String = ""

        ' vIni1 is the first day of the reference month as DDMMYYYY; March 2024 gives 01032024.
        vIni1 = "01" & Format(vDataReferencia.Month, "00") & vDataReferencia.Year
        ' vIni2 keeps the last of days 28 to 31 that forms a valid date and stops at the first
        ' that does not. February 2024 accepts 28 and 29 and fails on 30, giving 29022022 for
        ' 2022-style input and 29022024 here. The test string is day/month/year, so IsDate must
        ' read that order in the current culture.
        For i As Integer = 28 To 31
            If IsDate(i & "/" & vDataReferencia.Month & "/" & vDataReferencia.Year) = True Then
                vIni2 = i & Format(vDataReferencia.Month, "00") & vDataReferencia.Year
            Else
                Exit For
            End If
        Next

        ' The state field is fixed to RS, and the CNPJ keeps only its digits through
        ' Somente_Numero, here and in the 0140 line.
        varArqTXT.WriteLine("|0000|006|0|||" & vIni1 & "|" & vIni2 & "|" & cFormat.ASCII_Puro(vEmitente.RazaoSocial) & "|" & cFormat.Somente_Numero(vEmitente.CNPJ, "") & "|RS|" & vEmitente.CodigoMunicipio & "||00|2|")
        varArqTXT.WriteLine("|0001|0|")
        varArqTXT.WriteLine("|0100|Nome do Contador|12345678909|9SP999999/9-9||99999999|Endereco|99||Bairro|9999999999|9999999999|contador@empresa.com.br|9999999|")
        varArqTXT.WriteLine("|0110|2|1|1||")
        varArqTXT.WriteLine("|0140|1|" & vEmitente.RazaoSocial & "|" & cFormat.Somente_Numero(vEmitente.CNPJ, "") & "|RS|" & cFormat.Somente_Numero(vEmitente.InscricaoEstadual, "") & "|" & vEmitente.CodigoMunicipio & "|||")

        ' varT0999 is the running count of lines written to varArqTXT, so the five WriteLine calls
        ' above add five.
        varT0999 += 5
    End Sub
    ''' <summary>
    ''' Writes an empty block: B001 with indicator 1 and a closing B990 whose count of 2 is these
    ''' two lines.
    ''' </summary>
    Private Sub Grava_B()
        'Nao tem nada aqui.
        varLinha = "|B001|1|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

        varLinha = "|B990|2|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1
    End Sub

    ''' <summary>
    ''' Writes one C175 line for a document with the fixed code 5102 and CST 01 for both taxes. The
    ''' first amount is ValorDocumento plus ValorDesconto, so 90,00 with 10,00 of discount gives
    ''' 100,00.
    ''' </summary>
    Private Sub Grava_C175_NFCe(ByVal varC100 As cC100)
        varLinha = "|C175|5102|" & cFormat.Moeda(varC100.ValorDocumento + varC100.ValorDesconto, "", -1).Replace(".", "")
        varLinha &= "||01"
        ' Any '.' in the Moeda text is removed so that no thousand separator reaches the file;
        ' 1.234,56 would become 1234,56. PIS takes ValorDocumento as base with rate 0,65, but the
        ' value field is ValorPIS as stored, not base times rate.
        varLinha &= "|" & cFormat.Moeda(varC100.ValorDocumento, "", -1).Replace(".", "")
        varLinha &= "|0,65|||" & cFormat.Moeda(varC100.ValorPIS, "", -1).Replace(".", "")

        varLinha &= "|01"
        ' COFINS mirrors PIS with the same base, rate 3 and the stored ValorCofins.
        varLinha &= "|" & cFormat.Moeda(varC100.ValorDocumento, "", -1).Replace(".", "")
        varLinha &= "|3|||" & cFormat.Moeda(varC100.ValorCofins, "", -1).Replace(".", "")

        varLinha &= "|01.01||"
        varArqTXT.Write(varLinha & vbCrLf)
        ' The line counts in the file-wide total and also in varTC175.
        varT0999 += 1
        varTC175 += 1
    End Sub

    Private Sub Grava_C990()


    End Sub
    ''' <summary>
    ''' Same empty-block pattern as Grava_B: D001 with indicator 1, and D990 counting its two lines.
    ''' </summary>
    Private Sub Grava_D()
        varLinha = "|D001|1|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

        varLinha = "|D990|2|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1
    End Sub

    ''' <summary>
    ''' Empty F block, with F990 counting the two lines written here.
    ''' </summary>
    Private Sub Grava_F()
        varLinha = "|F001|1|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

        varLinha = "|F990|2|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1
    End Sub

    Private Sub Grava_I()
        varLinha = "|I001|1|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

        varLinha = "|I990|2|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1
    End Sub
    Private Sub Grava_M()
        ' Negative totals are clamped to zero in the shared fields themselves, so later readers of
        ' those fields also see 0.
        If varPC_TotValorPIS < 0 Then varPC_TotValorPIS = 0
        If varPC_TotValorCofins < 0 Then varPC_TotValorCofins = 0
#Region "***BLOCO M"

        varLinha = "|M001|0|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

        ' M200 repeats the PIS total in three fields with the other amounts fixed at zero, and
        ' M205 assigns it to the fixed codes 08 and 691201.
        varLinha = "|M200|0|0|0|0|0|0|0|" & cFormat.Moeda(varPC_TotValorPIS, "", -1).Replace(".", "")
        varLinha &= "|0|0|" & cFormat.Moeda(varPC_TotValorPIS, "", -1).Replace(".", "")
        varLinha &= "|" & cFormat.Moeda(varPC_TotValorPIS, "", -1).Replace(".", "")

        varLinha &= "|"

        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

        varLinha = "|M205|08|691201|" & cFormat.Moeda(varPC_TotValorPIS, "", -1).Replace(".", "")
        varLinha &= "|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

        'PIS

        varLinha = "|M210|51|" & cFormat.Moeda(varPC_TotReceitaBruta, "", -1).Replace(".", "")
        varLinha &= "|" & cFormat.Moeda(varPC_TotBaseCalculo, "", -1).Replace(".", "")
        varLinha &= "|0|0|" & cFormat.Moeda(varPC_TotBaseCalculo, "", -1).Replace(".", "")
        varLinha &= "|0,65|||" & cFormat.Moeda(varPC_TotValorPIS, "", -1).Replace(".", "")
        varLinha &= "|0|0|||" & cFormat.Moeda(varPC_TotValorPIS, "", -1).Replace(".", "")
        varLinha &= "|"


        ' This M210 line holds gross revenue, the base twice and rate 0,65 beside the PIS total,
        ' which comes from varPC_TotValorPIS rather than from the base.
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

        ' M600, M605 and M610 mirror M200, M205 and M210 for COFINS, with code 585601 and rate 3.
        varLinha = "|M600|0|0|0|0|0|0|0|" & cFormat.Moeda(varPC_TotValorCofins, "", -1).Replace(".", "")
        varLinha &= "|0|0|" & cFormat.Moeda(varPC_TotValorCofins, "", -1).Replace(".", "")
        varLinha &= "|" & cFormat.Moeda(varPC_TotValorCofins, "", -1).Replace(".", "")
        varLinha &= "|"


        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

        varLinha = "|M605|08|585601|" & cFormat.Moeda(varPC_TotValorCofins, "", -1).Replace(".", "")
        varLinha &= "|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1
        'COFINS

        varLinha = "|M610|51|" & cFormat.Moeda(varPC_TotReceitaBruta, "", -1).Replace(".", "")
        varLinha &= "|" & cFormat.Moeda(varPC_TotBaseCalculo, "", -1).Replace(".", "")
        varLinha &= "|0|0|" & cFormat.Moeda(varPC_TotBaseCalculo, "", -1).Replace(".", "")
        varLinha &= "|3|||" & cFormat.Moeda(varPC_TotValorCofins, "", -1).Replace(".", "")
        varLinha &= "|0|0|||" & cFormat.Moeda(varPC_TotValorCofins, "", -1).Replace(".", "")
        varLinha &= "|"


        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

        ' The M990 count of 8 is the lines this method writes: M001, M200, M205, M210, M600, M605,
        ' M610 and M990.
        varLinha = "|M990|8|"
        varArqTXT.Write(varLinha & vbCrLf)
        varT0999 += 1

#End Region

    End Sub

    ''' <summary>
    ''' Issuer data read by Grava_0000_PC for the 0000 and 0140 lines.
    ''' </summary>
    Public Class cEmitente
        Public CodigoMunicipio As String = ""
        Public CNPJ As String = ""
        Public RazaoSocial As String = ""
        Public InscricaoEstadual As String = ""
    End Class
#Region "Registros"

    Public Class cParticipante
        Public _Uso As Boolean = False
        Public CodigoParticipante As String = ""
        Public Nome As String = ""
        Public CodigoPais As String = "1058"
        Public CNPJ As String = ""
        Public CPF As String = ""
        Public InscricaoEstadual As String = ""
        Public CodigoMunicipio As String = ""
        Public Suframa As String = ""
        Public Logradouro As String = ""
        Public Numero As String = ""
        Public Complemento As String = ""
        Public Bairro As String = ""
    End Class

    Public Class cUnidade
        Public _Uso As Boolean = False
        Public Codigo As String = ""
        Public Unidade As String = ""
    End Class

    Public Class cProduto
        Public _Uso As Boolean = False
        Public CodigoSpdID As String = ""
        Public CodigoInterno As String = ""
        Public CodigoBarras As String = ""
        Public CodigoFornecedorComposto As String = ""
        Public Descricao As String = ""
        Public Unidade As String = ""
        Public NCM As String = ""
        Public TipoItem As String = "00"
        Public CST As String = ""
        Public AliquotaICMS As Double = 0
        Public Estoque As Double = 0
        Public FinalidadeEstoque As String = ""
        Public Custo As Double = 0
        Public PrecoVenda As Double = 0

    End Class
    ''' <summary>
    ''' Conversion record written one per line by Exporta_ProdForn; a Multiplicador that was never
    ''' set is written as 1.
    ''' </summary>
    Public Class cProdForn
        Public CodigoSpdID As String = ""
        Public CodigoInterno As String = ""
        Public CodigoBarras As String = ""
        Public CodigoFornecedorComposto As String = ""
        Public CNPJ As String = ""
        Public CodigoProdutoFornecedor As String = ""
        Public UnidadeOrigem As String = ""
        Public TipoFator As String = ""
        Public Multiplicador As Double = 1
        Public UnidadeDestino As String = ""
    End Class
    ''' <summary>
    ''' Key record listed by Gera_ChavesListXLSX, which writes thirteen of these fields into columns
    ''' C to O.
    ''' </summary>
    Public Class cChave
        Public _Uso As Boolean = False
        Public Chave As String
        Public DataEmissao As Date
        Public DataEntrada As Date
        Public EmitenteCNPJ As String
        Public EmitenteNome As String
        Public DestinatarioCPFCNPJ As String
        Public DestinatarioNome As String
        Public DestinatarioUF As String
        Public ValorNF As Double
        Public Situacao As String
        Public TipoES As String
        Public PossuiXML As String
        Public Contabilizada As String
        Public DataContabilizada As Date
        Public Origem As String
        Public Complemento As String
        Public TempKey As String
    End Class

    ''' <summary>
    ''' Document record whose ValorDocumento, ValorDesconto, ValorPIS and ValorCofins feed
    ''' Grava_C175_NFCe. Amounts default to 0 and TipoFrete defaults to "9".
    ''' </summary>
    Public Class cC100
        Public _Id As String
        Public _UFEmitente As String
        Public TipoES As String = "" '0=entrada 1=saida
        Public Emitente As String = ""
        Public CodigoParticipante As String = ""
        Public SituacaoDoc As String = "00" '00 = documento regular 
        Public Modelo As String
        Public Serie As String = ""
        Public Numero As String = ""
        Public ChaveDFe As String = ""


        Public DataEmissao As String = ""
        Public DataEntrada As String = ""

        Public ValorDocumento As Double = 0
        Public TipoPagamento As String = ""
        Public ValorDesconto As Double = 0
        Public ValorAbatimento As Double = 0
        Public ValorMercacorias As Double = 0
        Public TipoFrete As String = "9"
        Public ValorFrete As Double = 0
        Public ValorDespesas As Double = 0
        Public BaseCalculo As Double = 0
        Public ValorICMS As Double = 0
        Public BaseST As Double = 0
        Public ValorST As Double = 0
        Public ValorIPI As Double = 0
        Public ValorPIS As Double = 0
        Public ValorCofins As Double = 0
        Public PISRetido As Double = 0
        Public CofinsRetido As Double = 0

    End Class

#End Region


End Class
