' Writes the C block of a SPED text file from the in-memory document list cC100sped and item list
' cC100sped's companion cC170sped, in either the PC or the PVA layout chosen by vcTipoSPED.
' Grava_C100 drives everything: it writes the C001 opener (plus C010 for PC), then one C100 per
' document followed by that document's child records, and closes with C990. Every writer builds
' the line in the shared varLinha, writes it to varArqTXT with CRLF, and bumps varT0999 plus its
' own varTC* counter, which C990 later sums. Item records are matched to documents by the key
' string stored in each item's _Id.
Imports System.IO

Imports System.Web
Imports System.Web.UI
Imports System.Security.Cryptography

Imports EPPlus
Imports EPPlus.Style
Imports OfficeOpenXml
Imports OfficeOpenXml.Table
Imports OfficeOpenXml.Style

Partial Public Class cSPED

    'T
    'T


    'PIS/COFINS

    Private Sub Grava_C100()

        ' The block opener always carries indicator "0", and every record written adds one to the
        ' running total varT0999.
        varLinha = "|C001|" + "0" + "|"
        varArqTXT.Write(varLinha + vbCr + vbLf)
        varT0999 += 1
        ' C010 exists only in the PC layout, holding the emitter CNPJ reduced to digits and the
        ' fixed value "2".
        If vcTipoSPED = TipoSPED.PC Then
            varLinha = "|C010|" + cFormat.Somente_Numero(vEmitente.CNPJ, "") + "|" + "2" + "|"
            varArqTXT.Write(varLinha + vbCr + vbLf)
            varT0999 += 1

        End If

        Dim varI As Integer
        For varI = 0 To cC100sped.Count - 1

            ' The key is captured before the serie 890 rule blanks ChaveDFe, so child records are
            ' still matched through the original key.
            Dim varNmId As String = cC100sped(varI).ChaveDFe

            varLinha = "|C100|" + cC100sped(varI).TipoES + "|"

            ' Serie 890 rewrites the stored document itself to model 1B with an empty key, so the
            ' record and any later reader of the list see the altered values.
            If cC100sped(varI).Serie = "890" Then
                cC100sped(varI).Modelo = "1B"
                cC100sped(varI).ChaveDFe = ""
            End If

            ' Documents with Emitente "0" print the participant code only for models 55 and 1B.
            ' Their ST and IPI fields stay empty, and PIS and COFINS are filled only in PC. Both
            ' layouts still end with the same seven trailing fields.
            If cC100sped(varI).Emitente = "0" Then
                varLinha += cC100sped(varI).Emitente + "|"
                If cC100sped(varI).Modelo = "55" Or cC100sped(varI).Modelo = "1B" Then
                    varLinha += cC100sped(varI).CodigoParticipante + "|"
                Else
                    varLinha += "|"
                End If

                varLinha += cC100sped(varI).Modelo + "|"
                varLinha += cC100sped(varI).SituacaoDoc + "|"
                varLinha += cC100sped(varI).Serie + "|"
                varLinha += cC100sped(varI).Numero + "|"
                varLinha += cC100sped(varI).ChaveDFe + "|"
                varLinha += cC100sped(varI).DataEmissao + "|"
                varLinha += cC100sped(varI).DataEntrada + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorDocumento, "", -1).Replace(".", "") + "|"
                varLinha += cC100sped(varI).TipoPagamento + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorDesconto, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorAbatimento, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorMercacorias, "", -1).Replace(".", "") + "|"
                varLinha += cC100sped(varI).TipoFrete + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorFrete, "", -1).Replace(".", "") + "|"
                ' A fixed 0 sits between the freight and other-expenses amounts in both branches.
                varLinha += "0" + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorDespesas, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).BaseCalculo, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorICMS, "", -1).Replace(".", "") + "|"

                varLinha += "|"
                varLinha += "|"

                If vcTipoSPED = TipoSPED.PC Then
                    varLinha += "|" + cFormat.Moeda(cC100sped(varI).ValorPIS, "", -1).Replace(".", "")
                    varLinha += "|" + cFormat.Moeda(cC100sped(varI).ValorCofins, "", -1).Replace(".", "")
                Else
                    varLinha += "|"
                    varLinha += "|"
                End If
                varLinha += "|"
                varLinha += "|"
                varLinha += "|"
            Else
                varLinha += cC100sped(varI).Emitente + "|"
                varLinha += cC100sped(varI).CodigoParticipante + "|"
                varLinha += cC100sped(varI).Modelo + "|"
                varLinha += cC100sped(varI).SituacaoDoc + "|"
                varLinha += cC100sped(varI).Serie + "|"
                varLinha += cC100sped(varI).Numero + "|"
                varLinha += cC100sped(varI).ChaveDFe + "|"
                varLinha += cC100sped(varI).DataEmissao + "|"
                varLinha += cC100sped(varI).DataEntrada + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorDocumento, "", -1).Replace(".", "") + "|"
                varLinha += cC100sped(varI).TipoPagamento + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorDesconto, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorAbatimento, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorMercacorias, "", -1).Replace(".", "") + "|"
                varLinha += cC100sped(varI).TipoFrete + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorFrete, "", -1).Replace(".", "") + "|"
                varLinha += "0" + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorDespesas, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).BaseCalculo, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorICMS, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).BaseST, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorST, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorIPI, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorPIS, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).ValorCofins, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).PISRetido, "", -1).Replace(".", "") + "|"
                varLinha += cFormat.Moeda(cC100sped(varI).CofinsRetido, "", -1).Replace(".", "") + "|"
            End If

            'PIS/COFINS
            If cC100sped(varI).TipoES = "0" Then 'Entrada
            Else 'Saida
                varPC_TotReceitaBruta = cFormat.Moeda(varPC_TotReceitaBruta + cC100sped(varI).ValorMercacorias, "", -1)
                varPC_TotBaseCalculo = cFormat.Moeda(varPC_TotBaseCalculo + cC100sped(varI).ValorMercacorias - cC100sped(varI).ValorDesconto, "", -1)
                varPC_TotValorPIS = cFormat.Moeda(varPC_TotValorPIS + cC100sped(varI).ValorPIS, "", -1)
                varPC_TotValorCofins = cFormat.Moeda(varPC_TotValorCofins + cC100sped(varI).ValorCofins, "", -1)
            End If

            varArqTXT.Write(varLinha + vbCr + vbLf)

            ' C100 lines are counted both in the file total and in varTC100 for C990.
            varT0999 += 1
            varTC100 += 1

            ' And binds tighter than Or here, so the test reads: model 65 from any emitter, or
            ' model 55 with Emitente "0". A model 55 from another emitter falls to the Else branch
            ' and gets C170 items.
            If cC100sped(varI).Modelo = "65" Or
               cC100sped(varI).Modelo = "55" And
               cC100sped(varI).Emitente = "0" Then
                ' PVA writes only a C190 summary for these documents. PC writes C170 items for
                ' model 55 and a C175 record for model 65.
                If vcTipoSPED = TipoSPED.PVA Then
                    Call Grava_C190_PVA(varNmId, True)
                Else
                    If cC100sped(varI).Modelo = "55" Then
                        Call Grava_C170(varNmId)
                    End If
                    If cC100sped(varI).Modelo = "65" Then
                        Call Grava_C175_NFCe(cC100sped(varI))
                    End If
                End If
            Else
                Call Grava_C170(varNmId)
            End If

        Next

        ' C990 counts the block's own records. The constant is 2 in PVA (C001 and C990) and 3 in
        ' PC (adding C010). For example, a PC run with 2 C100 and 5 C170 and no others gives 2+5+3
        ' = 10. The counters are summed as they stand, so they must start at zero.
        If vcTipoSPED = TipoSPED.PVA Then
            varLinha = "|C990|" + (varTC100 + varTC170 + varTC180 + varTC185 + varTC190 + 2).ToString + "|"
        End If
        If vcTipoSPED = TipoSPED.PC Then
            varLinha = "|C990|" + (varTC100 + varTC170 + varTC175 + varTC180 + varTC185 + varTC190 + 3).ToString + "|"
        End If
        varArqTXT.Write(varLinha + vbCr + vbLf)
        varT0999 += 1

        ' The file total is reduced by 4 only when at least one document was processed.
        If cC100sped.Count > 0 Then
            varT0999 -= 4
        End If

        For varI = 0 To cChavesList.Count - 1
            If cChavesList(varI)._Uso = False Then
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes every item whose _Id equals the given document key, in list order, scanning the whole
    ''' item list on each call. In PVA it then always writes the C190 summary for that key, even
    ''' when no item matched.
    ''' </summary>
    Private Sub Grava_C170(varId As String)

        Dim varX As Integer

        For varX = 0 To cC170sped.Count - 1

            If cC170sped(varX)._Id <> varId Then
                Continue For
            End If

            cC170RowIni += 1
            varLinha = "|C170|"

            varLinha += CStr(cC170sped(varX).Sequencia) + "|"

            If cC170sped(varX)._Descricao Like "*AMENDOA TORRADA COM SAL*" Then
                Beep()
            End If

            Dim varProdForn As cProdForn = Get_ProdForn(cC170sped(varX)._CodigoFornecedorComposto)
            If IsNothing(varProdForn) Then
                Beep()
            End If

            ' A missing internal code is taken from the supplier-product mapping and stored on the
            ' item, so C185 later prints the same code.
            If cC170sped(varX)._CodigoInterno = "" And Not IsNothing(varProdForn) Then
                cC170sped(varX)._CodigoInterno = varProdForn.CodigoInterno
            End If

            ' Without an internal code the item falls back to its SPED product id.
            If cC170sped(varX)._CodigoInterno <> "" Then
                varLinha += cC170sped(varX)._CodigoInterno + "|"
            Else
                varLinha += cC170sped(varX)._CodigoSpdID + "|"
            End If

            ' When the supplier mapping names a different, non-empty target unit, the stored item
            ' is converted. For example, 2 units with multiplier 12 become 24 in the target unit.
            ' Because the change is written back to the list, the item now holds the converted
            ' values.
            If Not IsNothing(varProdForn) AndAlso (cC170sped(varX).Unidade <> varProdForn.UnidadeDestino And varProdForn.UnidadeDestino <> "") Then
                cC170sped(varX).Unidade = varProdForn.UnidadeDestino
                cC170sped(varX).Quantidade = cC170sped(varX).Quantidade * varProdForn.Multiplicador
            Else
                ' Without a conversion, a product found by SPED id can still replace the unit, but
                ' only when that product's unit is non-empty.
                Dim varProduto = GetProduto("", "", "", cC170sped(varX)._CodigoSpdID)

                If Not IsNothing(varProduto) Then
                    If varProduto.Unidade <> "" Then
                        cC170sped(varX).Unidade = varProduto.Unidade
                    End If
                End If
            End If

            ' A zero quantity becomes 0.001 before rounding to three places (2.34567 gives 2.346).
            ' This also keeps the later per-unit divisions in C180 from dividing by zero.
            If cC170sped(varX).Quantidade = 0 Then
                cC170sped(varX).Quantidade = 0.001
            End If
            cC170sped(varX).Quantidade = Math.Round(cC170sped(varX).Quantidade, 3)

            ' The leading separator leaves the field between the item code and the quantity empty.
            varLinha += "|" + cC170sped(varX).Quantidade.ToString + "|"

            ' The unit is upper-cased and cut to its first three characters.
            varLinha += Mid(cC170sped(varX).Unidade.ToUpper, 1, 3) + "|"

            ' Item amounts use plain ToString and do not go through cFormat.Moeda as the C100
            ' amounts do.
            varLinha += cC170sped(varX).ValorTotal.ToString + "|"
            varLinha += cC170sped(varX).ValorDesconto.ToString + "|"
            varLinha += cC170sped(varX).MovimentaEstoque + "|"
            varLinha += cC170sped(varX).CST + "|"
            varLinha += cC170sped(varX).CFOP + "|"
            varLinha += cC170sped(varX).NaturezaOperacao + "|"
            varLinha += cC170sped(varX).BaseCalculoNormal.ToString + "|"
            varLinha += cC170sped(varX).AliquotaICMSNormal.ToString + "|"
            varLinha += cC170sped(varX).ValorICMSNormal.ToString + "|"
            varLinha += cC170sped(varX).BaseCalculoST.ToString + "|"
            varLinha += cC170sped(varX).AliquotaICMSST.ToString + "|"
            varLinha += cC170sped(varX).ValorICMSST.ToString + "|"
            varLinha += cC170sped(varX).PeriodoApuracao + "|"
            varLinha += cC170sped(varX).CSTIPI + "|"
            varLinha += cC170sped(varX).EnquadramentoIPI + "|"
            varLinha += cC170sped(varX).BaseIPI.ToString + "|"
            varLinha += cC170sped(varX).AliquotaIPI.ToString + "|"
            varLinha += cC170sped(varX).ValorIPI.ToString + "|"
            varLinha += cC170sped(varX).CSTPIS + "|"
            varLinha += cC170sped(varX).BasePIS.ToString + "|"
            varLinha += cC170sped(varX).AliquotaPIS.ToString + "|"
            ' Two empty fields follow the PIS rate, and the same pair follows the COFINS rate.
            varLinha += "|"
            varLinha += "|"
            varLinha += cC170sped(varX).ValorPIS.ToString + "|"
            varLinha += cC170sped(varX).CSTCofins + "|"
            varLinha += cC170sped(varX).BaseCofins.ToString + "|"
            varLinha += cC170sped(varX).AliquotaCofins.ToString + "|"
            varLinha += "|"
            varLinha += "|"
            varLinha += cC170sped(varX).ValorCofins.ToString + "|"
            varLinha += cC170sped(varX).ContaAnalitica + "|"

            ' Only the PVA layout adds the trailing abatement field.
            If vcTipoSPED = TipoSPED.PVA Then
                varLinha += cC170sped(varX).ValorAbatimento.ToString + "|"
            End If

            varArqTXT.Write(varLinha + vbCr + vbLf)

            varT0999 += 1
            varTC170 += 1

            ' C180 is written only when vGerarC180C185 is set and the item's CFOP is 1403. It
            ' receives the list index, not the key.
            If vGerarC180C185 Then
                If cC170sped(varX).CFOP = "1403" Then
                    Call Grava_C180(varX)
                End If
            End If

        Next

        If vcTipoSPED = TipoSPED.PVA Then
            Call Grava_C190_PVA(varId, False)
        End If

    End Sub

    ''' <summary>
    ''' Reads the item at the given list index. The value named varAliqICMS is total divided by
    ''' quantity, and it is printed twice, followed by 17.5% of it. For example, a total of 40 over
    ''' quantity 4 prints 10.00, 10.00 and 1.75.
    ''' </summary>
    Private Sub Grava_C180(varId As Integer)
        Dim varAliqICMS As Double = cC170sped(varId).ValorTotal / cC170sped(varId).Quantidade

        varLinha = "|C180|" +
            "2|" +
            cC170sped(varId).Quantidade.ToString + "|" +
            cC170sped(varId).Unidade.ToUpper + "|" +
            Format(varAliqICMS, "0.00") + "|" +
            "0|" +
            Format(varAliqICMS, "0.00") + "|" +
            Format(varAliqICMS * 0.175, "0.00") + "|" +
            "|||"

        varArqTXT.Write(varLinha + vbCr + vbLf)

        varT0999 += 1
        varTC180 += 1

    End Sub
    ''' <summary>
    ''' Writes one C185 for each item under the given key whose CST is exactly "060". It uses the
    ''' same code fallback as C170 and the fixed "RS000" field.
    ''' </summary>
    Private Sub Grava_C185(varIdChave As String)

        Dim varY As Integer

        For varY = 0 To cC170sped.Count - 1

            If cC170sped(varY)._Id <> varIdChave Then
                Continue For
            End If

            If cC170sped(varY).CST <> "060" Then
                Continue For
            End If

            varLinha = "|C185|"
            varLinha += CStr(cC170sped(varY).Sequencia) + "|"
            If cC170sped(varY)._CodigoInterno <> "" Then
                varLinha += cC170sped(varY)._CodigoInterno + "|"
            Else
                varLinha += cC170sped(varY)._CodigoSpdID + "|"
            End If
            varLinha += cC170sped(varY).CST + "|"
            varLinha += cC170sped(varY).CFOP + "|" + "RS000|"

            ' The unit value is total over quantity, rounded through cFormat.Moeda, and is
            ' followed by ten empty fields.
            Dim varVlrUnitProd As Double = cFormat.Moeda(cC170sped(varY).ValorTotal / cC170sped(varY).Quantidade, "", -1)

            varLinha += cC170sped(varY).Quantidade.ToString + "|" +
                cC170sped(varY).Unidade.ToUpper + "|" + CStr(varVlrUnitProd) + "||||||||||"

            varArqTXT.Write(varLinha + vbCr + vbLf)

            ' varTC185 feeds the C990 total in both layouts.
            varT0999 += 1
            varTC185 += 1
        Next

    End Sub

End Class
