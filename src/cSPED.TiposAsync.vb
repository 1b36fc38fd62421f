' Declares plain data holders for document lines, summaries, balances and stock movements, plus
' Async wrappers that move long synchronous jobs onto the thread pool. Each wrapper sets the
' shared Processando flag to True, awaits the synchronous method via Task.Run, and clears the flag
' in a Finally block so it is reset even when the job throws. Exceptions from the job surface at
' the Await to the caller. When the job completes without throwing, the returned task always
' yields True.
Imports eTask = System.Threading.Tasks

Partial Public Class cSPED

    ''' <summary>
    ''' Item-level record whose numeric fields default to 0 and string fields to empty, except _Id,
    ''' which stays Nothing until assigned; MovimentaEstoque starts as "0" and PeriodoApuracao as
    ''' "1".
    ''' </summary>
    Public Class cC170
        Public _Id As String
        Public Sequencia As Integer, CodigoProdutoFornecedor As String = ""
        Public _CodigoSpdID As String = "", _Uso0200 As Boolean = False, _CodigoInterno As String = "", _CodigoBarras As String = "", _Descricao As String = "", _NCM As String = "", _CodigoFornecedorComposto As String = ""
        Public DescricaoComplementar As String = "", Quantidade As Double = 0, Unidade As String = "", ValorTotal As Double = 0, ValorDesconto As Double = 0, ValorOutros As Double = 0, ValorFrete As Double = 0, MovimentaEstoque As String = "0"
        Public CST As String = "", CFOP As String = "", NaturezaOperacao As String = "", BaseCalculoNormal As Double = 0, AliquotaICMSNormal As Double = 0, ValorICMSNormal As Double = 0, ValorICMSDesonerado As Double = 0
        Public BaseCalculoST As Double = 0, AliquotaICMSST As Double = 0, ValorICMSST As Double = 0, ValorICMSSTRetido As Double = 0, PeriodoApuracao As String = "1"
        Public CSTIPI As String = "", EnquadramentoIPI As String = "", BaseIPI As Double = 0, AliquotaIPI As Double = 0, ValorIPI As Double = 0
        Public CSTPIS As String = "", BasePIS As Double = 0, AliquotaPIS As Double = 0, QuantidadePIS As Double = 0, ValorPIS As Double = 0
        Public CSTCofins As String = "", BaseCofins As Double = 0, AliquotaCofins As Double = 0, QuantidadeCofins As Double = 0, ValorCofins As Double = 0
        Public ContaAnalitica As String = ""
        Public ValorAbatimento As Double = 0
    End Class

    ''' <summary>
    ''' Summary record holding one CST, CFOP and ICMS rate combination with its totals; _Id likewise
    ''' starts as Nothing.
    ''' </summary>
    Public Class cC190
        Public _Id As String
        Public CST As String = "", CFOP As String = "", AliquotaICMS As Double = 0, ValorOperacao As Double = 0, BaseCalculoNormal As Double = 0, ValorICMSNormal As Double = 0, BaseCalculoST As Double = 0
        Public ValorICMSST As Double = 0, ValorNaoTributado As Double = 0, ValorIPI As Double = 0, CodigoObservacao As String = ""
    End Class

    Public Class cE210
        Public SiglaUF As String = "", SaldoST As Double = 0
    End Class

    Public Class cECac
        Public DataEmissao As String = "", DataSaida As String = "", EmitenteIE As String = "", EmitenteUF As String = "", EmitenteCNPJ As String = "", EmitenteRazaoSocial As String = "", DestinatarioIE As String = ""
        Public DestinatarioUF As String = "", DestinatarioCNPJ As String = "", DestinatarioRazaoSocial As String = "", DocModelo As String = "", DocSerie As String = "", DocNumero As String = "", DocTipoES As String = "", DocChave As String = "", DocSituacao As String = ""
        Public TotalNFe As Double
        Public TotalBCICMSNormal As Double, TotalValorICMSNormal As Double, TotalBCICMSNormalST As Double, TotalValorICMSST As Double
    End Class

    Public Class TipoDados

        Private firstName As String
        Private lastName As String


        ''' <summary>
        ''' Combines or splits a name at the first space only: setting "Ana Maria Souza" stores
        ''' "Ana" and "Maria Souza", and reading it back rebuilds "Ana Maria Souza".
        ''' </summary>
        Public Property fullName() As String
            Get
                ' The separating space is added only when a last name exists, so a single-word
                ' name reads back without a trailing space.
                If lastName = "" Then Return firstName Else Return firstName & " " & lastName
            End Get
            Set(ByVal Value As String)
                ' A leading space gives spacePos 0, so " Ana" stores an empty first name and "Ana"
                ' as the last name; a Nothing value throws here.
                Dim spacePos As Integer = Value.IndexOf(" ")
                If spacePos < 0 Then
                    firstName = Value
                    lastName = ""
                Else
                    firstName = Value.Substring(0, spacePos)
                    lastName = Value.Substring(spacePos + 1)
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Quantity and money values are kept as strings, so callers must format and parse them
    ''' themselves.
    ''' </summary>
    Public Class cSPDMovEst
        Public vTipoOp As String = ""
        Public vTipoEF As String = ""
        Public vTipoES As String = ""
        Public vEmpresaOrigem As String = ""
        Public vEmpresaDestino As String = ""
        ''' <summary>
        ''' Nullable so that a movement without a known date stays Nothing rather than getting a
        ''' default date.
        ''' </summary>
        Public vDataMovimento As Nullable(Of Date) = Nothing
        Public vCFOP As String = ""
        Public vCodProd As String = ""
        Public vChaveDFe As String = ""
        Public vUnidade As String = ""
        Public vQuantidade As String = ""
        Public vValorUnit As String = ""
        Public vCustoFiscal As String = ""
    End Class

    Public Enum TipoSPED
        PVA
        PC
    End Enum

    Async Function Gera_InventarioXLSXASync(varArquivoDest As String, varArquivoMod As String, varIncluirZerados As Integer) As eTask.Task(Of Boolean)

        Processando = True

        Try
            ' Task.Run keeps the calling thread, such as a UI thread, free while the workbook is
            ' generated on a pool thread.
            Await eTask.Task.Run(Sub() Gera_InventarioXLSX(varArquivoDest, varArquivoMod, varIncluirZerados))
        Finally
            ' Runs after success or failure, so a thrown job never leaves Processando stuck at
            ' True.
            Processando = False
        End Try

        ' Reached only when the job did not throw; there is no other outcome, so False is never
        ' returned.
        Return True

    End Function

    Async Function Le_CSV_ProdutosASync(vArquivo As String, varClear As Boolean) As eTask.Task(Of Boolean)

        Processando = True

        Try
            ' Whatever Le_CSV_Produtos returns is discarded; only an exception changes what the
            ' caller sees.
            Await eTask.Task.Run(Function() Le_CSV_Produtos(vArquivo, varClear))
        Finally
            Processando = False
        End Try

        Return True

    End Function

    Async Function Le_CSV_ProdFornASync(vArquivo As String) As eTask.Task(Of Boolean)

        Processando = True

        Try
            Await eTask.Task.Run(Function() Le_CSV_ProdForn(vArquivo))
        Finally
            Processando = False
        End Try

        Return True

    End Function

    Async Function Procura_XmlsASync(vPathXMLs As String) As eTask.Task(Of Boolean)

        Processando = True

        Try
            Await eTask.Task.Run(Sub() Procura_Xmls(vPathXMLs))
        Finally
            Processando = False
        End Try

        Return True

    End Function

    Async Function Calcula_EstoqueASync(vPathXMLs As String, varCNPJ As String) As eTask.Task(Of Boolean)

        Processando = True

        Try
            ' vgADOComLoc is read when the lambda runs on the pool thread, not when this method is
            ' called.
            Await eTask.Task.Run(Function() Calcula_Estoque(vgADOComLoc, vPathXMLs, varCNPJ))
        Finally
            Processando = False
        End Try

        Return True

    End Function

End Class
