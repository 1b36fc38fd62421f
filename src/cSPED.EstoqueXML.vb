' Matches NF-e access keys to XML files on disk, reads each XML to update the in-memory product
' list (stock and weighted average cost), and records the results in the database tables
' spd_ecaxmls, spd_movxml and spd_avisos. It also imports e-CAC CSV listings, either into
' cEcacList for comparison with the SPED C100 records or directly into spd_ecaxmls rows. The key
' lists, product lists and warning list are shared class state that these methods read and extend.
' ProcPercentual and ProcStatus report progress during each loop. Supplier product links must be
' loaded by BDLe_ProdForn before XMLs are processed; BDGrava_MovEstoque and SPD_GeraMovXML do this
' first, while Calcula_Estoque does not.
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices.ComTypes

Partial Public Class cSPED

    ''' <summary>
    ''' For every key in cChavesList, searches vPathXMLs for a file named either
    ''' "&lt;key&gt;-nfe.xml" or "&lt;key&gt;.xml", passing both names to cFile.Search in one string
    ''' separated by "|". The result is stored in PossuiXML as the string "True" or "False", and a
    ''' miss also adds an error to cAvisosErros.
    ''' </summary>
    Sub Procura_Xmls(ByVal vPathXMLs As String)
        For i = 0 To cChavesList.Count - 1
            ProcPercentual = Percentual(i, cChavesList.Count - 1)
            ProcStatus = "Procurando xmls : " & cChavesList(i).Chave
            Dim varSearch As String = cChavesList(i).Chave & "-nfe.xml"
            varSearch &= "|" & cChavesList(i).Chave & ".xml"
            Dim varPath As String = cFile.Search(varSearch, vPathXMLs, 0)
            If varPath = "" Then
                cAvisosErros.Add("Erro : XML não encontrado : " & cChavesList(i).Chave)
                cChavesList(i).PossuiXML = "False"
            Else
                cChavesList(i).PossuiXML = "True"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the same two-name search for a single key, but uses the ChaveNum form parsed by
    ''' NFe_Chave. An invalid key returns "" without searching, so callers cannot tell an invalid
    ''' key from a missing file.
    ''' </summary>
    Private Function ProcuraXMLPath(varChave As String, ByVal vPathXMLs As String) As String
        Dim vChave As New NFe_Chave(varChave)
        If Not vChave.ChaveValida Then Return ""

        Dim varSearch As String = vChave.ChaveNum & "-nfe.xml"
        varSearch &= "|" & vChave.ChaveNum & ".xml"
        Dim varPathXML As String = cFile.Search(varSearch, vPathXMLs, 0)
        Return varPathXML
    End Function


    ''' <summary>
    ''' Runs ProcessaEstoqueXML for each key without loading spd_prodforn first, so only supplier
    ''' links already registered with AddProdForn take effect. It always returns True. Failures show
    ''' only in cAvisosErros, where a failing key gets an extra indented line with its entry date
    ''' and complement.
    ''' </summary>
    Function Calcula_Estoque(ByRef vcADOCom As cBancoDados, ByVal vPathXMLs As String, ByVal varCNPJ As String)
        For i = 0 To cChavesList.Count - 1
            ProcPercentual = Percentual(i, cChavesList.Count - 1)
            ProcStatus = "Processando chave : " & cChavesList(i).Chave
            If Not ProcessaEstoqueXML(vcADOCom, vPathXMLs, cChavesList(i).Chave, varCNPJ) Then _
            cAvisosErros.Add("       -> " & cChavesList(i).DataEntrada & " " & cChavesList(i).Complemento)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Loads the company's supplier-to-internal product links and registers each one with
    ''' AddProdForn. The composite key is the supplier CNPJ digits, then "(#)", then the supplier's
    ''' product code, e.g. "11222333000144(#)A10". ProcessaEstoqueXML builds the same form from the
    ''' XML emitter, so the two formats must stay identical.
    ''' </summary>
    Private Sub BDLe_ProdForn(ByRef vcADOCom As cBancoDados, varCNPJ As String)
        varCNPJ = Format_CPFCNPJ(varCNPJ, False)
        ' The CNPJ is concatenated into the filter text, so it must match the way EmpresaCNPJ is
        ' stored (Format_CPFCNPJ with False).
        Dim varTable As DataTable = vcADOCom.FillTable("spd_prodforn", "EmpresaCNPJ = '" & varCNPJ & "'")
        For i = 0 To varTable.Rows.Count - 1
            Dim vRow As DataRow = varTable.Rows(i)
            Dim vProdForn As New cProdForn
            vProdForn.CNPJ = vRow("FornecedorCNPJ")
            vProdForn.CodigoProdutoFornecedor = vRow("FornecedorCodigoProduto")
            vProdForn.CodigoInterno = vRow("EmpresaCodigoProduto")
            vProdForn.CodigoBarras = vRow("CodigoBarras")
            Dim varCodigo As String = Somente_Numero(vProdForn.CNPJ, "") & "(#)" & vProdForn.CodigoProdutoFornecedor
            vProdForn.CodigoFornecedorComposto = varCodigo
            AddProdForn(vProdForn)
        Next
    End Sub

    ''' <summary>
    ''' Runs the same per-key loop as Calcula_Estoque, but first loads the spd_prodforn links so
    ''' supplier items map to internal codes and multipliers. It always returns True.
    ''' </summary>
    Function BDGrava_MovEstoque(ByRef vcADOCom As cBancoDados, ByVal vPathXMLs As String, ByVal varCNPJ As String)
        BDLe_ProdForn(vcADOCom, varCNPJ)
        For i = 0 To cChavesList.Count - 1
            ProcPercentual = Percentual(i, cChavesList.Count - 1)
            ProcStatus = "Processando chave : " & cChavesList(i).Chave
            If Not ProcessaEstoqueXML(vcADOCom, vPathXMLs, cChavesList(i).Chave, varCNPJ) Then _
            cAvisosErros.Add("       -> " & cChavesList(i).DataEntrada & " " & cChavesList(i).Complemento)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Processes one key: finds its XML, flags spd_ecaxmls.ArquivoXML, and decides whether the
    ''' company is emitter or recipient. For each item it then maps the product, updates cProdutos
    ''' stock (and average cost on purchases) and writes spd_movxml rows, and finally stores this
    ''' key's warnings in spd_avisos. It returns False for an invalid key, a missing XML, or a
    ''' company that is not a party; in those cases the spd_avisos step is never reached.
    ''' </summary>
    Private Function ProcessaEstoqueXML(ByRef vcADOCom As cBancoDados, ByVal vPathOrigem As String, ByVal vChave As String, varCNPJ As String) As Boolean
        If Somente_Numero(vChave, "") = "35210500000000000000550010000000011000000000" Then
            Beep()
        End If

        ' Reduced to digits so it compares equal to the digits-only CNPJs taken from the XML.
        varCNPJ = Somente_Numero(varCNPJ, "")
        Dim vNFeChave As New NFe_Chave(vChave)
        If Not vNFeChave.ChaveValida Then Return False
        ' Only the warnings of this key go to spd_avisos below.
        Dim vAvisosIni As Integer = cAvisosErros.Count
        Dim varPathXML As String = ""
        ' The ACBr path computed by NFe_Chave is preferred; the folder search runs only when that
        ' file does not exist.
        If Not File.Exists(vNFeChave.PathACBrFullFile) Then
            Dim varSearch As String = vChave & "-nfe.xml"
            varSearch &= "|" & vChave & ".xml"
            varPathXML = cFile.Search(varSearch, vPathOrigem, 0)
        Else
            varPathXML = vNFeChave.PathACBrFullFile
        End If

        ' The spd_ecaxmls row is found by the digits-only key. Its Id and TipoDFe are reused for
        ' every movement written below.
        Dim vRow As DataRow = vcADOCom.FindRow("spd_ecaxmls", "ChaveDFe = '" & Somente_Numero(vChave, "") & "'")
        vRow("ChaveDFe") = Somente_Numero(vChave, "")
        Dim varEcaxmls_ID As String = vRow("Id")
        Dim varTipoDFe As String = vRow("TipoDFe")
        ' Even without an XML the row is saved, with ArquivoXML set to "Nao", so the table
        ' reflects the search result.
        If varPathXML = "" Then
            vRow("ArquivoXML") = "Nao"
            vcADOCom.UpdateRow(Nothing)
            cAvisosErros.Add("Erro : XML não encontrado : " & vChave)
            Return False
        End If
        vRow("ArquivoXML") = "Sim"
        vcADOCom.UpdateRow(Nothing)

        Dim varNFeXML As New NFe_VeltaTia
        varNFeXML.Conector.Path_DocumentoXML = varPathXML
        varNFeXML.LeiaXML("")

        Dim varProdMov_ID As Integer? = Nothing
        Dim varTipoEF As String
        ' The company is a party when its digits match the emitter CNPJ or the recipient's CPF
        ' field.
        If (Somente_Numero(varNFeXML.NFeEmitente.CNPJ, "") = varCNPJ Or
            Somente_Numero(varNFeXML.NFeDestinatario.CPF, "") = varCNPJ) Then
            Dim varOperacao = ""
            varTipoEF = ""
            Dim varTipoES As String
            ' As emitter, TipoEF is "E" and the direction follows the note's own TipoES: "1" gives
            ' an outgoing movement "S", and any other value gives "E".
            If Somente_Numero(varNFeXML.NFeEmitente.CNPJ, "") = varCNPJ Then
                varTipoEF = "E"
                If varNFeXML.NFeIDE.TipoES = "1" Then
                    varOperacao = "S"
                Else
                    varOperacao = "E"
                End If
            Else
                ' As recipient the direction is inverted: TipoES "0" gives "S", anything else "E".
                ' TipoEF is "F" only when the first 9 CNPJ digits of emitter and company differ; a
                ' note between branches sharing that root is treated as "E".
                If Somente_Numero(varNFeXML.NFeDestinatario.CPF, "") = varCNPJ Then
                    If Left(Somente_Numero(varNFeXML.NFeEmitente.CNPJ, ""), 9) <> Left(Somente_Numero(varCNPJ, ""), 9) Then
                        varTipoEF = "F"
                    Else
                        varTipoEF = "E"
                    End If
                    If varNFeXML.NFeIDE.TipoES = "0" Then
                        varOperacao = "S"
                    Else
                        varOperacao = "E"
                    End If
                Else
                    cAvisosErros.Add("Erro : CNPJ não participa desta DF-e : " & vChave)
                End If
            End If
            For k = 0 To varNFeXML.NFeProdutos.Count - 1
                varTipoES = ""
                ' CFOP lists are tested by appending ";" to the item CFOP, so every entry in a
                ' list must end with ";". Items with these CFOPs are skipped entirely: no stock
                ' change and no movement row.
                Dim varCFOPNaoProcessa As String = "5655;5929;6929;5412;"
                If varCFOPNaoProcessa.Contains(varNFeXML.NFeProdutos(k).CFOP & ";") Then
                    cAvisosErros.Add("Aviso : CFOP " & varNFeXML.NFeProdutos(k).CFOP & " (Vinculada, combustível, imobilizado) - nao processa estoque " & varNFeXML.NFeProdutos(k).CodigoProduto & " - " & vChave)
                    Continue For
                End If
                Dim varCodigoProdutoEstoque As String = ""
                ' Converts supplier quantities into the company's unit. It stays 1.0 unless a
                ' supplier link provides a multiplier.
                Dim varMultiplicador = 1.0
                Dim varFornecedorprdcode = Somente_Numero(varNFeXML.NFeEmitente.CNPJ, "") & "(#)" & varNFeXML.NFeProdutos(k).CodigoProduto
                ' For supplier notes the internal code and multiplier come from the link. When no
                ' link exists, one is registered with no internal code, and
                ' varCodigoProdutoEstoque stays "" for this item.
                If varTipoEF = "F" Then
                    Dim vProdforn As cProdForn = Get_ProdForn(varFornecedorprdcode)
                    If Not IsNothing(vProdforn) Then
                        varCodigoProdutoEstoque = vProdforn.CodigoInterno
                        varMultiplicador = vProdforn.Multiplicador
                    Else
                        cAvisosErros.Add("Erro : prod forn nao encontrado : " & varFornecedorprdcode)
                        Dim vNewProdForn As New cProdForn
                        vNewProdForn.CNPJ = varNFeXML.NFeEmitente.CNPJ
                        vNewProdForn.CodigoFornecedorComposto = varFornecedorprdcode
                        vNewProdForn.CodigoProdutoFornecedor = varNFeXML.NFeProdutos(k).CodigoProduto
                        vNewProdForn.UnidadeOrigem = varNFeXML.NFeProdutos(k).Unidade
                        AddProdForn(vNewProdForn)
                    End If

                Else
                    ' On own or same-group notes the XML product code is used directly as the
                    ' internal code.
                    varCodigoProdutoEstoque = varNFeXML.NFeProdutos(k).CodigoProduto
                End If
                ' The product is looked up by internal code and composite supplier code. When it
                ' is not found, a product is created from the XML description, unit and NCM.
                Dim varIndex As Integer = GetProdutoIndex(varCodigoProdutoEstoque, "", varFornecedorprdcode, "")
                If varIndex = -1 Then
                    Dim vProduto As New cProduto
                    vProduto.CodigoFornecedorComposto = varFornecedorprdcode
                    vProduto.Descricao = varNFeXML.NFeProdutos(k).Descricao
                    vProduto.Unidade = varNFeXML.NFeProdutos(k).Unidade
                    vProduto.NCM = varNFeXML.NFeProdutos(k).NCM
                    ' An unknown supplier product reuses an existing product's internal code
                    ' registered under the composite code. Otherwise it gets "Forn-" plus the
                    ' supplier code, e.g. "Forn-A10", and an error naming the XML path is added.
                    If varTipoEF = "F" And Left(Somente_Numero(varNFeXML.NFeEmitente.CNPJ, ""), 9) <> Left(Somente_Numero(varCNPJ, ""), 9) Then
                        Dim vProdEmp As cProduto = GetProduto("", "", varFornecedorprdcode, "")
                        If IsNothing(vProdEmp) Then
                            cAvisosErros.Add("Erro : sem prod_forn : Produto incluído -> " & varFornecedorprdcode & " " & varNFeXML.NFeProdutos(k).Descricao & " - " & varPathXML)
                            vProduto.CodigoInterno = "Forn-" & varNFeXML.NFeProdutos(k).CodigoProduto
                        Else
                            vProduto.CodigoInterno = vProdEmp.CodigoInterno
                        End If
                    Else
                        ' varCodigoProdutoEstoque is updated as well, so the lookup after
                        ' AddProduto finds the new product.
                        vProduto.CodigoInterno = varNFeXML.NFeProdutos(k).CodigoProduto
                        varCodigoProdutoEstoque = vProduto.CodigoInterno
                    End If
                    AddProduto(vProduto)
                    varIndex = GetProdutoIndex(varCodigoProdutoEstoque, "", varFornecedorprdcode, "")
                    If varIndex = -1 Then
                        Beep()
                    End If
                End If
                ' An unlinked supplier item moves the product found or added for it.
                If varCodigoProdutoEstoque = "" Then varCodigoProdutoEstoque = cProdutos(varIndex).CodigoInterno
                ' Only supplier notes entering stock recalculate cost. Purchase CFOPs are
                ' classified as "Compra"; other CFOPs become "Outras-E", or "Brinde" for the
                ' 5910/6910/6911 group.
                If varTipoEF = "F" And varOperacao = "E" Then
                    Dim varCFOPCompra = "5101;5102;5105;5106;5401;5403;5405;6101;6102;6105;6106;6401;6403;6405;"
                    If varCFOPCompra.Contains(varNFeXML.NFeProdutos(k).CFOP & ";") Then
                        varTipoES = "Compra"
                        If cProdutos(varIndex).CodigoInterno = "016115" Then
                            Beep()
                        End If
                        ' A non-numeric stock value is reset to 0 before any arithmetic uses it.
                        If Not IsNumeric(cProdutos(varIndex).Estoque) Then
                            cProdutos(varIndex).Estoque = 0
                        End If
                        ' The cost log line holds code, current stock, current cost, quantity ×
                        ' multiplier and unit value with dots removed; the new cost and XML path
                        ' are appended after the calculation.
                        varLinha = cProdutos(varIndex).CodigoInterno & ";" & cProdutos(varIndex).Estoque & ";" & cProdutos(varIndex).Custo
                        varLinha &= ";" & (varNFeXML.NFeProdutos(k).Quantidade * varMultiplicador) & ";" &
                            CDbl(varNFeXML.NFeProdutos(k).ValorUnitario.Replace(".", ""))
                        ' Computes a weighted average in which a negative balance counts as 0. The
                        ' numerator uses quantity × unit price without the multiplier, while the
                        ' denominator uses quantity × multiplier, so the cost is per internal
                        ' unit. Example: balance 10 at 5.00, buying 2 boxes at 60.00 with
                        ' multiplier 12 gives (50 + 120) / (10 + 24) = 5.00.
                        Dim varSaldoAnt As Double = 0
                        If cProdutos(varIndex).Estoque >= 0 Then varSaldoAnt = cProdutos(varIndex).Estoque
                        Dim varTotalGeral As Double = varSaldoAnt * cProdutos(varIndex).Custo
                        varTotalGeral += (varNFeXML.NFeProdutos(k).Quantidade *
                                          varNFeXML.NFeProdutos(k).ValorUnitario.Replace(".", ""))
                        varTotalGeral /= (varSaldoAnt + (varNFeXML.NFeProdutos(k).Quantidade * varMultiplicador))
                        ' The average is passed through Moeda before it replaces the product's
                        ' cost.
                        cProdutos(varIndex).Custo = Moeda(CStr(varTotalGeral), "", -1)
                        varLinha &= ";" & cProdutos(varIndex).Custo & ";" & varPathXML
                        ' The cost line goes to Log-Custo.CSV and a movement summary goes to
                        ' Log-CalEstoqueCusto.TXT, both in the XML origin folder.
                        cFile.GravaTXT(vPathOrigem & "\Log-Custo.CSV", varLinha, False, False)

                        varLinha = varCNPJ & " - " & varOperacao & " - " & "Cod.: " & varCodigoProdutoEstoque & " - " & varNFeXML.NFeProdutos(k).Quantidade * varMultiplicador & "   " & varNFeXML.NFeProdutos(k).CFOP & " -> " & varNFeXML.NFeProdutos(k).ValorUnitario & "    Origem : " & vChave
                        cFile.GravaTXT(vPathOrigem & "\Log-CalEstoqueCusto.TXT", varLinha, False, False)
                    Else
                        varTipoES = "Outras-E"
                        Dim varCFOPManut = "5910;6910;6911;"
                        If varCFOPManut.Contains(varNFeXML.NFeProdutos(k).CFOP & ";") _
                            Then varTipoES = "Brinde"
                    End If
                End If
                ' Only CFOPs in this list move stock; any other CFOP adds a "CFOP desconhecida"
                ' warning and writes no movement. The sign comes from varOperacao, not from the
                ' CFOP, so a 5102 item on an incoming note adds stock.
                Dim varCFOPReal As String = "5102;5405;5101;5401;5403;6102;6403;6101;6401;6105;6106;"
                varCFOPReal &= "1202;1411;1201;1410;2202;2411;2201;2410;"
                varCFOPReal &= "5152;" 'Venda estoque terceiro
                varCFOPReal &= "5910;6910;6911;" 'Brindes
                varCFOPReal &= "5927;" ' baixa por perda / deterioro
                'Simples remessa
                varCFOPReal &= "5202;5411;5201;5410;6202;6411;6201;6410;"
                varCFOPReal &= "1102;1403;1101;2102;2403;"
                varCFOPReal &= "5912;5913;5905;5906;5915;5916;1912;6915;6916;"
                varCFOPReal &= "5556;1908;" 'devol na saida
                varCFOPReal &= "5949;6949;1949;2949;" 'Outras saidas
                If varCFOPReal.Contains(varNFeXML.NFeProdutos(k).CFOP & ";") Then
                    If varOperacao = "E" Then
                        cProdutos(varIndex).Estoque = cProdutos(varIndex).Estoque + (varNFeXML.NFeProdutos(k).Quantidade * varMultiplicador)
                    Else
                        cProdutos(varIndex).Estoque = cProdutos(varIndex).Estoque - (varNFeXML.NFeProdutos(k).Quantidade * varMultiplicador)
                    End If
                    varLinha = varCNPJ & " - " & varOperacao & " - " & "Cod.: " & varCodigoProdutoEstoque & " - " & varNFeXML.NFeProdutos(k).Quantidade * varMultiplicador & "   " & varNFeXML.NFeProdutos(k).CFOP & " -> " & varNFeXML.NFeProdutos(k).ValorUnitario & "    Origem : " & vChave
                    Dim varGravaMov As Boolean = True
                    ' The "+" filter is used here, as for spd_avisos below, to get a row that is
                    ' filled and saved as a new movement. The row links back to spd_ecaxmls
                    ' through Tb_Referencia and Id_Referencia, starts with Situacao "P", takes
                    ' TipoOperacao from the note's TipoDFe, and stores the quantity already
                    ' multiplied.
                    vRow = vcADOCom.FindRow("spd_movxml", "+")
                    vRow("Tb_Referencia") = "spd_ecaxmls"
                    vRow("Id_Referencia") = varEcaxmls_ID
                    vRow("Situacao") = "P"
                    vRow("TipoOperacao") = varTipoDFe
                    vRow("TipoEF") = varTipoEF
                    vRow("EmpresaOrigem") = varNFeXML.NFeEmitente.CNPJ
                    vRow("DataMovimento") =
                            varNFeXML.NFeIDE.DataHoraEmissao
                    vRow("CFOP") = varNFeXML.NFeProdutos(k).CFOP
                    vRow("CodigoProduto") = varCodigoProdutoEstoque
                    vRow("ChaveDFe") = vChave
                    vRow("TipoES") = varOperacao
                    vRow("Unidade") = varNFeXML.NFeProdutos(k).Unidade
                    vRow("Quantidade") = varNFeXML.NFeProdutos(k).Quantidade * varMultiplicador
                    vRow("ValorUnitario") = varNFeXML.NFeProdutos(k).ValorUnitario
                    vcADOCom.UpdateRow(Nothing)
                    ' Keeps the ID of the last saved movement; the warnings written below point to
                    ' it.
                    varProdMov_ID = CInt(vcADOCom.GetRowID())
                Else
                    cAvisosErros.Add("Aviso : CFOP desconhecida não processado estoque : " & varNFeXML.NFeProdutos(k).CFOP & " - " & cProdutos(varIndex).CodigoInterno & " - " & vChave)
                End If
            Next
        Else
            ' The XML involves neither party as the company, so it returns False without writing
            ' movements or spd_avisos rows.
            cAvisosErros.Add("Aviso : XML não pertence ao participante dos CSV : " & vChave)
            Return False
        End If
        'Processando Avisos e Erros

        For k = vAvisosIni To cAvisosErros.Count - 1
            ' Each warning added since vAvisosIni gets the ID of this key's last movement, or
            ' Nothing if no item moved stock, so warnings raised earlier for the key point to that
            ' same final movement.
            Dim varAviso As String = cAvisosErros(k)
            Dim vRowAviso As DataRow = vcADOCom.FindRow("spd_avisos", "+")
            vRowAviso("Id_Referencia") = varProdMov_ID
            vRowAviso("DataAviso") = Date.Now
            vRowAviso("EmpresaCNPJ") = varCNPJ
            vRowAviso("Aviso") = varAviso
            vcADOCom.UpdateRow(Nothing)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Appends the parsed CSV records to cEcacList and returns False only when the file does not
    ''' exist. Repeated calls accumulate records, with no check for duplicates.
    ''' </summary>
    Function Ecac_AddArquivo(vArquivo As String) As Boolean
        If cFile.Exists(vArquivo) Then
            Dim vLista As List(Of cECac) = LerCSV(vArquivo)
            For i = 0 To vLista.Count - 1
                cEcacList.Add(vLista(i))
            Next
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Maps each line's first 21 semicolon-separated columns onto a cECac record by position.
    ''' </summary>
    Private Function LerCSV(path As String) As List(Of cECac)
        Dim documentos As New List(Of cECac)()
        Dim linhas = File.ReadAllLines(path)
        Dim separador As Char = ";"

        ' Starting at 1 skips the header line. Lines with fewer than 21 fields are dropped
        ' silently, and Split ignores quoting, so a ";" inside a field shifts every later column.
        For i As Integer = 1 To linhas.Length - 1
            Dim dados = linhas(i).Split(separador)
            If dados.Length < 21 Then Continue For

            Dim doc As New cECac With {
            .DataEmissao = dados(0).Trim(),
            .DataSaida = dados(1).Trim(),
            .EmitenteIE = dados(2).Trim(),
            .EmitenteUF = dados(3).Trim(),
            .EmitenteCNPJ = dados(4).Trim(),
            .EmitenteRazaoSocial = dados(5).Trim(),
            .DestinatarioIE = dados(6).Trim(),
            .DestinatarioUF = dados(7).Trim(),
            .DestinatarioCNPJ = dados(8).Trim(),
            .DestinatarioRazaoSocial = dados(9).Trim(),
            .DocModelo = dados(10).Trim(),
            .DocSerie = dados(11).Trim(),
            .DocNumero = dados(12).Trim(),
            .TotalNFe = ConverterParaDouble(dados(13)),
            .TotalBCICMSNormal = ConverterParaDouble(dados(14)),
            .TotalValorICMSNormal = ConverterParaDouble(dados(15)),
            .TotalBCICMSNormalST = ConverterParaDouble(dados(16)),
            .TotalValorICMSST = ConverterParaDouble(dados(17)),
            .DocSituacao = dados(18).Trim(),
            .DocTipoES = dados(19).Trim(),
            .DocChave = dados(20).Trim()
        }

            documentos.Add(doc)
        Next

        Return documentos
    End Function

    ''' <summary>
    ''' Reads Brazilian-formatted numbers: dots are removed and the comma becomes the decimal point
    ''' before an invariant-culture parse, so "1.234,56" becomes 1234.56. Blank or unparsable text
    ''' yields 0.
    ''' </summary>
    Private Function ConverterParaDouble(valor As String) As Double
        Dim resultado As Double

        If String.IsNullOrWhiteSpace(valor) Then Return 0.0

        If Double.TryParse(valor.Replace(".", "").Replace(",", "."), NumberStyles.Any, CultureInfo.InvariantCulture, resultado) Then
            Return resultado
        Else
            Return 0.0
        End If
    End Function

    ''' <summary>
    ''' Reconciles the e-CAC list with the SPED C100 records by key and writes a line for each
    ''' difference between start and end markers. The first pass checks only the issuer's own notes
    ''' against C100; the second checks every C100 against the whole e-CAC list. Both passes use
    ''' nested loops, so run time grows with the product of the two list sizes.
    ''' </summary>
    Sub Ecac_Compare(vArquivoSaida As String)
        cFile.GravaTXT(vArquivoSaida, "--- INICIO ---", False, False)
        'Vendo Emitente
        Dim i As Integer

        Dim achou As Boolean = False
        For i = 0 To cEcacList.Count - 1
            Dim vEcac As cECac = cEcacList(i)
            ' The CNPJ comparison is an exact string match, so both sides must use the same
            ' formatting.
            If vEcac.EmitenteCNPJ = vEmitente.CNPJ Then
                achou = False
                For k = 0 To cC100sped.Count - 1
                    Dim vC100 As cC100 = cC100sped(k)
                    If vC100.ChaveDFe = vEcac.DocChave Then
                        achou = True
                        ' The totals are compared as exact Double values, so any rounding
                        ' difference is reported.
                        If vC100.ValorDocumento <> vEcac.TotalNFe Then
                            cFile.GravaTXT(vArquivoSaida, "Diferença no Valor Total : " & vC100.ChaveDFe & " - " & vC100.ValorDocumento & " x " & vEcac.TotalNFe, False, False)
                        End If
                        If vC100.BaseCalculo <> vEcac.TotalBCICMSNormal Then
                            cFile.GravaTXT(vArquivoSaida, "Diferença na Base ICMS Normal : " & vC100.ChaveDFe & " - " & vC100.BaseCalculo & " x " & vEcac.TotalBCICMSNormal, False, False)
                        End If
                        If vC100.ValorICMS <> vEcac.TotalValorICMSNormal Then
                            cFile.GravaTXT(vArquivoSaida, "Diferença no ICMS Normal : " & vC100.ChaveDFe & " - " & vC100.ValorICMS & " x " & vEcac.TotalValorICMSNormal, False, False)
                        End If

                    End If
                Next
                If Not achou Then
                    cFile.GravaTXT(vArquivoSaida, "Não encontrou no SPED : " & vEcac.DocChave, False, False)
                End If
            End If

        Next

        ' This pass does not filter by emitter, so any C100 whose key is missing from cEcacList is
        ' reported.
        For i = 0 To cC100sped.Count - 1
            Dim vC100 As cC100 = cC100sped(i)
            achou = False
            For k = 0 To cEcacList.Count - 1
                Dim vEcac As cECac = cEcacList(k)
                If vC100.ChaveDFe = vEcac.DocChave Then
                    achou = True

                End If
            Next
            If Not achou Then
                cFile.GravaTXT(vArquivoSaida, "Não encontrou no ECAC : " & vC100.ChaveDFe, False, False)
            End If

        Next
        cFile.GravaTXT(vArquivoSaida, "--- FIM  ---", False, False)
    End Sub

    ''' <summary>
    ''' Updates existing spd_ecaxmls rows from a CSV in one of two layouts and marks whether each
    ''' note's XML exists. Lines are read in the short layout until the e-CAC header ("dt_Emit",
    ''' "Dt_Ent/Sai") appears; the lines after it use the 21-column e-CAC layout. It returns False
    ''' only when the file is missing.
    ''' </summary>
    Function SPD_AddEcacList(vArquivo As String, vCNPJEmitente As String, vPathXMLs As String,
                             ByRef vcADOCom As cBancoDados) As Boolean
        vCNPJEmitente = Format_CPFCNPJ(vCNPJEmitente, True)
        If Not cFile.Exists(vArquivo) Then
            cAvisosErros.Add("Aviso : " & vArquivo & " não encontrado")
            Return False
        End If
        Dim linhas As IEnumerable(Of String) = File.ReadAllLines(vArquivo)
        Dim vIsEcacFile As Boolean = False
        For Each linha As String In linhas
            Dim campos() As String = linha.Split(";"c) ' separador padrão do CSV

            If campos(0) = "dt_Emit" AndAlso campos(1) = "Dt_Ent/Sai" Then vIsEcacFile = True : Continue For
            Dim varChave As New NFe_Chave(campos(0))
            Dim vRow As DataRow
            If vIsEcacFile Then
                varChave = New NFe_Chave(campos(20))
                If Not varChave.ChaveValida Then
                    cAvisosErros.Add("Chave inválida : " & campos(20) & " - " & vArquivo)
                    Continue For
                End If
                ' Rows whose situation column is "C" are skipped.
                If campos(18).ToUpper = "C" Then Continue For
                ' Only keys already in spd_ecaxmls are updated; any other key is skipped without a
                ' warning.
                vRow = vcADOCom.FindRow("spd_ecaxmls", "ChaveDFe = '" & Somente_Numero(campos(20), "") & "'")

                If Not IsNothing(vRow) Then
                    vRow("EmitenteCNPJ") = Format_CPFCNPJ(campos(4), True)
                    vRow("EmitenteNome") = campos(5)
                    vRow("DataEmissao") = campos(0)
                    vRow("ChaveDFe") = campos(20)
                    vRow("TotalNFe") = campos(13)
                    Dim varDestCNPJ As String = Format_CPFCNPJ(campos(8), True)
                    If Confere_CPF_CNPJ(varDestCNPJ) Then
                        vRow("DestinatarioCNPJ") = varDestCNPJ
                    End If

                    ' Only notes issued by the company are marked Contabilizada, with the emission
                    ' date as competence and TipoDFe "EP". Other notes get their data filled in,
                    ' but Contabilizada is left unchanged.
                    If vCNPJEmitente = Format_CPFCNPJ(campos(4), True) Then
                        vRow("Contabilizada") = "1"
                        vRow("DataCompetencia") = campos(0)
                        vRow("TipoDFe") = "EP"
                    End If
                Else
                    Continue For
                End If
            Else
                ' In the short layout the columns are key, competence date, TipoDFe, recipient and
                ' total, and every row found is marked Contabilizada.
                If Not varChave.ChaveValida Then
                    cAvisosErros.Add("Chave inválida : " & campos(0) & " - " & vArquivo)
                    Continue For
                End If
                vRow = vcADOCom.FindRow("spd_ecaxmls", "ChaveDFe = '" & Somente_Numero(campos(0), "") & "'")
                If Not IsNothing(vRow) Then
                    vRow("EmitenteCNPJ") = varChave.CNPJ
                    vRow("ChaveDFe") = campos(0)
                    vRow("DataCompetencia") = campos(1)
                    vRow("Contabilizada") = "1"
                    vRow("TipoDFe") = campos(2)
                    vRow("DestinatarioCNPJ") = campos(3)
                    vRow("TotalNFe") = campos(4)
                Else
                    Continue For
                End If
            End If
            'Verificando XML
            If ProcuraXMLPath(varChave.ChaveNum, vPathXMLs) <> "" Then
                ' This method stores "1" or "0" in ArquivoXML, while ProcessaEstoqueXML writes
                ' "Sim" or "Nao" to the same column.
                vRow("ArquivoXML") = "1"
            Else
                vRow("ArquivoXML") = "0"
            End If
            vcADOCom.UpdateRow(Nothing)
        Next

        'For Each Linha(s)
        Return True
    End Function
    ''' <summary>
    ''' Loads the supplier links, then selects the notes marked Contabilizada whose emission date
    ''' falls in the period, and hands each one to SPD_ProcessaMovXML with its competence date. It
    ''' always returns True.
    ''' </summary>
    Function SPD_GeraMovXML(vCNPJ As String, vDataIni As Date, vDataFim As Date, vPathXMLs As String,
                             ByRef vcADOCom As cBancoDados) As Boolean
        'Pre Processa
        BDLe_ProdForn(vcADOCom, vCNPJ)
        'Inicia
        Dim varSQLWhere As String = ""
        ' The time bounds make the window cover the whole first and last days.
        varSQLWhere &= "where DataEmissao >= '" & DataMySQL(vDataIni) & " 00:00:00'" &
            " And DataEmissao <= '" & DataMySQL(vDataFim) & " 23:59:59' "
        varSQLWhere &= " and Contabilizada = '1' "
        Dim varSQLRightJoin As String = ""
        Dim vSQL As String = ""
        vSQL &= "Select * "
        vSQL &= "From spd_ecaxmls "
        vSQL &= varSQLRightJoin & varSQLWhere
        Dim varTable As DataTable = vcADOCom.FillTable(vSQL, 30)
        For i = 0 To varTable.Rows.Count - 1
            Dim vRow As DataRow = varTable.Rows(i)
            ' Rows with no TipoDFe, or typed "Indefinido" or "Despesa", produce no movements.
            If IsDBNull(vRow("TipoDFe")) OrElse vRow("TipoDFe") = "Indefinido" OrElse vRow("TipoDFe") = "Despesa" Then
                Continue For
            End If
            ' The competence date falls back to the emission date unless DataCompetencia holds a
            ' parsable date, which SPD_AddEcacList sets for marked rows.
            Dim varDataCompetencia As Date = vRow("DataEmissao").ToString
            If IsDate(vRow("DataCompetencia").ToString) Then varDataCompetencia = vRow("DataCompetencia").ToString
            SPD_ProcessaMovXML(vCNPJ, vRow("ChaveDFe").ToString, varDataCompetencia, vPathXMLs, vcADOCom)
        Next

        'For Each Linha(s)
        Return True
    End Function

End Class
