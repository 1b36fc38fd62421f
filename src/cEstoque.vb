' Keeps per-store stock quantities in the produtos table, in one EstQuantidade_ column per store
' code, and a movement ledger in produtos_movestoquef. It also builds inventory snapshots in
' produtos_inventario from that ledger. Produtos_MovEstoque is the only routine here that inserts
' ledger rows: it moves the product balance and stores the resulting balance in Calc_SaldoEstoque,
' which the inventory generators later read instead of recomputing. Grava_Inventario_Item stores a
' snapshot and logs an "A" movement for it through Produtos_MovEstoque, and the generators'
' movement queries exclude "A" rows. Repair routines replay the ledger to correct stored balances,
' costs and barcodes, appending differences to PNLog.txt on the desktop, and every FindRow call is
' followed by a check of the vRowNew or vIDNew state it leaves on the cBancoDados.
Imports MySql.Data.MySqlClient

Public Class cEstoque

    Public Shared StatusTexto As String
    Public Shared vcsADOCom As cBancoDados
    ''' <summary>
    ''' Set and cleared only by Calcula_EstoqueComprometidoASync; being Public Shared, other code
    ''' can read it to tell whether that background recalculation is running.
    ''' </summary>
    Public Shared Processando As Boolean = False


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Escapes a value for placement inside the single quotes the callers add around it;
    ''' Convert.ToString turns Nothing and DBNull into an empty string, so a missing value becomes
    ''' ''.
    ''' </summary>
    Private Shared Function TextoSQL(varValor As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(varValor))
    End Function

    ''' <summary>
    ''' Applies one stock movement for a product in a store and records it in the ledger. Items
    ''' whose TipoItem is "05" are exploded into their components by recursion, with no ledger row
    ''' for the parent; "09" items get a zero-quantity row and no balance change; all others have
    ''' their store balance moved by TipoES and the new balance written to produtos (except for "A")
    ''' and to the row's Calc_SaldoEstoque. A code with no produtos row still gets a ledger row,
    ''' with balance 0.
    ''' </summary>
    Public Shared Sub Produtos_MovEstoque(ByRef vcADOCom As cBancoDados, varIDReferencia As String, varDataMovimento As Date, varCodigoLoja As String, varCodigoProduto As String, varQuantidade As Double, varTipoES As String, varCodigoHistorico As String, varComplemento As String, varCusto As Double)
        '----------------------------------------------------------------------------
        'PARAMETROS
        '   IDReferencia:       - Ex.: Para venda do PDV => IDReferencia = "VendaNr-" & CODIGO_PDV
        '                       - Ex.: Para compra do COMPRAS => IDReferencia = "CompraNr-" & ID            Id => Id de Compras
        '   TipoES:             Tipo de Movimento , onde: Tipo de Entrada => E , Tipo de Saída => S , Tipo de Acerto => A
        '----------------------------------------------------------------------------
        'Verifica se é SubProduto
        Dim vlSQL As String = "SELECT TipoItem, EstQuantidade_" & varCodigoLoja & " as Estoque FROM produtos Where CodigoProduto = '" & TextoSQL(varCodigoProduto) & "'"
        Dim vlDt As DataTable
        Dim vlEstoque As Double = 0
        ' The store code is spliced into the column name, so varCodigoLoja has to be exactly the
        ' suffix of an existing EstQuantidade_ column.
        vlDt = vcADOCom.FillTable(vlSQL, 30)
        If vlDt.Rows.Count > 0 Then
            If (vlDt.Rows(0).Item("TipoItem").ToString = "05") Then
                '----------------------------------------------------------------------------
                '   SubProduto
                '----------------------------------------------------------------------------
                Dim vlProdCod As String, vlProdQtd As Double
                Dim vlCont As Integer
                vlSQL = "SELECT * FROM subprodutos Where CodigoProduto = '" & TextoSQL(varCodigoProduto) & "'"
                Dim vlDtSub As DataTable
                vlDtSub = vcADOCom.FillTable(vlSQL, 30)
                For vlCont = 0 To vlDtSub.Rows.Count - 1
                    vlProdCod = vlDtSub.Rows(vlCont).Item("CodigoComponente").ToString
                    ' Component quantity per unit of the parent times the moved quantity: 2 per
                    ' unit and a sale of 3 moves 6 of the component; the complement gains the
                    ' parent code so component rows can be traced back to it.
                    vlProdQtd = vlDtSub.Rows(vlCont).Item("Quantidade").ToString * varQuantidade
                    ' Each component goes through this same method, so a component that is itself
                    ' of type "05" is exploded again.
                    Produtos_MovEstoque(vcADOCom, varIDReferencia, varDataMovimento, varCodigoLoja, vlProdCod, vlProdQtd, varTipoES, varCodigoHistorico, varComplemento & " - subprod.:" & varCodigoProduto, varCusto)
                Next
                ' Leaves before the ledger insert, so the parent gets no row of its own and its
                ' stored balance is not touched.
                Exit Sub

            ElseIf (vlDt.Rows(0).Item("TipoItem").ToString = "09") Then
                '----------------------------------------------------------------------------
                '   Serviço - Não Movimenta Estoque
                '----------------------------------------------------------------------------
                varQuantidade = "0"
                ' The quantity was just set to zero and vlEstoque stays 0, so the ledger row for a
                ' service carries 0 in both Quantidade and Calc_SaldoEstoque.
                varComplemento = "Serviço - " & varComplemento
            Else
                '----------------------------------------------------------------------------
                '   Saldo Estoque Atual
                '----------------------------------------------------------------------------
                If IsNumeric(vlDt.Rows(0).Item("Estoque").ToString) Then vlEstoque = vlDt.Rows(0).Item("Estoque").ToString * 1 Else vlEstoque = 0
                ' A non-numeric or NULL stored balance counts as 0. With a stored 10 and quantity
                ' 3, E gives 13, S gives 7, and A and C both give 3.
                If varTipoES = "E" Then vlEstoque = vlEstoque + varQuantidade
                If varTipoES = "S" Then vlEstoque = vlEstoque - varQuantidade
                If varTipoES = "A" Then vlEstoque = varQuantidade
                If varTipoES = "C" Then vlEstoque = varQuantidade

                ' Only "A" leaves produtos unchanged: "C" overwrites the stored balance with the
                ' counted quantity, while "A" records that value only in the ledger row.
                If varTipoES <> "A" Then
                    ' Three decimals with any comma swapped for a dot, so 7,5 in a comma-decimal
                    ' culture reaches MySQL as 7.500.
                    vlSQL = "Update produtos set EstQuantidade_" & varCodigoLoja & " = '" & Replace(Format(vlEstoque, "0.000"), ",", ".") & "' Where CodigoProduto = '" & TextoSQL(varCodigoProduto) & "' "
                    vcADOCom.Comando_SQL(vlSQL, False)
                End If
            End If

        End If
        'INCLUI MOVIMENTO PRODUTOS_MOVESTOQUE
        Dim vlVendMov As DataRow
        ' The row FindRow returns for the "+" criterion is filled field by field and written by
        ' UpdateRow; Calc_SaldoEstoque receives the balance computed above, which later routines
        ' treat as the running balance right after this movement.
        vlVendMov = vcADOCom.FindRow("produtos_movestoquef", "+")
        vlVendMov("DataLancamento") = Now()
        vlVendMov("DataMovimento") = varDataMovimento
        vlVendMov("CodigoLoja") = varCodigoLoja
        vlVendMov("ID_Referencia") = varIDReferencia
        vlVendMov("CodigoProduto") = varCodigoProduto
        vlVendMov("Quantidade") = varQuantidade
        vlVendMov("CodigoHistorico") = varCodigoHistorico
        vlVendMov("Complemento") = varComplemento
        vlVendMov("TipoES") = varTipoES
        vlVendMov("CustoFiscal") = CDbl(varCusto)
        vlVendMov("Calc_SaldoEstoque") = vlEstoque
        vcADOCom.UpdateRow(Nothing)

        'Tem lojas que não tem estoque físico e também não tem movimento de estoque somente virtual
        vcADOCom.Comando_SQL("UPDATE produtos SET EstQuantidade_000002 = '0' where EstQuantidade_000002 is null", False)
        vcADOCom.Comando_SQL("UPDATE produtos SET EstQuantidade_000003 = '0' where EstQuantidade_000003 is null", False)

    End Sub


    ''' <summary>
    ''' NULLs become 0 in each of the three store columns before the sum, because in MySQL an
    ''' addition with any NULL operand yields NULL; estoquetotal then holds the three-column sum for
    ''' every product.
    ''' </summary>
    Public Shared Sub Calcula_EstoqueTotal(ByRef vcADOCom As cBancoDados)
        vcADOCom.Comando_SQL("UPDATE produtos SET EstQuantidade_000001 = '0' where EstQuantidade_000001 is null", False)
        vcADOCom.Comando_SQL("UPDATE produtos SET EstQuantidade_000002 = '0' where EstQuantidade_000002 is null", False)
        vcADOCom.Comando_SQL("UPDATE produtos SET EstQuantidade_000003 = '0' where EstQuantidade_000003 is null", False)
        vcADOCom.Comando_SQL("UPDATE produtos SET estoquetotal = EstQuantidade_000001 + EstQuantidade_000002 + EstQuantidade_000003", False)
    End Sub


    ''' <summary>
    ''' Returns the CodigoProduto of the produtos_codbar row matching the barcode, or an empty
    ''' string when FindRow does not report an existing row.
    ''' </summary>
    Public Shared Function Produto_FindCB(ByRef vcADOCom As cBancoDados, varCodigoBarras As String) As String
        Dim vlDr As DataRow
        vlDr = vcADOCom.FindRow("produtos_codbar", "CodigoBarras = '" & TextoSQL(varCodigoBarras) & "' ")
        If vcADOCom.vRowNew = vRowRet.Existe Then
            Return vlDr("CodigoProduto").ToString
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Sets a product's sale price and logs the change in produtos_precos. Returns True without
    ''' writing when the price is unchanged, the UpdateRow result of the history row when a change
    ''' is logged, and False when the product is not found or FindRow reports Erro for the history
    ''' row.
    ''' </summary>
    Public Shared Function Produto_Precos(ByRef vcADOCom As cBancoDados, varCodigoProduto As String, varPrecoAtual As Double, varTelaOrigem As String) As Boolean


        Dim vlDr As DataRow
        vlDr = vcADOCom.FindRow("produtos", "CodigoProduto = '" & TextoSQL(varCodigoProduto) & "'")

        If vcADOCom.vRowNew = vRowRet.Existe Then
            'Verifica ultimo preco
            Dim vlPrecoAnt As Double = -999
            ' -999 is kept when the current price is non-numeric or NULL, so any new price counts
            ' as a change and the history row then records -999 as the previous price.
            If IsNumeric(vlDr("PrecoVenda")) Then vlPrecoAnt = vlDr("PrecoVenda")
            If Not vlPrecoAnt * 1 = varPrecoAtual * 1 Then
                ' The old price moves to PrecoVendaAnterior before being overwritten: for a change
                ' from 10 to 12 the product keeps 10 there and the history row gets PrecoAnterior
                ' 10 and PrecoVenda 12.
                vlDr("PrecoVendaAnterior") = vlDr("PrecoVenda")
                vlDr("PrecoVenda") = varPrecoAtual
                vlDr("DataAlteracaoPrecoVenda") = Format(Now(), "yyyy-MM-dd")
                vcADOCom.UpdateRow(Nothing)
            Else
                Return True
            End If

            ' The key from cFuncoes.GeraBigKey is both the lookup criterion and the value stored
            ' in BigKey; the row is filled and saved for any FindRow state other than Erro.
            Dim vlBigKey As String = cFuncoes.GeraBigKey()
            Dim vlDrMov As DataRow
            vlDrMov = vcADOCom.FindRow("produtos_precos", "BigKey = '" & vlBigKey & "'")
            If Not vcADOCom.vRowNew = vRowRet.Erro Then
                ' Store, user id and user name come from the globals vgEmpresaCodigo and
                ' vgUsuario, not from the parameters.
                vlDrMov("CodigoLoja") = vgEmpresaCodigo
                vlDrMov("BigKey") = vlBigKey
                vlDrMov("OrigemAlteracao") = varTelaOrigem
                vlDrMov("CodigoProduto") = varCodigoProduto
                vlDrMov("DataAlteracao") = Now()
                vlDrMov("PrecoAnterior") = vlPrecoAnt
                vlDrMov("PrecoVenda") = varPrecoAtual
                vlDrMov("UsuarioId") = vgUsuario.Id
                vlDrMov("UsuarioNome") = vgUsuario.Nome
                Return vcADOCom.UpdateRow(Nothing)
            End If

        End If
        Return False
    End Function


    ''' <summary>
    ''' Replays one store's ledger product by product to rebuild balances. The running balance
    ''' starts at 0 at the first movement on or after the fixed date in the query, in DataMovimento
    ''' then Id order; E adds, S subtracts, A and C set it to their quantity. Each row whose stored
    ''' Calc_SaldoEstoque differs from the replay is rewritten, and at the end the product's store
    ''' column is set to the replayed balance when they differ, each difference being written to
    ''' PNLog.txt.
    ''' </summary>
    Public Shared Sub Corrige_SaldoMovEstoque(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, ByRef varLabel As System.Windows.Forms.Label)

        Dim varComplemento As String = Now & " ------> Analisando MovEstoque "
        Dim varArq As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\PNLog.txt"
        ' Every difference found below is written to this desktop file through cFile.GravaTXT,
        ' after this timestamped header.
        cFile.GravaTXT(varArq, varComplemento, False, False)

        Dim varSQL As String = "Select * from produtos Order by CodigoProduto Desc"
        Dim varDtProd As DataTable = vcADOCom.FillTable(varSQL, 30)
        Dim varRowProd As DataRow
        Dim oResult As Long
        Dim varQuantidadeEstoque As Double
        For varCont = 0 To varDtProd.Rows.Count - 1
            varRowProd = varDtProd.Rows(varCont)
            If varRowProd("CodigoProduto").ToString = "001" Then Beep()
            varQuantidadeEstoque = 0
            varSQL = "Select * from produtos_movestoquef Where DataMovimento >= '" & "2021-12-31" & "' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(varRowProd("CodigoProduto")) & "' Order by DataMovimento, Id "

            Dim varDtMovEst As DataTable = vcADOCom.FillTable(varSQL, 30)
            Dim varRowMov As DataRow
            Dim varSaldoEstoque As String
            For varContM = 0 To varDtMovEst.Rows.Count - 1
                varLabel.Text = "Processando estoque... " & varDtMovEst.Rows(varContM).Item("DataMovimento").ToString & " - " & varDtMovEst.Rows(varContM).Item("CodigoProduto").ToString
                ' varLabel is updated directly and DoEvents lets it repaint inside the long loop,
                ' so the method has to run on the thread that owns the label.
                Application.DoEvents()
                varRowMov = varDtMovEst.Rows(varContM)

                If varRowMov("TipoES").ToString = "E" Then varQuantidadeEstoque += varRowMov("Quantidade").ToString * 1
                If varRowMov("TipoES").ToString = "S" Then varQuantidadeEstoque -= varRowMov("Quantidade").ToString * 1
                ' An "A" row whose quantity differs from the replay resets the balance to that
                ' quantity and rewrites its Calc_SaldoEstoque; the in-memory row still holds the
                ' old value, so the general check below also logs and writes the same row.
                If varRowMov("TipoES").ToString = "A" Then
                    If Not (varRowMov("Quantidade").ToString * 1) = varQuantidadeEstoque Then
                        varQuantidadeEstoque = varRowMov("Quantidade").ToString * 1
                        'Corrige Saldo da MovEstoque
                        oResult = vcADOCom.Comando_SQL("Update produtos_movestoquef set Calc_SaldoEstoque = '" & Format(varQuantidadeEstoque, "0.000").Replace(",", ".") & "' Where Id = '" & varRowMov("ID") & "'", False)
                    End If
                End If

                ' A count row sets the running balance to its quantity; when the row's stored
                ' Calc_SaldoEstoque differs, the stored value is corrected to the count. Example:
                ' count 5, stored 7, so the row gets 5, the replay continues from 5 and the
                ' difference is logged.
                If varRowMov("TipoES").ToString = "C" Then
                    ' Quando é Contagem, Altera o Saldo Anterior para Corresponder o correto
                    varQuantidadeEstoque = varRowMov("Quantidade").ToString * 1

                    If Not varRowMov("Calc_SaldoEstoque").ToString * 1 = varQuantidadeEstoque Then
                        varComplemento = "Dif. em Mov-C encontrado em : " & varRowProd("CodigoProduto").ToString
                        varComplemento += " : (err) " & varRowMov("Calc_SaldoEstoque").ToString
                        varComplemento += " ---> (corr) " & varQuantidadeEstoque
                        varComplemento += "   : " & varRowMov("DataMovimento") & " : " & varRowMov("ID")
                        cFile.GravaTXT(varArq, varComplemento, False, False)
                        'Corrige Saldo Anterior da MovEstoque-C
                        oResult = vcADOCom.Comando_SQL("Update produtos_movestoquef set Calc_SaldoEstoque = '" & Format(varQuantidadeEstoque, "0.000").Replace(",", ".") & "' Where Id = '" & varRowMov("ID") & "'", False)

                    End If

                End If

                ' General check for every row, whatever its type: E 4 then S 1 from 0 gives 4 and
                ' then 3, and a row stored as 2 instead of 3 is logged and rewritten to 3.
                If Not varRowMov("Calc_SaldoEstoque").ToString * 1 = varQuantidadeEstoque Then
                    varComplemento = "Dif. em Mov-G encontrado em : " & varRowProd("CodigoProduto").ToString
                    varComplemento += " : (err) " & varRowMov("Calc_SaldoEstoque").ToString
                    varComplemento += " ---> (corr) " & varQuantidadeEstoque
                    varComplemento += "   : " & varRowMov("DataMovimento") & " : " & varRowMov("ID")
                    cFile.GravaTXT(varArq, varComplemento, False, False)
                    'Corrige Saldo da MovEstoque
                    oResult = vcADOCom.Comando_SQL("Update produtos_movestoquef set Calc_SaldoEstoque = '" & Format(varQuantidadeEstoque, "0.000").Replace(",", ".") & "' Where Id = '" & varRowMov("ID") & "'", False)

                End If
            Next

            ' Only a numeric stored balance is compared, so a NULL or non-numeric store column is
            ' left as it is; a product with no movements in the window replays to 0, and its
            ' stored balance is set to 0 when it differs.
            varSaldoEstoque = varRowProd("EstQuantidade_" & varCodigoLoja).ToString
            If IsNumeric(varSaldoEstoque) Then
                If Not varSaldoEstoque * 1 = varQuantidadeEstoque * 1 Then
                    varComplemento = "Dif. SALDO FINAL ME encontrado em : " & varRowProd("CodigoProduto").ToString
                    varComplemento += " : " & varRowProd("EstQuantidade_" & varCodigoLoja).ToString
                    varComplemento += " ---> " & varQuantidadeEstoque
                    varComplemento += "   : " & varRowProd("Descricao").ToString
                    cFile.GravaTXT(varArq, varComplemento, False, False)
                    'Corrige Saldo do Produto
                    oResult = vcADOCom.Comando_SQL("Update produtos set EstQuantidade_" & varCodigoLoja & " = '" & Format(varQuantidadeEstoque, "0.000").Replace(",", ".") & "' Where CodigoProduto = '" & TextoSQL(varRowProd("CodigoProduto")) & "'", False)
                    ' A positive return from Comando_SQL is written to the log after the
                    ' correction line.
                    If oResult > 0 Then
                        varComplemento = "Corrigido por Mov-e : " & oResult
                        cFile.GravaTXT(varArq, varComplemento, False, False)
                    End If


                End If
            End If

        Next varCont


    End Sub

    ''' <summary>
    ''' Covers every product with a non-empty barcode; each prefixed barcode is logged with
    ''' cFile.AddLogArqTXT and collected in varMsg, and when anything changed a task card listing
    ''' the IDs is sent through cTarefas.
    ''' </summary>
    Public Shared Sub Corrige_CodigoBarras2Interno(ByRef vcADOCom As cBancoDados)
        '----------------------------------------------------------------------------------------------
        'Corrige o Campo de Codigo Barras. Caso o codigo encontre na tabela Produtos como Interno Diferente 
        'do ID do Produto sera alterado o Codigo de barras para CB-Cod.Barras, pois se existir como Interno 
        'ele sera o que prevalecerá para fazer pedidos
        '----------------------------------------------------------------------------------------------

        vcADOCom.Comando_SQL("Update produtos set CodigoBarras = '' where CodigoBarras is null", False)

        Dim varSql As String = "Select * from produtos Where CodigoBarras <> '' Order by CodigoProduto Desc"
        Dim varRowProd As DataRow
        Dim varDtProd As DataTable = vcADOCom.FillTable(varSql, 30)
        Dim varMsg As String = ""
        For varCont = 0 To varDtProd.Rows.Count - 1
            varRowProd = varDtProd.Rows(varCont)

            varSql = "Select * from produtos Where CodigoProduto = '" & TextoSQL(varRowProd("CodigoBarras")) & "' "
            Dim vlDrProd = vcADOCom.FindRow(varSql)
            ' A match against the product's own row is ignored; only a different ID triggers the
            ' prefix, e.g. product ID 8 with barcode 123 while product ID 15 has CodigoProduto
            ' 123. Once prefixed, the barcode no longer equals that code, so a later run does not
            ' match it again.
            If vcADOCom.vRowNew = vRowRet.Existe And Not varRowProd("ID").ToString = vlDrProd("Id").ToString Then
                vcADOCom.Comando_SQL("Update produtos set CodigoBarras = concat('CB-', CodigoBarras) where Id = " & varRowProd("ID"), False)
                cFile.AddLogArqTXT("Correção Codigo Barras : " & varRowProd("ID"), "")
                varMsg &= "Correção Codigo Barras : " & varRowProd("ID")
            End If
        Next

        ' The card is built only when at least one barcode was changed; ExternaId joins the
        ' company CNPJ with a fixed suffix and the description starts with the current timestamp.
        If Not varMsg = "" Then
            Dim vlCartao As New cTarefas.Cartao

            vlCartao.ExternaId = vgEmpresaDados.CNPJ & "-CodigoBarras"
            vlCartao.Titulo = vgEmpresaDados.NomeFantasia & " - " & vgEmpresaDados.CNPJ
            vlCartao.Grupo = "7"                                 'Código EstadoMaisOrganizado
            vlCartao.Descricao = Now() & varMsg
            vlCartao.Fase = "kanban-andamento"

            ' Any exception while sending the card is caught and discarded, so the corrections
            ' already written stay in place and the method returns normally.
            Try
                cTarefas.Grava_Tarefa(vlCartao, Config_VeltaTia2("Tarefas.WSSalvar", "https://tasks.example/Tarefa/WSSalvar"))
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Takes the newest inventory row with Fechado = 'A' for the store, ties broken by the highest
    ''' Id; the text is converted to Date with the current culture, and with no rows the result is
    ''' the default Date value.
    ''' </summary>
    Public Shared Function UltimoInventario(ByRef vcADOCom As cBancoDados, varCodigoLoja As String) As Date
        '--------------------------------------------------------------------------------------------------------------------
        'Procura a Data do Ultimo Inventario 
        '--------------------------------------------------------------------------------------------------------------------
        Dim varSql As String = "Select * from produtos_inventario Where Fechado = 'A' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' Order by DataInventario Desc, Id Desc Limit 1;"
        Dim vlDtMov As DataTable = vcADOCom.FillTable(varSql, 30)
        If vlDtMov.Rows.Count > 0 Then
            Return vlDtMov.Rows(0).Item("DataInventario").ToString
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Both ByRef outputs are reset to 0 before the lookup; with no row the function returns a
    ''' fixed early date, so a caller that replays movements after the returned date reads the
    ''' product's whole ledger from a zero balance and zero cost.
    ''' </summary>
    Public Shared Function UltimoInventarioItem(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, varCodigoProduto As String, ByRef varQuantidade As Double, ByRef varCusto As Double) As Date
        '---------------------------------------------------------------------------------------------------------------------------------------------------------
        'Faz a Pesquisa do Ultimo Inventario Apontado, estes serão usados como parametros para gerar os novos inventarios
        '---------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim varSql As String = "Select * from produtos_inventario Where Fechado = 'A' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(varCodigoProduto) & "' Order by DataInventario Desc, Id Desc Limit 1;"
        varQuantidade = 0
        varCusto = 0
        Dim vlDtMov As DataTable = vcADOCom.FillTable(varSql, 30)
        If vlDtMov.Rows.Count > 0 Then
            varQuantidade = vlDtMov.Rows(0).Item("EstoqueContado").ToString
            varCusto = vlDtMov.Rows(0).Item("Custo_NF").ToString
            Return vlDtMov.Rows(0).Item("DataInventario").ToString
        End If
        Return "01/01/1999"
    End Function

    ''' <summary>
    ''' Stores one inventory snapshot and its ledger entry. The produtos_inventario row is inserted
    ''' only when none exists for the same store, product and date, and an existing row keeps its
    ''' values; the ledger side is refreshed on every call by renaming earlier INV movements for
    ''' that day and recording a new "A" movement with the given balance and cost.
    ''' </summary>
    Public Shared Sub Grava_Inventario_Item(varDataInventario As Date, varCodigoLoja As String, varCodigoProduto As String, varUnidade As String, varSaldoEstoque As Double,
                                            varCustoMedio As Double, ByRef vcADOCom As cBancoDados)
        Dim varSqlI As String = "Fechado = 'A' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(varCodigoProduto) & "' and DataInventario = '" & Format(varDataInventario, "yyyy-MM-dd") & "' ;"
        Dim vlDrI As DataRow
        vlDrI = vcADOCom.FindRow("produtos_inventario", varSqlI)
        If vcADOCom.vRowNew = vRowRet.Novo Then
            vlDrI("CodigoLoja") = varCodigoLoja
            vlDrI("DataInventario") = varDataInventario
            vlDrI("Fechado") = "A"
            vlDrI("CodigoProduto") = varCodigoProduto
            vlDrI("Unidade") = varUnidade
            vlDrI("EstoqueContado") = varSaldoEstoque * 1
            vlDrI("Custo_NF") = cFormat.Moeda(varCustoMedio * 1, "", -1)
            vcADOCom.UpdateRow(Nothing)
        End If

        ' Appending 'x' to CodigoProduto detaches earlier inventory movements of this date from
        ' the product, so queries by CodigoProduto no longer see them and only the movement added
        ' below remains for that day.
        vcADOCom.Comando_SQL("UPDATE produtos_movestoquef SET CodigoProduto = concat(CodigoProduto, 'x') WHERE CodigoProduto = '" & TextoSQL(varCodigoProduto) & "' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and ID_Referencia like 'INV%' and DataMovimento = '" & cFormat.DataHoraMySQL(varDataInventario) & "' ", False)

        Dim vlID As String
        vlID = vcADOCom.GetRowID()

        ' Type "A" writes a ledger row whose Calc_SaldoEstoque equals the snapshot balance but
        ' leaves produtos untouched; the generators' movement queries filter TipoES <> 'A', so
        ' these rows do not feed into later snapshot runs.
        Produtos_MovEstoque(vcADOCom, "INV-" & vlID, varDataInventario, varCodigoLoja, varCodigoProduto, varSaldoEstoque * 1, "A", "Inventario", "", varCustoMedio * 1)
    End Sub


    ''' <summary>
    ''' For every product, non-A movements after its last open inventory are walked in date order.
    ''' When the month changes, the balance reached so far is stored at the end of the previous
    ''' month and every month without movements in between gets the same balance. The balance is
    ''' read from each movement's Calc_SaldoEstoque rather than recomputed, and the average cost
    ''' changes only on "Compra" movements.
    ''' </summary>
    Public Shared Sub Gerar_InventarioPI2(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, Optional ByRef varLabel As System.Windows.Forms.Label = Nothing)
        '-----------------------------------------------------------------------------------------------------------------------------------------------
        'Faz todo o calculo para gerar os inventarios mensais, da data inicial de estoque ate o dia atual. Deve processar todos os itens do cadastro.
        '-----------------------------------------------------------------------------------------------------------------------------------------------
        Dim varSql As String
        varSql = "Select * from produtos Order by CodigoProduto"
        Dim vlDtGeral As DataTable = vcADOCom.FillTable(varSql, 30)
        Dim vlDataINV As Date
        Dim varCodigoProduto As String = ""
        Dim varUnidade As String = ""
        Dim vlSaldoEstoque As Double = 0
        Dim vlCustoMedio As Double = 0
        For vlCont = 0 To vlDtGeral.Rows.Count - 1
            varCodigoProduto = vlDtGeral.Rows(vlCont)("CodigoProduto").ToString
            varUnidade = vlDtGeral.Rows(vlCont)("Unidade").ToString
            If varCodigoProduto = "000358" Then Beep()
            vlSaldoEstoque = 0
            vlCustoMedio = 0
            ' Starts from the last snapshot's quantity and cost; with none, from 0 and the
            ' fallback early date, so the whole ledger of the product is read.
            vlDataINV = UltimoInventarioItem(vcADOCom, varCodigoLoja, varCodigoProduto, vlSaldoEstoque, vlCustoMedio)
            vlDataINV = vlDataINV
            ' Only movements dated after the last snapshot are read, and "A" rows, including those
            ' written by Grava_Inventario_Item, are left out.
            varSql = "Select * from produtos_movestoquef Where TipoES <> 'A' and DataMovimento > '" & cFormat.DataMySQL(vlDataINV) & "' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(varCodigoProduto) & "' Order by DataMovimento"
            Dim vlDtMovEst As DataTable = vcADOCom.FillTable(varSql, 30)
            Dim varData As String = ""
            For varContM = 0 To vlDtMovEst.Rows.Count - 1
                If Not IsNothing(varLabel) Then
                    varLabel.Text = "Processando... " & vlDtGeral.Rows.Count - vlCont & " - " & varCodigoProduto & " -> " & vlDtMovEst.Rows(varContM)("DataMovimento").ToString
                    Application.DoEvents()
                End If
                'Se ainda não achou a data de inicio
                If varData = "" Then
                    ' On the first movement vlDataINV is set one month back so that, if no month
                    ' change follows, the closing loop still writes the month of that movement.
                    vlDataINV = CDate(vlDtMovEst.Rows(varContM)("DataMovimento").ToString).AddMonths(-1)
                    varData = Format(CDate(vlDtMovEst.Rows(varContM)("DataMovimento").ToString), "MM/yyyy")
                End If
                'Verifica se mudou o mes
                If Not varData = Format(CDate(vlDtMovEst.Rows(varContM)("DataMovimento").ToString), "MM/yyyy") Then
                    ' The finished month is dated at its end; CDate parses "01/" plus the MM/yyyy
                    ' text with the current culture, which therefore has to read the day first.
                    vlDataINV = cFuncoes.Data_MesFim(CDate("01/" & varData))
                    'Grava Inventario Mes Anterior
                    Grava_Inventario_Item(vlDataINV, varCodigoLoja, varCodigoProduto, varUnidade, vlSaldoEstoque, vlCustoMedio, vcADOCom)
                    'Grava dados zerados para as datas sem movimento (dia 30/06 (Sem Movimento), 31/07 (Sem Movimento), 31/08 (Com Movimento)
                    'Alterado 06/07/2022 - Proc. todos meses
                    While Format(vlDataINV.AddMonths(1), "MM/yyyy") <> Format(CDate(vlDtMovEst.Rows(varContM)("DataMovimento").ToString), "MM/yyyy")
                        vlDataINV = cFuncoes.Data_MesFim(vlDataINV.AddMonths(1))
                        Grava_Inventario_Item(vlDataINV, varCodigoLoja, varCodigoProduto, varUnidade, vlSaldoEstoque, vlCustoMedio, vcADOCom)
                    End While
                    varData = Format(CDate(vlDtMovEst.Rows(varContM)("DataMovimento").ToString), "MM/yyyy")
                End If
                'Verifica e Calcula Custo Medio
                If vlDtMovEst.Rows(varContM)("CodigoHistorico").ToString = "Compra" Then
                    Dim varQtdAntiga As Double = vlDtMovEst.Rows(varContM)("Quantidade").ToString
                    Dim varCustoAntigo As Double = (vlDtMovEst.Rows(varContM)("CustoFiscal").ToString) * varQtdAntiga
                    ' Weighted average of stock on hand and the purchase, rounded to three
                    ' decimals: 10 units at 5 plus a purchase of 10 at 8 gives (50 + 80) / 20 =
                    ' 6.5. The stock used is the balance before this movement, since
                    ' vlSaldoEstoque is replaced only afterwards.
                    vlCustoMedio = Format(((vlSaldoEstoque * vlCustoMedio) + varCustoAntigo) / (varQtdAntiga + vlSaldoEstoque), "0.000")
                End If
                'Atualiza Estoque
                vlSaldoEstoque = vlDtMovEst.Rows(varContM)("Calc_SaldoEstoque").ToString
            Next

            ' Closes with month-end snapshots up to but not including the current month: if the
            ' current month is M and the last snapshot is at the end of M-2, only M-1 is written.
            ' A product with no movements gets every month after its last snapshot date.
            Do While (Format(vlDataINV.AddMonths(1), "yyyyMM") < Format(Now(), "yyyyMM"))
                vlDataINV = cFuncoes.Data_MesFim(vlDataINV.AddMonths(1))
                Grava_Inventario_Item(vlDataINV, varCodigoLoja, varCodigoProduto, varUnidade, vlSaldoEstoque, vlCustoMedio, vcADOCom)
            Loop
        Next
        If Not IsNothing(varLabel) Then
            varLabel.Text = "Pronto"
        End If
    End Sub

    ''' <summary>
    ''' Derives a snapshot at an earlier date by undoing non-A movements that fall strictly between
    ''' varDataInventarioGerar and the last open inventory: each E is subtracted and each S added
    ''' back, while C rows are not undone. Example: inventory 20 with E 5 and S 3 in that interval
    ''' gives 20 - 5 + 3 = 18, stored with the last inventory's cost.
    ''' </summary>
    Public Shared Sub Gerar_InventarioPI2Retro(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, varDataInventarioGerar As Date, Optional ByRef varLabel As System.Windows.Forms.Label = Nothing)

        Dim varSql As String
        varSql = "Select * from produtos Order by CodigoProduto"
        Dim vlDtGeral As DataTable = vcADOCom.FillTable(varSql, 30)
        Dim vlDataINV As Date
        Dim varCodigoProduto As String = ""
        Dim varUnidade As String = ""
        Dim vlSaldoEstoque As Double = 0
        Dim vlCustoMedio As Double = 0
        For vlCont = 0 To vlDtGeral.Rows.Count - 1
            varCodigoProduto = vlDtGeral.Rows(vlCont)("CodigoProduto").ToString
            varUnidade = vlDtGeral.Rows(vlCont)("Unidade").ToString
            If varCodigoProduto = "000006" Then Beep()
            ' Products with an empty code are skipped entirely.
            If varCodigoProduto = "" Then Continue For
            vlSaldoEstoque = 0
            vlCustoMedio = 0
            vlDataINV = UltimoInventarioItem(vcADOCom, varCodigoLoja, varCodigoProduto, vlSaldoEstoque, vlCustoMedio)
            vlDataINV = vlDataINV
            varSql = "Select * from produtos_movestoquef Where TipoES <> 'A' and DataMovimento > '" & cFormat.DataMySQL(varDataInventarioGerar) & "' and DataMovimento < '" & cFormat.DataMySQL(vlDataINV) & "' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(varCodigoProduto) & "' Order by DataMovimento"
            Dim vlDtMovEst As DataTable = vcADOCom.FillTable(varSql, 30)

            For varContM = 0 To vlDtMovEst.Rows.Count - 1

                If Not IsNothing(varLabel) Then
                    varLabel.Text = "Processando... " & vlDtGeral.Rows.Count - vlCont & " - " & varCodigoProduto & " -> " & vlDtMovEst.Rows(varContM)("DataMovimento").ToString
                    Application.DoEvents()
                End If

                If vlDtMovEst.Rows(varContM)("TipoES").ToString = "E" Then vlSaldoEstoque -= vlDtMovEst.Rows(varContM)("Quantidade").ToString * 1
                If vlDtMovEst.Rows(varContM)("TipoES").ToString = "S" Then vlSaldoEstoque += vlDtMovEst.Rows(varContM)("Quantidade").ToString * 1
            Next

            ' One snapshot per product, written even when no movement falls in the interval, in
            ' which case it repeats the last inventory's quantity.
            Grava_Inventario_Item(varDataInventarioGerar, varCodigoLoja, varCodigoProduto, varUnidade, vlSaldoEstoque, vlCustoMedio, vcADOCom)
        Next


        If Not IsNothing(varLabel) Then
            varLabel.Text = "Pronto"
        End If

    End Sub

    ''' <summary>
    ''' Same monthly walk as Gerar_InventarioPI2 but ignoring existing inventories: balance and cost
    ''' start from 0 for every product.
    ''' </summary>
    Public Shared Sub Gerar_InventarioPI2xxx(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, Optional ByRef varLabel As System.Windows.Forms.Label = Nothing)
        '-----------------------------------------------------------------------------------------------------------------------------------------------
        'Faz todo o calculo para gerar os inventarios mensais, da data inicial de estoque ate o dia atual. Deve processar todos os itens do cadastro.
        '-----------------------------------------------------------------------------------------------------------------------------------------------
        Dim varSql As String
        varSql = "Select * from produtos Order by CodigoProduto"
        Dim vlDtGeral As DataTable = vcADOCom.FillTable(varSql, 30)
        Dim vlDataINV As Date
        Dim varCodigoProduto As String = ""
        Dim varUnidade As String = ""
        Dim vlSaldoEstoque As Double = 0
        Dim vlCustoMedio As Double = 0
        For vlCont = 0 To vlDtGeral.Rows.Count - 1
            varCodigoProduto = vlDtGeral.Rows(vlCont)("CodigoProduto").ToString
            varUnidade = vlDtGeral.Rows(vlCont)("Unidade").ToString
            If varCodigoProduto = "000006" Then Beep()
            ' No date filter here: every non-A movement of the product in the store is replayed.
            varSql = "Select * from produtos_movestoquef Where TipoES <> 'A' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(varCodigoProduto) & "' Order by DataMovimento"
            Dim vlDtMovEst As DataTable = vcADOCom.FillTable(varSql, 30)
            Dim varData As String = ""
            'Calcula TODOS os meses para encontrar o último, cálculo automatizado.
            vlSaldoEstoque = 0
            vlCustoMedio = 0
            For varContM = 0 To vlDtMovEst.Rows.Count - 1
                If Not IsNothing(varLabel) Then
                    varLabel.Text = "Processando... " & vlDtGeral.Rows.Count - vlCont & " - " & varCodigoProduto & " -> " & vlDtMovEst.Rows(varContM)("DataMovimento").ToString
                    Application.DoEvents()
                End If
                'Se ainda não achou a data de inicio
                If varData = "" Then
                    vlDataINV = CDate(vlDtMovEst.Rows(varContM)("DataMovimento").ToString).AddMonths(-1)
                    varData = Format(CDate(vlDtMovEst.Rows(varContM)("DataMovimento").ToString), "MM/yyyy")
                End If
                'Verifica se mudou o mes
                If Not varData = Format(CDate(vlDtMovEst.Rows(varContM)("DataMovimento").ToString), "MM/yyyy") Then
                    vlDataINV = cFuncoes.Data_MesFim(CDate("01/" & varData))
                    'Grava Inventario Mes Anterior
                    Grava_Inventario_Item(vlDataINV, varCodigoLoja, varCodigoProduto, varUnidade, vlSaldoEstoque, vlCustoMedio, vcADOCom)
                    'Grava dados zerados para as datas sem movimento (dia 30/06 (Sem Movimento), 31/07 (Sem Movimento), 31/08 (Com Movimento)
                    While Format(vlDataINV.AddMonths(1), "MM/yyyy") <> Format(CDate(vlDtMovEst.Rows(varContM)("DataMovimento").ToString), "MM/yyyy")
                        vlDataINV = cFuncoes.Data_MesFim(vlDataINV.AddMonths(1))
                        Grava_Inventario_Item(vlDataINV, varCodigoLoja, varCodigoProduto, varUnidade, vlSaldoEstoque, vlCustoMedio, vcADOCom)
                    End While
                    varData = Format(CDate(vlDtMovEst.Rows(varContM)("DataMovimento").ToString), "MM/yyyy")
                End If
                'Verifica e Calcula Custo Medio

                If vlDtMovEst.Rows(varContM)("CodigoHistorico").ToString = "Compra" Then
                    Dim varQtdAntiga As Double = vlDtMovEst.Rows(varContM)("Quantidade").ToString
                    Dim varCustoAntigo As Double = (vlDtMovEst.Rows(varContM)("CustoFiscal").ToString) * varQtdAntiga
                    vlCustoMedio = Format(((vlSaldoEstoque * vlCustoMedio) + varCustoAntigo) / (varQtdAntiga + vlSaldoEstoque), "0.000")
                End If

                'Atualiza Estoque
                vlSaldoEstoque = vlDtMovEst.Rows(varContM)("Calc_SaldoEstoque").ToString
            Next

            ' vlDataINV is declared outside the product loop and changes only on movement dates,
            ' so a product with no movements continues from the date the previous product left.
            Do While (Format(vlDataINV.AddMonths(1), "yyyyMM") < Format(Now(), "yyyyMM"))
                vlDataINV = cFuncoes.Data_MesFim(vlDataINV.AddMonths(1))
                Grava_Inventario_Item(vlDataINV, varCodigoLoja, varCodigoProduto, varUnidade, vlSaldoEstoque, vlCustoMedio, vcADOCom)
            Loop
        Next

        If Not IsNothing(varLabel) Then
            varLabel.Text = "Pronto"
        End If
    End Sub

    ''' <summary>
    ''' Returns the EstoqueContado text when FindRow reports an existing row (vIDNew False and a row
    ''' returned), otherwise 0; with no declared return type the result is an Object.
    ''' </summary>
    Public Shared Function Procura_SaldoInventario(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, varDataInventario As Date, varCodigoProduto As String)
        Dim varSqlI As String = "Fechado = 'A' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(varCodigoProduto) & "' and DataInventario = '" & Format(varDataInventario, "yyyy-MM-dd") & "' ;"
        Dim vlDr As DataRow
        vlDr = vcADOCom.FindRow("produtos_inventario", varSqlI)
        If vcADOCom.vIDNew = False And Not IsNothing(vlDr) Then
            Return vlDr("EstoqueContado").ToString
        End If
        Return 0
    End Function


    ''' <summary>
    ''' Writes one snapshot per product for one store. The balance is the Calc_SaldoEstoque of the
    ''' latest non-A movement up to the date, or the product's current store column when there is
    ''' none; the cost is the product's UCusto_NotaFiscalGeral when numeric, otherwise 0.
    ''' </summary>
    Public Shared Sub Gera_InventarioDesc(ByRef vcADOCom As cBancoDados, varCodigoLoja As String, varDataInventario As Date, Optional ByRef varLabel As System.Windows.Forms.Label = Nothing)
        ' Any date in a month is moved to that month's last day, which serves as both the movement
        ' cutoff and the snapshot date.
        varDataInventario = cFuncoes.Data_MesFim(varDataInventario)

        Dim varComplemento As String = Now & " ------> Analisando Estoque "
        Dim varArq As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\PNLog.txt"
        cFile.GravaTXT(varArq, varComplemento, False, False)

        Dim varSql As String

        varSql = "Select * from produtos Order by CodigoProduto"
        Dim vlDtGeral As DataTable = vcADOCom.FillTable(varSql, 30)
        Dim varRowProd As DataRow

        For vlCont = 0 To vlDtGeral.Rows.Count - 1
            varRowProd = vlDtGeral.Rows(vlCont)

            Dim vlCusto As Double = 0
            Dim varSaldoEstoque As Double = 0
            varSql = "Select * from produtos_movestoquef Where TipoES <> 'A' and DataMovimento <= '" & cFormat.DataMySQL(varDataInventario) & "' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(vlDtGeral.Rows(vlCont)("CodigoProduto")) & "' Order by DataMovimento Desc, Id Desc Limit 1 "
            Dim vlDr As DataRow = vcADOCom.FindRow(varSql)

            If varRowProd("CodigoProduto").ToString = "011576" Then Beep()

            ' Existe takes the ledger balance; Novo, meaning no movement up to the date, falls
            ' back to the current store column; any other FindRow state leaves the balance at 0.
            If vcADOCom.vRowNew = vRowRet.Existe Then
                varSaldoEstoque = vlDr("Calc_SaldoEstoque").ToString
            Else
                If vcADOCom.vRowNew = vRowRet.Novo Then
                    varSaldoEstoque = varRowProd("EstQuantidade_" & varCodigoLoja).ToString
                End If
            End If

            If Not IsNothing(varLabel) Then
                varLabel.Text = "Processando... " & vlDtGeral.Rows.Count - vlCont & " - " & varRowProd("CodigoProduto").ToString
                Application.DoEvents()
            End If
            Dim varPreco = True
            If IsNumeric(vlDtGeral.Rows(vlCont).Item("UCusto_NotaFiscalGeral").ToString) Then
                vlCusto = vlDtGeral.Rows(vlCont).Item("UCusto_NotaFiscalGeral").ToString
            End If

            Grava_Inventario_Item(varDataInventario, varCodigoLoja, varRowProd("CodigoProduto").ToString, varRowProd("Unidade").ToString, varSaldoEstoque, vlCusto, vcADOCom)


        Next
    End Sub

    ''' <summary>
    ''' For each product, scans its count ("C") movements from a fixed start date, newest first, and
    ''' logs the first count date that shares its DataMovimento with a movement whose
    ''' CodigoHistorico contains Venda, then moves on to the next product.
    ''' </summary>
    Public Shared Sub TmpWelvarix(ByRef vcADOCom As cBancoDados, varCodigoLoja As String)
        Dim varComplemento As String = Now & " ------> Analisando MovEstoque "
        Dim varArq As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\PNLog.txt"
        cFile.GravaTXT(varArq, varComplemento, False, False)

        Dim varSql As String
        varSql = "Select * from produtos Order by CodigoProduto Desc"
        Dim vlDtGeral As DataTable = vcADOCom.FillTable(varSql, 30)

        For varCont = 0 To vlDtGeral.Rows.Count - 1

            varSql = "Select * from produtos_movestoquef Where TipoES = 'C' and DataMovimento >= '" & "2020-12-31" & "' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(vlDtGeral.Rows(varCont)("CodigoProduto")) & "' Order by DataMovimento Desc, Id Desc "

            Dim vlDtGeralMov As DataTable = vcADOCom.FillTable(varSql, 30)
            For varContG = 0 To vlDtGeralMov.Rows.Count - 1
                varSql = "Select * from produtos_movestoquef Where DataMovimento = '" & cFormat.DataMySQL(vlDtGeralMov.Rows(varContG)("DataMovimento")) & "' and CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(vlDtGeral.Rows(varCont)("CodigoProduto")) & "' "
                varSql &= " and codigohistorico like '%Venda%'"
                Dim vlDr As DataRow = vcADOCom.FindRow(varSql)
                ' vIDNew False means FindRow found such a sale; Exit For leaves only the inner
                ' loop over counts.
                If Not vcADOCom.vIDNew Then
                    varComplemento = vlDtGeralMov.Rows(varContG)("DataMovimento") & " ; " & vlDtGeral.Rows(varCont)("CodigoProduto") & " ; " & vlDtGeral.Rows(varCont)("Descricao")
                    cFile.GravaTXT(varArq, varComplemento, False, False)
                    Exit For
                End If
            Next

        Next


    End Sub

    Public Shared Function ImportaEstoqueExcel(varArquivoExcel As String, varCodigoLoja As String, varDataInventario As Date, ByRef vcADOCom As cBancoDados) As Boolean

    End Function

    ''' <summary>
    ''' Fills Calc_CNFiscal on every ledger row of a store with a carried fiscal cost, per product
    ''' in date then Id order. While the carry is 0 each row's CustoFiscal is taken, and each
    ''' NFCompras row replaces it: costs 0, 4, 5 (NFCompras), 6 give 0, 4, 5, 5. Products whose only
    ''' movement is Cadastro are also logged to PNLog.txt.
    ''' </summary>
    Public Shared Sub CorrigeCustoMovEstoque(ByRef vcADOCom As cBancoDados, varCodigoLoja As String)
        Dim varSqlMov As String

        varSqlMov = "Select * from produtos Order by CodigoProduto Desc"
        Dim vlDtGeral As DataTable = vcADOCom.FillTable(varSqlMov, 30)
        For varCont = 0 To vlDtGeral.Rows.Count - 1
            varSqlMov = "Select * from produtos_movestoquef Where CodigoLoja = '" & TextoSQL(varCodigoLoja) & "' and CodigoProduto = '" & TextoSQL(vlDtGeral.Rows(varCont)("CodigoProduto")) & "' Order by DataMovimento, Id"
            Dim vlDtGeralMov As DataTable = vcADOCom.FillTable(varSqlMov, 30)
            Dim varCustoFiscal As Double = 0
            If vlDtGeralMov.Rows.Count = 1 Then
                If vlDtGeralMov.Rows(0)("CodigoHistorico").ToString = "Cadastro" Then
                    Dim varMsg As String = Now & " * Somente Cadastro : " & vlDtGeral.Rows(varCont)("CodigoProduto")
                    Dim varArq As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\PNLog.txt"
                    cFile.GravaTXT(varArq, varMsg, False, False)
                End If
            End If
            For varContG = 0 To vlDtGeralMov.Rows.Count - 1

                If varCustoFiscal = 0 Then
                    varCustoFiscal = vlDtGeralMov.Rows(varContG)("CustoFiscal").ToString * 1
                End If

                If vlDtGeralMov.Rows(varContG)("CodigoHistorico").ToString = "NFCompras" Then
                    varCustoFiscal = vlDtGeralMov.Rows(varContG)("CustoFiscal").ToString
                End If

                ' Two decimals with a dot separator, whatever the current culture.
                Dim varValor As String = Format(varCustoFiscal, "0.00").Replace(",", ".")
                vcADOCom.Comando_SQL("Update produtos_movestoquef set Calc_CNFiscal = '" & varValor & "' where id = '" & TextoSQL(vlDtGeralMov.Rows(varContG)("ID").ToString) & "'", False)

            Next varContG
        Next


    End Sub

    Public Shared Sub Recalcula_Custos()

        'Temporariamente desativado. Em 07/06/2023 removidos pois variavel não existia. cADOComLoc
        'Deve ter uma atualização de banco antes de habilitar este recurso.

    End Sub

    ''' <summary>
    ''' Resets EstoqueComprometido to 0 for every product first, so a product without qualifying
    ''' items ends at 0; each product found in the query then receives its summed item quantity.
    ''' </summary>
    Public Shared Sub Calcula_EstoqueComprometido(ByRef vcADOCom As cBancoDados)

        vcADOCom.Comando_SQL("UPDATE produtos SET EstoqueComprometido = '0'", False)

        ' Items link to headers through Id_Referencia = "OPC-" plus the header Id; the WHERE
        ' conditions on opinternac columns drop items without a matching header, so the LEFT JOIN
        ' behaves as an inner join.
        Dim vlSQL As String = "SELECT opinternai.CodigoProduto, SUM(opinternai.Quantidade) AS QtdTotal FROM opinternai
                                    LEFT JOIN opinternac ON opinternai.Id_Referencia = CONCAT('OPC-', opinternac.Id) 
                                    Where opinternai.Id <> '' And opinternac.CodigoLoja = '000001' 
                                    And opinternac.Situacao = '1' And opinternac.CodigoTipoOp = 'PRE' 
                                    GROUP BY codigoproduto"

        Dim vlDt As DataTable

        vlDt = vcADOCom.FillTable(vlSQL, 30)

        Dim vlDr As DataRow

        For X As Integer = 0 To vlDt.Rows.Count - 1
            vlDr = vlDt.Rows(X)
            vcADOCom.Comando_SQL("UPDATE produtos SET EstoqueComprometido = '" & cFormat.MoedaMySQL(vlDr("QtdTotal"), "") & "' Where CodigoProduto = '" & TextoSQL(vlDr("CodigoProduto")) & "'", False)
        Next

    End Sub

    ''' <summary>
    ''' Returns False without work when vgADOComLoc is Nothing; the work itself uses a new
    ''' cBancoDados built from vgADOComLoc on a thread pool thread. An exception from the task
    ''' propagates from Await, with Processando set back to False.
    ''' </summary>
    Public Shared Async Function Calcula_EstoqueComprometidoASync() As Task(Of Boolean)

        If IsNothing(vgADOComLoc) Then Return False

        Processando = True

        ' The background work gets its own cBancoDados built from vgADOComLoc rather than using
        ' that object directly.
        Dim vlADOCom As New cBancoDados(vgADOComLoc)
        Try
            Await Task.Run(Sub() Calcula_EstoqueComprometido(vlADOCom))
        Finally
            Processando = False
        End Try

        Return True

    End Function


End Class
