''' <summary>
''' Recalculates one product row of a pricing grid after a cell edit. Quantities are corrected, the
''' total quantity is stored, unit price, subtotal and discount are kept consistent, and the edited
''' money cell is reformatted. ProcessarCelulaEditada always ends by calling Calcula_Sugestao.
''' Calcula_Sugestao turns the row's amounts into a per-unit cost, writes the XML and final cost
''' columns and, when a margin is present, a suggested price. The two routines share only the grid
''' row, and Calcula_Sugestao divides by the colbQtdTotal value that ProcessarCelulaEditada writes
''' first.
''' </summary>
Module mFPrecoVenda
    ''' <summary>
    ''' Columns not named in the Select Case get only the shared recalculation. Values are read as
    ''' formatted text through IsNumeric and CDbl, so they follow the current culture's number
    ''' format.
    ''' </summary>
    Sub ProcessarCelulaEditada(ByRef vGridProd As DataGridView, varRowIndex As Integer, nomeColuna As String)
        Dim varQ As Double
        Dim varTD As Double

        Dim vLinha = vGridProd.Rows(varRowIndex)

        ' Validações de quantidade e quantidade por embalagem
        If Not IsNumeric(vLinha.Cells("colbQuantidade").FormattedValue) OrElse CDbl(vLinha.Cells("colbQuantidade").FormattedValue) <= 0 Then
            ' A missing or zero quantity becomes 1 (a fraction such as 0,5 kg stays) and units per
            ' package at least 1, so varQ is never zero when later lines divide by it.
            vLinha.Cells("colbQuantidade").Value = "1"
        End If
        If Not IsNumeric(vLinha.Cells("colbQtdEmb").FormattedValue) OrElse CDbl(vLinha.Cells("colbQtdEmb").FormattedValue) < 1 Then
            vLinha.Cells("colbQtdEmb").Value = "1"
        End If

        ' Atualiza a quantidade total
        varQ = CDbl(vLinha.Cells("colbQuantidade").FormattedValue) * CDbl(vLinha.Cells("colbQtdEmb").FormattedValue)
        vLinha.Cells("colbQtdTotal").Value = varQ

        ' Formatação e cálculos de desconto
        If IsNumeric(vLinha.Cells("colbDescontos").FormattedValue) Then
            vLinha.Cells("colbDescontos").Value = cFormat.Moeda(vLinha.Cells("colbDescontos").FormattedValue, "0,00", -1)
            varTD = vLinha.Cells("colbDescontos").FormattedValue
        End If

        ' Formatação baseada na coluna editada
        Select Case nomeColuna
            ' Editing the price or the discount rebuilds the subtotal: with varQ 24, price 1,50
            ' and discount 3 it becomes 24 × 1,50 − 3 = 33.
            Case "colbDescontos", "colbValorUnitario"
                vLinha.Cells("colbValorUnitario").Value = cFormat.Moeda(vLinha.Cells("colbValorUnitario").FormattedValue, "0,00", -1)
                vLinha.Cells("colbSubtotal").Value = cFormat.Moeda(varQ * CDbl(vLinha.Cells("colbValorUnitario").FormattedValue) - varTD)
            Case "colbSubtotal"
                vLinha.Cells("colbSubtotal").Value = cFormat.Moeda(vLinha.Cells("colbSubtotal").FormattedValue)
            Case "coleDespesa"
                vLinha.Cells("coleDespesa").Value = cFormat.Moeda(vLinha.Cells("coleDespesa").FormattedValue)
            Case "colfSugestao"
                If IsNumeric(vLinha.Cells("colfSugestao").FormattedValue) Then
                    vLinha.Cells("colfSugestao").Value = cFormat.Moeda(vLinha.Cells("colfSugestao").FormattedValue) 'Fundo de cor laranja (preço a gravar)
                End If
            ' Changing the price to record back-computes the margin over final cost, for example
            ' (12 − 10) / 10 × 100 = 20,0. Calcula_Sugestao then reads that margin, so the
            ' suggestion comes back as 12.
            Case "colfPrecoGravar"
                If IsNumeric(vLinha.Cells("colfPrecoGravar").FormattedValue) Then
                    vLinha.Cells("colfPrecoGravar").Value = cFormat.Moeda(vLinha.Cells("colfPrecoGravar").FormattedValue) 'Fundo de cor laranja (preço a gravar)
                    'Recalcula Margem
                    If IsNumeric(vLinha.Cells("colfCustoFinal").FormattedValue) Then
                        Dim precoGravar = CDbl(vLinha.Cells("colfPrecoGravar").FormattedValue)
                        Dim custoFinal = CDbl(vLinha.Cells("colfCustoFinal").FormattedValue)
                        Dim margem As Double = (precoGravar - custoFinal) / custoFinal * 100
                        vLinha.Cells("colfMargem").Value = Format(margem, "0.0")
                    End If
                End If
        End Select

        ' Atualiza cálculos específicos, se necessário
        If IsNumeric(vLinha.Cells("colbSubtotal").FormattedValue) Then
            vLinha.Cells("colbValorUnitario").Value = cFormat.Moeda(((CDbl(vLinha.Cells("colbSubtotal").FormattedValue) + varTD) / varQ))
        End If

        Calcula_Sugestao(vGridProd, varRowIndex)
    End Sub


    ''' <summary>
    ''' Each numeric amount column is divided by colbQtdTotal and summed into a per-unit cost. A
    ''' non-numeric column adds nothing.
    ''' </summary>
    Sub Calcula_Sugestao(ByRef vGridProd As DataGridView, vRow As Integer)
        'Simulação de preços
        Dim Custo As Double = 0
        Dim vLinha = vGridProd.Rows(vRow)

        ' For example, a subtotal of 240 over a total quantity of 24 starts the cost at 10, and a
        ' freight of 24 adds 1.
        If IsNumeric(vLinha.Cells("colbSubtotal").FormattedValue) = True Then
            Custo = vLinha.Cells("colbSubtotal").FormattedValue / vLinha.Cells("colbQtdTotal").FormattedValue
        End If
        If IsNumeric(vLinha.Cells("colxFrete").FormattedValue) = True Then
            Custo = Custo + vLinha.Cells("colxFrete").FormattedValue / vLinha.Cells("colbQtdTotal").FormattedValue
        End If
        ' This value is replaced below once the XML taxes and expenses have been added.
        vLinha.Cells("colfCustoXML").Value = cFormat.Moeda(Custo)
        If IsNumeric(vLinha.Cells("coltDifICMS").FormattedValue) = True Then
            Custo = Custo + vLinha.Cells("coltDifICMS").FormattedValue / vLinha.Cells("colbQtdTotal").FormattedValue
        End If
        If IsNumeric(vLinha.Cells("coltValorIPI").FormattedValue) = True Then
            Custo = Custo + vLinha.Cells("coltValorIPI").FormattedValue / vLinha.Cells("colbQtdTotal").FormattedValue
        End If
        If IsNumeric(vLinha.Cells("coltValorICMSST").FormattedValue) = True Then 'ST na origem
            Custo = Custo + vLinha.Cells("coltValorICMSST").FormattedValue / vLinha.Cells("colbQtdTotal").FormattedValue
        End If
        If IsNumeric(vLinha.Cells("colxDespesaXML").FormattedValue) = True Then
            Custo = Custo + vLinha.Cells("colxDespesaXML").FormattedValue / vLinha.Cells("colbQtdTotal").FormattedValue
        End If
        ' colfCustoXML stops at colxDespesaXML, so the expense columns added after it reach only
        ' colfCustoFinal.
        vLinha.Cells("colfCustoXML").Value = cFormat.Moeda(Custo)
        ' Despesas componentes do custo (ex: ICMS do Fretes)
        If IsNumeric(vLinha.Cells("colteDespesaST").FormattedValue) = True Then
            Custo = Custo + vLinha.Cells("colteDespesaST").FormattedValue / vLinha.Cells("colbQtdTotal").FormattedValue
        End If
        If IsNumeric(vLinha.Cells("coleFrete").FormattedValue) = True Then
            Custo = Custo + vLinha.Cells("coleFrete").FormattedValue / vLinha.Cells("colbQtdTotal").FormattedValue
        End If
        If IsNumeric(vLinha.Cells("coleDespesa").FormattedValue) = True Then
            Custo = Custo + vLinha.Cells("coleDespesa").FormattedValue / vLinha.Cells("colbQtdTotal").FormattedValue
        End If
        If IsNumeric(vLinha.Cells("colteFCPST").FormattedValue) = True Then 'FCP na origem. Não recuperar impostos abaixo
            Custo = Custo + vLinha.Cells("colteFCPST").FormattedValue / vLinha.Cells("colbQtdTotal").FormattedValue
        End If
        vLinha.Cells("colfCustoFinal").Value = cFormat.Moeda(Custo)
        ' margem
        If IsNumeric(vGridProd.Rows(vRow).Cells("colfMargem").FormattedValue) = False Then
            Exit Sub
        End If
        Dim mrg As Double = vGridProd.Rows(vRow).Cells("colfMargem").FormattedValue
        ' The cost is marked up by the margin percent, for example 11 + 11 × 20 / 100 = 13,20.
        Dim Sugestao As String = cFormat.Moeda(Custo + Custo * mrg / 100)
        vGridProd.Rows(vRow).Cells("colfSugestao").Value = Sugestao
    End Sub
End Module
