' Imports NF-e XML data into stock-movement rows, then derives running stock balances, weighted
' average cost and monthly partial inventories from those rows. It also loads lists of access keys
' from semicolon-separated CSV files. SPD_ProcessaMovXML reads one key's XML, classifies it
' against the company CNPJ, writes one spd_movxml row per eligible item, and replaces the
' document's spd_avisos rows with the messages in cAvisosErros. SPD_CalculaSaldoCustoMedio replays
' each product's rows in date order to fill SaldoLoja, SaldoTotal and CustoFiscal, and
' SPD_GeraInventariosParciais reads those results to write inventory rows plus TipoES 'P' marker
' rows, which both routines filter out. The CSV readers share cChavesList: Le_CSV_ChavesAdd fills
' it, Le_CSV_ChavesContabilizadas flags or appends to it, and Le_CSV_ChavesDel keeps only the keys
' its file lists.
Partial Public Class cSPED

	''' <summary>
	''' Works on the spd_ecaxmls row for the key, which is used without a null check and so must
	''' already exist. Movement rows and warnings are written only when the company is the emitter
	''' or the recipient; otherwise the early Exit Sub leaves the warnings unsaved.
	''' </summary>
	Private Sub SPD_ProcessaMovXML(varCNPJ As String, vChave As String, varDataCompetencia As Date, vPathXMLs As String, ByRef vcADOCom As cBancoDados)
		'Acumula em uma tabela separada todos os dados para gerar arquivos posteriormente
		If cFormat.Somente_Numero(vChave, "") = "00000000000000000000000000000000000000000000" Then Beep()
		' Reduced to digits so it can be compared with the digit-only emitter and recipient
		' numbers below.
		varCNPJ = cFormat.Somente_Numero(varCNPJ, "")
		' Messages from the previous document are dropped, so what gets stored in spd_avisos at
		' the end belongs to this key only.
		cAvisosErros.Clear()
		Dim tNFeChave As New NFe_Chave(vChave)
		If Not tNFeChave.ChaveValida Then
			cAvisosErros.Add("Erro : Chave inválida - " & vChave)
			Return
		End If
		Dim varFullXMLFile As String = ""
		' Prefers the path derived from the key; otherwise searches vPathXMLs for either
		' "<key>-nfe.xml" or "<key>.xml", given as pipe-separated alternatives.
		If Not System.IO.File.Exists(tNFeChave.PathACBrFullFile) Then
			Dim tPossibleNames As String = vChave & "-nfe.xml"
			tPossibleNames &= "|" & vChave & ".xml"
			varFullXMLFile = cFile.Search(tPossibleNames, vPathXMLs, 0)
		Else
			varFullXMLFile = tNFeChave.PathACBrFullFile
		End If
		Dim tRowECAXML As DataRow = vcADOCom.FindRow("spd_ecaxmls", "ChaveDFe = '" & tNFeChave.ChaveNum & "'")
		tRowECAXML("ChaveDFe") = cFormat.Somente_Numero(vChave, "")
		' The stored TipoDFe is read before the Transferencia/Venda reclassification below, so the
		' fallback operation type on movement rows keeps the value from before this call.
		Dim varId_DFe As String = CStr(tRowECAXML("Id"))
		Dim vTipoDFe As String = CStr(tRowECAXML("TipoDFe"))
		' Without an XML, ArquivoXML becomes "0" and the method returns before any movement or
		' warning row is written, so this error stays only in cAvisosErros.
		If varFullXMLFile = "" Then
			tRowECAXML("ArquivoXML") = "0"
			vcADOCom.UpdateRow(Nothing)
			cAvisosErros.Add("Erro : XML não encontrado : " & vChave)
			Exit Sub
		Else
			Dim tNFe As New NFe_VeltaTia
			tNFe.Conector.Path_DocumentoXML = varFullXMLFile
			tNFe.LeiaXML("")
			tRowECAXML("EmitenteNome") = tNFe.NFeEmitente.Nome
			tRowECAXML("DestinatarioCNPJ") = tNFe.NFeDestinatario.CPF
			' Only the first nine digits are compared, so an emitter and recipient that share them
			' reclassify the document as Transferencia.
			If cFormat.Left(cFormat.Somente_Numero(tNFe.NFeEmitente.CNPJ, ""), 9) = cFormat.Left(cFormat.Somente_Numero(tNFe.NFeDestinatario.CPF, ""), 9) Then
				tRowECAXML("TipoDFe") = "Transferencia"
			End If
			' Venda overrides Transferencia when the emitter shares the company's first nine
			' digits and the first item's CFOP is in the list; only NFeProdutos(0) is checked, so
			' at least one item is required.
			If cFormat.Left(cFormat.Somente_Numero(tNFe.NFeEmitente.CNPJ, ""), 9) = cFormat.Left(cFormat.Somente_Numero(varCNPJ, ""), 9) Then
				Dim varCFOPsVenda As String = ""
				varCFOPsVenda &= "5101;5102;5105;5106;5401;5403;5405;"
				varCFOPsVenda &= "6101;6102;6105;6106;6401;6403;6405;"
				' Appending ";" stops partial matches: "5102;" is found in the list, while "510;"
				' is not.
				If varCFOPsVenda.Contains(tNFe.NFeProdutos(0).CFOP & ";") Then
					tRowECAXML("TipoDFe") = "Venda"
				End If
			End If
			tRowECAXML("DestinatarioNome") = tNFe.NFeDestinatario.Nome
			tRowECAXML("ArquivoXML") = "1"
			vcADOCom.UpdateRow(Nothing)
			Dim varNextId_SPD_MovXML As Nullable(Of Integer)
			' Full-digit equality is required here, unlike the nine-digit checks above, so another
			' branch with the same first digits falls to Exit Sub.
			If cFormat.Somente_Numero(tNFe.NFeEmitente.CNPJ, "") = varCNPJ Or cFormat.Somente_Numero(tNFe.NFeDestinatario.CPF, "") = varCNPJ Then
				Dim varES As String = ""
				Dim varEntradaSaida As String = ""
				' As emitter, TipoEF is "E" and the XML direction is kept: TipoES "1" gives S,
				' anything else gives E.
				If cFormat.Somente_Numero(tNFe.NFeEmitente.CNPJ, "") = varCNPJ Then
					'Nota Saída do emitente entendendo que como emitente, ela é entrada para a empresa empresa
					varEntradaSaida = "E"
					If tNFe.NFeIDE.TipoES = "1" Then varES = "S" Else varES = "E"
				Else
					If cFormat.Somente_Numero(tNFe.NFeDestinatario.CPF, "") = varCNPJ Then
						'Nota Saída da empresa entendendo que como destinatário, ela é entrada para a empresa empresa
						If cFormat.Left(cFormat.Somente_Numero(tNFe.NFeEmitente.CNPJ, ""), 9) <> cFormat.Left(cFormat.Somente_Numero(varCNPJ, ""), 9) Then
							varEntradaSaida = "F"
						Else
							varEntradaSaida = "E"
						End If
						If tNFe.NFeIDE.TipoES = "0" Then varES = "S" Else varES = "E"
					Else
					End If
				End If
				For Each tNFeProd As NFeProduto In tNFe.NFeProdutos
					Dim vTipoOperacao As String = ""
					' Items with these CFOPs only produce a warning and never reach stock
					' processing.
					Dim varCFOPsComb As String = "5655;5929;6929;5412;"
					If varCFOPsComb.Contains(tNFeProd.CFOP & ";") Then
						cAvisosErros.Add("Aviso : CFOP " & tNFeProd.CFOP & " (Vinculada, combustível, imobilizado) - nao processa estoque " & tNFeProd.CodigoProduto & " - " & vChave)
					Else
						Dim varCodigoInterno As String = ""
						Dim varMultiplicador As Double = 1
						' Lookup key built as "<emitter digits>(#)<supplier product code>".
						Dim varfornecedor_composto As String = cFormat.Somente_Numero(tNFe.NFeEmitente.CNPJ, "") & "(#)" & tNFeProd.CodigoProduto
						If varEntradaSaida = "F" Then
							Dim t_ProdForn As cProdForn
							' When no mapping exists, a stub cProdForn is registered and the row
							' is still written with an empty CodigoProduto and multiplier 1; the
							' cost routines skip empty product codes.
							t_ProdForn = Get_ProdForn(varfornecedor_composto)
							If Not IsNothing(t_ProdForn) Then
								varCodigoInterno = t_ProdForn.CodigoInterno
								' Quantities are scaled by the supplier's multiplier when stored, and the
								' unit value divided by it. Example: 3 boxes at 24,00 with multiplier 12
								' store 36 at 2,00.
								varMultiplicador = t_ProdForn.Multiplicador
							Else
								cAvisosErros.Add("Erro : prod forn nao encontrado : " & varfornecedor_composto & " - " & vChave)
								Dim mProdForn As New cSPED.cProdForn
								mProdForn.CNPJ = tNFe.NFeEmitente.CNPJ
								mProdForn.CodigoFornecedorComposto = varfornecedor_composto
								mProdForn.CodigoProdutoFornecedor = tNFeProd.CodigoProduto
								mProdForn.UnidadeOrigem = tNFeProd.Unidade
								AddProdForn(mProdForn)
							End If
						Else
							' Non-third-party documents use the XML's own product code and make
							' sure spd_produtos has it.
							varCodigoInterno = tNFeProd.CodigoProduto
							SPD_ConfereProduto(tNFeProd, vcADOCom)
						End If
						' Only third-party entries get their own operation type, Compra, Brinde or
						' Outras-E; every other case leaves it empty, so TipoDFe is used instead.
						If varEntradaSaida = "F" And varES = "E" Then
							Dim varCFOPsCompra As String = ""
							varCFOPsCompra &= "5101;5102;5105;5106;5401;5403;5405;"
							varCFOPsCompra &= "6101;6102;6105;6106;6401;6403;6405;"
							If varCFOPsCompra.Contains(tNFeProd.CFOP & ";") Then
								vTipoOperacao = "Compra"
							Else
								vTipoOperacao = "Outras-E"
								Dim varCFOPsBrinde As String = "5910;6910;6911;"
								If varCFOPsBrinde.Contains(tNFeProd.CFOP & ";") Then
									vTipoOperacao = "Brinde"
								End If
							End If
						End If
						' Whitelist of CFOPs that move stock; any other CFOP produces the warning
						' in the Else branch.
						Dim varCFOPsSaidaComMovimenta As String = "5102;5405;5101;5401;5403;6102;6403;6101;6401;6105;6106;"
						varCFOPsSaidaComMovimenta &= "1202;1411;1201;1410;2202;2411;2201;2410;"
						varCFOPsSaidaComMovimenta &= "5152;"
						varCFOPsSaidaComMovimenta &= "5910;6910;6911;"
						varCFOPsSaidaComMovimenta &= "5927;"
						varCFOPsSaidaComMovimenta &= "5202;5411;5201;5410;6202;6411;6201;6410;"
						varCFOPsSaidaComMovimenta &= "1102;1403;1101;2102;2403;"
						varCFOPsSaidaComMovimenta &= "5912;5913;5905;5906;5915;5916;1912;6915;6916;"
						varCFOPsSaidaComMovimenta &= "5556;"
						varCFOPsSaidaComMovimenta &= "1908;"
						varCFOPsSaidaComMovimenta &= "5949;6949;1949;2949;"
						If varCFOPsSaidaComMovimenta.Contains(tNFeProd.CFOP & ";") Then
							' Matched on formatted company, document Id and item, so reprocessing
							' the same key rewrites the row this filter finds; when FindRow
							' returns Nothing the item is not stored.
							Dim varFindItem As String = "Tb_Referencia  = 'spd_ecaxmls' and EmpresaOrigem = '" & cFormat.Format_CPFCNPJ(varCNPJ, False) & "' "
							varFindItem = varFindItem & " and Id_Referencia = '" & varId_DFe & "' and Item = '" & tNFeProd.Item & "' "
							Dim tRowNovo As DataRow = vcADOCom.FindRow("spd_movxml", varFindItem)
							If Not IsNothing(tRowNovo) Then
								tRowNovo("Tb_Referencia") = "spd_ecaxmls"
								tRowNovo("EmpresaOrigem") = cFormat.Format_CPFCNPJ(varCNPJ, False)
								tRowNovo("Id_Referencia") = varId_DFe
								tRowNovo("Item") = tNFeProd.Item

								tRowNovo("Situacao") = "P"

								' An empty item-level type falls back to the document type read
								' before reclassification.
								tRowNovo("TipoOperacao") = If(vTipoOperacao <> "", vTipoOperacao, vTipoDFe)
								tRowNovo("TipoEF") = varEntradaSaida

								tRowNovo("DataMovimento") = varDataCompetencia
								tRowNovo("CFOP") = tNFeProd.CFOP
								tRowNovo("CodigoProduto") = varCodigoInterno
								tRowNovo("ChaveDFe") = vChave
								tRowNovo("TipoES") = varES
								tRowNovo("Unidade") = tNFeProd.Unidade
								tRowNovo("Quantidade") = CDbl(tNFeProd.Quantidade) * varMultiplicador
								tRowNovo("ValorUnitario") = CDbl(tNFeProd.ValorUnitario) / varMultiplicador
								vcADOCom.UpdateRow(Nothing)
							End If
						Else
							cAvisosErros.Add("Aviso : CFOP desconhecida não processado estoque : " & tNFeProd.CFOP & " - " & tNFeProd.CodigoProduto & " - " & vChave)
						End If
					End If
				Next
			Else
				Exit Sub
			End If
			' The document's warnings are replaced as a whole: old rows are deleted, then each
			' message becomes one row stamped with the document Id, the current time and the
			' company digits.
			vcADOCom.Comando_SQL("Delete from spd_avisos Where Id_Referencia = '" & varId_DFe & "'", False)
			For i_V As Integer = 0 To cAvisosErros.Count - 1
				Dim j_V As String = cAvisosErros(i_V)
				Dim tRowAviso As DataRow = vcADOCom.FindRow("spd_avisos", "+")
				tRowAviso("Id_Referencia") = varId_DFe
				tRowAviso("DataAviso") = Date.Now
				tRowAviso("EmpresaCNPJ") = varCNPJ
				tRowAviso("Aviso") = j_V
				vcADOCom.UpdateRow(Nothing)
			Next
		End If
	End Sub

	''' <summary>
	''' Builds a SELECT on spd_produtos and fills the row only when vIDNew is set and a row came
	''' back, so existing products are left unchanged.
	''' </summary>
	Private Sub SPD_ConfereProduto(varProd As NFeProduto, ByRef vcADOCom As cBancoDados)

		' Single quotes are doubled so a code that contains an apostrophe stays inside the SQL
		' literal.
		Dim vFind As String = " Where CodigoProduto = '" & varProd.CodigoProduto.Replace("'", "''") & "' "
		Dim vOrderBy As String = ""
		Dim varSQL As String = ""

		varSQL = ""
		varSQL &= "Select * "
		varSQL &= "From spd_produtos "
		varSQL &= vOrderBy & vFind

		Dim tRowProdutos As DataRow = vcADOCom.FindRow(varSQL)
		If vcADOCom.vIDNew And Not IsNothing(tRowProdutos) Then
			tRowProdutos("EmpresaCNPJ") = "11.222.333"
			tRowProdutos("CodigoProduto") = varProd.CodigoProduto
			tRowProdutos("Descricao") = varProd.Descricao
			tRowProdutos("NCM") = varProd.NCM
			vcADOCom.UpdateRow(Nothing)
		End If
	End Sub

	''' <summary>
	''' Replays each product's movements in DataMovimento, Id order, keeping per-store and network
	''' balances plus a weighted average cost, and writes them back row by row; always returns True.
	''' </summary>
	Public Function SPD_CalculaSaldoCustoMedio(ByRef vcADOCom As cBancoDados)

		' recalculo o saldo de estoque e custo unitário a partir de uma tabela só com
		' as notas fiscais importadas (hoje uma tabela com todas notas de entrada e saída)

		Dim vFind As String = " Group by CodigoProduto Order by CodigoProduto "
		Dim vOrderBy As String = ""
		Dim varSQL As String = ""

		varSQL = ""
		varSQL &= "Select * "
		varSQL &= "From spd_movxml "
		varSQL &= vOrderBy & vFind

		' GROUP BY yields one row per distinct CodigoProduto, and only that column is used from
		' it.
		Dim vTable As System.Data.DataTable = vcADOCom.FillTable(varSQL, 30)
		Dim vSaldoTotalRede As Double = 0
		' Index comes from EmpresaOrigem, so store numbers must fall in 0 to 9.
		Dim vSaldoLoja(0 To 9) As Double 'vetor referente as 10 lojas
		Dim vCustoUnitarioMedio As Double

		' para cada produto

		For i_R As Integer = 0 To vTable.Rows.Count - 1
			If vTable.Rows(i_R)("CodigoProduto").ToString = "" Then
				Continue For
			End If
			' zera saldo, custo unitário
			For i_S As Integer = 0 To 9
				vSaldoLoja(i_S) = 0
			Next
			vSaldoTotalRede = 0
			vCustoUnitarioMedio = 0
			' Excludes the 'P' marker rows written by SPD_GeraInventariosParciais; ordering by
			' date and then Id makes the replay repeatable.
			varSQL = "Select * from spd_movxml Where TipoES <> 'P' and CodigoProduto = '" & vTable.Rows(i_R)("CodigoProduto").ToString.Replace("'", "''") & "' Order by DataMovimento, Id"
			Dim vTable_Estoque As System.Data.DataTable = vcADOCom.FillTable(varSQL, 30)
			' para cada movimentação
			For i_R_E As Integer = 0 To vTable_Estoque.Rows.Count - 1
				Dim vRow As DataRow = vTable_Estoque.Rows(i_R_E)
				' For a value formatted as NN.NNN.NNN/0003-NN, Mid(...,12,4) is "0003", which
				' gives store 3.
				Dim vNumLoja As Integer = CInt(Mid(CStr(vRow("EmpresaOrigem")), 12, 4))
				Dim vUpdate_UnitarioFiscal As String = ""
				' An "I" row sets that store's balance to its quantity and the average to its
				' CustoFiscal, then the network total is recomputed as the sum of all ten stores.
				If vRow("TipoES") = "I" Then
					vSaldoLoja(vNumLoja) = vRow("Quantidade")
					vCustoUnitarioMedio = vRow("CustoFiscal")
					vSaldoTotalRede = 0
					For i_Soma As Integer = 0 To 9
						vSaldoTotalRede += vSaldoLoja(i_Soma)
					Next
				End If

				' The average is computed before the entry raises the balance: 10 units at 5,00
				' plus a purchase of 30 at 9,00 gives (50+270)/40 = 8,00. A numeric CustoFiscal
				' takes precedence over ValorUnitario.
				If vRow("TipoOperacao") = "Compra" Then
					Dim varCustoTotalAnterior As Double = vCustoUnitarioMedio * vSaldoTotalRede
					Dim vCustoTotalAtual As Double = 0
					If IsNumeric(vRow("ValorUnitario")) Then vCustoTotalAtual = vRow("Quantidade") * vRow("ValorUnitario")
					If IsNumeric(vRow("CustoFiscal")) Then vCustoTotalAtual = vRow("Quantidade") * vRow("CustoFiscal")
					vCustoUnitarioMedio = cFormat.Moeda(CStr((varCustoTotalAnterior + vCustoTotalAtual) / (vRow("Quantidade") + vSaldoTotalRede)), "", -1)
					vUpdate_UnitarioFiscal = ", CustoFiscal = '" & cFormat.MoedaMySQL(CStr(vCustoUnitarioMedio), "") & "' "
				End If


				' Free goods enter at zero cost and dilute the average: 10 units at 8,00 plus 10
				' free gives 80/20 = 4,00.
				If vRow("TipoOperacao") = "Brinde" Then
					Dim varCustoTotalAnterior As Double = vCustoUnitarioMedio * vSaldoTotalRede
					Dim vCustoTotalAtual As Double = 0
					vCustoUnitarioMedio = cFormat.Moeda(CStr((varCustoTotalAnterior + vCustoTotalAtual) / (vRow("Quantidade") + vSaldoTotalRede)), "", -1)
					vUpdate_UnitarioFiscal = ", CustoFiscal = '" & cFormat.MoedaMySQL(CStr(vCustoUnitarioMedio), "") & "' "
				End If

				' EP rows do not change the average; they only record the current one.
				If vRow("TipoOperacao") = "EP" Then
					vUpdate_UnitarioFiscal = ", CustoFiscal = '" & cFormat.MoedaMySQL(CStr(vCustoUnitarioMedio), "") & "' "
				End If

				' Balances move after the cost step so that the average uses the balance from
				' before the entry.
				If vRow("TipoES") = "E" Then
					vSaldoLoja(vNumLoja) += vRow("Quantidade")
					vSaldoTotalRede += vRow("Quantidade")
				End If
				If vRow("TipoES") = "S" Then
					vSaldoLoja(vNumLoja) -= vRow("Quantidade")
					vSaldoTotalRede -= vRow("Quantidade")
				End If

				' Stores this row's store balance and network balance, plus CustoFiscal for
				' Compra, Brinde and EP rows.
				varSQL = "Update spd_movxml Set SaldoLoja = '" & cFormat.MoedaMySQL(CStr(vSaldoLoja(vNumLoja)), "") & "', SaldoTotal = '" & cFormat.MoedaMySQL(CStr(vSaldoTotalRede), "") & "'" & vUpdate_UnitarioFiscal & " Where ID = '" & vRow("Id") & "' "
				vcADOCom.Comando_SQL(varSQL, False)

				' Every row of the product on the same date, including all stores and 'P' rows,
				' gets the current network total, so each day ends with the total after its last
				' replayed movement.
				varSQL = "Update spd_movxml Set SaldoTotal = '" & cFormat.MoedaMySQL(CStr(vSaldoTotalRede), "") & "' Where CodigoProduto = '" & vRow("CodigoProduto").ToString.Replace("'", "''") & "' and DataMovimento = '" & cFormat.DataMySQL(CDate(vRow("DataMovimento"))) & "' "
				vcADOCom.Comando_SQL(varSQL, False)

			Next
		Next
		Return True
	End Function

	''' <summary>
	''' Builds inventories for the month end after the company's latest one; with no prior inventory
	''' the base is today, so the target lands past the current month and the function returns
	''' False.
	''' </summary>
	Public Function SPD_GeraInventariosParciais(varCNPJ As String, ByRef vcADOCom As cBancoDados) As Boolean
		varCNPJ = cFormat.Format_CPFCNPJ(varCNPJ, False)
		Dim varData_Ultimo_Inventario As Date = Date.Now
		Dim vRowInventarioBase As DataRow = vcADOCom.FindRow("SELECT MAX(DataInventario) as 'DataMax' FROM spd_inventarios Where EmpresaCNPJ = '" & varCNPJ & "' ")
		' The base date moves to the latest inventory only when a row came back and its maximum is
		' not null.
		If Not vcADOCom.vIDNew AndAlso Not IsDBNull(vRowInventarioBase("DataMax")) Then
			varData_Ultimo_Inventario = CDate(vRowInventarioBase("DataMax"))
		End If
		Dim varDatainventarioProximo As Date = cFuncoes.Data_MesFim(varData_Ultimo_Inventario.AddMonths(1))
		' Example: latest inventory 31 Jan gives end of February, which is generated only once
		' February's end is not later than the current month's end.
		If varDatainventarioProximo > cFuncoes.Data_MesFim(Date.Now) Then Return False
		Dim vFind As String = "Group by CodigoProduto Order by CodigoProduto "
		Dim vOrderBy As String = ""
		Dim vSQL As String = ""

		vSQL = ""
		vSQL &= "Select * "
		vSQL &= "From spd_movxml "
		vSQL &= vOrderBy & vFind

		Dim vTable As System.Data.DataTable = vcADOCom.FillTable(vSQL, 30)

		' para cada produto

		For i_R As Integer = 0 To vTable.Rows.Count - 1
			If vTable.Rows(i_R)("CodigoProduto").ToString = "" Then
				Continue For
			End If
			' Finds the company's newest non-'P' movement for the product up to 23:59:59 of the
			' target month end, taking the latest date and then the highest Id.
			vFind = "Where TipoES <> 'P' and EmpresaOrigem = '" & varCNPJ & "' "
			vFind &= "and DataMovimento <= '" & cFormat.DataMySQL(cFuncoes.Data_MesFim(varData_Ultimo_Inventario.AddMonths(1))) & " 23:59:59' "
			vFind &= "and CodigoProduto = '" & vTable.Rows(i_R)("CodigoProduto").ToString.Replace("'", "''") & "' "
			vFind &= "Order by DataMovimento Desc, Id Desc Limit 1"

			vOrderBy = ""
			vSQL = "Select * from spd_movxml  "
			vSQL &= vOrderBy & vFind

			Dim vRowUltimoEstoque As DataRow = vcADOCom.FindRow(vSQL)

			'###################################
			' Inventário Parcial #
			'###################################

			If Not vcADOCom.vIDNew And Not IsNothing(vRowUltimoEstoque) Then
				' Inventory stock stores a non-numeric or non-positive SaldoLoja as 0, and the
				' cost is copied from that movement's CustoFiscal.
				Dim vRowSPD_Inventarios As DataRow = vcADOCom.FindRow("spd_inventarios", "Situacao = 'P' and EmpresaCNPJ = '" & varCNPJ & "' and CodigoProduto = '" & vRowUltimoEstoque("CodigoProduto").ToString.Replace("'", "''") & "' And DataInventario = '" & cFormat.DataMySQL(varDatainventarioProximo) & "'")
				vRowSPD_Inventarios("Situacao") = "P"
				vRowSPD_Inventarios("EmpresaCNPJ") = varCNPJ
				vRowSPD_Inventarios("DataInventario") = varDatainventarioProximo
				vRowSPD_Inventarios("CodigoProduto") = vRowUltimoEstoque("CodigoProduto")
				' Multiplying by 1 forces a numeric comparison on the field value.
				If IsNumeric(vRowUltimoEstoque("SaldoLoja")) AndAlso vRowUltimoEstoque("SaldoLoja") * 1 > 0 Then
					vRowSPD_Inventarios("Estoque") = vRowUltimoEstoque("SaldoLoja")
				Else
					vRowSPD_Inventarios("Estoque") = 0
				End If

				vRowSPD_Inventarios("CustoMedio") = vRowUltimoEstoque("CustoFiscal")
				vcADOCom.UpdateRow(Nothing)

				' The marker row keeps the raw SaldoLoja, which may be negative, unlike Estoque;
				' its TipoES 'P' keeps it out of the cost replay and out of the next month's
				' lookup.
				Dim vRowSPD_Movxml_P As DataRow = vcADOCom.FindRow("spd_movxml", "TipoES = 'P' and EmpresaOrigem = '" & varCNPJ & "' and CodigoProduto = '" & vRowUltimoEstoque("CodigoProduto").ToString.Replace("'", "''") & "' and DataMovimento = '" & cFormat.DataMySQL(varDatainventarioProximo) & "'")
				vRowSPD_Movxml_P("TipoES") = "P"
				vRowSPD_Movxml_P("EmpresaOrigem") = varCNPJ
				vRowSPD_Movxml_P("CodigoProduto") = vRowUltimoEstoque("CodigoProduto")
				vRowSPD_Movxml_P("DataMovimento") = varDatainventarioProximo
				vRowSPD_Movxml_P("Quantidade") = vRowUltimoEstoque("SaldoLoja")
				vcADOCom.UpdateRow(Nothing)
			End If
		Next
		Return True
	End Function

	''' <summary>
	''' Lines before the "dt_Emit" header are read as single-column key lists; after it, columns are
	''' 0 date, 4-5 emitter, 7-9 recipient, 13 value, 18 situation, 19 direction and 20 key.
	''' </summary>
	Public Function Le_CSV_ChavesAdd(vArquivo As String, Optional varCNPJ As String = "", Optional varGravaBD As Boolean = False) As Boolean
		If Not cFile.Exists(vArquivo) Then
			cAvisosErros.Add("Aviso : " & vArquivo & " não encontrado")
			Return False
		End If
		Dim lines As IEnumerable(Of String) = System.IO.File.ReadAllLines(vArquivo)

		Dim vIni_Cab As Boolean = False
		For Each vLine As String In lines
			Dim substrings() As String = vLine.Split(New Char() {";"c})
			' Once the header is seen, every later line of the file is parsed with the full column
			' layout.
			If substrings(0) = "dt_Emit" Then
				vIni_Cab = True
				Continue For
			End If
			Dim vRowChave As New cSPED.cChave
			If vIni_Cab Then
				' Uppercasing skips both "c" and "C", so no entry added from this layout has
				' situation C.
				If substrings(18).ToUpper = "C" Then
					Continue For
				End If
				' substring 20 ponto_final é o identificador da chave
				vRowChave.Chave = substrings(20)

				If IsDate(substrings(0)) Then
					vRowChave.DataEmissao = CDate(substrings(0))
				End If
				vRowChave.EmitenteCNPJ = substrings(4)
				vRowChave.EmitenteNome = substrings(5)
				vRowChave.DestinatarioUF = substrings(7)
				vRowChave.DestinatarioCPFCNPJ = substrings(8)
				vRowChave.DestinatarioNome = substrings(9)

				' A value in column 13 that cannot be converted stops the whole read with an
				' exception.
				vRowChave.ValorNF = CDbl(substrings(13))
				vRowChave.Situacao = substrings(18)	'Situação Ecac (Autorizada, Inutilizada, Cancelada)
				vRowChave.TipoES = substrings(19)	' Recebidas pela empresa = E/ Emitidas pela Empresa = S
				vRowChave.Origem = "Ecac"
			Else
				vRowChave.Chave = substrings(0)
			End If
			' Complemento records the source file path for every key, in either layout.
			vRowChave.Complemento = vArquivo
			cChavesList.Add(vRowChave)
		Next vLine
		Return True
	End Function

	''' <summary>
	''' Copies each first-column key's XML to the destination as "&lt;key&gt;-nfe.xml", one of the
	''' names SPD_ProcessaMovXML searches for; keys with no file are logged beside the CSV, with
	''' ".csv" replaced by ".log" in the lowercased path.
	''' </summary>
	Public Function Le_CSV_FiltraXMLs(vArquivoCSV As String, varPathOrigem As String, varPathDestino As String) As Boolean
		If Not cFile.Exists(vArquivoCSV) Then
			cAvisosErros.Add("Aviso : " & vArquivoCSV & " não encontrado")
			Return False
		End If
		' The destination folder is created before any copy is attempted.
		cFile.MKDirSub(varPathDestino, False)
		Dim lines As IEnumerable(Of String) = System.IO.File.ReadAllLines(vArquivoCSV)
		For Each vLine As String In lines
			Dim substrings() As String = vLine.Split(New Char() {";"c})
			Dim varChave As String = substrings(0)
			Dim varArquivo As String = ProcuraXMLPath(varChave, varPathOrigem)
			If varArquivo <> "" Then
				cFile.CopyFile(varArquivo, varPathDestino & "\" & varChave & "-nfe.xml", False)
			Else
				cFile.AddLogArqTXT("Chave não encontrada : " & varChave, vArquivoCSV.ToLower.Replace(".csv", ".log"))
			End If
		Next vLine
		Return True
	End Function

	''' <summary>
	''' Records a file name and its processed flag as a spd_ecas row through the global local
	''' connection.
	''' </summary>
	Private Sub Grava_ECacX(varArquivo As String, varProcessou As String)
		Dim vRowECAC As DataRow = mVariaveisG.vgADOComLoc.FindRow("spd_ecas", "+")
		vRowECAC("Arquivo") = varArquivo
		vRowECAC("Processado") = varProcessou
		mVariaveisG.vgADOComLoc.UpdateRow(Nothing)
	End Sub

	''' <summary>
	''' Flags keys already in cChavesList as Contabilizada "True" and appends unknown ones with
	''' Origem "Auto"; the column choice follows the same header rule as Le_CSV_ChavesAdd.
	''' </summary>
	Public Function Le_CSV_ChavesContabilizadas(vArquivo As String, Optional varCNPJ As String = "") As Boolean
		If Not cFile.Exists(vArquivo) Then
			Return False
		End If
		Dim lines As IEnumerable(Of String) = System.IO.File.ReadAllLines(vArquivo)

		Dim vIni_Cab As Boolean = False
		For Each vLine As String In lines
			Dim substrings() As String = vLine.Split(New Char() {";"c})
			If substrings(0) = "dt_Emit" Then
				vIni_Cab = True
				Continue For
			End If
			Dim vRowChave As New cSPED.cChave
			If vIni_Cab Then
				vRowChave.Chave = substrings(20) ' ponto_final
			Else
				vRowChave.Chave = substrings(0)	' sem ponto final para chaves de terceiros
			End If
			Dim oJaExiste As Boolean = False
			For i_P As Integer = 0 To cChavesList.Count - 1
				' Stops at the first match, so when the list holds duplicates only the first one
				' is flagged.
				If cChavesList(i_P).Chave = vRowChave.Chave Then
					cChavesList(i_P).Contabilizada = "True"
					oJaExiste = True
					Exit For
				End If
			Next i_P
			If Not oJaExiste Then
				vRowChave.Origem = "Auto"
				vRowChave.Complemento = vArquivo
				cChavesList.Add(vRowChave)
			End If
		Next vLine

		Return True
	End Function

	''' <summary>
	''' Keeps in cChavesList only keys listed in this file: list keys the file lacks move to
	''' cChavesDescartadas, and file keys the list lacks go to cChavesNaoEncontradas.
	''' </summary>
	Public Function Le_CSV_ChavesDel(vArquivo As String, Optional varCNPJ As String = "") As Boolean

		' With the file missing, the list is left untouched and nothing is discarded.
		If Not cFile.Exists(vArquivo) Then
			' todas as empresas tem pelo menos uma chave para ser rejeitada, então não dar aviso
			Return False
		End If

		Dim lines As IEnumerable(Of String) = System.IO.File.ReadAllLines(vArquivo)
		Dim vIni_Cab As Boolean = False
		' Matched entries get this call's key, and the sweep below discards every entry not
		' stamped with it.
		Dim varTempKey As String = cFuncoes.GeraBigKeyString(5, True)
		For Each vLine As String In lines
			Dim substrings() As String = vLine.Split(New Char() {";"c})
			' Here the header also requires the second column, so a file whose first column alone
			' reads "dt_Emit" is never switched to column 20.
			If substrings(0) = "dt_Emit" AndAlso substrings(1) = "Dt_Ent/Sai" Then
				vIni_Cab = True
				Continue For
			End If
			Dim vRowChave As New cSPED.cChave
			If vIni_Cab Then
				vRowChave.Chave = substrings(20) ' ponto_final
			Else
				vRowChave.Chave = substrings(0)	' sem ponto final para chaves de terceiros
			End If
			Dim oJaExiste As Boolean = False
			For i_P As Integer = 0 To cChavesList.Count - 1
				If cChavesList(i_P).Chave = vRowChave.Chave Then
					cChavesList(i_P).TempKey = varTempKey
					oJaExiste = True
					Exit For
				End If
			Next i_P
			If Not oJaExiste Then
				cChavesNaoEncontradas.Add(vRowChave)
			End If
		Next vLine
Again:

		' Each removal shifts the indexes, so the scan restarts from the beginning through Again
		' until a full pass finds only stamped entries.
		For i_D As Integer = 0 To cChavesList.Count - 1
			If cChavesList(i_D).TempKey <> varTempKey Then
				cChavesDescartadas.Add(cChavesList(i_D))
				cChavesList.Remove(cChavesList(i_D))
				GoTo Again
			End If
		Next

		Return True

	End Function
End Class
