' Loads product, unit, fiscal-document and inventory data into the shared lists of cSPED from a
' pipe-delimited SPED file, a semicolon CSV or a spreadsheet, then writes products, inventory rows
' and matching stock movements to database tables. The readers fill cUnidades, cProdutos and
' cC100sped and set vEmitente and vDataReferencia, and the BDGrava methods read those back, so a
' reader must run before any writer. Readers log problems to cAvisosErros and keep going. Helper
' routines merge records into lists keyed by unit, by CST/CFOP/rate, or by issuer state.
Partial Public Class cSPED


    ''' <summary>
    ''' Maps a PIS CST code to a target code through a fixed table, one If per code, so the last
    ''' matching line decides. Example: "07" gives "71" and "08" gives "74". The return type is
    ''' undeclared, so the result is typed Object.
    ''' </summary>
    Private Function Converte_CST_PIS_s_e(varCSTPIS As String)
        Dim vPISSTSE = ""

        ' An empty CST is not an error here; it is treated like "04" to "06" and maps to "73".
        If (varCSTPIS = "") Then vPISSTSE = "73"
        If (varCSTPIS = "01") Then vPISSTSE = "50"
        If (varCSTPIS = "02") Then vPISSTSE = "50"
        If (varCSTPIS = "03") Then vPISSTSE = "50"
        If (varCSTPIS = "04") Then vPISSTSE = "73"
        If (varCSTPIS = "05") Then vPISSTSE = "73"
        If (varCSTPIS = "06") Then vPISSTSE = "73"
        If (varCSTPIS = "07") Then vPISSTSE = "71"
        If (varCSTPIS = "08") Then vPISSTSE = "74"
        If (varCSTPIS = "09") Then vPISSTSE = "73"
        If (varCSTPIS = "49") Then vPISSTSE = "99"
        If (varCSTPIS = "99") Then vPISSTSE = "99"

        ' "50" and "73" are already target codes and map to themselves, so a converted value can
        ' pass through again unchanged.
        If (varCSTPIS = "50") Then vPISSTSE = "50"
        If (varCSTPIS = "73") Then vPISSTSE = "73"


        ' An unlisted code leaves the result empty and only sounds a beep; the empty string is
        ' still returned, so callers must handle "".
        If vPISSTSE = "" Then
            Beep()
        End If

        Converte_CST_PIS_s_e = vPISSTSE
    End Function

    ''' <summary>
    ''' Normalises the unit to upper case and derives a missing code, then appends it unless already
    ''' known. Example: unit "kg" with empty code becomes Unidade "KG", Codigo "CKG". The passed
    ''' object is modified in place.
    ''' </summary>
    Private Sub AddUnidade(varUnidade As cSPED.cUnidade)
        varUnidade.Unidade = varUnidade.Unidade.ToUpper
        If varUnidade.Codigo = "" Then
            varUnidade.Codigo = "C" + varUnidade.Unidade
        End If
        Dim vExiste As Boolean = False
        For i As Integer = 0 To cUnidades.Count - 1
            ' A match on either the code or the unit name counts as a duplicate, so the first
            ' entry wins and later ones are dropped without a warning.
            If cUnidades(i).Codigo = varUnidade.Codigo Or cUnidades(i).Unidade = varUnidade.Unidade Then
                vExiste = True
                Exit For
            End If
        Next
        If vExiste = False Then
            cUnidades.Add(varUnidade)
        End If
    End Sub
    Private Sub AddE210(varC100 As cC100)
        ' ST credit of incoming notes, per state of the issuer (written as E200/E210).
        If varC100.TipoES <> "0" Or varC100.ValorST = 0 Then Exit Sub
        ' One running total per issuer state. The first note for a state creates the entry with
        ' its raw ValorST; later notes add to it through cFormat.Moeda. Example: two notes from
        ' the same state with 10.00 and 5.50 give SaldoST 15.50.
        For Each vE210 As cE210 In cE210sped
            If vE210.SiglaUF = varC100._UFEmitente Then
                vE210.SaldoST = cFormat.Moeda(vE210.SaldoST + varC100.ValorST, "", -1)
                Exit Sub
            End If
        Next
        cE210sped.Add(New cE210 With {.SiglaUF = varC100._UFEmitente, .SaldoST = varC100.ValorST})
    End Sub
    ''' <summary>
    ''' Returns the unit name for a 0190 code, or "" when none matches. Le_SPED_PVA calls it while
    ''' parsing 0200, so the unit has to be read earlier in the file to be resolved.
    ''' </summary>
    Private Function GetUnidade_Descricao(varCodigo As String) As String
        For i As Integer = 0 To cUnidades.Count - 1
            If cUnidades(i).Codigo = varCodigo Then
                Return cUnidades(i).Unidade
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Merges one item into the summary list, grouped by CST, CFOP and ICMS rate. Only entries from
    ''' index cC190RowIni onward are searched, so earlier entries are never merged into. A new group
    ''' takes varId as its _Id.
    ''' </summary>
    Private Sub AddC190(varId As String, varC170 As cC170)
        ' The item's desonerated ICMS is zeroed on the caller's object before use, so it adds
        ' nothing to ValorOperacao in either branch.
        varC170.ValorICMSDesonerado = 0

        Dim vC190 As cC190
        For i As Integer = cC190RowIni To cC190sped.Count - 1
            vC190 = cC190sped.Item(i)
            If vC190.CST = varC170.CST And vC190.CFOP = varC170.CFOP And vC190.AliquotaICMS = varC170.AliquotaICMSNormal Then
                ' Operation value is total + ST + IPI + other + freight, minus discount and
                ' desonerated ICMS. Example: total 100, ST 10, IPI 5, discount 2, freight 3 gives
                ' 116 added to the group.
                vC190.ValorOperacao += (varC170.ValorTotal * 1 + varC170.ValorICMSST * 1 - varC170.ValorICMSDesonerado * 1 + varC170.ValorIPI * 1 - varC170.ValorDesconto * 1 + varC170.ValorOutros * 1 + varC170.ValorFrete * 1)
                vC190.BaseCalculoNormal += (varC170.BaseCalculoNormal * 1)
                vC190.ValorICMSNormal += (varC170.ValorICMSNormal * 1)
                vC190.BaseCalculoST += (varC170.BaseCalculoST * 1)
                vC190.ValorICMSST += (varC170.ValorICMSST * 1)
                vC190.ValorIPI += (varC170.ValorIPI * 1)

                ' Substring(1) drops the first digit of the CST, so "020" and "120" both match
                ' "20". For CST 20 or 70, any value above the normal base is stored as non-taxed:
                ' operation 116 with base 80 gives 36. CST must have at least one character or
                ' Substring throws.
                If vC190.CST.Substring(1) = "20" Or vC190.CST.Substring(1) = "70" Then
                    If vC190.ValorOperacao > vC190.BaseCalculoNormal Then
                        ' Recomputed from the accumulated totals, so it replaces the previous
                        ' figure and is not added to it.
                        vC190.ValorNaoTributado = vC190.ValorOperacao - vC190.BaseCalculoNormal
                    End If
                End If
                Exit Sub
            End If
        Next
        ' No group matched in the searched range, so a new group starts with this item's values
        ' alone.
        vC190 = New cC190
        vC190._Id = varId
        vC190.CST = varC170.CST
        vC190.CFOP = varC170.CFOP
        vC190.AliquotaICMS = varC170.AliquotaICMSNormal
        vC190.ValorOperacao = varC170.ValorTotal * 1 + varC170.ValorICMSST * 1 - varC170.ValorICMSDesonerado * 1 + varC170.ValorIPI * 1 - varC170.ValorDesconto * 1 + varC170.ValorOutros * 1 + varC170.ValorFrete * 1
        vC190.BaseCalculoNormal = varC170.BaseCalculoNormal
        vC190.ValorICMSNormal = varC170.ValorICMSNormal
        vC190.BaseCalculoST = varC170.BaseCalculoST
        vC190.ValorICMSST = varC170.ValorICMSST
        vC190.ValorIPI = varC170.ValorIPI
        If vC190.CST.Substring(1) = "20" Or vC190.CST.Substring(1) = "70" Then
            If vC190.ValorOperacao > vC190.BaseCalculoNormal Then
                vC190.ValorNaoTributado = vC190.ValorOperacao - vC190.BaseCalculoNormal
            End If
        End If
        cC190sped.Add(vC190)
    End Sub
    ''' <summary>
    ''' Parses a SPED file record by record. Field 0 is always the empty text before the leading
    ''' "|", so the record type is field 1. Returns False only when the file does not exist;
    ''' otherwise True, with problems logged.
    ''' </summary>
    Public Function Le_SPED_PVA(vArquivo As String) As Boolean
        If Not cFile.Exists(vArquivo) Then
            Return False
        End If

        Dim vRet As Boolean = True

        ' SPED files are in ISO-8859-1 (Latin-1); the whole file is held in memory.
        Dim vLines = System.IO.File.ReadAllLines(vArquivo, System.Text.Encoding.GetEncoding("ISO-8859-1"))

        Dim vProxID As Integer = 1
        For Each line As String In vLines
            ' A short or empty line makes vCampos(1) or a later index throw, which ends the whole
            ' import.
            Dim vCampos() As String = line.Split("|")

            ' The period start (field 4) and end (field 5) arrive as ddmmyyyy and are rebuilt as
            ' dd/mm/yyyy. The end date is checked second, so when it is valid it is the one kept.
            If vCampos(1) = "0000" Then
                vEmitente = New cEmitente
                vEmitente.CNPJ = cFormat.Format_CPFCNPJ(vCampos(7), False)
                vEmitente.RazaoSocial = vCampos(6)
                Dim vData As String = vCampos(4).Substring(0, 2) & "/" & vCampos(4).Substring(2, 2) & "/" & vCampos(4).Substring(4, 4)
                If IsDate(vData) Then
                    vDataReferencia = vData
                End If
                vData = vCampos(5).Substring(0, 2) & "/" & vCampos(5).Substring(2, 2) & "/" & vCampos(5).Substring(4, 4)
                If IsDate(vData) Then
                    vDataReferencia = vData
                End If
            End If
            If vCampos(1) = "0190" Then
                Dim vNewUnidade As New cUnidade
                vNewUnidade.Codigo = vCampos(2)
                vNewUnidade.Unidade = vCampos(3)
                AddUnidade(vNewUnidade)
            End If
            ' Field 6 is a unit code resolved through the units already loaded, and field 12 is
            ' the ICMS rate (0 when not numeric). Stock and cost start at 0 until an H010 line
            ' fills them.
            If vCampos(1) = "0200" Then
                Dim vProduto As New cProduto
                vProduto.CodigoInterno = vCampos(2)
                vProduto.Descricao = vCampos(3)
                vProduto.CodigoBarras = vCampos(4)
                vProduto.Unidade = GetUnidade_Descricao(vCampos(6))
                vProduto.TipoItem = vCampos(7)
                vProduto.NCM = vCampos(8)
                If IsNumeric(vCampos(12)) Then
                    vProduto.AliquotaICMS = vCampos(12)
                Else
                    vProduto.AliquotaICMS = 0
                End If
                ' A type that is not a two-character number is logged twice and forced to "00".
                If Not IsNumeric(vProduto.TipoItem) Or Not vProduto.TipoItem.ToString.Length = 2 Then
                    cAvisosErros.Add("Aviso : Tipo Item desconhecido - " & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                    cAvisosErros.Add("              -> Tipo Item suportados numéricos (00, 01, 02, 04, 05, 06, 07)" & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                    vProduto.TipoItem = "00"
                End If
                vProduto.Estoque = 0
                vProduto.Custo = 0
                vProduto.FinalidadeEstoque = "01"
                Dim vId As String = AddProduto(vProduto)
                ' The numeric part of the id from AddProduto is expected to equal the running
                ' counter. On a mismatch the counter only moves when the id is larger. Example:
                ' counter 3 and id 5 give a warning and counter 5, so the next product is expected
                ' as 5.
                If cFormat.Somente_Numero(vId, "") <> vProxID Then
                    cAvisosErros.Add("Aviso : Produto não importado corretamente - " & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                    If cFormat.Somente_Numero(vId, "") * 1 > vProxID Then
                        vProxID = cFormat.Somente_Numero(vId, "")
                    End If
                Else
                    vProxID = vProxID + 1
                End If
            End If
            ' Document headers are stored as read; field 19 is skipped.
            If vCampos(1) = "C100" Then
                Dim vC100 As New cC100
                vC100.TipoES = vCampos(2)
                vC100.Emitente = vCampos(3)
                vC100.CodigoParticipante = vCampos(4)
                vC100.Modelo = vCampos(5)
                vC100.SituacaoDoc = vCampos(6)
                vC100.Serie = vCampos(7)
                vC100.Numero = vCampos(8)
                vC100.ChaveDFe = vCampos(9)
                vC100.DataEmissao = vCampos(10)
                vC100.DataEntrada = vCampos(11)
                vC100.ValorDocumento = vCampos(12)
                vC100.TipoPagamento = vCampos(13)
                vC100.ValorDesconto = vCampos(14)
                vC100.ValorAbatimento = vCampos(15)
                vC100.ValorMercacorias = vCampos(16)
                vC100.TipoFrete = vCampos(17)
                vC100.ValorFrete = vCampos(18)
                vC100.ValorDespesas = vCampos(20)
                vC100.BaseCalculo = vCampos(21)
                vC100.ValorICMS = vCampos(22)
                cC100sped.Add(vC100)
            End If
            ' An inventory line sets stock (field 4) and cost (field 5) on the product found by
            ' code. It needs the matching 0200 line earlier in the file, or it is logged as an
            ' error.
            If vCampos(1) = "H010" Then
                Dim vProdPos As Integer = GetProdutoIndex(vCampos(2), "", "", "")
                If vProdPos >= 0 Then
                    cProdutos(vProdPos).Estoque = vCampos(4)
                    cProdutos(vProdPos).Custo = vCampos(5)
                Else
                    cAvisosErros.Add("Erro : Registro H010 sem 0200 : " & vArquivo & " -> " & vCampos(2))
                End If
            End If
            ' The inventory date is read last in file order, so a valid H005 date replaces the
            ' 0000 period date as the reference date.
            If vCampos(1) = "H005" Then
                Dim vData As String = vCampos(2).Substring(0, 2) & "/" & vCampos(2).Substring(2, 2) & "/" & vCampos(2).Substring(4, 4)
                If IsDate(vData) Then
                    vDataReferencia = vData
                End If
            End If
        Next
        Return vRet
    End Function

    ''' <summary>
    ''' Writes one stock movement to spd_movxml. It returns False without writing when the emitter
    ''' CNPJ fails the check. vEmpresaDestino is not stored.
    ''' </summary>
    Public Function BDGrava_Movimentacao(ByRef vcADOCom As cBancoDados, vSPDMovEst As cSPDMovEst) As Boolean
        If Not cFormat.Confere_CPF_CNPJ(vEmitente.CNPJ) Then
            Return False
        End If

        Dim vRow As DataRow = vcADOCom.FindRow("spd_movxml", "+")
        vRow("TipoOperacao") = vSPDMovEst.vTipoOp
        vRow("TipoEF") = vSPDMovEst.vTipoEF
        vRow("TipoES") = vSPDMovEst.vTipoES
        vRow("EmpresaOrigem") = vSPDMovEst.vEmpresaOrigem
        vRow("DataMovimento") = vSPDMovEst.vDataMovimento
        vRow("CFOP") = vSPDMovEst.vCFOP
        vRow("CodigoProduto") = vSPDMovEst.vCodProd
        vRow("ChaveDFe") = vSPDMovEst.vChaveDFe
        vRow("Unidade") = vSPDMovEst.vUnidade
        vRow("Quantidade") = vSPDMovEst.vQuantidade
        vRow("ValorUnitario") = vSPDMovEst.vValorUnit
        vRow("CustoFiscal") = vSPDMovEst.vCustoFiscal
        vcADOCom.UpdateRow(Nothing)

        Return True
    End Function

    ''' <summary>
    ''' Writes each loaded product to spd_produtos, looked up by product code plus the first 10
    ''' characters of the formatted CNPJ. Returns False when the CNPJ fails the check.
    ''' </summary>
    Public Function BDGrava_Produtos(ByRef vcADOCom As cBancoDados) As Boolean
        If Not cFormat.Confere_CPF_CNPJ(vEmitente.CNPJ) Then
            Return False
        End If

        Dim i As Integer
        ' Reformats the shared emitter CNPJ in place, so later writers see this form.
        vEmitente.CNPJ = cFormat.Format_CPFCNPJ(vEmitente.CNPJ, False)
        For i = 0 To cProdutos.Count - 1
            Dim vProduto As cProduto = cProdutos(i)

            ' Single quotes are doubled in both filter values, so a code containing an apostrophe
            ' does not break the filter expression.
            Dim vRow As DataRow = vcADOCom.FindRow("spd_produtos", "CodigoProduto = '" & Replace(vProduto.CodigoInterno, "'", "''") & "' And EmpresaCNPJ = '" & Replace(cFormat.Left(vEmitente.CNPJ, 10), "'", "''") & "'")
            vRow("EmpresaCNPJ") = cFormat.Left(vEmitente.CNPJ, 10)

            vRow("CodigoProduto") = vProduto.CodigoInterno
            vRow("CodigoBarras") = vProduto.CodigoBarras
            vRow("Descricao") = vProduto.Descricao
            vRow("NCM") = vProduto.NCM
            vRow("CST") = vProduto.CST
            vRow("Aliquota") = vProduto.AliquotaICMS
            vcADOCom.UpdateRow(Nothing)
        Next

        Return True
    End Function

    ''' <summary>
    ''' For each product with positive stock, appends an inventory row with Situacao "P" on the
    ''' reference date and then a matching movement. It stops at the first failed movement and
    ''' returns False, leaving the rows already written.
    ''' </summary>
    Public Function BDGrava_Inventario(ByRef vcADOCom As cBancoDados) As Boolean
        If Not cFormat.Confere_CPF_CNPJ(vEmitente.CNPJ) Then
            Return False
        End If

        Dim i As Integer
        vEmitente.CNPJ = cFormat.Format_CPFCNPJ(vEmitente.CNPJ, False)
        For i = 0 To cProdutos.Count - 1
            If cProdutos(i).Estoque > 0 Then
                Dim vProduto As cProduto = cProdutos(i)

                Dim vRow As DataRow = vcADOCom.FindRow("spd_inventarios", "+")
                vRow("Situacao") = "P"
                ' The full CNPJ is stored here, while BDGrava_Produtos stores only its first 10
                ' characters.
                vRow("EmpresaCNPJ") = vEmitente.CNPJ
                vRow("DataInventario") = vDataReferencia
                vRow("CodigoProduto") = vProduto.CodigoInterno
                vRow("CodigoBarras") = vProduto.CodigoBarras
                vRow("CST") = vProduto.CST
                vRow("TipoItem") = vProduto.TipoItem
                vRow("Unidade") = vProduto.Unidade
                vRow("Estoque") = vProduto.Estoque
                vRow("CustoMedio") = vProduto.Custo
                vcADOCom.UpdateRow(Nothing)

                Dim vSPDMovEst As New cSPDMovEst
                With vSPDMovEst
                    .vTipoOp = "SPED"
                    .vTipoEF = "E"
                    ' The movement is marked as SPED-sourced, TipoEF "E" and TipoES "I", with no
                    ' CFOP or document key.
                    .vTipoES = "I"
                    .vEmpresaOrigem = vEmitente.CNPJ
                    .vEmpresaDestino = ""
                    .vDataMovimento = vDataReferencia
                    .vCFOP = ""
                    .vCodProd = vProduto.CodigoInterno
                    .vChaveDFe = ""
                    .vUnidade = vProduto.Unidade
                    .vQuantidade = vProduto.Estoque
                    ' The unit value is the sale price; the inventory cost goes to CustoFiscal.
                    .vValorUnit = vProduto.PrecoVenda
                    .vCustoFiscal = vProduto.Custo
                End With

                If BDGrava_Movimentacao(vcADOCom, vSPDMovEst) = False Then
                    Return False
                End If

            End If
        Next

        Return True
    End Function


#Region "Gerador de importações"
    ''' <summary>
    ''' Imports products from a semicolon CSV with exactly 13 fields per line, optionally clearing
    ''' the list first. Returns False when any CST is invalid, but those products are still added.
    ''' </summary>
    Public Function Le_CSV_Produtos(vArquivo As String, varClear As Boolean) As Boolean
        Dim vRet As Boolean = True

        If varClear Then
            cProdutos.Clear()
        End If

        ' No encoding is given, so ReadAllLines uses its default detection, unlike the Latin-1
        ' SPED reader.
        Dim vLines = System.IO.File.ReadAllLines(vArquivo)
        Dim vQtdLines = vLines.Count
        Dim vLinesImported As Integer = 0
        Dim vProxID As Integer = 1
        For Each line As String In vLines
            Dim vCampos() As String = line.Split(";")
            ' A line with fewer than three fields shows no description here and is reported below.
            ProcStatus = "Importando produtos... " & If(vCampos.Length > 2, vCampos(2), "")
            ' The percentage is taken before the counter is incremented, so the last line reports
            ' (n-1) of n.
            ProcPercentual = cFormat.Percentual(vLinesImported, vQtdLines)
            vLinesImported = vLinesImported + 1
            ' A header line or any line with another field count is logged and skipped.
            If vCampos.Length <> 13 Then
                cAvisosErros.Add("Erro : Produto não importado corretamente - " & vArquivo & " " & line)
            Else
                Dim vProduto As New cProduto
                vProduto.CodigoInterno = vCampos(0)
                vProduto.CodigoBarras = vCampos(1)
                vProduto.Descricao = vCampos(2)
                vProduto.Unidade = vCampos(3)
                vProduto.NCM = vCampos(4)
                vProduto.TipoItem = vCampos(5)
                If Not IsNumeric(vProduto.TipoItem) Or Not vProduto.TipoItem.ToString.Length = 2 Then
                    cAvisosErros.Add("Aviso : Tipo Item desconhecido - " & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                    cAvisosErros.Add("              -> Tipo Item suportados numéricos (00, 01, 02, 04, 05, 06, 07)" & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                    vProduto.TipoItem = "00"
                End If
                vProduto.CST = vCampos(6)
                ' A two-character CST gets a leading zero: "60" becomes "060".
                If vProduto.CST.ToString.Length = 2 Then
                    vProduto.CST = "0" & vProduto.CST
                End If
                ' An invalid CST only sets the False result; the product is still added below.
                If Not IsNumeric(vProduto.CST) Or Not vProduto.CST.ToString.Length = 3 Then
                    cAvisosErros.Add("Erro : CST desconhecida - " & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                    cAvisosErros.Add("              -> CST's suportadas (000, 010, 020, 040, 041, 051, 060, 070)" & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                    vRet = False
                End If
                If IsNumeric(vCampos(7)) Then
                    vProduto.AliquotaICMS = vCampos(7)
                Else
                    vProduto.AliquotaICMS = 0
                End If
                If IsNumeric(vCampos(8)) Then
                    vProduto.Estoque = vCampos(8)
                Else
                    vProduto.Estoque = 0
                End If
                If IsNumeric(vCampos(9)) Then
                    vProduto.Custo = vCampos(9)
                Else
                    vProduto.Custo = 0
                End If
                If IsNumeric(vCampos(10)) Then
                    vProduto.PrecoVenda = vCampos(10)
                Else
                    vProduto.PrecoVenda = 0
                End If
                ' A numeric value is kept as given; otherwise the stock purpose defaults to "01".
                If IsNumeric(vCampos(11)) Then
                    vProduto.FinalidadeEstoque = vCampos(11)
                Else
                    vProduto.FinalidadeEstoque = "01"
                End If
                Dim vId As String = AddProduto(vProduto)
                If cFormat.Somente_Numero(vId, "") <> vProxID Then
                    cAvisosErros.Add("Aviso : Produto importado com diferença de SPD.ID - " & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                    If cFormat.Somente_Numero(vId, "") * 1 > vProxID Then
                        vProxID = cFormat.Somente_Numero(vId, "")
                    End If
                Else
                    vProxID = vProxID + 1
                End If

                ' Coloca o preço no Produto do SPED, se já existe
                Dim vProd As Integer = GetProdutoIndex(vProduto.CodigoInterno, "", "", "")
                ' The lookup is by internal code, so the CSV price lands on whichever product
                ' AddProduto kept for that code.
                If vProd >= 0 Then
                    cProdutos(vProd).PrecoVenda = vProduto.PrecoVenda
                End If

            End If
        Next

        Return vRet
    End Function

    ''' <summary>
    ''' Imports products row by row from the spreadsheet until a blank row is reached. Validation
    ''' and id tracking follow the CSV import, and the cExcel file is closed after the loop.
    ''' </summary>
    Public Function Le_XLS_Produtos(vArquivo As String, varClear As Boolean) As Boolean
        Dim vRet As Boolean = True
        If varClear Then
            cProdutos.Clear()
        End If

        ' Data starts on row 7. Columns 3 to 13 hold code, barcode, description, unit, NCM, item
        ' type, CST, ICMS rate, stock, cost and sale price.
        Dim vLines = 7
        Dim vExcel As New cExcel(vArquivo)

        Dim vValue As String = ""
        Dim vProxID As Integer = 1

        Do While True
            ProcStatus = "Importando produtos... " & vExcel.CellGetValue(vLines, 3)
            ' The total row count is unknown, so no progress percentage is reported.
            ProcPercentual = 0
            Dim vProduto As New cProduto
            vProduto.CodigoInterno = vExcel.CellGetValue(vLines, 3)
            vProduto.CodigoBarras = vExcel.CellGetValue(vLines, 4)
            vProduto.Descricao = vExcel.CellGetValue(vLines, 5)
            vProduto.Unidade = vExcel.CellGetValue(vLines, 6)
            vProduto.NCM = vExcel.CellGetValue(vLines, 7)
            vProduto.TipoItem = vExcel.CellGetValue(vLines, 8)
            vProduto.CST = vExcel.CellGetValue(vLines, 9)
            vProduto.FinalidadeEstoque = "01"

            vValue = vExcel.CellGetValue(vLines, 10)
            If IsNumeric(vValue) Then
                vProduto.AliquotaICMS = vValue
            Else
                vProduto.AliquotaICMS = 0
            End If

            ' With no CST given it is derived from the rate: rate 0 gives "060", any other rate
            ' "000".
            If vProduto.CST = "" Then
                If vProduto.AliquotaICMS = "0" Then
                    vProduto.CST = "060"
                Else
                    vProduto.CST = "000"
                End If
            End If
            ' A lone "0" is widened to the three-digit "000" so it passes the CST check below.
            If vProduto.CST = "0" Then
                vProduto.CST = "000"
            End If
            If vProduto.Unidade = "" Then
                vProduto.Unidade = "UN"
            End If

            vValue = vExcel.CellGetValue(vLines, 11)
            If IsNumeric(vValue) Then
                vProduto.Estoque = vValue
            Else
                vProduto.Estoque = 0
            End If

            vValue = vExcel.CellGetValue(vLines, 12)
            If IsNumeric(vValue) Then
                vProduto.Custo = vValue
            Else
                vProduto.Custo = 0
            End If

            ' The end test runs after the row is read and before validation. The loop ends only on
            ' a row where both the code and description cells return Nothing.
            If IsNothing(vProduto.CodigoInterno) And IsNothing(vProduto.Descricao) Then
                Exit Do
            End If

            ' OrElse skips the length test when the type is not numeric.
            If Not IsNumeric(vProduto.TipoItem) OrElse Not vProduto.TipoItem.ToString.Length = 2 Then
                cAvisosErros.Add("Aviso : Tipo Item desconhecido - " & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                cAvisosErros.Add("              -> Tipo Item suportados numéricos (00, 01, 02, 04, 05, 06, 07)" & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                vProduto.TipoItem = "00"
            End If
            If Not IsNumeric(vProduto.CST) Or Not vProduto.CST.ToString.Length = 3 Then
                cAvisosErros.Add("Erro : CST desconhecida - " & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                cAvisosErros.Add("              -> CST's suportadas (000, 010, 020, 040, 041, 051, 060, 070)" & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                vRet = False
            End If

            Dim vid As String = AddProduto(vProduto)
            If cFormat.Somente_Numero(vid, "") <> vProxID Then
                cAvisosErros.Add("Aviso : Produto importado com diferença de SPD.ID - " & vArquivo & " " & vProduto.CodigoInterno & " - " & vProduto.Descricao)
                If cFormat.Somente_Numero(vid, "") * 1 > vProxID Then
                    vProxID = cFormat.Somente_Numero(vid, "")
                End If
            Else
                vProxID = vProxID + 1
            End If

            ' Coloca o preço da planilha no Produto do SPED, se já existe; sem preço, fica o que tinha
            vValue = vExcel.CellGetValue(vLines, 13)
            Dim vProd As Integer = GetProdutoIndex(vProduto.CodigoInterno, "", "", "")
            If vProd >= 0 And IsNumeric(vValue) Then
                cProdutos(vProd).PrecoVenda = vValue
            End If

            ' Advances to the next spreadsheet row; there is no upper bound besides the blank-row
            ' test.
            vLines = vLines + 1
        Loop
        vExcel.Close()

        Return vRet
    End Function

    ''' <summary>
    ''' Reads supplier-to-product links from a 6-field semicolon CSV: internal code, barcode,
    ''' supplier CNPJ, supplier product code, factor type and multiplier. Returns True in all cases
    ''' that do not throw.
    ''' </summary>
    Public Function Le_CSV_ProdForn2(vArquivo As String) As Boolean
        Dim vLines = System.IO.File.ReadAllLines(vArquivo)
        For Each line As String In vLines
            Dim vCampos() As String = line.Split(";")
            Dim vProdForn As New cProdForn
            vProdForn.CodigoInterno = vCampos(0)
            vProdForn.CodigoBarras = vCampos(1)
            ProcStatus = "Importando Prodforn : " & vCampos(0)
            ' Only digits of the CNPJ are kept before the check; lines with an invalid CNPJ are
            ' logged and skipped.
            vProdForn.CNPJ = cFormat.Somente_Numero(vCampos(2), "")
            If Not cFormat.Confere_CPF_CNPJ(vProdForn.CNPJ) Then
                cAvisosErros.Add("Erro : CNPJ inválido Prod x forn : " & line)
            Else
                vProdForn.CodigoProdutoFornecedor = vCampos(3)
                vProdForn.TipoFator = vCampos(4)
                ' A multiplier that cannot be converted is ignored, leaving the object's default.
                Try
                    vProdForn.Multiplicador = vCampos(5)
                Catch ex As Exception

                End Try
                ' The composite key joins the CNPJ and the supplier's code with "(#)", so the same
                ' supplier code from different CNPJs stays distinct.
                vProdForn.CodigoFornecedorComposto = vProdForn.CNPJ & "(#)" & vProdForn.CodigoProdutoFornecedor
                ' A link needs an internal code or a barcode; with neither, it is logged as a
                ' warning and not added.
                If Trim(vProdForn.CodigoInterno) <> "" Or Trim(vProdForn.CodigoBarras) <> "" Then
                    AddProdForn(vProdForn)
                Else
                    cAvisosErros.Add("Aviso : Relacionamento  Prod x forn : " & line)
                End If

            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Same import as Le_CSV_ProdForn2 for a 5-field layout with no factor type, so the multiplier
    ''' comes from field 4.
    ''' </summary>
    Public Function Le_CSV_ProdForn(vArquivo As String) As Boolean
        Dim vLines = System.IO.File.ReadAllLines(vArquivo)
        For Each line As String In vLines
            Dim vCampos() As String = line.Split(";")
            Dim vProdForn As New cProdForn
            vProdForn.CodigoInterno = vCampos(0)
            vProdForn.CodigoBarras = vCampos(1)
            ProcStatus = "Importando Prodforn : " & vCampos(0)
            vProdForn.CNPJ = cFormat.Somente_Numero(vCampos(2), "")
            If Not cFormat.Confere_CPF_CNPJ(vProdForn.CNPJ) Then
                cAvisosErros.Add("Erro : CNPJ inválido Prod x forn : " & line)
            Else
                vProdForn.CodigoProdutoFornecedor = vCampos(3)

                Try
                    vProdForn.Multiplicador = vCampos(4)
                Catch ex As Exception

                End Try
                vProdForn.CodigoFornecedorComposto = vProdForn.CNPJ & "(#)" & vProdForn.CodigoProdutoFornecedor
                If Trim(vProdForn.CodigoInterno) <> "" Or Trim(vProdForn.CodigoBarras) <> "" Then
                    AddProdForn(vProdForn)
                Else
                    cAvisosErros.Add("Aviso : Relacionamento  Prod x forn : " & line)
                End If

            End If
        Next
        Return True
    End Function
#End Region



End Class
