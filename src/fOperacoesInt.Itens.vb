' Resolves typed codes into product rows of the grdProdutos grid and keeps the form's totals in
' step with them. Procura_Produto looks the code up in the database by product code or barcode,
' then as a scale code, through Produto_FindCB and through Procura_ProdReferencia, and copies
' price, promotion, NCM and tax columns into the row; kit items are handed to Procura_Subproduto,
' which resolves each component the same way. Each filled row passes through Calcula_SubTotalItem,
' which applies wholesale pricing and discount and calls Calcula_Total to recompute the totals and
' repaint the grid. The methods read grid cells back through FormattedValue, so each step depends
' on the text the one before it wrote, including the "(A) - " and "(P) - " description prefixes.
Partial Public Class fOperacoesInt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills row varRowProd, or with the default -1 the current row, from varCodigo; when the
    ''' current row is the last grid row a blank row is inserted before it so the last row stays
    ''' free for new entry. Control moves between labels: Retornos builds and runs the query, a
    ''' scale code changes the filter and jumps back there once, and row copies the found record
    ''' into the grid.
    ''' </summary>
    Private Sub Procura_Produto(varCodigo As String, Optional varRowProd As Integer = -1)
        ' An empty code clears the row and blanks the code cell of the last row.
        If varCodigo = "" Then
            RemoveProduto(varRowProd)
            grdProdutos.Rows.Item(grdProdutos.Rows.Count - 1).Cells("colbCodigoProduto").Value = ""
            Exit Sub
        End If
        Dim varCodigoSQL, varCodigo6SQL As String
        ' Backslashes and single quotes are doubled because the values are placed inside quoted
        ' SQL literals; the Digito6 form is compared with CodigoProduto and the raw form with
        ' CodigoBarras.
        varCodigoSQL = Replace(Replace(varCodigo, "\", "\\"), "'", "''")
        varCodigo6SQL = Replace(Replace(Digito6(varCodigo), "\", "\\"), "'", "''")
        Dim varStr As String
        varStr = "Where (CodigoProduto = '" & varCodigo6SQL & "' or CodigoBarras = '" & varCodigoSQL & "') "
        If varMultiCBarras Then
            ' With varMultiCBarras, CodigoBarras can hold several codes between pipes, so a stored
            ' "|789|123|" also matches the code "123".
            varStr = "Where (CodigoProduto = '" & varCodigo6SQL & "' or CodigoBarras = '" & varCodigoSQL & "' or CodigoBarras like '%|" & varCodigoSQL & "|%') "
        End If
        varStr = varStr & " and produtos.ativo = '1' "
        Dim varStr1, varStr2 As String
        varStr1 = ""
        varStr1 = varStr1 & "Left Join tributacaoicms On tributacaoicms.id = produtos.idicms "
        varStr1 = varStr1 & "Left Join produtos_ncm on produtos_ncm.codigo = produtos.ncm_sh  "
        ' varStr2 tracks the lookup stage: "CP" for code or barcode and "Balanca" after the scale
        ' split, which also stops that split from running a second time.
        varStr2 = "CP"
        Dim varQuant As Double
        ' Quantity is 1 unless the row already holds a numeric quantity or a scale code supplies
        ' one.
        varQuant = 1
        Dim varQBalanca As String
        varQBalanca = ""
        Dim varItemAtual As Integer
        varItemAtual = varRowProd
        If varItemAtual = -1 Then
            ' With no current row the first row's code cell is focused so CurrentRow is not
            ' Nothing below.
            If IsNothing(grdProdutos.CurrentRow) Then grdProdutos.CurrentCell = grdProdutos.Rows.Item(0).Cells("colbCodigoProduto")
            varItemAtual = grdProdutos.CurrentRow.Index
            If grdProdutos.CurrentRow.Index = grdProdutos.Rows.Count - 1 Then
                grdProdutos.Rows.Insert(grdProdutos.Rows.Count - 1, "")
            End If
        End If

        ' A quantity typed before the code is kept.
        If IsNumeric(grdProdutos.Rows.Item(varItemAtual).Cells("colbQuantidade").FormattedValue) Then varQuant = grdProdutos.Rows.Item(varItemAtual).Cells("colbQuantidade").FormattedValue
    Retornos:
        Dim varStrFind As String
        varStrFind = "Select produtos.*, tributacaoicms.*, produtos_ncm.Descricao as NCMDescricao from produtos "
        varStrFind = varStrFind & varStr1 & varStr
        Dim varrow As DataRow
        varrow = vlADOCom.FindRow(varStrFind)
        ' vIDNew is True when FindRow found no record; a found record jumps to row.
        If Not vlADOCom.vIDNew Then
            GoTo row
        Else
            If IsNumeric(varCodigo) Then
                ' A numeric code starting with "2" is split once: the first 7 characters become
                ' the barcode filter and characters 8 to 12 go to varQBalanca. For "2001234012504"
                ' the filter is "2001234", varQBalanca is "01250" and varQuant is 1250/1000 +
                ' 0.0001 = 1.2501.
                If varStr2 = "CP" And Mid(varCodigo, 1, 1) = "2" Then
                    varStr2 = "Balanca"
                    Try
                        varQBalanca = Mid(varCodigo, 8, 5)
                        varQuant = Mid(varCodigo, 8, 5) * 1 / 1000 + 0.0001
                        varCodigo = Mid(varCodigo, 1, 7)
                        varStr = "Where CodigoBarras = '" & varCodigo & "' and produtos.ativo = '1' "
                    Catch ex As Exception
                        ' If the five characters are not numeric, the conversion throws and the
                        ' code goes straight to the external barcode lookup.
                        GoTo ProcuraCB
                    End Try
                    GoTo Retornos
                End If
ProcuraCB:
                ' Produto_FindCB maps the code to another code; a non-empty result restarts the
                ' whole search on the same row, and an empty one falls through to remove the row.
                varCodigo = cEstoque.Produto_FindCB(vlADOCom, varCodigo)
                If varCodigo <> "" Then
                    Procura_Produto(varCodigo, varItemAtual)
                    Exit Sub
                End If
            Else
                ' Non-numeric codes go to the reference search, whose Boolean result decides
                ' whether the row is removed.
                If Not Procura_ProdReferencia(varCodigo, varRowProd) Then
                    RemoveProduto(varItemAtual)
                End If
                Exit Sub
            End If
            RemoveProduto(varItemAtual)
        End If
        Exit Sub
    row:
        ' For scale codes the quantity is recomputed from the five digits divided by 100 and by
        ' PrecoVenda: "01250" with a price of 5 gives 12.5 / 5 = "2.500".
        If varStr2 = "Balanca" And IsNumeric(varQBalanca) Then
            If IsNumeric(varrow("PrecoVenda").ToString()) AndAlso varrow("PrecoVenda").ToString() * 1 > 0 Then
                varQuant = Format(varQBalanca * 1 / 100 / varrow("PrecoVenda").ToString() * 1, "0.000")
                grdProdutos.Rows.Item(varItemAtual).Cells("colbQuantidade").Value = varQuant
            Else
                ' A scale code whose product has no positive price only shows an alert and leaves
                ' the row unfilled.
                mPNAlert.ShowAlert("Erro em código balança", mPNAlert.PNAlertType.[Error], "")
                Exit Sub
            End If
        End If
        ' TipoItem "05" rows are not filled directly; their components replace them, scaled by
        ' this row's quantity.
        If varrow("TipoItem").ToString = "05" Then
            Procura_Subproduto(varrow("CodigoProduto").ToString, varItemAtual, varQuant)
            Exit Sub
        End If
        grdProdutos.Rows.Item(varItemAtual).Cells("colbCodigoProduto").Value = varrow("CodigoProduto").ToString
        grdProdutos.Rows.Item(varItemAtual).Cells("colbDescricao").Value = varrow("Descricao").ToString
        grdProdutos.Rows.Item(varItemAtual).Cells("colbEstoque").Value = varrow("EstoqueTotal").ToString
        grdProdutos.Rows.Item(varItemAtual).Cells("colbValorUnitario").Value = Moeda(varrow("PrecoVenda").ToString)
        ' The list price is kept in colbValorUnitarioOriginal so Calcula_SubTotalItem can restore
        ' it when wholesale pricing stops applying.
        grdProdutos.Rows.Item(varItemAtual).Cells("colbValorUnitarioOriginal").Value = grdProdutos.Rows.Item(varItemAtual).Cells("colbValorUnitario").FormattedValue
        ' While LblClienteEspecial is visible both price columns take UCusto_NotaFiscalGeral
        ' instead of PrecoVenda.
        If LblClienteEspecial.Visible Then
            grdProdutos.Rows.Item(varItemAtual).Cells("colbValorUnitario").Value = Moeda(varrow("UCusto_NotaFiscalGeral").ToString)
            grdProdutos.Rows.Item(varItemAtual).Cells("colbValorUnitarioOriginal").Value = Moeda(varrow("UCusto_NotaFiscalGeral").ToString)
        End If
        grdProdutos.Rows.Item(varItemAtual).Cells("colbAtacadoPreco").Value = varrow("AtacadoPreco").ToString
        grdProdutos.Rows.Item(varItemAtual).Cells("colbAtacadoQtd").Value = varrow("AtacadoQtd").ToString
        ' Promotions are skipped when lblOpOrig reads "DFe"; otherwise the "(P) - " prefix written
        ' here is what Calcula_SubTotalItem and Pinta_grdProdutos use to recognise a promotional
        ' row.
        If lblOpOrig.Text <> "DFe" Then
            If IsNumeric(varrow("PrecoPromocao").ToString()) Then
                ' A promotion applies once its start date has passed and, if an end date exists,
                ' up to and including that end date. With no end date it stays in effect.
                If IsDate(varrow("DataEntradaPromocao").ToString()) AndAlso Date.Compare(varrow("DataEntradaPromocao").ToString(), Date.Now) <= 0 Then
                    If IsDate(varrow("DataFimPromocao").ToString()) Then
                        If Date.Compare(varrow("DataFimPromocao").ToString(), Date.Today) >= 0 Then
                            grdProdutos.Rows.Item(varItemAtual).Cells("colbValorUnitario").Value = Moeda(varrow("PrecoPromocao").ToString)
                            grdProdutos.Rows.Item(varItemAtual).Cells("colbDescricao").Value = "(P) - " & varrow("Descricao").ToString
                            grdProdutos.Rows.Item(varItemAtual).Cells("colbDescricao").Style.ForeColor = Color.Green
                        End If
                    Else
                        grdProdutos.Rows.Item(varItemAtual).Cells("colbValorUnitario").Value = Moeda(varrow("PrecoPromocao").ToString)
                        grdProdutos.Rows.Item(varItemAtual).Cells("colbDescricao").Value = "(P) - " & varrow("Descricao").ToString
                        grdProdutos.Rows.Item(varItemAtual).Cells("colbDescricao").Style.ForeColor = Color.Green
                    End If
                End If
            End If
        End If
        grdProdutos.Rows.Item(varItemAtual).Cells("colbUnidade").Value = varrow("Unidade").ToString
        grdProdutos.Rows.Item(varItemAtual).Cells("colbCodVendedor").Value = txtVendedor.Text
        grdProdutos.Rows.Item(varItemAtual).Cells("colbVendedor").Value = lblVendedor.Text
        grdProdutos.Rows.Item(varItemAtual).Cells("colbQuantidade").Value = varQuant
        If varStr2 = "Balanca" Then
            ' Scale quantities are stored with three decimals.
            grdProdutos.Rows.Item(varItemAtual).Cells("colbQuantidade").Value = Format(varQuant, "0.000")
        End If
        grdProdutos.Rows.Item(varItemAtual).Cells("colbDesconto").Value = "0"
        ' The CST column takes CSOSN, or cstICMS when the company's CRT is "3"; the value read
        ' back here drives the CFOP choice below.
        grdProdutos.Rows.Item(varItemAtual).Cells("colbCST").Value = varrow("CSOSN").ToString
        If vgEmpresaDados.CRT = "3" Then grdProdutos.Rows.Item(varItemAtual).Cells("colbCST").Value = varrow("cstICMS").ToString
        Dim varCST As String
        Dim vartipoitem As String
        varCST = grdProdutos.Rows.Item(varItemAtual).Cells("colbCST").FormattedValue
        vartipoitem = varrow("TipoItem").ToString
        grdProdutos.Rows.Item(varItemAtual).Cells("colbNCM").Value = varrow("NCM_SH").ToString
        grdProdutos.Rows.Item(varItemAtual).Cells("colbNCMDesc").Value = varrow("NCMDescricao").ToString
        If vgEmpresaDados.RegimeApuracao <> "MEI" Then
            ' The NCM warning applies only outside MEI, on Venda operations and for TipoItem other
            ' than "09", when the joined NCM description is blank or the NCM digits are all zeros.
            If (grdProdutos.Rows.Item(varItemAtual).Cells("colbNCMDesc").FormattedValue = "" Or Somente_Numero(varrow("NCM_SH").ToString, "") = "00000000") And (LblOperacao.Text = "Venda") And vartipoitem <> "09" Then
                mPNAlert.ShowAlert("Erro de NCM", mPNAlert.PNAlertType.Warning, grdProdutos.Rows.Item(varItemAtual).Cells("colbDescricao").FormattedValue)
            End If
        End If
        Dim varStr3 As String
        ' Each CST is wrapped as "C" + CST + "," before searching the list, so "060" matches
        ' "C060," while a shorter code such as "05" finds no entry. A match gives CFOP 5405 (5401
        ' for TipoItem "04") and copies the ST rate and MVA; otherwise CFOP is 5102 (5101 for
        ' "04") with ICMS base and rate copied only when CRT is "3" and set to zero otherwise.
        varStr3 = "C010,C060,C0500,C0201,C0202,"
        If InStr(varStr3, "C" & varCST & ",") Then
            grdProdutos.Rows.Item(varItemAtual).Cells("colbCFOP").Value = "5405"
            If vartipoitem = "04" Then
                grdProdutos.Rows.Item(varItemAtual).Cells("colbCFOP").Value = "5401"
            End If
            grdProdutos.Rows.Item(varItemAtual).Cells("colbAliquotaICMSST").Value = varrow("PercICMSST").ToString
            grdProdutos.Rows.Item(varItemAtual).Cells("colbMVA").Value = varrow("MVA").ToString
        Else
            grdProdutos.Rows.Item(varItemAtual).Cells("colbCFOP").Value = "5102"
            If vartipoitem = "04" Then
                grdProdutos.Rows.Item(varItemAtual).Cells("colbCFOP").Value = "5101"
            End If
            If vgEmpresaDados.CRT = "3" Then
                grdProdutos.Rows.Item(varItemAtual).Cells("colbBaseICMS").Value = varrow("BaseICMSTrib").ToString
                grdProdutos.Rows.Item(varItemAtual).Cells("colbAliquotaICMS").Value = varrow("PercICMSTrib").ToString
            Else
                grdProdutos.Rows.Item(varItemAtual).Cells("colbBaseICMS").Value = "0"
                grdProdutos.Rows.Item(varItemAtual).Cells("colbAliquotaICMS").Value = "0"
            End If
        End If
        ' CST "0900" overrides whichever CFOP the branches above chose.
        If varCST = "0900" Then
            grdProdutos.Rows.Item(varItemAtual).Cells("colbCFOP").Value = "5949"
        End If
        grdProdutos.Rows.Item(varItemAtual).Cells("colbCSTPIS").Value = varrow("CST_PISs").ToString
        ' The subtotal comes before the duplicate check, which needs the row's description to be
        ' filled.
        Calcula_SubTotalItem(varItemAtual)
        Verifica_JaLancado(varItemAtual)
    End Sub
    ''' <summary>
    ''' Loads the kit's components in id order: the first reuses the kit's row and each later one is
    ''' inserted below it. Every component is resolved with Procura_Produto and then its quantity is
    ''' overwritten with component quantity times kit quantity, so 2 per kit with a kit quantity of
    ''' 3 gives 6. The subtotal is recomputed because Procura_Produto calculated it with the earlier
    ''' quantity. A Nothing table leaves the kit row unchanged.
    ''' </summary>
    Public Sub Procura_Subproduto(varCodSubProduto As String, varRowProd As Integer, varQuant As Double)
        Dim Prodtable As DataTable
        Dim varStr As String
        varStr = "Select * from subprodutos where CodigoProduto =  '" & Replace(Replace(varCodSubProduto, "\", "\\"), "'", "''") & "' order by id;"
        Prodtable = vlADOCom.FillTable(varStr)
        If IsNothing(Prodtable) Then Exit Sub
        For I As Integer = 0 To Prodtable.Rows.Count - 1
            If I > 0 Then grdProdutos.Rows.Insert(varRowProd + I, 1)
            grdProdutos.Rows.Item(varRowProd + I).Cells("colbCodigoProduto").Value = Prodtable.Rows(I)("CodigoComponente").ToString
            ' Passing an explicit row index keeps Procura_Produto from using the current row or
            ' inserting a blank row.
            Procura_Produto(grdProdutos.Rows.Item(varRowProd + I).Cells("colbCodigoProduto").FormattedValue, varRowProd + I)
            grdProdutos.Rows.Item(varRowProd + I).Cells("colbQuantidade").Value = Prodtable.Rows(I)("Quantidade").ToString * varQuant
            Calcula_SubTotalItem(varRowProd + I)
        Next
    End Sub
    ''' <summary>
    ''' Reads what was typed in the current row's seller column, stores its Digito3 form as the code
    ''' and clears the name. It first looks for an active seller with exactly that code; if none
    ''' exists it looks for one whose name contains the same text and writes both that seller's name
    ''' and code. When neither matches, the name stays blank and the padded text remains as the
    ''' code.
    ''' </summary>
    Public Sub Procura_VendedorGrdProdutos()
        Dim varRow As Integer
        Dim varCodVend As String
        varRow = grdProdutos.CurrentRow.Index
        varCodVend = Digito3(grdProdutos.Rows.Item(varRow).Cells("colbVendedor").FormattedValue)
        grdProdutos.Rows.Item(varRow).Cells("colbCodVendedor").Value = varCodVend
        grdProdutos.Rows.Item(varRow).Cells("colbVendedor").Value = ""
        If Trim(varCodVend) = "" Then Exit Sub
        Dim varCodVendSQL As String
        varCodVendSQL = Replace(Replace(varCodVend, "\", "\\"), "'", "''")
        Dim varrowUsuario As DataRow
        varrowUsuario = vlADOCom.FindRow("Usuarios", "Codigo = '" & varCodVendSQL & "' And Ativo = '1' And Vendedor = '1'")
        If Not vlADOCom.vIDNew Then
            grdProdutos.Rows.Item(varRow).Cells("colbVendedor").Value = varrowUsuario("Nome").ToString
            Exit Sub
        Else
            varrowUsuario = vlADOCom.FindRow("Usuarios", "Nome like '%" & varCodVendSQL & "%' And Ativo = '1' And Vendedor = '1'")
            If Not vlADOCom.vIDNew Then
                grdProdutos.Rows.Item(varRow).Cells("colbVendedor").Value = varrowUsuario("Nome").ToString
                grdProdutos.Rows.Item(varRow).Cells("colbCodVendedor").Value = varrowUsuario("Codigo").ToString
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs only when varAvisoDuplicados is set and the row has a description. The warning names
    ''' the first other row with the same code by its 1-based position, and then every row with that
    ''' code, the new one included, gets a light orange background.
    ''' </summary>
    Private Sub Verifica_JaLancado(varIndex As Integer)
        If Not varAvisoDuplicados Then Exit Sub
        If grdProdutos.Rows.Item(varIndex).Cells("colbDescricao").FormattedValue = "" Then Exit Sub
        Dim varCodigo As String
        Dim varAchouLancto As Boolean
        varCodigo = grdProdutos.Rows.Item(varIndex).Cells("colbCodigoProduto").FormattedValue
        varAchouLancto = False
        For I As Integer = 0 To grdProdutos.Rows.Count - 1
            If I <> varIndex Then
                If grdProdutos.Rows.Item(I).Cells("colbCodigoProduto").FormattedValue = varCodigo Then
                    mPNAlert.ShowAlert("Lançamento repetido", mPNAlert.PNAlertType.Warning, "Anteriormente (" & CStr(I + 1) & "º) " & vbCrLf & varCodigo & " - " & grdProdutos.Rows.Item(varIndex).Cells("colbDescricao").FormattedValue)
                    varAchouLancto = True
                    Exit For
                End If
            End If
        Next
        If varAchouLancto Then
            For I As Integer = 0 To grdProdutos.Rows.Count - 1
                If grdProdutos.Rows.Item(I).Cells("colbCodigoProduto").FormattedValue = varCodigo Then
                    grdProdutos.Rows.Item(I).Cells("colbCodigoProduto").Style.BackColor = Color.FromArgb(255, 243, 230)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rows without a product code are skipped. Wholesale pricing applies only to rows that carry
    ''' neither prefix, so promotions win over it: when AtacadoQtd is a positive number not above
    ''' the quantity, AtacadoPreco replaces the unit price and "(A) - " is added. With AtacadoQtd
    ''' 10, a quantity of 12 switches to wholesale, and a later quantity of 8 restores the original
    ''' price, removes the prefix and resets font and background.
    ''' </summary>
    Private Sub Calcula_SubTotalItem(varIndex As Integer)
        Dim varQuant, varVunit, varDescpcnt, varVTot As Double
        If grdProdutos.Rows.Item(varIndex).Cells("colbCodigoProduto").FormattedValue = "" Then Exit Sub
        varQuant = grdProdutos.Rows.Item(varIndex).Cells("colbQuantidade").FormattedValue
        If grdProdutos.Rows.Item(varIndex).Cells("colbDescricao").FormattedValue.ToString().Contains("(A) - ") = False And grdProdutos.Rows.Item(varIndex).Cells("colbDescricao").FormattedValue.ToString().Contains("(P) - ") = False Then
            If IsNumeric(grdProdutos.Rows.Item(varIndex).Cells("colbAtacadoQtd").FormattedValue) AndAlso (grdProdutos.Rows.Item(varIndex).Cells("colbAtacadoQtd").FormattedValue * 1 <= varQuant And grdProdutos.Rows.Item(varIndex).Cells("colbAtacadoQtd").FormattedValue * 1 > 0) Then
                grdProdutos.Rows.Item(varIndex).Cells("colbValorUnitario").Value = grdProdutos.Rows.Item(varIndex).Cells("colbAtacadoPreco").FormattedValue
                grdProdutos.Rows.Item(varIndex).Cells("colbDescricao").Value = "(A) - " & grdProdutos.Rows.Item(varIndex).Cells("colbDescricao").FormattedValue
            End If
        End If
        If grdProdutos.Rows.Item(varIndex).Cells("colbDescricao").FormattedValue.ToString().Contains("(A) - ") Then
            If (grdProdutos.Rows.Item(varIndex).Cells("colbAtacadoQtd").FormattedValue * 1 > varQuant) Then
                grdProdutos.Rows.Item(varIndex).Cells("colbValorUnitario").Value = grdProdutos.Rows.Item(varIndex).Cells("colbValorUnitarioOriginal").FormattedValue
                grdProdutos.Rows.Item(varIndex).Cells("colbDescricao").Value = grdProdutos.Rows.Item(varIndex).Cells("colbDescricao").FormattedValue.ToString().Replace("(A) - ", "")
                Dim varFont As Font = New Font("Segoe UI", 12, FontStyle.Regular)
                grdProdutos.Rows.Item(varIndex).Cells("colbDescricao").Style.Font = varFont
                grdProdutos.Rows.Item(varIndex).Cells("colbValorUnitario").Style.Font = varFont
                For I As Integer = 0 To grdProdutos.Columns.Count - 1
                    grdProdutos.Rows.Item(varIndex).Cells(I).Style.BackColor = Color.White
                Next
            End If
        End If
        varVunit = Moeda(grdProdutos.Rows.Item(varIndex).Cells("colbValorUnitario").FormattedValue)
        varDescpcnt = Moeda(grdProdutos.Rows.Item(varIndex).Cells("colbDesconto").FormattedValue)
        ' When btnFaturar is visible and colbRetorno holds a number, that value replaces the
        ' quantity for the amounts only; the quantity cell is not changed.
        If btnFaturar.Visible And IsNumeric(grdProdutos.Rows.Item(varIndex).Cells("colbRetorno").FormattedValue) Then
            varQuant = grdProdutos.Rows.Item(varIndex).Cells("colbRetorno").FormattedValue
        End If
        varVTot = Moeda(varVunit * varQuant)
        grdProdutos.Rows.Item(varIndex).Cells("colbValorUnitario").Value = Moeda(varVunit)
        grdProdutos.Rows.Item(varIndex).Cells("colbValorUnitario").Value = Moeda(varVunit)
        ' The discount is a percentage: a unit price of 2.50 and quantity 4 give 10.00, and 5%
        ' takes off 0.50 for a subtotal of 9.50, while colbSubTotalOrig keeps 10.00.
        grdProdutos.Rows.Item(varIndex).Cells("colbSubTotal").Value = Moeda(varVTot - Moeda((varVTot / 100) * varDescpcnt))
        grdProdutos.Rows.Item(varIndex).Cells("colbSubTotalOrig").Value = Moeda(varVTot)
        Calcula_Total()
    End Sub
    ''' <summary>
    ''' Adds the net and gross subtotals of rows whose subtotal is numeric and the quantities of
    ''' described rows. The discount is then derived from the totals: gross 10.00 and net 9.50 give
    ''' 0.50 and 5%, and a zero gross sets the percentage to 0 instead of dividing by it.
    ''' </summary>
    Private Sub Calcula_Total()
        Dim varTotSubBruto, varTotSub As Double
        varTotSubBruto = 0
        varTotSub = 0
        lblTotItens.Text = "0"
        For I As Integer = 0 To grdProdutos.Rows.Count - 1
            If grdProdutos.Rows.Item(I).Cells("colbSubTotal").FormattedValue <> "" And IsNumeric(grdProdutos.Rows.Item(I).Cells("colbSubTotal").FormattedValue) Then
                varTotSub = varTotSub + Moeda(grdProdutos.Rows.Item(I).Cells("colbSubTotal").FormattedValue, "0") * 1
                varTotSubBruto = varTotSubBruto + Moeda(grdProdutos.Rows.Item(I).Cells("colbSubTotalOrig").FormattedValue, "0") * 1
            End If
            If grdProdutos.Rows.Item(I).Cells("colbDescricao").FormattedValue <> "" Then
                ' The label text is converted back to a number by "+" and the quantity added to
                ' it, so the label holds a running numeric sum.
                If IsNumeric(grdProdutos.Rows.Item(I).Cells("colbQuantidade").FormattedValue) Then lblTotItens.Text = lblTotItens.Text + (grdProdutos.Rows.Item(I).Cells("colbQuantidade").FormattedValue * 1)
            End If
        Next
        lblSubTotal.Text = Moeda(varTotSubBruto)
        lblTotalLiquido.Text = Moeda(varTotSub)
        txtDescontoRS.Text = Moeda(lblSubTotal.Text - lblTotalLiquido.Text)
        If lblSubTotal.Text * 1 <> 0 Then txtDscntPrcnt.Text = Moeda(txtDescontoRS.Text / lblSubTotal.Text * 100) Else txtDscntPrcnt.Text = Moeda(0)
        PaintReadOnly(grdProdutos, Color.Black)
        ' Highlight colors are applied after the read-only coloring on every recalculation.
        Pinta_grdProdutos()
    End Sub
    ''' <summary>
    ''' Recounts item quantities into lblTotItens the same way Calcula_Total does, without touching
    ''' the money totals.
    ''' </summary>
    Private Sub Calcula_Itens()
        lblTotItens.Text = "0"
        For I As Integer = 0 To grdProdutos.Rows.Count - 1
            If grdProdutos.Rows.Item(I).Cells("colbDescricao").FormattedValue <> "" Then
                If IsNumeric(grdProdutos.Rows.Item(I).Cells("colbQuantidade").FormattedValue) Then lblTotItens.Text += (grdProdutos.Rows.Item(I).Cells("colbQuantidade").FormattedValue * 1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rows whose description starts with "(A) -" or "(P) -" get a bold dark green description and
    ''' price over a light green background. The stock cell is green only for a positive number and
    ''' firebrick for zero, negative or blank stock.
    ''' </summary>
    Private Sub Pinta_grdProdutos()
        Dim varFont As Font = New Font("Segoe UI", 12, FontStyle.Bold)
        For I As Integer = 0 To grdProdutos.Rows.Count - 1
            If cFormat.Left(grdProdutos.Rows.Item(I).Cells("colbDescricao").FormattedValue, 5) = "(A) -" Or cFormat.Left(grdProdutos.Rows.Item(I).Cells("colbDescricao").FormattedValue, 5) = "(P) -" Then
                grdProdutos.Rows.Item(I).Cells("colbDescricao").Style.Font = varFont
                grdProdutos.Rows.Item(I).Cells("colbDescricao").Style.ForeColor = Color.DarkGreen
                grdProdutos.Rows.Item(I).Cells("colbValorUnitario").Style.Font = varFont
                grdProdutos.Rows.Item(I).Cells("colbValorUnitario").Style.ForeColor = Color.DarkGreen
                For J As Integer = 0 To grdProdutos.Columns.Count - 1
                    grdProdutos.Rows.Item(I).Cells(J).Style.BackColor = Color.FromArgb(238, 249, 238)
                Next
            End If
            If IsNumeric(grdProdutos.Rows.Item(I).Cells("colbEstoque").FormattedValue) AndAlso grdProdutos.Rows.Item(I).Cells("colbEstoque").FormattedValue * 1 > 0 Then
                grdProdutos.Rows.Item(I).Cells("colbEstoque").Style.ForeColor = Color.Green
            Else
                grdProdutos.Rows.Item(I).Cells("colbEstoque").Style.ForeColor = Color.Firebrick
            End If
        Next
    End Sub
End Class
