''' <summary>
''' Recomputes the ICMS and ICMS ST columns of one sales-item row in a product grid, then reformats
''' those six cells. When varRecalculando is True, the ICMS base is rebuilt from the subtotal
''' according to the CST and each value follows as base times rate. CST 051 is routed through
''' Calcula_Diferimento051, and freight is folded into the base when vgEmpresaDados.CRT is 3.
''' Calcula_Diferimento051 reads the base already stored in the row, so that base must be filled
''' before each call.
''' </summary>
Module mVendas
    Sub mCalcula_ImpostoItem(ByRef vGridProd As DataGridView, varIndex As Integer, varRecalculando As Boolean)
        If varRecalculando = True Then
            'Valores bases de cálculo - Valor do Produto
            If IsNumeric(vGridProd.Rows(varIndex).Cells("colbSubtotal").Value) Then
                ' CST 000 takes the full subtotal as base. CST 020 scales it by colbPercBaseICMS,
                ' which defaults to 100; for example, a subtotal of 200 at 60 gives a base of 120.
                If vGridProd.Rows(varIndex).Cells("colbCST").FormattedValue = "000" Then
                    vGridProd.Rows(varIndex).Cells("colbBaseICMS").Value = vGridProd.Rows(varIndex).Cells("colbSubtotal").Value
                End If

                If vGridProd.Rows(varIndex).Cells("colbCST").FormattedValue = "020" Then
                    Dim varRed As Double = 100
                    If IsNumeric(vGridProd.Rows(varIndex).Cells("colbPercBaseICMS").FormattedValue) Then
                        varRed = vGridProd.Rows(varIndex).Cells("colbPercBaseICMS").FormattedValue
                    End If
                    vGridProd.Rows(varIndex).Cells("colbBaseICMS").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbSubtotal").Value * varRed / 100)
                End If

            End If

            'Formata base de cálculo ICMS
            If IsNumeric(vGridProd.Rows(varIndex).Cells("colbBaseICMS").FormattedValue) And IsNumeric(vGridProd.Rows(varIndex).Cells("colbAliquotaICMS").FormattedValue) Then
                ' The value is base × rate / 100, for example 120 at 18 gives 21,60.
                vGridProd.Rows(varIndex).Cells("colbValorICMS").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbBaseICMS").FormattedValue * vGridProd.Rows(varIndex).Cells("colbAliquotaICMS").FormattedValue / 100)
                ' For CST 0101 the value is recomputed with vgEmpresaDados.SimplesNacionalPerc
                ' instead of the row rate. A non-numeric setting is reset to 0 on vgEmpresaDados
                ' itself, so later calls also see 0.
                If vGridProd.Rows(varIndex).Cells("colbCST").FormattedValue = "0101" Then
                    If Not IsNumeric(vgEmpresaDados.SimplesNacionalPerc) Then
                        vgEmpresaDados.SimplesNacionalPerc = 0
                    End If
                    vGridProd.Rows(varIndex).Cells("colbValorICMS").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbBaseICMS").FormattedValue * vgEmpresaDados.SimplesNacionalPerc / 100)
                End If
            End If
            'Formata base de cálculo ICMS ST
            If IsNumeric(vGridProd.Rows(varIndex).Cells("colbBaseICMSST").FormattedValue) And IsNumeric(vGridProd.Rows(varIndex).Cells("colbAliquotaICMSST").FormattedValue) Then
                vGridProd.Rows(varIndex).Cells("colbValorICMSST").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbBaseICMSST").FormattedValue * vGridProd.Rows(varIndex).Cells("colbAliquotaICMSST").FormattedValue / 100)
            End If
            'Diferimento ICMS
            If vGridProd.Rows(varIndex).Cells("colbCST").FormattedValue = "051" Then
                ' CST 051 overwrites both rates with fixed values. It also copies the subtotal
                ' into an empty base so Calcula_Diferimento051 has a base to read.
                vGridProd.Rows(varIndex).Cells("colbAliquotaICMS").Value = "17,00"

                vGridProd.Rows(varIndex).Cells("colbAliquotaICMSST").Value = "29,4117"
                If IsNumeric(vGridProd.Rows(varIndex).Cells("colbSubtotal").Value) Then
                    If Not IsNumeric(vGridProd.Rows(varIndex).Cells("colbBaseICMS").FormattedValue) Then
                        vGridProd.Rows(varIndex).Cells("colbBaseICMS").Value = vGridProd.Rows(varIndex).Cells("colbSubtotal").FormattedValue
                    End If
                    Calcula_Diferimento051(vGridProd, varIndex)

                End If
            End If

            'Redução de base ICMS - Frete
            If IsNumeric(vGridProd.Rows(varIndex).Cells("colbFrete").FormattedValue) And vgEmpresaDados.CRT = 3 And IsNumeric(vGridProd.Rows(varIndex).Cells("colbAliquotaICMS").FormattedValue) Then
                If Not IsNumeric(vGridProd.Rows(varIndex).Cells("colbBaseICMS").FormattedValue) Then
                    vGridProd.Rows(varIndex).Cells("colbBaseICMS").Value = "0"
                End If
                Dim varRed As Double = 100
                If IsNumeric(vGridProd.Rows(varIndex).Cells("colbPercBaseICMS").FormattedValue) Then
                    varRed = vGridProd.Rows(varIndex).Cells("colbPercBaseICMS").FormattedValue
                End If
                ' Multiplying by 1 makes the first operand numeric, so + adds the values instead
                ' of joining two strings.
                vGridProd.Rows(varIndex).Cells("colbBaseICMS").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbBaseICMS").FormattedValue * 1 + vGridProd.Rows(varIndex).Cells("colbFrete").FormattedValue * varRed / 100)
                ' A 051 row with freight runs the deferral again on the enlarged base. Other CSTs
                ' recompute the ICMS value from that base.
                If vGridProd.Rows(varIndex).Cells("colbCST").FormattedValue = "051" Then
                    Calcula_Diferimento051(vGridProd, varIndex)
                Else
                    vGridProd.Rows(varIndex).Cells("colbValorICMS").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbBaseICMS").FormattedValue * vGridProd.Rows(varIndex).Cells("colbAliquotaICMS").FormattedValue / 100)
                End If

            End If
        End If
        'Copias
        vGridProd.Rows(varIndex).Cells("colbBaseICMS").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbBaseICMS").FormattedValue)
        vGridProd.Rows(varIndex).Cells("colbAliquotaICMS").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbAliquotaICMS").FormattedValue, "", 1)
        vGridProd.Rows(varIndex).Cells("colbValorICMS").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbValorICMS").FormattedValue)

        vGridProd.Rows(varIndex).Cells("colbBaseICMSST").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbBaseICMSST").FormattedValue)
        vGridProd.Rows(varIndex).Cells("colbAliquotaICMSST").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbAliquotaICMSST").FormattedValue, "", 1)
        vGridProd.Rows(varIndex).Cells("colbValorICMSST").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbValorICMSST").FormattedValue)
    End Sub

    ''' <summary>ICMS deferral of code 051 from the row's ICMS base: ST base and value, and the ICMS value left.</summary>
    Private Sub Calcula_Diferimento051(vGridProd As DataGridView, varIndex As Integer)
        ' With a base of 100, this gives an ST base of 17 and an ST value of 5, which leaves 17 −
        ' 5 = 12 as the ICMS value.
        vGridProd.Rows(varIndex).Cells("colbBaseICMSST").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbBaseICMS").FormattedValue * 0.17)
        vGridProd.Rows(varIndex).Cells("colbValorICMSST").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbBaseICMS").FormattedValue * 5 / 100) 'base x av x aliq_intra - cobrado FECOP
        vGridProd.Rows(varIndex).Cells("colbValorICMS").Value = cFormat.Moeda(vGridProd.Rows(varIndex).Cells("colbBaseICMSST").FormattedValue - vGridProd.Rows(varIndex).Cells("colbValorICMSST").FormattedValue)
    End Sub


    End Module
