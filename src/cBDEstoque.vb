Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
''' <summary>
''' Shared stock routines over cBancoDados. Produtos_MovEstoque records a movement in
''' produtos_movestoquef and updates the per-store column EstQuantidade_&lt;store&gt;. The inventory
''' routines build month-end snapshots in produtos_inventario from those movement rows, and
''' Grava_Inventario_Item feeds each snapshot back through Produtos_MovEstoque as a type "A"
''' movement. Most routines build their SQL by concatenating the store and product codes, so the
''' store code also chooses the column name.
''' </summary>
Public Class cBDEstoque
    Public Shared vcsADOCom As cBancoDados
    Public Shared StatusTexto As String
    Public Shared Processando As Boolean = False
    ''' <summary>
    ''' Records one stock movement, and the resulting balance is kept only in the stored row.
    ''' varTipoES selects the arithmetic: "E" adds, "S" subtracts, and "A" and "C" set the balance
    ''' to varQuantidade. Example with a current stock of 10 and a quantity of 3: E gives 13, S
    ''' gives 7, and A or C give 3. The store's stock column is rewritten for every type except "A".
    ''' A movement row is appended except for TipoItem "05", where only the component rows are
    ''' written.
    ''' </summary>
    Public Shared Sub Produtos_MovEstoque(ByRef vcADOCom As cBancoDados, varIDReferencia As String, varDataMovimento As Date, varCodigoLoja As String, varCodigoProduto As String, varQuantidade As Double, varTipoES As String, varCodigoHistorico As String, varComplemento As String, varCusto As Double)
        '------------------------------------------------------------------
        Dim vCmd As String = "SELECT TipoItem, EstQuantidade_" & varCodigoLoja & " as Estoque FROM produtos Where CodigoProduto = '" & varCodigoProduto & "'"
        ' If the product is not found, no stock column changes and varEstoque stays 0, but the
        ' movement row below is still written with that balance.
        Dim RsLct As DataTable = vcADOCom.FillTable(vCmd)
        Dim varEstoque As Double = 0
        If RsLct.Rows.Count > 0 Then
            ' TipoItem "05" items are moved through their subprodutos rows, each scaled by the
            ' quantity moved. Example: a component with Quantidade 2, moved for 3 units, gives a
            ' recursive call with 6. The complement gains " - subprod.:" plus the parent code, so
            ' the origin of the row can still be traced.
            If RsLct.Rows(0)("TipoItem").ToString = "05" Then
                Dim SQLSub As String = "SELECT * FROM subprodutos Where CodigoProduto = '" & varCodigoProduto & "'"
                Dim RsSub As DataTable = vcADOCom.FillTable(SQLSub)
                Dim varCdtComponente As String, varQtdComponente As Double
                For i = 0 To RsSub.Rows.Count - 1
                    varCdtComponente = RsSub.Rows(i)("CodigoComponente").ToString
                    varQtdComponente = RsSub.Rows(i)("Quantidade").ToString * varQuantidade
                    Call Produtos_MovEstoque(vcADOCom, varIDReferencia, varDataMovimento, varCodigoLoja, varCdtComponente, varQtdComponente, varTipoES, varCodigoHistorico, varComplemento & " - subprod.:" & varCodigoProduto, varCusto)
                Next
                ' Leaving here means the parent product gets no movement row and no stock update;
                ' only its components are recorded.
                Exit Sub
            ElseIf RsLct.Rows(0)("TipoItem").ToString = "09" Then
                ' For TipoItem "09" the quantity becomes zero and the stock column is left alone.
                ' The logged row then shows quantity 0 and balance 0, with the complement prefixed
                ' by "Serviço - ".
                varQuantidade = "0"
                varComplemento = "Serviço - " & varComplemento
            Else
                ' A non-numeric or null stock value is treated as 0 before the movement is
                ' applied.
                If IsNumeric(RsLct.Rows(0)("Estoque").ToString) Then
                    varEstoque = RsLct.Rows(0)("Estoque").ToString * 1.0
                Else
                    varEstoque = 0
                End If
                If varTipoES = "E" Then
                    varEstoque = varEstoque + varQuantidade
                End If
                If varTipoES = "S" Then
                    varEstoque = varEstoque - varQuantidade
                End If
                If varTipoES = "A" Then
                    varEstoque = varQuantidade
                End If
                If varTipoES = "C" Then
                    varEstoque = varQuantidade
                End If
                ' Type "A" only logs: the movement row carries the counted balance in
                ' Calc_SaldoEstoque, but the produtos column is not touched. The value is written
                ' with three decimals and any comma turned into a dot, so 12,5 under a
                ' comma-decimal culture becomes "12.500".
                If varTipoES <> "A" Then
                    Dim vcCmd As String = "Update produtos set EstQuantidade_" & varCodigoLoja & " = '" & Replace(Format(varEstoque, "0.000"), ",", ".") & "' Where CodigoProduto = '" & varCodigoProduto & "' "
                    vcADOCom.Comando_SQL(vcCmd, False)
                End If
            End If
        End If
        Dim vRows As DataRow
        ' The row obtained from FindRow with "+" is filled field by field and is only persisted by
        ' the UpdateRow call below, so every column must be set before that call.
        vRows = vcADOCom.FindRow("produtos_movestoquef", "+")
        vRows("DataLancamento") = Date.Now
        vRows("DataMovimento") = varDataMovimento
        vRows("CodigoLoja") = varCodigoLoja
        vRows("ID_Referencia") = varIDReferencia
        vRows("CodigoProduto") = varCodigoProduto
        vRows("Quantidade") = varQuantidade
        vRows("CodigoHistorico") = varCodigoHistorico
        vRows("Complemento") = varComplemento
        vRows("TipoES") = varTipoES
        vRows("CustoFiscal") = varCusto
        ' Stores the balance computed above. Corrige_SaldoMovEstoque and the inventory generators
        ' later read it back as the running stock after this movement.
        vRows("Calc_SaldoEstoque") = varEstoque
        vcADOCom.UpdateRow(Nothing)
        ' Fills a null EstQuantidade_000002 for this product with '0', whichever store was moved,
        ' so the column addition in Calcula_EstoqueTotal does not meet a null.
        vcADOCom.Comando_SQL("UPDATE produtos SET EstQuantidade_000002 = '0' where CodigoProduto = '" & varCodigoProduto & "' and EstQuantidade_000002 is null ", False)
    End Sub
    ''' <summary>
    ''' Recomputes estoquetotal for every product as the sum of the two store columns. The nulls are
    ''' replaced by '0' first because adding a null in SQL yields null, which would blank the total.
    ''' </summary>
    Public Shared Sub Calcula_EstoqueTotal(ByRef vcADOCom As cBancoDados)
        vcADOCom.Comando_SQL("UPDATE produtos SET EstQuantidade_000001 = '0' where EstQuantidade_000001 is null", False)
        vcADOCom.Comando_SQL("UPDATE produtos SET EstQuantidade_000002 = '0' where EstQuantidade_000002 is null", False)
        vcADOCom.Comando_SQL("UPDATE produtos SET estoquetotal = EstQuantidade_000001 + EstQuantidade_000002", False)
    End Sub
    ''' <summary>
    ''' Looks up a barcode in produtos_codbar and returns its CodigoProduto when FindRow reports an
    ''' existing row; otherwise it returns an empty string.
    ''' </summary>
    Public Shared Function Produto_FindCB(ByRef vcADOCom As cBancoDados, varCodigoBarras As String) As String
        Dim RsRet As DataRow = vcADOCom.FindRow("produtos_codbar", "CodigoBarras = '" & varCodigoBarras & "' ")
        If vcADOCom.vRowNew = vRowRet.Existe Then
            Produto_FindCB = RsRet("CodigoProduto").ToString()
        Else
            Produto_FindCB = ""
        End If
    End Function
    ''' <summary>
    ''' Replays each product's movements for one store, from the fixed start date in the query
    ''' onward, ordered by date and Id. It rewrites any stored Calc_SaldoEstoque that disagrees with
    ''' the running balance, then does the same for the product's store stock column. Every
    ''' difference found is appended to PNLog.txt on the desktop. varLabel shows progress, and
    ''' Application.DoEvents keeps the form responsive during the long loop.
    ''' </summary>
    Public Shared Sub Corrige_SaldoMovEstoque(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, ByRef varLabel As Label)
        Dim strMsg As String = DateTime.Now & " ------> Analisando MovEstoque "
        Dim strArquivo As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop) & "\" & "PNLog.txt"
        Call cFile.GravaTXT(strArquivo, strMsg, False, False)
        Dim vCmd As String = "Select * from produtos Order by CodigoProduto Desc"
        Dim RSMaster As DataTable = vcADOCom.FillTable(vCmd)
        Dim varSaldoFinalME As String
        Dim varLctID As Long
        Dim varSaldoEstoque As Double
        For i = 0 To RSMaster.Rows.Count - 1
            If RSMaster.Rows(i)("CodigoProduto").ToString = "001" Then
                Beep()
            End If
            ' The running balance restarts at zero for each product, so movements before the
            ' query's start date are not counted; a later "A" or "C" row resets it in any case.
            varSaldoEstoque = 0
            vCmd = "Select * from produtos_movestoquef Where DataMovimento >= '2021-12-31' and CodigoLoja = '" & varCodigoLoja & "' and CodigoProduto = '" & RSMaster.Rows(i)("CodigoProduto") & "' Order by DataMovimento, Id "
            Dim RSmvt As DataTable = vcADOCom.FillTable(vCmd)
            For j = 0 To RSmvt.Rows.Count - 1
                varLabel.Text = "Processando estoque... " & RSmvt.Rows(j)("DataMovimento").ToString & " - " & RSmvt.Rows(j)("CodigoProduto").ToString
                Application.DoEvents()
                ' Example sequence E 10, S 4, A 8, S 1 gives running balances of 10, 6, 8 and 7.
                If RSmvt.Rows(j)("TipoES").ToString = "E" Then
                    varSaldoEstoque = varSaldoEstoque + (RSmvt.Rows(j)("Quantidade").ToString * 1.0)
                End If
                If RSmvt.Rows(j)("TipoES").ToString = "S" Then
                    varSaldoEstoque = varSaldoEstoque - (RSmvt.Rows(j)("Quantidade").ToString * 1.0)
                End If
                ' An "A" row replaces the running balance with its own quantity, and its stored
                ' balance is rewritten when the two differ.
                If RSmvt.Rows(j)("TipoES").ToString = "A" Then
                    If RSmvt.Rows(j)("Quantidade").ToString * 1.0 <> varSaldoEstoque Then
                        varSaldoEstoque = RSmvt.Rows(j)("Quantidade").ToString * 1.0
                        varLctID = vcADOCom.Comando_SQL("Update produtos_movestoquef set Calc_SaldoEstoque = '" & Format(varSaldoEstoque, "0.000").Replace(",", ".") & "' Where Id = '" & RSmvt.Rows(j)("ID") & "'", False)
                    End If
                End If
                ' A "C" row also resets the balance to its quantity. A mismatch between its stored
                ' balance and that quantity is logged as "Mov-C" before the row is rewritten.
                If RSmvt.Rows(j)("TipoES").ToString = "C" Then
                    varSaldoEstoque = RSmvt.Rows(j)("Quantidade").ToString * 1.0
                    If RSmvt.Rows(j)("Calc_SaldoEstoque").ToString * 1.0 <> varSaldoEstoque Then
                        strMsg = "Dif. em Mov-C encontrado em : " & RSMaster.Rows(i)("CodigoProduto").ToString
                        strMsg = strMsg & " : (err) " & RSmvt.Rows(j)("Calc_SaldoEstoque").ToString
                        strMsg = strMsg & " ---> (corr) " & varSaldoEstoque
                        strMsg = strMsg + "   : " & RSmvt.Rows(j)("DataMovimento") & " : " & RSmvt.Rows(j)("ID")
                        Call cFile.GravaTXT(strArquivo, strMsg, False, False)
                        varLctID = vcADOCom.Comando_SQL("Update produtos_movestoquef set Calc_SaldoEstoque = '" & Format(varSaldoEstoque, "0.000").Replace(",", ".") & "' Where Id = '" & RSmvt.Rows(j)("ID") & "'", False)
                    End If
                End If
                ' Check made for every row: the Calc_SaldoEstoque read when the table was filled
                ' is compared with the running balance. Any difference is logged as "Mov-G" and
                ' the row is rewritten with the running balance.
                If RSmvt.Rows(j)("Calc_SaldoEstoque").ToString * 1.0 <> varSaldoEstoque Then
                    strMsg = "Dif. em Mov-G encontrado em : " & RSMaster.Rows(i)("CodigoProduto").ToString
                    strMsg = strMsg & " : (err) " & RSmvt.Rows(j)("Calc_SaldoEstoque").ToString
                    strMsg = strMsg & " ---> (corr) " & varSaldoEstoque
                    strMsg = strMsg + "   : " & RSmvt.Rows(j)("DataMovimento") & " : " & RSmvt.Rows(j)("ID")
                    Call cFile.GravaTXT(strArquivo, strMsg, False, False)
                    varLctID = vcADOCom.Comando_SQL("Update produtos_movestoquef set Calc_SaldoEstoque = '" & Format(varSaldoEstoque, "0.000").Replace(",", ".") & "' Where Id = '" & RSmvt.Rows(j)("ID") & "'", False)
                End If
            Next
            ' After the last movement, the product's EstQuantidade_ column for the store is
            ' compared with the replayed balance. Only numeric values are checked, so a null
            ' column is left alone. A positive result from Comando_SQL is logged as the
            ' correction.
            varSaldoFinalME = RSMaster.Rows(i)("EstQuantidade_" & varCodigoLoja).ToString
            If IsNumeric(varSaldoFinalME) Then
                If varSaldoFinalME * 1.0 <> varSaldoEstoque * 1.0 Then
                    strMsg = "Dif. SALDO FINAL ME encontrado em : " & RSMaster.Rows(i)("CodigoProduto").ToString
                    strMsg = strMsg & " : " & RSMaster.Rows(i)("EstQuantidade_" & varCodigoLoja).ToString
                    strMsg = strMsg & " ---> " & varSaldoEstoque
                    strMsg = strMsg & "   : " & RSMaster.Rows(i)("Descricao").ToString
                    Call cFile.GravaTXT(strArquivo, strMsg, False, False)
                    varLctID = vcADOCom.Comando_SQL("Update produtos set EstQuantidade_" & varCodigoLoja & " = '" & Format(varSaldoEstoque, "0.000").Replace(",", ".") & "' Where CodigoProduto = '" & RSMaster.Rows(i)("CodigoProduto") & "'", False)
                    If varLctID > 0 Then
                        strMsg = "Corrigido por Mov-e : " & varLctID
                        Call cFile.GravaTXT(strArquivo, strMsg, False, False)
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns the DataInventario of the newest open ("A") inventory row for the store, with ties
    ''' broken by the highest Id. With no row the result is Nothing, which for a Date is its default
    ''' value.
    ''' </summary>
    Public Shared Function UltimoInventario(ByRef vcADOCom As cBancoDados, varCodigoLoja As String) As Date
        Dim vCmd As String = "Select * from produtos_inventario Where Fechado = 'A' and CodigoLoja = '" & varCodigoLoja & "' Order by DataInventario Desc, Id Desc Limit 1;"
        Dim vDados As DataTable = vcADOCom.FillTable(vCmd)
        If vDados.Rows.Count > 0 Then
            UltimoInventario = vDados.Rows(0)("DataInventario").ToString
        Else
            UltimoInventario = Nothing
        End If
    End Function
    ''' <summary>
    ''' Same lookup narrowed to one product, which also returns that row's counted stock and
    ''' Custo_NF through the ByRef arguments. Both outputs are zeroed first, so a product with no
    ''' inventory starts from nothing.
    ''' </summary>
    Public Shared Function UltimoInventarioItem(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, varCodigoProduto As String, ByRef varQuantidade As Double, ByRef varCusto As Double) As Date
        Dim vCmd As String = "Select * from produtos_inventario Where Fechado = 'A' and CodigoLoja = '" & varCodigoLoja & "' and CodigoProduto = '" & varCodigoProduto & "' Order by DataInventario Desc, Id Desc Limit 1;"
        varQuantidade = 0
        varCusto = 0
        Dim vDados As DataTable = vcADOCom.FillTable(vCmd)
        If vDados.Rows.Count > 0 Then
            varQuantidade = vDados.Rows(0)("EstoqueContado").ToString
            varCusto = vDados.Rows(0)("Custo_NF").ToString
            UltimoInventarioItem = vDados.Rows(0)("DataInventario").ToString
        Else
            ' With no inventory, a fixed early date is returned, so the "DataMovimento >" filter
            ' in Gerar_InventarioPI2 takes in the product's whole movement history.
            UltimoInventarioItem = "01/01/1999"
        End If
    End Function
    ''' <summary>
    ''' Writes one month-end inventory snapshot for a product and records it as a movement. An
    ''' existing open row for the same store, product and date is left as it is; only a missing row
    ''' is inserted with the given balance and cost.
    ''' </summary>
    Public Shared Sub Grava_Inventario_Item(varDataInventario As Date, varCodigoLoja As String, varCodigoProduto As String, varUnidade As String, varSaldoEstoque As Double, varCustoMedio As Double, ByRef vcADOCom As cBancoDados)
        Dim Cmd As String = "Fechado = 'A' and CodigoLoja = '" & varCodigoLoja & "' and CodigoProduto = '" & varCodigoProduto & "' and DataInventario = '" & Format(varDataInventario, "yyyy-MM-dd") & "' ;"
        Dim RsLct As DataRow = vcADOCom.FindRow("produtos_inventario", Cmd)
        If vcADOCom.vRowNew = vRowRet.Novo Then
            RsLct("CodigoLoja") = varCodigoLoja
            RsLct("DataInventario") = varDataInventario
            RsLct("Fechado") = "A"
            RsLct("CodigoProduto") = varCodigoProduto
            RsLct("Unidade") = varUnidade
            RsLct("EstoqueContado") = varSaldoEstoque * 1.0
            RsLct("Custo_NF") = varCustoMedio * 1.0
            vcADOCom.UpdateRow(Nothing)
        End If
        ' Earlier inventory movements of this product on the same date are renamed by appending
        ' "x" to CodigoProduto. Queries that filter on the product code then no longer see them,
        ' so rerunning a month does not stack duplicate "A" rows.
        vcADOCom.Comando_SQL("UPDATE produtos_movestoquef SET CodigoProduto = concat(CodigoProduto, 'x') WHERE CodigoProduto = '" & varCodigoProduto & "' and CodigoLoja = '" & varCodigoLoja & "' and ID_Referencia like 'INV%' and DataMovimento = '" & cFormat.DataHoraMySQL(varDataInventario) & "' ", False)
        Dim varLctID As String = vcADOCom.GetRowID()
        ' Logged as type "A" with reference "INV-" plus the GetRowID value, so Produtos_MovEstoque
        ' records the counted balance without changing the produtos stock column.
        Call Produtos_MovEstoque(vcADOCom, "INV-" & varLctID, varDataInventario, varCodigoLoja, varCodigoProduto, varSaldoEstoque * 1.0, "A", "Inventario", "", varCustoMedio * 1.0)
    End Sub
    ''' <summary>
    ''' For each product, starts from its latest open inventory item (date, quantity and cost) and
    ''' walks the later non-"A" movements in date order. Each time the month changes, it writes a
    ''' month-end snapshot through Grava_Inventario_Item. It then fills every month up to, but not
    ''' including, the current one. The balance comes from each movement's stored Calc_SaldoEstoque,
    ''' and the average cost is updated on "Compra" movements.
    ''' </summary>
    Public Shared Sub Gerar_InventarioPI2(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, Optional ByRef varLabel As Label = Nothing)
        Dim vCmd As String = "Select * from produtos Order by CodigoProduto"
        Dim RSMaster As DataTable = vcADOCom.FillTable(vCmd)
        Dim varDataInventario As Date, varCodigoProduto As String = "", varUnidade As String = ""
        Dim varSaldoEstoque As Double = 0, varCustoMedio As Double = 0
        varSaldoEstoque = 0
        varCustoMedio = 0
        For i = 0 To RSMaster.Rows.Count - 1
            varCodigoProduto = RSMaster.Rows(i)("CodigoProduto").ToString
            varUnidade = RSMaster.Rows(i)("Unidade").ToString
            If varCodigoProduto = "000006" Then
                Beep()
            End If
            varSaldoEstoque = 0
            varCustoMedio = 0
            Dim varDtInv As Date = UltimoInventarioItem(vcADOCom, varCodigoLoja, varCodigoProduto, varSaldoEstoque, varCustoMedio)
            varDataInventario = varDtInv
            vCmd = "Select * from produtos_movestoquef Where TipoES <> 'A' and DataMovimento > '" & cFormat.DataMySQL(varDtInv) & "' and CodigoLoja = '" & varCodigoLoja & "' and CodigoProduto = '" & varCodigoProduto & "' Order by DataMovimento"
            Dim RsEst As DataTable = vcADOCom.FillTable(vCmd)
            Dim varMesAnoAnt As String = ""
            For j = 0 To RsEst.Rows.Count - 1
                If Not IsNothing(varLabel) Then
                    varLabel.Text = "Processando... " & RSMaster.Rows.Count - i & " - " & varCodigoProduto & " -> " & RsEst.Rows(j)("DataMovimento").ToString
                    Application.DoEvents()
                End If
                '--------------------------------------------------------
                If varMesAnoAnt = "" Then
                    ' On the first movement, the snapshot date is set one month earlier. If every
                    ' movement falls in one month, the closing loop below therefore still starts
                    ' by writing that month's end.
                    varDataInventario = CDate(RsEst.Rows(j)("DataMovimento").ToString).AddMonths(-1)
                    varMesAnoAnt = Format(CDate(RsEst.Rows(j)("DataMovimento").ToString), "MM/yyyy")
                End If
                ' A month change writes the previous month's end, using the balance and cost as
                ' they stood before the current row, then one snapshot for each empty month in
                ' between. Example: if the last month is March and the next movement is in June,
                ' the ends of March, April and May are written, stopping once the following month
                ' is June.
                If varMesAnoAnt <> Format(CDate(RsEst.Rows(j)("DataMovimento").ToString), "MM/yyyy") Then
                    varDataInventario = cFuncoes.Data_MesFim(CDate("01/" & varMesAnoAnt))
                    Call Grava_Inventario_Item(varDataInventario, varCodigoLoja, varCodigoProduto, varUnidade, varSaldoEstoque, varCustoMedio, vcADOCom)
                    Do Until Format(varDataInventario.AddMonths(1), "MM/yyyy") = Format(CDate(RsEst.Rows(j)("DataMovimento").ToString), "MM/yyyy")
                        varDataInventario = cFuncoes.Data_MesFim(varDataInventario.AddMonths(1))
                        Call Grava_Inventario_Item(varDataInventario, varCodigoLoja, varCodigoProduto, varUnidade, varSaldoEstoque, varCustoMedio, vcADOCom)
                    Loop
                    varMesAnoAnt = Format(CDate(RsEst.Rows(j)("DataMovimento").ToString), "MM/yyyy")
                End If
                ' Weighted average cost: (balance × average + purchase quantity × CustoFiscal) /
                ' (purchase quantity + balance), rounded to three decimals. Example: 10 units at
                ' 5.000 plus a purchase of 5 at 8 gives (50 + 40) / 15 = 6.000.
                If RsEst.Rows(j)("CodigoHistorico").ToString = "Compra" Then
                    Dim varQuantidadeC As Double = RsEst.Rows(j)("Quantidade").ToString
                    Dim varPrecoC As Double = RsEst.Rows(j)("CustoFiscal").ToString * varQuantidadeC
                    varCustoMedio = Format(((varSaldoEstoque * varCustoMedio) + varPrecoC) / (varQuantidadeC + varSaldoEstoque), "0.000")
                End If
                ' The balance is taken from the stored Calc_SaldoEstoque rather than recomputed,
                ' so it depends on the values that Corrige_SaldoMovEstoque maintains.
                varSaldoEstoque = RsEst.Rows(j)("Calc_SaldoEstoque").ToString
                '-----------------------------------------------
            Next
            ' Extends the snapshots month by month until the next month would reach the current
            ' one. For a product with no later movements, this starts from its last inventory
            ' date.
            Do Until Format(varDataInventario.AddMonths(1), "yyyyMM") >= Format(Date.Now, "yyyyMM")
                varDataInventario = cFuncoes.Data_MesFim(varDataInventario.AddMonths(1))
                Call Grava_Inventario_Item(varDataInventario, varCodigoLoja, varCodigoProduto, varUnidade, varSaldoEstoque, varCustoMedio, vcADOCom)
            Loop
        Next
        If Not IsNothing(varLabel) Then
            varLabel.Text = "Pronto"
        End If
    End Sub
    ''' <summary>
    ''' Same month-end generation as Gerar_InventarioPI2, but it ignores existing inventories: each
    ''' product starts from a zero balance and zero cost and replays all its non-"A" movements for
    ''' the store.
    ''' </summary>
    Public Shared Sub Gerar_InventarioPI2xxx(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, Optional ByRef varLabel As Label = Nothing)
        Dim vCmd As String = "Select * from produtos Order by CodigoProduto"
        Dim RSMaster As DataTable = vcADOCom.FillTable(vCmd)
        Dim varDataInventario As Date, varCodigoProduto As String = "", varUnidade As String = ""
        Dim varSaldoEstoque As Double = 0, varCustoMedio As Double = 0
        varSaldoEstoque = 0
        varCustoMedio = 0
        For i = 0 To RSMaster.Rows.Count - 1
            varCodigoProduto = RSMaster.Rows(i)("CodigoProduto").ToString
            varUnidade = RSMaster.Rows(i)("Unidade").ToString
            If varCodigoProduto = "000006" Then
                Beep()
            End If
            vCmd = "Select * from produtos_movestoquef Where TipoES <> 'A' and CodigoLoja = '" & varCodigoLoja & "' and CodigoProduto = '" & varCodigoProduto & "' Order by DataMovimento"
            Dim RsEst As DataTable = vcADOCom.FillTable(vCmd)
            Dim varMesAnoAnt As String = ""
            varSaldoEstoque = 0
            varCustoMedio = 0
            For j = 0 To RsEst.Rows.Count - 1
                If Not IsNothing(varLabel) Then
                    varLabel.Text = "Processando... " & RSMaster.Rows.Count - i & " - " & varCodigoProduto & " -> " & RsEst.Rows(j)("DataMovimento").ToString
                    Application.DoEvents()
                End If
                '--------------------------------------------------------
                If varMesAnoAnt = "" Then
                    varDataInventario = CDate(RsEst.Rows(j)("DataMovimento").ToString).AddMonths(-1)
                    varMesAnoAnt = Format(CDate(RsEst.Rows(j)("DataMovimento").ToString), "MM/yyyy")
                End If
                If varMesAnoAnt <> Format(CDate(RsEst.Rows(j)("DataMovimento").ToString), "MM/yyyy") Then
                    varDataInventario = cFuncoes.Data_MesFim(CDate("01/" & varMesAnoAnt))
                    Call Grava_Inventario_Item(varDataInventario, varCodigoLoja, varCodigoProduto, varUnidade, varSaldoEstoque, varCustoMedio, vcADOCom)
                    Do Until Format(varDataInventario.AddMonths(1), "MM/yyyy") = Format(CDate(RsEst.Rows(j)("DataMovimento").ToString), "MM/yyyy")
                        varDataInventario = cFuncoes.Data_MesFim(varDataInventario.AddMonths(1))
                        Call Grava_Inventario_Item(varDataInventario, varCodigoLoja, varCodigoProduto, varUnidade, varSaldoEstoque, varCustoMedio, vcADOCom)
                    Loop
                    varMesAnoAnt = Format(CDate(RsEst.Rows(j)("DataMovimento").ToString), "MM/yyyy")
                End If
                If RsEst.Rows(j)("CodigoHistorico").ToString = "Compra" Then
                    Dim varQuantidadeC As Double = RsEst.Rows(j)("Quantidade").ToString
                    Dim varPrecoC As Double = RsEst.Rows(j)("CustoFiscal").ToString * varQuantidadeC
                    varCustoMedio = Format(((varSaldoEstoque * varCustoMedio) + varPrecoC) / (varQuantidadeC + varSaldoEstoque), "0.000")
                End If
                varSaldoEstoque = RsEst.Rows(j)("Calc_SaldoEstoque").ToString
                '-----------------------------------------------
            Next
            Do Until Format(varDataInventario.AddMonths(1), "yyyyMM") >= Format(Date.Now, "yyyyMM")
                varDataInventario = cFuncoes.Data_MesFim(varDataInventario.AddMonths(1))
                Call Grava_Inventario_Item(varDataInventario, varCodigoLoja, varCodigoProduto, varUnidade, varSaldoEstoque, varCustoMedio, vcADOCom)
            Loop
        Next
        If Not IsNothing(varLabel) Then
            varLabel.Text = "Pronto"
        End If
    End Sub
    ''' <summary>
    ''' Returns the counted stock of the open inventory row for a store, product and exact date. It
    ''' returns 0 when FindRow flags a new row or returns nothing.
    ''' </summary>
    Public Shared Function Procura_SaldoInventario(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, varDataInventario As Date, varCodigoProduto As String)
        Dim Cmd As String = "Fechado = 'A' and CodigoLoja = '" & varCodigoLoja & "' and CodigoProduto = '" & varCodigoProduto & "' and DataInventario = '" & Format(varDataInventario, "yyyy-MM-dd") & "' ;"
        Dim RsLct As DataRow = vcADOCom.FindRow("produtos_inventario", Cmd)
        If vcADOCom.vIDNew = False And Not IsNothing(RsLct) Then
            Procura_SaldoInventario = RsLct("EstoqueContado").ToString
        Else
            Procura_SaldoInventario = 0
        End If
    End Function
    ''' <summary>
    ''' Builds an inventory for one store at the end of the month containing varDataInventario. For
    ''' each product, the balance is the stored Calc_SaldoEstoque of its latest non-"A" movement on
    ''' or before that date. When there is no such movement, the product's current store stock
    ''' column is used. Cost is UCusto_NotaFiscalGeral when numeric, else 0, and each result goes
    ''' through Grava_Inventario_Item.
    ''' </summary>
    Public Shared Sub Gera_InventarioDesc(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, varDataInventario As Date, Optional ByRef varLabel As Label = Nothing)
        Dim varCusto As Double
        Dim varSaldoEstoque As Double
        ' Moved to the month's end so the date matches the dates that the generators write and
        ' that Procura_SaldoInventario looks up.
        varDataInventario = cFuncoes.Data_MesFim(varDataInventario)
        Dim strMsg As String = DateTime.Now & " ------> Analisando Estoque "
        Dim strArquivo As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop) & "\" & "PNLog.txt"
        Call cFile.GravaTXT(strArquivo, strMsg, False, False)
        Dim vCmd As String = "Select * from produtos Order by CodigoProduto"
        Dim RSMaster As DataTable = vcADOCom.FillTable(vCmd)
        Dim RSrow As DataRow
        For i = 0 To RSMaster.Rows.Count - 1
            RSrow = RSMaster.Rows(i)
            varCusto = 0
            varSaldoEstoque = 0
            vCmd = "Select * from produtos_movestoquef Where TipoES <> 'A' and DataMovimento <= '" & cFormat.DataMySQL(varDataInventario) & "' and CodigoLoja = '" & varCodigoLoja & "' and CodigoProduto = '" & RSMaster.Rows(i)("CodigoProduto") & "' Order by DataMovimento Desc, Id Desc Limit 1 "
            Dim RsMvE As DataRow = vcADOCom.FindRow(vCmd)
            If RSrow("CodigoProduto").ToString = "011576" Then
                Beep()
            End If
            ' vRowNew tells whether the movement query found a row. Only the "Novo" case falls
            ' back to the product column; any other state keeps the balance at 0.
            If vcADOCom.vRowNew = vRowRet.Existe Then
                varSaldoEstoque = RsMvE("Calc_SaldoEstoque").ToString
            Else
                If vcADOCom.vRowNew = vRowRet.Novo Then
                    varSaldoEstoque = RSrow("EstQuantidade_" & varCodigoLoja).ToString
                End If
            End If
            If Not IsNothing(varLabel) Then
                varLabel.Text = "Processando... " & RSMaster.Rows.Count - i & " - " & RSrow("CodigoProduto").ToString
                Application.DoEvents()
            End If
            Dim Encontrado As Boolean = True
            If IsNumeric(RSMaster.Rows(i)("UCusto_NotaFiscalGeral").ToString) Then
                varCusto = RSMaster.Rows(i)("UCusto_NotaFiscalGeral").ToString
            End If
            Call Grava_Inventario_Item(varDataInventario, varCodigoLoja, RSrow("CodigoProduto").ToString, RSrow("Unidade").ToString, varSaldoEstoque, varCusto, vcADOCom)
        Next
    End Sub
    ''' <summary>
    ''' For each product, scans its "C" movements for the store since the fixed date in the query,
    ''' newest first. For each one, it checks whether a movement with "Venda" in codigohistorico
    ''' exists on the same date. The first such date is logged to PNLog.txt with the product code
    ''' and description, and Exit For stops that product's scan.
    ''' </summary>
    Public Shared Sub TmpWelvarix(ByRef vcADOCom As cBancoDados, varCodigoLoja As String)
        Dim strMsg As String = DateTime.Now & " ------> Analisando MovEstoque "
        Dim strArquivo As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop) & "\" & "PNLog.txt"
        Call cFile.GravaTXT(strArquivo, strMsg, False, False)
        Dim vCmd As String = "Select * from produtos Order by CodigoProduto Desc"
        Dim RSMaster As DataTable = vcADOCom.FillTable(vCmd)
        Dim vMSG As String

        For i = 0 To RSMaster.Rows.Count - 1
            vCmd = "Select * from produtos_movestoquef Where TipoES = 'C' and DataMovimento >= '2020-12-31' and CodigoLoja = '" & varCodigoLoja & "' and CodigoProduto = '" & RSMaster.Rows(i)("CodigoProduto") & "' Order by DataMovimento Desc, Id Desc "
            Dim RsMes As DataTable = vcADOCom.FillTable(vCmd)
            For j = 0 To RsMes.Rows.Count - 1
                vCmd = "Select * from produtos_movestoquef Where DataMovimento = '" & cFormat.DataMySQL(CDate(RsMes.Rows(j)("DataMovimento"))) & "' and CodigoLoja = '" & varCodigoLoja & "' and CodigoProduto = '" & RSMaster.Rows(i)("CodigoProduto") & "' "
                vCmd = vCmd & " and codigohistorico like '%Venda%'"

                Dim RsMesI As DataRow = vcADOCom.FindRow(vCmd)
                If vcADOCom.vIDNew = False Then
                    vMSG = RsMes.Rows(j)("DataMovimento") & " ; " & RSMaster.Rows(i)("CodigoProduto") & " ; " & RSMaster.Rows(i)("Descricao")
                    Call cFile.GravaTXT(strArquivo, vMSG, False, False)
                    Exit For
                End If
            Next
        Next
    End Sub
    Public Shared Function ImportaEstoqueExcel(varArquivoExcel As String, varCodigoLoja As String, varDataInventario As Date, ByRef vcADOCom As cBancoDados) As Boolean

    End Function
    ''' <summary>
    ''' Fills Calc_CNFiscal on every movement of each product for a store with the cost in effect at
    ''' that point, walking the rows by date and Id. Products whose only movement is a "Cadastro"
    ''' row are logged to PNLog.txt.
    ''' </summary>
    Public Shared Sub CorrigeCustoMovEstoque(ByRef vcADOCom As cBancoDados, varCodigoLoja As String)
        Dim vCmd As String = "Select * from produtos Order by CodigoProduto Desc"
        Dim RsMaster As DataTable = vcADOCom.FillTable(vCmd)
        Dim varCNFiscal As Double
        For i = 0 To RsMaster.Rows.Count - 1
            vCmd = "Select * from produtos_movestoquef Where CodigoLoja = '" & varCodigoLoja & "' and CodigoProduto = '" & RsMaster.Rows(i)("CodigoProduto") & "' Order by DataMovimento, Id"
            Dim RsEst As DataTable = vcADOCom.FillTable(vCmd)
            varCNFiscal = 0
            If RsEst.Rows.Count = 1 Then
                If RsEst.Rows(0)("CodigoHistorico").ToString = "Cadastro" Then
                    Dim vMSG As String = DateTime.Now & " * Somente Cadastro : " & RsMaster.Rows(i)("CodigoProduto")
                    Dim varArq As String = Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop) & "\" & "PNLog.txt"
                    Call cFile.GravaTXT(varArq, vMSG, False, False)
                End If
            End If
            For j = 0 To RsEst.Rows.Count - 1
                ' Until a non-zero cost has been seen, each row's CustoFiscal is taken; after
                ' that, only "NFCompras" rows change it. Example: CustoFiscal values of 0, 4 and
                ' 7, followed by an NFCompras row with 9, give 0, 4, 4 and 9.
                If varCNFiscal = 0 Then
                    varCNFiscal = RsEst.Rows(j)("CustoFiscal").ToString * 1.0
                End If
                If RsEst.Rows(j)("CodigoHistorico").ToString = "NFCompras" Then
                    varCNFiscal = RsEst.Rows(j)("CustoFiscal").ToString
                End If
                ' Uses two decimals with a dot separator, so the value is stored the same way
                ' whatever the culture's decimal mark.
                Dim vCusto As String = Format(varCNFiscal, "0.00").Replace(",", ".")
                vcADOCom.Comando_SQL("Update produtos_movestoquef set Calc_CNFiscal = '" & vCusto & "' where id = '" & RsEst.Rows(j)("ID").ToString & "'", False)
            Next
        Next

    End Sub
    Public Shared Sub Recalcula_Custos()
    End Sub
    ''' <summary>
    ''' Resets EstoqueComprometido for all products to 0, then writes the summed item quantities per
    ''' product. The reset is needed because products missing from the query result would otherwise
    ''' keep an old value.
    ''' </summary>
    Public Shared Sub Calcula_EstoqueComprometido(ByRef vcADOCom As cBancoDados)
        vcADOCom.Comando_SQL("UPDATE produtos SET EstoqueComprometido = '0'", False)
        ' Items link to their header through Id_Referencia = 'OPC-' plus the header Id. The
        ' conditions on opinternac in WHERE drop items with no matching header despite the LEFT
        ' JOIN. Only headers with the fixed store code, Situacao '1' and CodigoTipoOp 'PRE' are
        ' counted.
        Dim cmd As String = "SELECT opinternai.CodigoProduto, SUM(opinternai.Quantidade) AS QtdTotal FROM opinternai
                                    LEFT JOIN opinternac ON opinternai.Id_Referencia = CONCAT('OPC-', opinternac.Id) 
                                    Where opinternai.Id <> '' And opinternac.CodigoLoja = '000001' 
                                    And opinternac.Situacao = '1' And opinternac.CodigoTipoOp = 'PRE' 
                                    GROUP BY codigoproduto"
        Dim rsMaster As DataTable = vcADOCom.FillTable(cmd)
        Dim rsRow As DataRow
        For i = 0 To rsMaster.Rows.Count - 1
            rsRow = rsMaster.Rows(i)
            vcADOCom.Comando_SQL("UPDATE produtos SET EstoqueComprometido = '" & cFormat.MoedaMySQL(rsRow("QtdTotal"), "") & "' Where CodigoProduto = '" & rsRow("CodigoProduto") & "'", False)
        Next
    End Sub
End Class
