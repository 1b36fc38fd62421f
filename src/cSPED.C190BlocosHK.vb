' Writes pipe-delimited SPED records to the shared writer varArqTXT: C190 lines for each C100, the
' inventory block H, an empty block K, block 1 and the closing block 9, in a PVA or PC layout
' chosen by vcTipoSPED. Each writer adds the lines it emits to varT0999 and to per-record counters
' such as varTC190 and varTH010. Grava_1000 later prints those counters in its 9900 lines, so it
' has to run after the C and H writers. Exporta_Chaves and Exporta_Avisos write separate log files
' listing keys and the warnings in cAvisosErros.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class cSPED


    ''' <summary>
    ''' Writes the PVA C190 lines that belong to one C100 (varId). The rows come from cC190sped,
    ''' starting at the shared cursor cC190RowIni.
    ''' </summary>
    Private Sub Grava_C190_PVA(varId As String, varC100Gerar185 As Boolean)
        ' The C185 lines for the same id are written before its C190 lines, and only when both the
        ' global switch and the caller's flag are set.
        If vGerarC180C185 And varC100Gerar185 Then Grava_C185(varId)
        ' cC190sped has to be grouped by _Id, in the same order as the C100 calls. The loop stops
        ' at the first row of another id, so rows of the current id that are out of order would be
        ' left for a later call or never written.
        For i As Integer = cC190RowIni To cC190sped.Count - 1
            If cC190sped(i)._Id <> varId Then Exit For

            ' The cursor only moves forward, so the next call for the next C100 starts where this
            ' one stopped.
            cC190RowIni += 1

            ' For CST 020 the non-taxed value is derived from the normal base and the operation
            ' value, but only when it is missing, non-numeric or zero.
            If cC190sped(i).CST = "020" Then
                If Not IsNumeric(cC190sped(i).ValorNaoTributado) Then cC190sped(i).ValorNaoTributado = 0
                If cC190sped(i).ValorNaoTributado = 0 Then
                    cC190sped(i).ValorNaoTributado = cFormat.Moeda(cC190sped(i).BaseCalculoNormal * 1 - cC190sped(i).ValorOperacao, "", -1)
                End If
            End If

            varLinha = "|C190|"
            varLinha += cC190sped(i).CST & "|"
            varLinha += cC190sped(i).CFOP & "|"
            varLinha += cC190sped(i).AliquotaICMS & "|"
            ' Every dot is removed from each formatted amount before it is placed in its field.
            varLinha += cFormat.Moeda(cC190sped(i).ValorOperacao, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).BaseCalculoNormal, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).ValorICMSNormal, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).BaseCalculoST, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).ValorICMSST, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).ValorNaoTributado, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).ValorIPI, "", -1).Replace(".", "") & "|"
            varLinha += cC190sped(i).CodigoObservacao & "|"

            varArqTXT.Write(varLinha + vbCrLf)

            ' varT0999 feeds the 9999 total, and varTC190 feeds the C190 count in the 9900 lines.
            varT0999 += 1
            varTC190 += 1
        Next

    End Sub

    ''' <summary>
    ''' Same PC layout as Grava_C190_PVA, except the CST 020 non-taxed value is written as stored
    ''' and never derived.
    ''' </summary>
    Private Sub Grava_C190_PC(varId As String, varC100Gerar185 As Boolean)
        If vGerarC180C185 And varC100Gerar185 Then Grava_C185(varId)
        For i As Integer = cC190RowIni To cC190sped.Count - 1
            If cC190sped(i)._Id <> varId Then Exit For
            cC190RowIni += 1

            varLinha = "|C190|"
            varLinha += cC190sped(i).CST & "|"
            varLinha += cC190sped(i).CFOP & "|"
            varLinha += cC190sped(i).AliquotaICMS & "|"
            varLinha += cFormat.Moeda(cC190sped(i).ValorOperacao, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).BaseCalculoNormal, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).ValorICMSNormal, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).BaseCalculoST, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).ValorICMSST, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).ValorNaoTributado, "", -1).Replace(".", "") & "|"
            varLinha += cFormat.Moeda(cC190sped(i).ValorIPI, "", -1).Replace(".", "") & "|"
            varLinha += cC190sped(i).CodigoObservacao & "|"

            varArqTXT.Write(varLinha + vbCrLf)

            varT0999 += 1
            varTC190 += 1
        Next

    End Sub

    ''' <summary>
    ''' Writes block H for stock whose FinalidadeEstoque is "01". It sets varTemEstoque and raises
    ''' varTH010, and Grava_1000 reads both later.
    ''' </summary>
    Private Sub Grava_H01()
        Dim varValorEstoque As Double = 0
        Dim varContemEstoque As Boolean = False

        ' Any single product with purpose "01" is enough for the block to be treated as having
        ' stock.
        For i As Integer = 0 To cProdutos.Count - 1
            If cProdutos(i).FinalidadeEstoque = "01" Then
                varContemEstoque = True
                Exit For
            End If
        Next

        ' vGerarBlocoH switches the inventory off even when such products exist.
        If Not vGerarBlocoH Then varContemEstoque = False

        ' With no stock the block is written empty: indicator 1 in H001 and an H990 count of 2,
        ' for H001 plus H990.
        If Not varContemEstoque Then
            varLinha = "|H001|1|"
            varArqTXT.Write(varLinha + vbCrLf)
            varT0999 += 1
            varLinha = "|H990|2|"
            varArqTXT.Write(varLinha + vbCrLf)
            varT0999 += 1
            Exit Sub
        End If

        ' Makes Grava_1000 report one H005 line instead of zero.
        varTemEstoque = True
        ' The reference date is reduced to its eight digits in day, month, year order.
        Dim varDataEstoque As String = Format(vDataReferencia, "dd/MM/yyyy")
        varDataEstoque = cFormat.Somente_Numero(varDataEstoque, "")

        varLinha = "|H001|0|"
        varArqTXT.Write(varLinha + vbCrLf)

        varT0999 += 1

        ' The first pass only builds the H005 total. Each product's quantity times cost is rounded
        ' before it is added, so the total matches the sum of the H010 line totals.
        For i As Integer = 0 To cProdutos.Count - 1
            If cProdutos(i).FinalidadeEstoque = "01" Then
                ' Products with zero or negative stock or cost are left out of both the total and
                ' the H010 lines.
                If cProdutos(i).Estoque > 0 And cProdutos(i).Custo > 0 Then
                    Dim vTotalEstoque As Double = cFormat.Moeda(cProdutos(i).Estoque * cProdutos(i).Custo, "", -1)
                    varValorEstoque = cFormat.Moeda(vTotalEstoque + varValorEstoque, "", -1)
                End If
            End If
        Next

        varLinha = "|H005|" & varDataEstoque & "|" & cFormat.Moeda(varValorEstoque, "", -1).Replace(".", "") & "|01|"
        varArqTXT.Write(varLinha + vbCrLf)
        varT0999 += 1
        varValorEstoque = 0

        ' The second pass repeats the filter and writes one H010 and one H020 per product.
        For i As Integer = 0 To cProdutos.Count - 1
            If cProdutos(i).FinalidadeEstoque = "01" Then
                If cProdutos(i).Estoque > 0 And cProdutos(i).Custo > 0 Then
                    Dim vTotalEstoque As Double = cFormat.Moeda(cProdutos(i).Estoque * cProdutos(i).Custo, "", -1)
                    varValorEstoque = cFormat.Moeda(vTotalEstoque + varValorEstoque, "", -1)

                    varLinha = "|H010|"
                    ' The internal code is used when present; otherwise CodigoSpdID is used.
                    If cProdutos(i).CodigoInterno <> "" Then
                        varLinha += cProdutos(i).CodigoInterno & "|"
                    Else
                        varLinha += cProdutos(i).CodigoSpdID & "|"
                    End If
                    ' The unit is upper-cased and cut to its first three characters.
                    varLinha += Mid(cProdutos(i).Unidade.ToUpper, 1, 3) & "|"
                    ' The quantity is written with three decimals.
                    varLinha += Format(cProdutos(i).Estoque, "0.000") & "|"
                    varLinha += cFormat.Moeda(cProdutos(i).Custo, "", -1).Replace(".", "") & "|"
                    varLinha += cFormat.Moeda(vTotalEstoque, "", -1).Replace(".", "") & "|"
                    varLinha += "0|||99||"
                    varArqTXT.Write(varLinha + vbCrLf)
                    varT0999 += 1
                    varTH010 += 1

                    ' An empty CST is replaced by "040" on the product itself, so the change also
                    ' holds after this method returns.
                    If cProdutos(i).CST = "" Then cProdutos(i).CST = "040"

                    varLinha = "|H020|" & cProdutos(i).CST & "|"
                    ' Only CST "000" carries values: the cost as base and cost times the ICMS rate
                    ' as the tax. For example, a cost of 10 at 18 gives 1.80. Every other CST
                    ' writes zeros.
                    If cProdutos(i).CST = "000" Then
                        varLinha += cFormat.Moeda(cProdutos(i).Custo, "", -1).Replace(".", "") & "|" & cFormat.Moeda(cProdutos(i).Custo * cProdutos(i).AliquotaICMS / 100, "", -1).Replace(".", "") & "|"
                    Else
                        varLinha += "0|0|"
                    End If
                    varArqTXT.Write(varLinha + vbCrLf)
                    varT0999 += 1

                End If
            End If
        Next

        ' H990 counts H001, H005 and H990 plus two lines per product. For example, 5 products give
        ' 5 + 5 + 3 = 13.
        varLinha = "|H990|" & varTH010 + varTH010 + 3 & "|"
        varT0999 += 4
        varArqTXT.Write(varLinha + vbCrLf)
        varT0999 += 1

    End Sub

    ''' <summary>
    ''' Writes block H for stock whose FinalidadeEstoque is "06". If no product has that purpose,
    ''' nothing at all is written.
    ''' </summary>
    Private Sub Grava_H06()
        Dim varValorEstoque As Double = 0
        Dim varContemEstoque As Boolean = False

        For i As Integer = 0 To cProdutos.Count - 1
            If cProdutos(i).FinalidadeEstoque = "06" Then
                varContemEstoque = True
                Exit For
            End If
        Next

        If Not varContemEstoque Then Exit Sub

        ' The inventory date is the last day of the month before vDataReferencia.
        Dim varDataEstoque As String = Format(cFuncoes.Data_MesFim(vDataReferencia.AddMonths(-1)), "dd/MM/yyyy")
        varDataEstoque = cFormat.Somente_Numero(varDataEstoque, "")

        varLinha = "|H001|0|"
        varArqTXT.Write(varLinha + vbCrLf)
        varT0999 += 1

        For i As Integer = 0 To cProdutos.Count - 1
            ' The H005 total covers the products listed in H010 (FinalidadeEstoque "06" with _Uso
            ' set), and it is summed without rounding each line.
            If cProdutos(i)._Uso = True And cProdutos(i).FinalidadeEstoque = "06" Then varValorEstoque += cProdutos(i).Estoque * cProdutos(i).Custo
        Next

        varLinha = "|H005|" & varDataEstoque & "|" & cFormat.Moeda(varValorEstoque, "", -1).Replace(".", "") & "|06|"
        varArqTXT.Write(varLinha + vbCrLf)
        varT0999 += 1
        varValorEstoque = 0

        ' Unlike Grava_H01, products are picked by _Uso and not by positive stock and cost, and
        ' each H010 is followed by an H030 in place of an H020.
        For i As Integer = 0 To cProdutos.Count - 1
            If cProdutos(i).FinalidadeEstoque = "06" Then
                If cProdutos(i)._Uso = True Then
                    Dim vTotalEstoque As Double = cFormat.Moeda(cProdutos(i).Estoque * cProdutos(i).Custo, "", -1)


                    varLinha = "|H010|"
                    If cProdutos(i).CodigoInterno <> "" Then
                        varLinha += cProdutos(i).CodigoInterno & "|"
                    Else
                        varLinha += cProdutos(i).CodigoSpdID & "|"
                    End If
                    ' Here the unit is upper-cased but not shortened.
                    varLinha += cProdutos(i).Unidade.ToUpper & "|"
                    varLinha += Format(cProdutos(i).Estoque, "0.000") & "|"
                    varLinha += cFormat.Moeda(cProdutos(i).Custo, "", -1).Replace(".", "") & "|"
                    varLinha += cFormat.Moeda(vTotalEstoque, "", -1).Replace(".", "") & "|"
                    varLinha += "0|||99||"
                    varArqTXT.Write(varLinha + vbCrLf)
                    varT0999 += 1
                    varTH010 += 1

                    varLinha = "|H030|0|0|0|0|"
                    varArqTXT.Write(varLinha + vbCrLf)
                    varT0999 += 1
                End If
            End If
        Next

        ' Same count as in Grava_H01, with H030 in the place of H020: two lines per product plus
        ' three.
        varLinha = "|H990|" & varTH010 + varTH010 + 3 & "|"
        varT0999 += 4
        varArqTXT.Write(varLinha + vbCrLf)
        varT0999 += 1

    End Sub

    ''' <summary>
    ''' Block K is always empty: an H001-style opening line with indicator 1, then a K990 count of
    ''' 2.
    ''' </summary>
    Private Sub Grava_K()
        varArqTXT.WriteLine("|K001|1|")
        varArqTXT.WriteLine("|K990|2|")
    End Sub

    ''' <summary>
    ''' Writes block 1, then block 9. Block 9 has one 9900 line per record type, giving how many
    ''' lines of that type the file holds, followed by the 9990 and 9999 totals.
    ''' </summary>
    Private Sub Grava_1000()
        ' 37 is the number of 9900 lines written in every PVA file: 36 record types plus the 9900
        ' line itself. Each optional type adds to it when written.
        Dim varTotGeral As Integer = 37

        ' PVA has block 1 with a 1010 line of all "N" answers, counted as 3 lines. PC has an empty
        ' block 1 of 2 lines.
        If vcTipoSPED = TipoSPED.PVA Then
            varLinha = "|1001|0|"
            varArqTXT.Write(varLinha + vbCrLf)

            varLinha = "|1010|N|N|N|N|N|N|N|N|N|N|N|N|N|"
            varArqTXT.Write(varLinha + vbCrLf)

            varLinha = "|1990|3|"
            varArqTXT.Write(varLinha + vbCrLf)
        End If

        If vcTipoSPED = TipoSPED.PC Then
            varLinha = "|1001|1|"
            varArqTXT.Write(varLinha + vbCrLf)

            varLinha = "|1990|2|"
            varArqTXT.Write(varLinha + vbCrLf)
        End If

        varLinha = "|9001|0|"
        varArqTXT.Write(varLinha + vbCrLf)

        varLinha = "|9900|0000|1|"
        varArqTXT.Write(varLinha + vbCrLf)

        varLinha = "|9900|0001|1|"
        varArqTXT.Write(varLinha + vbCrLf)

        If vcTipoSPED = TipoSPED.PVA Then
        varLinha = "|9900|0005|1|"
        varArqTXT.Write(varLinha + vbCrLf)
        End If

        varLinha = "|9900|0100|1|"
        varArqTXT.Write(varLinha + vbCrLf)

        If vcTipoSPED = TipoSPED.PC Then
            varLinha = "|9900|0110|1|"
            varArqTXT.Write(varLinha + vbCrLf)

            varLinha = "|9900|0140|1|"
            varArqTXT.Write(varLinha + vbCrLf)
        End If

        ' Counts for 0150, 0190, 0200, C100, C170 and C175 come from counters raised by the
        ' writers of those records.
        varLinha = "|9900|0150|" & varT0150 & "|"
        varArqTXT.Write(varLinha + vbCrLf)

        varLinha = "|9900|0190|" & varT0190 & "|"
        varArqTXT.Write(varLinha + vbCrLf)

        varLinha = "|9900|0200|" & varT0200 & "|"
        varArqTXT.Write(varLinha + vbCrLf)

        If vcTipoSPED = TipoSPED.PC Then
            varLinha = "|9900|0500|1|"
            varArqTXT.Write(varLinha + vbCrLf)
        End If

        varLinha = "|9900|0990|1|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|1001|1|"
        varArqTXT.Write(varLinha + vbCrLf)
        If vcTipoSPED = TipoSPED.PVA Then
        varLinha = "|9900|1010|1|"
        varArqTXT.Write(varLinha + vbCrLf)
        End If
        If vcTipoSPED = TipoSPED.PC Then
            ' 1250 and 1255 are listed only for PC, and only when C180/C185 generation is on.
            If vGerarC180C185 = True Then
                varLinha = "|9900|1250|1|"
                varArqTXT.Write(varLinha + vbCrLf)

                varLinha = "|9900|1255|1|"
                varArqTXT.Write(varLinha + vbCrLf)
                varTotGeral += 2
            End If
        End If

        varLinha = "|9900|1990|1|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|9001|1|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|9990|1|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|9999|1|"
        varArqTXT.Write(varLinha + vbCrLf)
        If vcTipoSPED = TipoSPED.PVA Then
        varLinha = "|9900|B001|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|B990|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        End If
        varLinha = "|9900|C001|1|"
        varArqTXT.Write(varLinha + vbCrLf)

        If vcTipoSPED = TipoSPED.PC Then
            ' One C010 (the company's establishment) is written per file.
            varLinha = "|9900|C010|1|"
            varArqTXT.Write(varLinha + vbCrLf)
        End If

        varLinha = "|9900|C100|" & varTC100 & "|"
        varArqTXT.Write(varLinha + vbCrLf)

        varLinha = "|9900|C170|" & varTC170 & "|"
        varArqTXT.Write(varLinha + vbCrLf)


        If vcTipoSPED = TipoSPED.PC Then
            varLinha = "|9900|C175|" & varTC175 & "|"
            varArqTXT.Write(varLinha + vbCrLf)
        End If

        ' C180 and C185 are listed in both layouts whenever generation is on.
        If vGerarC180C185 = True Then
            varLinha = "|9900|C180|" & varTC180 & "|"
            varArqTXT.Write(varLinha + vbCrLf)

            varLinha = "|9900|C185|" & varTC185 & "|"
            varArqTXT.Write(varLinha + vbCrLf)
            varTotGeral += 2
        End If

        varLinha = "|9900|C190|" & varTC190 & "|"
        varArqTXT.Write(varLinha + vbCrLf)

        varLinha = "|9900|C990|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|D001|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|D990|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)

        ' Blocks E, G, H and K are written only in the PVA file.
        If vcTipoSPED = TipoSPED.PVA Then
        varLinha = "|9900|E001|1|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|E100|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|E110|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)

        ' The balance is debit minus credit, rounded to cents. E116 is listed only when it is
        ' positive; for example, a debit of 500 and a credit of 300 give 200, so it is listed.
        Dim varE116 As Double = Format(varEDebitoICMS - (varECreditoICMS * 1), "0.00")
        If varE116 > 0 Then
            varLinha = "|9900|E116|" & "1" & "|"
            varArqTXT.Write(varLinha + vbCrLf)
            varTotGeral += 1
        End If

        ' E200 and E210 are each listed with the number of cE210sped entries, and only when there
        ' is at least one.
        If cE210sped.Count > 0 Then
            varLinha = "|9900|E200|" & cE210sped.Count & "|"
            varArqTXT.Write(varLinha + vbCrLf)
            varT0999 += 1

            varLinha = "|9900|E210|" & cE210sped.Count & "|"
            varArqTXT.Write(varLinha + vbCrLf)
            varT0999 += 1

            varTotGeral += 2
        End If

        varLinha = "|9900|E990|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        End If


        If vcTipoSPED = TipoSPED.PC Then
            varLinha = "|9900|F001|1|"
            varArqTXT.Write(varLinha + vbCrLf)

            varLinha = "|9900|F990|" & "1" & "|"
            varArqTXT.Write(varLinha + vbCrLf)
        End If

        If vcTipoSPED = TipoSPED.PVA Then
        varLinha = "|9900|G001|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|G990|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)

        varLinha = "|9900|H001|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        ' H005 is 1 only if Grava_H01 found stock, and H020 is given the same count as H010.
        varLinha = "|9900|H005|" & If(varTemEstoque = True, "1", "0") & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|H010|" & varTH010 & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|H020|" & varTH010 & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|H990|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        End If

        If vcTipoSPED = TipoSPED.PC Then
            varLinha = "|9900|I001|" & "1" & "|"
            varArqTXT.Write(varLinha + vbCrLf)
            varLinha = "|9900|I990|" & "1" & "|"
            varArqTXT.Write(varLinha + vbCrLf)
        End If

        If vcTipoSPED = TipoSPED.PVA Then
        varLinha = "|9900|K001|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        varLinha = "|9900|K990|" & "1" & "|"
        varArqTXT.Write(varLinha + vbCrLf)
        End If

        If vcTipoSPED = TipoSPED.PC Then
            varLinha = "|9900|M001|1|"
            varArqTXT.Write(varLinha + vbCrLf)

            varLinha = "|9900|M100|1|"
            varLinha = "|9900|M105|1|"

            varLinha = "|9900|M200|1|"
            varArqTXT.Write(varLinha + vbCrLf)
            varLinha = "|9900|M205|1|"
            varArqTXT.Write(varLinha + vbCrLf)

            varLinha = "|9900|M210|1|"
            varArqTXT.Write(varLinha + vbCrLf)

            varLinha = "|9900|M400|1|"
            varLinha = "|9900|M410|1|"
            varLinha = "|9900|M500|1|"
            varLinha = "|9900|M505|1|"

            varLinha = "|9900|M600|1|"
            varArqTXT.Write(varLinha + vbCrLf)
            varLinha = "|9900|M605|1|"
            varArqTXT.Write(varLinha + vbCrLf)
            varLinha = "|9900|M610|1|"
            varArqTXT.Write(varLinha + vbCrLf)

            varLinha = "|9900|M800|1|"
            varLinha = "|9900|M810|1|"
            varLinha = "|9900|M990|1|"
            varArqTXT.Write(varLinha + vbCrLf)

            ' PC writes 17 9900 lines of its own (0110, 0140, 0500, C010, C175, F, I and M) in place
            ' of the 17 PVA-only ones (0005, 1010, B, E, G, H and K), so varTotGeral stays as it is.
        End If

        ' varTotGeral now holds the number of 9900 lines, including this one.
        varLinha = "|9900|9900|" & varTotGeral & "|"
        varArqTXT.Write(varLinha + vbCrLf)

        ' 9990 is varTotGeral plus 9001, 9990 and 9999. For example, 37 gives 40.
        varTotGeral += 3
        varLinha = "|9990|" & varTotGeral & "|"
        varArqTXT.Write(varLinha + vbCrLf)

        ' The 9999 value is the running line count less 3, and less 4 more when no H010 line was
        ' written.
        varT0999 -= 3
        If varTH010 = 0 Then varT0999 -= 4
        varLinha = "|9999|" & varT0999 & "|"
        varArqTXT.Write(varLinha + vbCrLf)

    End Sub

    ''' <summary>
    ''' Writes the chosen key list (varTipo "List", "Descartadas" or "NaoEncontradas") to a log
    ''' file, one "key - issue date - complement" line per entry.
    ''' </summary>
    Public Sub Exporta_Chaves(vArquivo As String, varTipo As String)
        Dim nArquivo As StreamWriter
        ' The extension is matched in any case, so "sped.txt" gives "sped-LOG.TXT".
        vArquivo = Replace(vArquivo, ".TXT", "-LOG.TXT", Compare:=CompareMethod.Text)
        ' CreateText replaces any existing file of that name. If the path has no ".TXT", the name
        ' is left unchanged.
        nArquivo = File.CreateText(vArquivo)

        ' An unmatched varTipo writes no keys.
        If varTipo = "List" Then
            For i As Integer = 0 To cChavesList.Count - 1
                nArquivo.Write(cChavesList(i).Chave & " - " & cChavesList(i).DataEmissao & " - " & cChavesList(i).Complemento & vbCrLf)
            Next
        End If

        If varTipo = "Descartadas" Then
            For i As Integer = 0 To cChavesDescartadas.Count - 1
                nArquivo.Write(cChavesDescartadas(i).Chave & " - " & cChavesDescartadas(i).DataEmissao & " - " & cChavesDescartadas(i).Complemento & vbCrLf)
            Next
        End If

        If varTipo = "NaoEncontradas" Then
            For i As Integer = 0 To cChavesNaoEncontradas.Count - 1
                nArquivo.Write(cChavesNaoEncontradas(i).Chave & " - " & cChavesNaoEncontradas(i).DataEmissao & " - " & cChavesNaoEncontradas(i).Complemento & vbCrLf)
            Next
        End If

        ' The closing line depends on cAvisosErros, even though this method never writes the
        ' warnings themselves.
        If cAvisosErros.Count = 0 Then nArquivo.Write("Sem erros ou avisos." + vbCrLf)
        nArquivo.Flush()
        nArquivo.Close()
    End Sub

    ''' <summary>
    ''' Writes every entry of cAvisosErros, one per line, to a log file beside vArquivo.
    ''' </summary>
    Public Sub Exporta_Avisos(vArquivo As String, Optional varMsgSemAvisos As Boolean = True)
        ' With varMsgSemAvisos False and no warnings, no file is created. Otherwise an empty list
        ' still produces a file holding only the no-warnings message.
        If varMsgSemAvisos = False And cAvisosErros.Count = 0 Then Exit Sub
        ' MKDirSub is called with the target path before the file is opened.
        cFile.MKDirSub(vArquivo, False)
        Dim nArquivo As StreamWriter
        ' The extension is matched in any case, so ".txt" is matched as well as ".TXT".
        vArquivo = Replace(vArquivo, ".TXT", "-(LOG).TXT", Compare:=CompareMethod.Text)
        nArquivo = File.CreateText(vArquivo)
        If cAvisosErros.Count = 0 Then nArquivo.Write("Sem erros ou avisos." + vbCrLf)

        For i As Integer = 0 To cAvisosErros.Count - 1
            nArquivo.Write(cAvisosErros(i) + vbCrLf)
        Next

        nArquivo.Flush()
        nArquivo.Close()
    End Sub

End Class
