Imports Newtonsoft
Imports Newtonsoft.Json

Partial Public Class NFe_VeltaTiaRT2

    ''' <summary>
    ''' Fills the class's invoice properties from an INI file: section headers choose the target
    ''' object and key=value lines set its fields. Returns False when the path is empty, the file is
    ''' missing or an exception occurs; otherwise it returns True.
    ''' </summary>
    Public Function LeiaArqINI(ByVal varPathArqINI As String) As Boolean
        ' Everything runs inside one Try, so an exception from any line jumps straight to the
        ' Catch. Examples are a payment value that Convert.ToDecimal cannot read, or a pag section
        ' whose suffix is not a number. Nothing is rolled back: fields, products, duplicatas and
        ' payments written before the failing line stay in the properties. A False result can
        ' therefore still leave a partly filled invoice, and a caller that retries should not
        ' assume the objects are as they were before the call.
        Try
            ' An empty path or a missing file returns False before any property is touched.
            If String.IsNullOrWhiteSpace(varPathArqINI) Then
                ' IsNullOrWhiteSpace rejects Nothing, "" and a path of only spaces or tabs alike,
                ' so none of them reaches File.Exists or ReadAllLines.
                Return False
            End If
            ' File.Exists also returns False for a directory path and for a file the process has
            ' no permission to see, so those cases return False here as well. A file that exists
            ' but cannot be opened, for example because another process locks it, makes
            ' ReadAllLines throw instead, and that reaches the Catch.
            If Not IO.File.Exists(varPathArqINI) Then
                Return False
            End If

            ' The whole file is read at once as UTF-8. Bytes that are not valid UTF-8, such as
            ' accented letters saved in a single-byte code page, decode as replacement characters
            ' instead of failing.
            Dim linhas() As String = IO.File.ReadAllLines(varPathArqINI, System.Text.Encoding.UTF8)

            ' secaoAtual holds the name of the last header read, and every key line is routed by
            ' it. It starts empty and "" matches no Case in the Select below, so key lines that
            ' come before the first header are skipped rather than written anywhere.
            Dim secaoAtual As String = ""
            ' produtoAtual is local to this call and starts as Nothing, so a second read never
            ' continues the last product of an earlier read. A tax section met before the first
            ' Produto header of the new file creates a fresh blank item instead of writing into an
            ' older one.
            Dim produtoAtual As NFeProduto = Nothing
            ' ibsAtual is the IBS/CBS group of produtoAtual that subgroup keys write into. An
            ' IBSCBS header or a subgroup header sets it, and each Produto header clears it. While
            ' it is Nothing, the subgroup key handlers further down skip their lines with Continue
            ' For.
            Dim ibsAtual As NFeIBSCBS = Nothing
            ' Every decimal is parsed with pt-BR and NumberStyles.Any, so the comma is the decimal
            ' mark and the dot a group separator. "1.234,56" reads as 1234.56, while "12.5" reads
            ' as 125. Any also accepts surrounding spaces, a sign, parentheses for negatives and
            ' the R$ symbol.
            Dim cultura As System.Globalization.CultureInfo = System.Globalization.CultureInfo.GetCultureInfo("pt-BR")

            ' Existing objects are kept, not reset. A second call overwrites scalar fields key by
            ' key, appends its products after the earlier ones, and leaves Cobranca and Pagamentos
            ' entries from the previous read in place.
            If Identificacao Is Nothing Then
                ' The owning objects are created only when they are Nothing. A caller can
                ' therefore prefill Identificacao, Emitente, Destinatario or Total before the
                ' call, and any field the file does not mention keeps the value the caller set.
                Identificacao = New NFe_VeltaTiaRT2.NFeIdentificacao()
            End If
            If Emitente Is Nothing Then
                Emitente = New NFeEmitente()
            End If
            If Destinatario Is Nothing Then
                Destinatario = New NFeDestinatario()
            End If
            If Produtos Is Nothing Then
                Produtos = New List(Of NFeProduto)
            End If
            ' Total is filled only from a section named exactly Total. If the file has no such
            ' section, the object created here keeps its default field values, and no total is
            ' derived from the items.
            If Total Is Nothing Then
                Total = New NFeTotal()
            End If

            ' Each line is handled once, in file order. A header line changes secaoAtual and may
            ' create or select objects; each later key line is routed by that section name and by
            ' the current product and IBS/CBS group. Because this state carries from line to line,
            ' the order of sections in the file decides which product, payment or duplicata a
            ' value lands in.
            For Each linhaRaw In linhas
                Dim linha As String = linhaRaw.Trim()

                ' Lines are trimmed first, so indented headers and keys still match.
                If linha = "" Then Continue For
                ' Only ";" marks a comment line; a line starting with "#" that holds "=" is read
                ' as a key.
                If linha.StartsWith(";") Then Continue For

                ' A line that starts with "[" but has no "]" is not treated as a header. It falls
                ' through to the key checks, and if it contains "=" it is read as a key whose name
                ' begins with "[", which no handler matches. The current section is left
                ' unchanged.
                If linha.StartsWith("[") AndAlso linha.Contains("]") Then
                    ' The section name is the trimmed text between "[" and the first "]", and
                    ' anything after "]" is dropped. "[]" gives an empty name that matches no
                    ' handler, so its keys are ignored.
                    secaoAtual = linha.Substring(1, linha.IndexOf("]") - 1).Trim()

                    ' The prefixes tested in this header chain mirror the Case tests in the key
                    ' Select further down. A new section name has to be added in both places:
                    ' otherwise its header will not create or select the right objects, or its
                    ' keys will find no handler.
                    If secaoAtual.StartsWith("Produto", StringComparison.OrdinalIgnoreCase) Then
                        ' Every header starting with Produto opens a new item, whatever follows
                        ' the word. The suffix is not parsed, and nItem comes only from the nitem
                        ' key. All tax groups are created up front so later tax sections can write
                        ' into them without null checks.
                        produtoAtual = New NFeProduto()
                        produtoAtual.ICMS = New NFeICMS()
                        produtoAtual.PIS = New NFePIS()
                        produtoAtual.COFINS = New NFeCOFINS()
                        produtoAtual.IPI = New NFeIPI()
                        produtoAtual.IBSCBS = New NFeIBSCBS()
                        ' The item is added to Produtos when its header is read, before any of its
                        ' keys, so a Produto section with no keys at all still yields an item with
                        ' default values. Items keep file order because each header appends to the
                        ' end of the list.
                        Produtos.Add(produtoAtual)
                        ' Clearing ibsAtual stops IBS/CBS subgroup sections that follow this item
                        ' from writing into the previous item's group.
                        ibsAtual = Nothing
                    ElseIf secaoAtual.StartsWith("ICMS", StringComparison.OrdinalIgnoreCase) Then
                        ' Tax sections attach to the most recently opened product, not to the
                        ' number in their own name: [ICMS001] placed after [Produto002] fills item
                        ' 2. A tax section met before any product creates a blank item so its
                        ' values have somewhere to go.
                        If produtoAtual Is Nothing Then
                            ' The placeholder gets the same five tax groups as a Produto header
                            ' and then stays current. Every later ICMS, IPI, PIS or COFINS section
                            ' writes into it until a Produto header opens a real item, and the
                            ' placeholder stays in Produtos even if all its product fields remain
                            ' empty.
                            produtoAtual = New NFeProduto()
                            produtoAtual.ICMS = New NFeICMS()
                            produtoAtual.PIS = New NFePIS()
                            produtoAtual.COFINS = New NFeCOFINS()
                            produtoAtual.IPI = New NFeIPI()
                            produtoAtual.IBSCBS = New NFeIBSCBS()
                            Produtos.Add(produtoAtual)
                        End If
                    ElseIf secaoAtual.StartsWith("IPI", StringComparison.OrdinalIgnoreCase) Then
                        If produtoAtual Is Nothing Then
                            produtoAtual = New NFeProduto()
                            produtoAtual.ICMS = New NFeICMS()
                            produtoAtual.PIS = New NFePIS()
                            produtoAtual.COFINS = New NFeCOFINS()
                            produtoAtual.IPI = New NFeIPI()
                            produtoAtual.IBSCBS = New NFeIBSCBS()
                            Produtos.Add(produtoAtual)
                        End If
                        ' Items created by the key handlers for Produto and IBSCBS sections are
                        ' built without an IPI group. An IPI header that selects such an item adds
                        ' the group here, and the IPI key handler checks for it again before
                        ' writing.
                        If produtoAtual.IPI Is Nothing Then
                            produtoAtual.IPI = New NFeIPI()
                        End If
                    ElseIf secaoAtual.StartsWith("PIS", StringComparison.OrdinalIgnoreCase) Then
                        ' Each header test checks only a prefix, so any longer name beginning with
                        ' PIS is handled as this item's PIS section. The same holds for ICMS, IPI
                        ' and COFINS: an ICMSTot header, for example, selects the current item,
                        ' and its keys fill that item's ICMS group.
                        If produtoAtual Is Nothing Then
                            produtoAtual = New NFeProduto()
                            produtoAtual.ICMS = New NFeICMS()
                            produtoAtual.PIS = New NFePIS()
                            produtoAtual.COFINS = New NFeCOFINS()
                            produtoAtual.IPI = New NFeIPI()
                            produtoAtual.IBSCBS = New NFeIBSCBS()
                            Produtos.Add(produtoAtual)
                        End If
                    ElseIf secaoAtual.StartsWith("COFINS", StringComparison.OrdinalIgnoreCase) Then
                        If produtoAtual Is Nothing Then
                            produtoAtual = New NFeProduto()
                            produtoAtual.ICMS = New NFeICMS()
                            produtoAtual.PIS = New NFePIS()
                            produtoAtual.COFINS = New NFeCOFINS()
                            produtoAtual.IPI = New NFeIPI()
                            produtoAtual.IBSCBS = New NFeIBSCBS()
                            Produtos.Add(produtoAtual)
                        End If
                    ElseIf secaoAtual.StartsWith("IBSCBS", StringComparison.OrdinalIgnoreCase) AndAlso Not secaoAtual.StartsWith("IBSCBSTot", StringComparison.OrdinalIgnoreCase) Then
                        ' The IBSCBSTot test above keeps that header out of this branch. IBSCBSTot
                        ' matches no other branch here and no Case in the key Select either, so
                        ' its keys are skipped and nothing of it is stored.
                        If produtoAtual Is Nothing Then
                            produtoAtual = New NFeProduto()
                            produtoAtual.ICMS = New NFeICMS()
                            produtoAtual.PIS = New NFePIS()
                            produtoAtual.COFINS = New NFeCOFINS()
                            produtoAtual.IPI = New NFeIPI()
                            produtoAtual.IBSCBS = New NFeIBSCBS()
                            Produtos.Add(produtoAtual)
                        End If
                        ' Each IBSCBS header gives the item a fresh group and links it to the
                        ' product, so later writes through ibsAtual land in this item. Values from
                        ' an earlier IBSCBS section of the same item are discarded, and so is the
                        ' empty group made with the product.
                        ibsAtual = New NFeIBSCBS()
                        ' The seven subgroup objects are created along with the group, so each
                        ' subgroup key handler can write a field such as gIBSUF.pIBSUF or
                        ' gRed.vIBS directly. gIBSCBS is not a separate object: its one key writes
                        ' vBC on the group itself.
                        ibsAtual.gIBSUF = New NFeIBSUF()
                        ibsAtual.gIBSMUN = New NFeIBSMUN()
                        ibsAtual.gRed = New NFeIBSRed()
                        ibsAtual.gDevTrib = New NFeIBSDev()
                        ibsAtual.gIBSReg = New NFeIBSReg()
                        ibsAtual.gCBSReg = New NFeCBSReg()
                        ibsAtual.gIBSCredPres = New NFeIBSCredPres()
                        produtoAtual.IBSCBS = ibsAtual
                    ElseIf secaoAtual.StartsWith("gIBSUF", StringComparison.OrdinalIgnoreCase) OrElse
                        secaoAtual.StartsWith("gIBSMUN", StringComparison.OrdinalIgnoreCase) OrElse
                        secaoAtual.StartsWith("gRed", StringComparison.OrdinalIgnoreCase) OrElse
                        secaoAtual.StartsWith("gDevTrib", StringComparison.OrdinalIgnoreCase) OrElse
                        secaoAtual.StartsWith("gIBSReg", StringComparison.OrdinalIgnoreCase) OrElse
                        secaoAtual.StartsWith("gCBSReg", StringComparison.OrdinalIgnoreCase) OrElse
                        secaoAtual.StartsWith("gIBSCredPres", StringComparison.OrdinalIgnoreCase) OrElse
                        secaoAtual.StartsWith("gIBSCBS", StringComparison.OrdinalIgnoreCase) Then
                        ' A subgroup section met before any IBSCBS section of the current item
                        ' builds the group itself, so subgroups may come before or after their
                        ' parent section. Once built, the same group is reused until the next
                        ' product or IBSCBS header.
                        If ibsAtual Is Nothing Then
                            ' The product check comes before the group is built. A subgroup
                            ' section at the very start of a file therefore creates a blank item
                            ' and its IBS/CBS group in one step, and both stay current for the
                            ' sections that follow.
                            If produtoAtual Is Nothing Then
                                produtoAtual = New NFeProduto()
                                produtoAtual.ICMS = New NFeICMS()
                                produtoAtual.PIS = New NFePIS()
                                produtoAtual.COFINS = New NFeCOFINS()
                                produtoAtual.IPI = New NFeIPI()
                                produtoAtual.IBSCBS = New NFeIBSCBS()
                                Produtos.Add(produtoAtual)
                            End If
                            ' This setup repeats the one in the IBSCBS header branch. The two have
                            ' to build the same subgroups, because the subgroup key handlers write
                            ' into them without checking for Nothing.
                            ibsAtual = New NFeIBSCBS()
                            ibsAtual.gIBSUF = New NFeIBSUF()
                            ibsAtual.gIBSMUN = New NFeIBSMUN()
                            ibsAtual.gRed = New NFeIBSRed()
                            ibsAtual.gDevTrib = New NFeIBSDev()
                            ibsAtual.gIBSReg = New NFeIBSReg()
                            ibsAtual.gCBSReg = New NFeCBSReg()
                            ibsAtual.gIBSCredPres = New NFeIBSCredPres()
                            produtoAtual.IBSCBS = ibsAtual
                        End If
                    End If

                    ' Header lines never reach the key parsing below, even when they contain "=".
                    ' A line such as "[a=b]" is a header named "a=b", which matches no handler, so
                    ' the keys under it are skipped.
                    Continue For
                End If

                ' A line outside a header that has no "=" is ignored rather than treated as an
                ' error.
                If Not linha.Contains("=") Then
                    Continue For
                End If

                ' Splitting into at most two parts keeps any further "=" inside the value:
                ' "infCpl=a=b" gives key infCpl and value "a=b". Key and value are both trimmed,
                ' and an empty value stays "".
                Dim partes() As String = linha.Split(New Char() {"="c}, 2)
                ' A line such as "=5" gives an empty key. No Case in any section matches an empty
                ' key, so the line is skipped.
                Dim chave As String = partes(0).Trim()
                Dim valor As String = ""

                If partes.Length > 1 Then
                    valor = partes(1).Trim()
                End If

                Dim valorDecimal As Decimal
                ' This is parsed once per line but only the Fatura and Duplicata branches use it;
                ' the other branches parse their own field. ehDecimal is False for text and empty
                ' values, and valorDecimal is then 0 and not used.
                Dim ehDecimal = Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, valorDecimal)

                ' Select Case True runs only the first Case whose test is True. Most section tests
                ' are StartsWith prefixes, so the order of the Case lines decides which handler a
                ' section name reaches. A longer prefix placed below a shorter one that it starts
                ' with is never reached.
                Select Case True
                    ' Identificacao, Emitente, Destinatario, Total and DadosAdicionais must match
                    ' the whole section name, ignoring case. Product and tax sections match by
                    ' prefix instead. So an Emitente1 header is skipped entirely, while a Produto1
                    ' header is handled as a product.
                    Case String.Equals(secaoAtual, "Identificacao", StringComparison.OrdinalIgnoreCase)
                        ' Keys are matched in lower case, so letter case in the file does not
                        ' matter. Several keys feed the same field, the NF-e tag name and a
                        ' Portuguese alias; when both appear, the later line wins.
                        Select Case chave.ToLowerInvariant()
                            Case "nnf"
                                ' Identification values are stored as the raw text from the file.
                                ' No range or format check happens here, so codes like tpNF keep
                                ' whatever text was written.
                                Identificacao.nNF = valor
                            Case "cnf"
                                Identificacao.cNF = valor
                            Case "serie"
                                Identificacao.serie = valor
                            Case "natop"
                                Identificacao.natOp = valor
                            Case "indpag"
                                ' This indPag belongs to the invoice identification. The pag
                                ' sections have their own indpag key, which writes the payment
                                ' entry instead, and neither value is copied to the other.
                                Identificacao.indPag = valor
                            ' Both mod and modelo set the model, and the later one wins.
                            Case "mod", "modelo"
                                Identificacao.mod = valor
                            ' dhEmi is tried first as "dd/MM/yyyy HH:mm", then with the general
                            ' pt-BR parser, which still expects the day before the month. If both
                            ' fail, dEmi keeps its previous value and no error is raised.
                            Case "dhemi"
                                Try
                                    ' The exact format needs a two-digit day and month, a
                                    ' four-digit year, and hours and minutes with no seconds. A
                                    ' value with seconds, a T separator or an offset fails here
                                    ' and falls through to the general parser in the inner Try.
                                    Identificacao.dEmi = DateTime.ParseExact(valor, "dd/MM/yyyy HH:mm", cultura)
                                Catch
                                    Try
                                        ' The general pt-BR parser also accepts a date without a
                                        ' time, which gives midnight, and ISO-style text. When the
                                        ' text holds an offset, it is applied and the result is
                                        ' converted to the local time of the machine running the
                                        ' read.
                                        Identificacao.dEmi = DateTime.Parse(valor, cultura)
                                    Catch
                                    End Try
                                End Try
                            Case "tpnf"
                                Identificacao.tpNF = valor
                            Case "finnfe"
                                Identificacao.finNFe = valor
                            Case "iddest"
                                Identificacao.idDest = valor
                            Case "indfinal"
                                Identificacao.indFinal = valor
                            Case "indpres"
                                Identificacao.indPres = valor
                            Case "indintermed"
                                Identificacao.indIntermed = valor
                            Case "tpimp"
                                Identificacao.tpImp = valor
                            Case "tpemis"
                                Identificacao.tpEmis = valor
                            ' No default is set anywhere in this method. A file without tpamb
                            ' leaves whatever the property already held, whether from its own
                            ' initialiser, a caller or an earlier read.
                            Case "tpamb"
                                Identificacao.tpAmb = valor
                            Case "cuf"
                                Identificacao.cUF = valor
                            ' Both demi and dhemi write dEmi, so whichever comes later in the
                            ' section wins.
                            Case "demi"
                                Try
                                    ' demi goes through the same two-step parse as dhemi. A plain
                                    ' date without a time fails the exact format and reaches the
                                    ' fallback, which stores it at midnight.
                                    Identificacao.dEmi = DateTime.ParseExact(valor, "dd/MM/yyyy HH:mm", cultura)
                                Catch
                                    Try
                                        Identificacao.dEmi = DateTime.Parse(valor, cultura)
                                    Catch
                                    End Try
                                End Try
                            ' finalidade is an alias for finNFe and overwrites finnfe if it comes
                            ' later.
                            Case "finalidade"
                                Identificacao.finNFe = valor
                        End Select

                    ' Emitente keys are matched in lower case like the other sections. Keys with
                    ' no Case here, including ones that exist only for Destinatario such as email
                    ' or indiedest, are skipped silently.
                    Case String.Equals(secaoAtual, "Emitente", StringComparison.OrdinalIgnoreCase)
                        Select Case chave.ToLowerInvariant()
                            ' Document and registration numbers are stored as written. Any dots,
                            ' slashes, dashes or non-numeric registration text are kept; nothing
                            ' here strips formatting, checks digits or tells a CNPJ from a CPF.
                            Case "cnpjcpf"
                                Emitente.CNPJCPF = valor
                            Case "xnome"
                                Emitente.xNome = valor
                            Case "xfant"
                                Emitente.xFant = valor
                            Case "ie"
                                Emitente.IE = valor
                            Case "crt"
                                Emitente.CRT = valor
                            Case "xlgr"
                                Emitente.xLgr = valor
                            Case "nro"
                                Emitente.nro = valor
                            Case "xbairro"
                                Emitente.xBairro = valor
                            Case "cmun"
                                Emitente.cMun = valor
                            Case "xmun"
                                Emitente.xMun = valor
                            Case "uf"
                                Emitente.UF = valor
                            Case "cep"
                                Emitente.CEP = valor
                            Case "cpais"
                                Emitente.cPais = valor
                            Case "xpais"
                                Emitente.xPais = valor
                            Case "fone"
                                Emitente.Fone = valor
                            ' The aliases from here down write the same fields as the tag-named
                            ' keys above.
                            Case "cnpj"
                                Emitente.CNPJCPF = valor
                            Case "razao"
                                Emitente.xNome = valor
                            Case "fantasia"
                                Emitente.xFant = valor
                            Case "logradouro"
                                Emitente.xLgr = valor
                            Case "numero"
                                Emitente.nro = valor
                            Case "bairro"
                                Emitente.xBairro = valor
                            Case "cidadecod"
                                Emitente.cMun = valor
                            Case "cidade"
                                Emitente.xMun = valor
                        End Select

                    ' Destinatario takes no xfant or fantasia key, so such a line in this section
                    ' is skipped. indIEDest and email have no Portuguese alias and are read only
                    ' under these names.
                    Case String.Equals(secaoAtual, "Destinatario", StringComparison.OrdinalIgnoreCase)
                        Select Case chave.ToLowerInvariant()
                            Case "cnpjcpf"
                                Destinatario.CNPJCPF = valor
                            Case "xnome"
                                Destinatario.xNome = valor
                            Case "ie"
                                Destinatario.IE = valor
                            Case "indiedest"
                                Destinatario.indIEDest = valor
                            ' The email value is stored as one string with no format check.
                            ' Several addresses on one line stay together in that string.
                            Case "email"
                                Destinatario.email = valor
                            Case "xlgr"
                                Destinatario.xLgr = valor
                            Case "nro"
                                Destinatario.nro = valor
                            Case "xbairro"
                                Destinatario.xBairro = valor
                            Case "cmun"
                                Destinatario.cMun = valor
                            Case "xmun"
                                Destinatario.xMun = valor
                            Case "uf"
                                Destinatario.UF = valor
                            Case "cep"
                                Destinatario.CEP = valor
                            Case "cpais"
                                Destinatario.cPais = valor
                            Case "xpais"
                                Destinatario.xPais = valor
                            Case "fone"
                                Destinatario.Fone = valor
                            ' Both cnpj and cpf write CNPJCPF, so the two document types share one
                            ' field.
                            Case "cnpj"
                                Destinatario.CNPJCPF = valor
                            Case "cpf"
                                Destinatario.CNPJCPF = valor
                            Case "nomerazao"
                                Destinatario.xNome = valor
                            Case "logradouro"
                                Destinatario.xLgr = valor
                            Case "numero"
                                Destinatario.nro = valor
                            Case "bairro"
                                Destinatario.xBairro = valor
                            Case "cidadecod"
                                Destinatario.cMun = valor
                            Case "cidade"
                                Destinatario.xMun = valor
                        End Select

                    ' This Case receives the keys of every section whose name starts with Produto.
                    ' The header branch has already created and added an item for such a section,
                    ' so the keys go to the item opened by the most recent Produto header.
                    Case secaoAtual.StartsWith("Produto", StringComparison.OrdinalIgnoreCase)
                        If produtoAtual Is Nothing Then
                            produtoAtual = New NFeProduto()
                            produtoAtual.ICMS = New NFeICMS()
                            produtoAtual.PIS = New NFePIS()
                            produtoAtual.COFINS = New NFeCOFINS
                            produtoAtual.IBSCBS = New NFeIBSCBS()
                            Produtos.Add(produtoAtual)
                        End If
                        Select Case chave.ToLowerInvariant()
                            ' Integer.TryParse uses the current culture and allows surrounding
                            ' spaces and a leading sign. "001" gives 1, while "1,0" and "1.0" both
                            ' fail and leave nItem as it was. Nothing here numbers the items, so
                            ' two items may end up with the same nItem, or one may have none.
                            Case "nitem"
                                Dim nItemTemp As Integer
                                ' nItem changes only when the value is a whole number; otherwise
                                ' the item keeps its default.
                                If Integer.TryParse(valor, nItemTemp) Then
                                    produtoAtual.nItem = nItemTemp
                                End If
                            Case "cprod"
                                produtoAtual.cProd = valor
                            Case "cean"
                                ' cEAN and cBarra are kept exactly as written, including text
                                ' values. No check digit is verified here.
                                produtoAtual.cEAN = valor
                            Case "cbarra"
                                produtoAtual.cBarra = valor
                            Case "xprod"
                                produtoAtual.xProd = valor
                            Case "ncm"
                                produtoAtual.NCM = valor
                            Case "cest"
                                produtoAtual.CEST = valor
                            Case "indescala"
                                produtoAtual.indEscala = valor
                            Case "cnpjfab"
                                produtoAtual.CNPJFab = valor
                            Case "cbenef"
                                produtoAtual.cBenef = valor
                            Case "extipi"
                                produtoAtual.EXTIPI = valor
                            Case "cfop"
                                produtoAtual.CFOP = valor
                            Case "ucom"
                                produtoAtual.uCom = valor
                            Case "qcom"
                                Dim qCom As Decimal
                                ' A value that fails to parse leaves the field as it was, with no
                                ' error. The same rule holds for every TryParse below.
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, qCom) Then
                                    produtoAtual.qCom = qCom
                                End If
                            Case "vuncom"
                                Dim vUnCom As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vUnCom) Then
                                    produtoAtual.vUnCom = vUnCom
                                End If
                            ' vProd is taken as written and is not checked against qCom times
                            ' vUnCom. With qcom 2, vuncom 4 and vprod 10, the item stores 10.
                            Case "vprod"
                                Dim vProd As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vProd) Then
                                    produtoAtual.vProd = vProd
                                End If
                            ' Commercial and taxable units, quantities and unit values are
                            ' separate fields read from separate keys. Nothing here copies uCom
                            ' into uTrib or qCom into qTrib when the taxable keys are missing, so
                            ' each group has to be written out in full.
                            Case "ceantrib"
                                produtoAtual.cEANTrib = valor
                            Case "cbarratrib"
                                produtoAtual.cBarraTrib = valor
                            Case "utrib"
                                produtoAtual.uTrib = valor
                            Case "qtrib"
                                Dim qTrib As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, qTrib) Then
                                    produtoAtual.qTrib = qTrib
                                End If
                            Case "vuntrib"
                                Dim vUnTrib As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vUnTrib) Then
                                    produtoAtual.vUnTrib = vUnTrib
                                End If
                            ' The item-level freight, insurance, discount and other-cost values
                            ' are separate from the Total section fields with the same names.
                            ' Nothing adds them into Total, and nothing spreads a Total value over
                            ' the items.
                            Case "vfrete"
                                Dim vFrete As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vFrete) Then
                                    produtoAtual.vFrete = vFrete
                                End If
                            Case "vseg"
                                Dim vSeg As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vSeg) Then
                                    produtoAtual.vSeg = vSeg
                                End If
                            Case "vdesc"
                                Dim vDesc As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vDesc) Then
                                    produtoAtual.vDesc = vDesc
                                End If
                            Case "voutro"
                                Dim vOutro As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vOutro) Then
                                    produtoAtual.vOutro = vOutro
                                End If
                            Case "indtot"
                                produtoAtual.IndTot = valor
                            Case "xped"
                                produtoAtual.xPed = valor
                            Case "nitemped"
                                produtoAtual.nItemPed = valor
                            Case "nfci"
                                produtoAtual.nFCI = valor
                            Case "nrecopi"
                                produtoAtual.nRECOPI = valor
                            Case "indbemmovelusado"
                                produtoAtual.indBemMovelUsado = valor
                            Case "infadprod"
                                produtoAtual.infAdProd = valor
                            Case "pdevol"
                                Dim pDevol As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pDevol) Then
                                    produtoAtual.pDevol = pDevol
                                End If
                            Case "vipidevol"
                                Dim vIPIDevol As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vIPIDevol) Then
                                    produtoAtual.vIPIDevol = vIPIDevol
                                End If
                            Case "vtottrib"
                                Dim vTotTrib As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vTotTrib) Then
                                    produtoAtual.vTotTrib = vTotTrib
                                End If
                            Case "vitem"
                                Dim vItem As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vItem) Then
                                    produtoAtual.vItem = vItem
                                End If
                            ' These legacy keys write the same fields as cprod, xprod, ucom, qcom,
                            ' vuncom, vprod and vdesc; whichever line comes later wins.
                            Case "codigo"
                                produtoAtual.cProd = valor
                            Case "descricao"
                                produtoAtual.xProd = valor
                            Case "unidade"
                                produtoAtual.uCom = valor
                            Case "quantidade"
                                Dim qtd As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, qtd) Then
                                    produtoAtual.qCom = qtd
                                End If
                            Case "valorunitario"
                                Dim valorUnitario As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, valorUnitario) Then
                                    produtoAtual.vUnCom = valorUnitario
                                End If
                            Case "valortotal"
                                Dim valorTotal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, valorTotal) Then
                                    produtoAtual.vProd = valorTotal
                                End If
                            Case "valordesconto"
                                Dim valorDesconto As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, valorDesconto) Then
                                    produtoAtual.vDesc = valorDesconto
                                End If
                        End Select

                    Case secaoAtual.StartsWith("ICMS", StringComparison.OrdinalIgnoreCase)
                        If produtoAtual Is Nothing Then Continue For
                        If produtoAtual.ICMS Is Nothing Then produtoAtual.ICMS = New NFeICMS()
                        Select Case chave.ToLowerInvariant()
                            ' CSOSN and CST are both stored when the file gives them. This handler
                            ' does not choose between them or clear one when the other appears.
                            Case "csosn"
                                produtoAtual.ICMS.CSOSN = valor
                            Case "orig"
                                produtoAtual.ICMS.orig = valor
                            ' origem is an alias for orig. Both write ICMS.orig, so whichever line
                            ' comes later in the section wins.
                            Case "origem"
                                produtoAtual.ICMS.orig = valor
                            Case "cst"
                                produtoAtual.ICMS.CST = valor
                            Case "modbc"
                                produtoAtual.ICMS.modBC = valor
                            Case "predbc", "percentualreducao"
                                ' The flag is set as soon as the key appears, even with an empty
                                ' or unparsable value. It records that pRedBC was present in the
                                ' file, not that pRedBC holds a value read from it.
                                produtoAtual.ICMS.pRedBCInformado = True
                                Dim pRedBC As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pRedBC) Then
                                    produtoAtual.ICMS.pRedBC = pRedBC
                                End If
                            Case "vbc"
                                Dim vBC As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBC) Then
                                    produtoAtual.ICMS.vBC = vBC
                                End If
                            Case "picms"
                                Dim pICMS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pICMS) Then
                                    produtoAtual.ICMS.pICMS = pICMS
                                End If
                            ' vICMS is read as written and not computed from vBC and pICMS. With
                            ' vbc 100, picms 18 and vicms 20, the group stores 20.
                            Case "vicms"
                                Dim vICMS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMS) Then
                                    produtoAtual.ICMS.vICMS = vICMS
                                End If
                            Case "modbcst"
                                produtoAtual.ICMS.modBCST = valor
                            Case "pmvast"
                                Dim pMVAST As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pMVAST) Then
                                    produtoAtual.ICMS.pMVAST = pMVAST
                                End If
                            Case "vbcst"
                                Dim vBCST As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCST) Then
                                    produtoAtual.ICMS.vBCST = vBCST
                                End If
                            Case "picmsst"
                                Dim pICMSST As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pICMSST) Then
                                    produtoAtual.ICMS.pICMSST = pICMSST
                                End If
                            Case "vicmsst"
                                Dim vICMSST As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSST) Then
                                    produtoAtual.ICMS.vICMSST = vICMSST
                                End If
                            Case "ufst"
                                produtoAtual.ICMS.UFST = valor
                            Case "vbcstret"
                                Dim vBCSTRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCSTRet) Then
                                    produtoAtual.ICMS.vBCSTRet = vBCSTRet
                                End If
                            Case "vicmsstret"
                                Dim vICMSSTRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSSTRet) Then
                                    produtoAtual.ICMS.vICMSSTRet = vICMSSTRet
                                End If
                            Case "motdesicms"
                                produtoAtual.ICMS.motDesICMS = valor
                            Case "pcredsn"
                                Dim pCredSN As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pCredSN) Then
                                    produtoAtual.ICMS.pCredSN = pCredSN
                                End If
                            Case "vcredicmssn"
                                Dim vCredICMSSN As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vCredICMSSN) Then
                                    produtoAtual.ICMS.vCredICMSSN = vCredICMSSN
                                End If
                            Case "vicmsdeson"
                                Dim vICMSDeson As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSDeson) Then
                                    produtoAtual.ICMS.vICMSDeson = vICMSDeson
                                End If
                            ' pdif and picmsop both fill pDif, so the later line in the section
                            ' wins. The vicmsop key below goes to a separate field, vICMSOp.
                            Case "pdif", "picmsop"
                                Dim pDif As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pDif) Then
                                    produtoAtual.ICMS.pDif = pDif
                                End If
                            ' The TryParse and the assignment share one line from here, with the
                            ' same effect as the block form used elsewhere: the field changes only
                            ' when the parse succeeds.
                            Case "vicmsop"
                                Dim vICMSOp As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSOp) Then produtoAtual.ICMS.vICMSOp = vICMSOp
                            Case "predbcst"
                                Dim pRedBCST As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pRedBCST) Then produtoAtual.ICMS.pRedBCST = pRedBCST
                            Case "pbcop"
                                Dim pBCOp As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pBCOp) Then produtoAtual.ICMS.pBCOp = pBCOp
                            Case "vbcstdest"
                                Dim vBCSTDest As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCSTDest) Then produtoAtual.ICMS.vBCSTDest = vBCSTDest
                            Case "vicmsstdest"
                                Dim vICMSSTDest As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSSTDest) Then produtoAtual.ICMS.vICMSSTDest = vICMSSTDest
                            Case "vbcfcpstret"
                                Dim vBCFCPSTRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCFCPSTRet) Then produtoAtual.ICMS.vBCFCPSTRet = vBCFCPSTRet
                            Case "pfcpstret"
                                Dim pFCPSTRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pFCPSTRet) Then produtoAtual.ICMS.pFCPSTRet = pFCPSTRet
                            Case "vfcpstret"
                                Dim vFCPSTRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vFCPSTRet) Then produtoAtual.ICMS.vFCPSTRet = vFCPSTRet
                            Case "vicmsdif"
                                Dim vICMSDif As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSDif) Then
                                    produtoAtual.ICMS.vICMSDif = vICMSDif
                                End If
                            Case "pst"
                                Dim pST As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pST) Then
                                    produtoAtual.ICMS.pST = pST
                                End If
                            Case "vbcfcp"
                                Dim vBCFCP As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCFCP) Then
                                    produtoAtual.ICMS.vBCFCP = vBCFCP
                                End If
                            Case "pfcp"
                                Dim pFCP As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pFCP) Then
                                    produtoAtual.ICMS.pFCP = pFCP
                                End If
                            Case "vfcp"
                                Dim vFCP As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vFCP) Then
                                    produtoAtual.ICMS.vFCP = vFCP
                                End If
                            Case "vbcfcpst"
                                Dim vBCFCPST As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCFCPST) Then
                                    produtoAtual.ICMS.vBCFCPST = vBCFCPST
                                End If
                            Case "pfcpst"
                                Dim pFCPST As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pFCPST) Then
                                    produtoAtual.ICMS.pFCPST = pFCPST
                                End If
                            Case "vfcpst"
                                Dim vFCPST As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vFCPST) Then
                                    produtoAtual.ICMS.vFCPST = vFCPST
                                End If
                            Case "predbcefet"
                                Dim pRedBCEfet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pRedBCEfet) Then
                                    produtoAtual.ICMS.pRedBCEfet = pRedBCEfet
                                End If
                            Case "vbcefet"
                                Dim vBCEfet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCEfet) Then
                                    produtoAtual.ICMS.vBCEfet = vBCEfet
                                End If
                            Case "picmsefet"
                                Dim pICMSEfet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pICMSEfet) Then
                                    produtoAtual.ICMS.pICMSEfet = pICMSEfet
                                End If
                            Case "vicmsefet"
                                Dim vICMSEfet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSEfet) Then
                                    produtoAtual.ICMS.vICMSEfet = vICMSEfet
                                End If
                            Case "vicmssubstituto"
                                Dim vICMSSubstituto As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSSubstituto) Then
                                    produtoAtual.ICMS.vICMSSubstituto = vICMSSubstituto
                                End If
                            ' The monophasic keys come in three sets, plain, with Reten and with
                            ' Ret, and differ only in that suffix. Matching is on the whole
                            ' lowercased key, so qbcmonoreten and qbcmonoret reach different
                            ' fields and a shortened key reaches none.
                            Case "qbcmono"
                                Dim qBCMono As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, qBCMono) Then
                                    produtoAtual.ICMS.qBCMono = qBCMono
                                End If
                            Case "adremicms"
                                Dim adRemICMS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, adRemICMS) Then
                                    produtoAtual.ICMS.adRemICMS = adRemICMS
                                End If
                            Case "vicmsmono"
                                Dim vICMSMono As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSMono) Then
                                    produtoAtual.ICMS.vICMSMono = vICMSMono
                                End If
                            Case "qbcmonoreten"
                                Dim qBCMonoReten As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, qBCMonoReten) Then
                                    produtoAtual.ICMS.qBCMonoReten = qBCMonoReten
                                End If
                            Case "adremicmsreten"
                                Dim adRemICMSReten As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, adRemICMSReten) Then
                                    produtoAtual.ICMS.adRemICMSReten = adRemICMSReten
                                End If
                            Case "vicmsmonoreten"
                                Dim vICMSMonoReten As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSMonoReten) Then
                                    produtoAtual.ICMS.vICMSMonoReten = vICMSMonoReten
                                End If
                            Case "predadrem"
                                Dim pRedAdRem As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pRedAdRem) Then
                                    produtoAtual.ICMS.pRedAdRem = pRedAdRem
                                End If
                            ' motRedAdRem is copied as text. The percentage pRedAdRem above it, by
                            ' contrast, goes through the decimal parse.
                            Case "motredadrem"
                                produtoAtual.ICMS.motRedAdRem = valor
                            Case "qbcmonoret"
                                Dim qBCMonoRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, qBCMonoRet) Then
                                    produtoAtual.ICMS.qBCMonoRet = qBCMonoRet
                                End If
                            Case "vicmsmonoop"
                                Dim vICMSMonoOP As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSMonoOP) Then
                                    produtoAtual.ICMS.vICMSMonoOP = vICMSMonoOP
                                End If
                            Case "vicmsmonodif"
                                Dim vICMSMonoDif As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSMonoDif) Then
                                    produtoAtual.ICMS.vICMSMonoDif = vICMSMonoDif
                                End If
                            Case "adremicmsret"
                                Dim adRemICMSRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, adRemICMSRet) Then
                                    produtoAtual.ICMS.adRemICMSRet = adRemICMSRet
                                End If
                            Case "vicmsmonoret"
                                Dim vICMSMonoRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSMonoRet) Then
                                    produtoAtual.ICMS.vICMSMonoRet = vICMSMonoRet
                                End If
                        End Select

                    Case secaoAtual.StartsWith("IPI", StringComparison.OrdinalIgnoreCase)
                        If produtoAtual Is Nothing Then Continue For
                        If produtoAtual.IPI Is Nothing Then produtoAtual.IPI = New NFeIPI()
                        Select Case chave.ToLowerInvariant()
                            Case "cenq"
                                produtoAtual.IPI.cEnq = valor
                            ' In an IPI section, plain cst, vbc, qunid and vunid are accepted as
                            ' well as the _ipi forms. Because the section is separate, they do not
                            ' collide with the ICMS keys of the same name.
                            Case "cst_ipi", "cst"
                                produtoAtual.IPI.CST_IPI = valor
                            ' valorbase, aliquota and valor are accepted here as well, like the
                            ' aliases of the PIS and COFINS sections. The section name alone
                            ' decides which tax group receives them.
                            Case "vbc_ipi", "vbc", "valorbase"
                                Dim vBC_IPI As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBC_IPI) Then
                                    produtoAtual.IPI.vBC_IPI = vBC_IPI
                                End If
                            Case "pipi", "aliquota"
                                Dim pIPI As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pIPI) Then
                                    produtoAtual.IPI.pIPI = pIPI
                                End If
                            Case "vipi", "valor"
                                Dim vIPI As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vIPI) Then
                                    produtoAtual.IPI.vIPI = vIPI
                                End If
                            Case "qunid_ipi", "qunid"
                                Dim qUnid_IPI As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, qUnid_IPI) Then
                                    produtoAtual.IPI.qUnid_IPI = qUnid_IPI
                                End If
                            Case "vunid_ipi", "vunid"
                                Dim vUnid_IPI As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vUnid_IPI) Then
                                    produtoAtual.IPI.vUnid_IPI = vUnid_IPI
                                End If
                        End Select

                    ' PIS keys have no suffix. cst in this section fills PIS.CST, while the same
                    ' key in an ICMS, IPI, COFINS or IBSCBS section fills that group's own field.
                    Case secaoAtual.StartsWith("PIS", StringComparison.OrdinalIgnoreCase)
                        If produtoAtual Is Nothing Then Continue For
                        If produtoAtual.PIS Is Nothing Then produtoAtual.PIS = New NFePIS()
                        Select Case chave.ToLowerInvariant()
                            Case "cst"
                                produtoAtual.PIS.CST = valor
                            Case "vbc"
                                Dim vBC_PIS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBC_PIS) Then
                                    produtoAtual.PIS.vBC = vBC_PIS
                                End If
                            Case "ppis"
                                Dim pPIS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pPIS) Then
                                    produtoAtual.PIS.pPIS = pPIS
                                End If
                            Case "vpis"
                                Dim vPIS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vPIS) Then
                                    produtoAtual.PIS.vPIS = vPIS
                                End If
                            ' valorbase, aliquota and valor are aliases for vbc, ppis and vpis,
                            ' and the later line wins.
                            Case "valorbase"
                                Dim vBC_PIS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBC_PIS) Then
                                    produtoAtual.PIS.vBC = vBC_PIS
                                End If
                            Case "aliquota"
                                Dim pPIS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pPIS) Then
                                    produtoAtual.PIS.pPIS = pPIS
                                End If
                            Case "valor"
                                Dim vPIS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vPIS) Then
                                    produtoAtual.PIS.vPIS = vPIS
                                End If
                        End Select

                    Case secaoAtual.StartsWith("COFINS", StringComparison.OrdinalIgnoreCase)
                        If produtoAtual Is Nothing Then Continue For
                        If produtoAtual.COFINS Is Nothing Then produtoAtual.COFINS = New NFeCOFINS()
                        Select Case chave.ToLowerInvariant()
                            Case "cst"
                                produtoAtual.COFINS.CST = valor
                            Case "vbc"
                                Dim vBC_COFINS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBC_COFINS) Then
                                    produtoAtual.COFINS.vBC = vBC_COFINS
                                End If
                            Case "pcofins"
                                Dim pCOFINS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pCOFINS) Then
                                    produtoAtual.COFINS.pCOFINS = pCOFINS
                                End If
                            Case "vcofins"
                                Dim vCOFINS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vCOFINS) Then
                                    produtoAtual.COFINS.vCOFINS = vCOFINS
                                End If
                            ' These are the same aliases as in the PIS section, mapped to the
                            ' COFINS fields.
                            Case "valorbase"
                                Dim vBC_COFINS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBC_COFINS) Then
                                    produtoAtual.COFINS.vBC = vBC_COFINS
                                End If
                            Case "aliquota"
                                Dim pCOFINS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pCOFINS) Then
                                    produtoAtual.COFINS.pCOFINS = pCOFINS
                                End If
                            Case "valor"
                                Dim vCOFINS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vCOFINS) Then
                                    produtoAtual.COFINS.vCOFINS = vCOFINS
                                End If
                        End Select

                    ' The IBSCBS section's own keys are cst, cclasstrib and vbc. Subgroup values
                    ' need their own subgroup headers: a key such as pibsuf written directly under
                    ' IBSCBS matches no Case here and is skipped.
                    Case secaoAtual.StartsWith("IBSCBS", StringComparison.OrdinalIgnoreCase) AndAlso Not secaoAtual.StartsWith("IBSCBSTot", StringComparison.OrdinalIgnoreCase)
                        If ibsAtual Is Nothing Then
                            ibsAtual = New NFeIBSCBS()
                            ibsAtual.gIBSUF = New NFeIBSUF()
                            ibsAtual.gIBSMUN = New NFeIBSMUN()
                            ibsAtual.gRed = New NFeIBSRed()
                            ibsAtual.gDevTrib = New NFeIBSDev()
                            ibsAtual.gIBSReg = New NFeIBSReg()
                            ibsAtual.gCBSReg = New NFeCBSReg()
                            ibsAtual.gIBSCredPres = New NFeIBSCredPres()
                            If produtoAtual Is Nothing Then
                                produtoAtual = New NFeProduto()
                                produtoAtual.ICMS = New NFeICMS()
                                produtoAtual.PIS = New NFePIS()
                                produtoAtual.COFINS = New NFeCOFINS()
                                produtoAtual.IBSCBS = New NFeIBSCBS()
                                Produtos.Add(produtoAtual)
                            End If
                            produtoAtual.IBSCBS = ibsAtual
                        End If
                        Select Case chave.ToLowerInvariant()
                            Case "cst"
                                ibsAtual.CST = valor
                            Case "cclasstrib"
                                ibsAtual.cClassTrib = valor
                            Case "vbc"
                                Dim vBC_IBSCBS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBC_IBSCBS) Then
                                    ibsAtual.vBC = vBC_IBSCBS
                                End If
                        End Select

                    ' vbc here writes the same vBC as vbc in the IBSCBS section, so the later of
                    ' the two wins.
                    Case secaoAtual.StartsWith("gibscbs", StringComparison.OrdinalIgnoreCase)
                        If ibsAtual Is Nothing Then Continue For
                        Select Case chave.ToLowerInvariant()
                            Case "vbc"
                                Dim vBC_IBSCBS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBC_IBSCBS) Then
                                    ibsAtual.vBC = vBC_IBSCBS
                                End If
                        End Select

#If False Then
                    Case secaoAtual.StartsWith("gibsu f".Replace(" ", ""), StringComparison.OrdinalIgnoreCase)

                    Case secaoAtual.StartsWith("gibsu f".Trim(), StringComparison.OrdinalIgnoreCase)

                    Case secaoAtual.StartsWith("gibusf", StringComparison.OrdinalIgnoreCase)

                    Case secaoAtual.StartsWith("gibsu f", StringComparison.OrdinalIgnoreCase)

                    Case secaoAtual.StartsWith("gibusuf", StringComparison.OrdinalIgnoreCase)

                    Case secaoAtual.StartsWith("gibusf", StringComparison.OrdinalIgnoreCase)
                    Case secaoAtual.StartsWith("gibusf", StringComparison.OrdinalIgnoreCase)
                    Case secaoAtual.StartsWith("gibsu", StringComparison.OrdinalIgnoreCase)
                    Case secaoAtual.StartsWith("gibsum", StringComparison.OrdinalIgnoreCase)
                    Case secaoAtual.StartsWith("gibsum", StringComparison.OrdinalIgnoreCase)
#End If

                    ' A header ending in Tot, such as gIBSMUNTot, fails this test and matches no
                    ' later Case, so its keys are skipped. The header branch still builds the
                    ' IBS/CBS group for it, because the header branch tests only the gIBSMUN
                    ' prefix.
                    Case secaoAtual.StartsWith("gibsmun", StringComparison.OrdinalIgnoreCase) AndAlso Not secaoAtual.EndsWith("Tot", StringComparison.OrdinalIgnoreCase)
                        If ibsAtual Is Nothing Then Continue For
                        Select Case chave.ToLowerInvariant()
                            Case "pibsmun"
                                Dim pIBSMUN As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pIBSMUN) Then
                                    ibsAtual.gIBSMUN.pIBSMUN = pIBSMUN
                                End If
                            Case "vibsmun"
                                Dim vIBSMUN As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vIBSMUN) Then
                                    ibsAtual.gIBSMUN.vIBSMUN = vIBSMUN
                                End If
                        End Select

                    ' gIBSUF keys come here. Unlike the gIBSMUN Case above, a name ending in Tot
                    ' is let through by this Case test and then skipped by the check inside.
                    Case secaoAtual.StartsWith("gibsuf", StringComparison.OrdinalIgnoreCase) _
                    Or secaoAtual.StartsWith("gibusuf", StringComparison.OrdinalIgnoreCase) _
                    Or secaoAtual.StartsWith("gibsu f".Trim(), StringComparison.OrdinalIgnoreCase)

                        If ibsAtual Is Nothing OrElse secaoAtual.EndsWith("Tot", StringComparison.OrdinalIgnoreCase) Then Continue For
                        Select Case chave.ToLowerInvariant()
                            ' The Case value is built at run time and equals pibsuf once the space
                            ' is removed, so a pIBSUF key in the file matches after it is
                            ' lowercased.
                            Case "pib suf".Replace(" ", "")
                                Dim pIBSUF As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pIBSUF) Then ibsAtual.gIBSUF.pIBSUF = pIBSUF
                            Case "vibsuf"
                                Dim vIBSUF As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vIBSUF) Then ibsAtual.gIBSUF.vIBSUF = vIBSUF
                        End Select

                    ' gRed takes only pAliqEfet and vIBS; any other key in this section is
                    ' skipped. The values go to the gRed object that was created together with the
                    ' current group.
                    Case secaoAtual.StartsWith("gred", StringComparison.OrdinalIgnoreCase)
                        If ibsAtual Is Nothing Then Continue For
                        Select Case chave.ToLowerInvariant()
                            ' Both spellings of the key fill pAliqEfet.
                            Case "paligefet", "paliqefet"
                                Dim pAliqEfet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pAliqEfet) Then
                                    ibsAtual.gRed.pAliqEfet = pAliqEfet
                                End If
                            Case "vibs", "vib s".Replace(" ", "")   'deu um erro de digitação em algum momento do desenvolvimento
                                Dim vIBS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vIBS) Then
                                    ibsAtual.gRed.vIBS = vIBS
                                End If
                        End Select

                    ' gDevTrib takes three numeric keys, each parsed on its own. An unreadable
                    ' value leaves only its own field unchanged and does not stop the other lines
                    ' of the section.
                    Case secaoAtual.StartsWith("gdevtrib", StringComparison.OrdinalIgnoreCase)
                        If ibsAtual Is Nothing Then Continue For
                        Select Case chave.ToLowerInvariant()
                            Case "vbcdev"
                                Dim vBCDev As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCDev) Then
                                    ibsAtual.gDevTrib.vBCDev = vBCDev
                                End If
                            Case "pdev"
                                Dim pDev As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pDev) Then
                                    ibsAtual.gDevTrib.pDev = pDev
                                End If
                            Case "vdev"
                                Dim vDev As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vDev) Then
                                    ibsAtual.gDevTrib.vDev = vDev
                                End If
                        End Select

                    Case secaoAtual.StartsWith("gibsreg", StringComparison.OrdinalIgnoreCase)
                        If ibsAtual Is Nothing Then Continue For
                        Select Case chave.ToLowerInvariant()
                            ' cregapur appears in both the gIBSReg and gCBSReg sections; the
                            ' section name decides which group receives it.
                            Case "cregapur"
                                ibsAtual.gIBSReg.cRegApur = valor
                            Case "pibsreg"
                                Dim pIBSReg As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pIBSReg) Then
                                    ibsAtual.gIBSReg.pIBSReg = pIBSReg
                                End If
                            Case "vibsreg"
                                Dim vIBSReg As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vIBSReg) Then
                                    ibsAtual.gIBSReg.vIBSReg = vIBSReg
                                End If
                        End Select

                    Case secaoAtual.StartsWith("gcbsreg", StringComparison.OrdinalIgnoreCase)
                        If ibsAtual Is Nothing Then Continue For
                        Select Case chave.ToLowerInvariant()
                            Case "cregapur"
                                ibsAtual.gCBSReg.cRegApur = valor
                            ' After the space is removed at run time, this Case value is pcbsreg,
                            ' which is the lowercased form of the pCBSReg key written in the file.
                            Case "pcb sreg".Replace(" ", "") 'pCBSReg
                                Dim pCBSReg As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pCBSReg) Then
                                    ibsAtual.gCBSReg.pCBSReg = pCBSReg
                                End If
                            Case "vcbsreg"
                                Dim vCBSReg As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vCBSReg) Then
                                    ibsAtual.gCBSReg.vCBSReg = vCBSReg
                                End If
                        End Select

                    ' Three name prefixes are accepted, but only gIBSCredPres is also tested by
                    ' the header branch. A section under either of the other two prefixes does not
                    ' build the group at its header, so its keys are dropped unless an IBS/CBS
                    ' group is already current for the item.
                    Case secaoAtual.StartsWith("gibscribedpres", StringComparison.OrdinalIgnoreCase) _
                    Or secaoAtual.StartsWith("gibscribredpres", StringComparison.OrdinalIgnoreCase) _
                    Or secaoAtual.StartsWith("gibscredpres", StringComparison.OrdinalIgnoreCase)
                        If ibsAtual Is Nothing Then Continue For
                        Select Case chave.ToLowerInvariant()
                            Case "pcredpres"
                                Dim pCredPres As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, pCredPres) Then
                                    ibsAtual.gIBSCredPres.pCredPres = pCredPres
                                End If
                            Case "vcredpres"
                                Dim vCredPres As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vCredPres) Then
                                    ibsAtual.gIBSCredPres.vCredPres = vCredPres
                                End If
                        End Select

                    ' Totals are taken as written in the file; nothing here sums them from the
                    ' items. The tag-named keys and the Portuguese aliases further down write the
                    ' same fields, so the later line wins.
                    Case String.Equals(secaoAtual, "Total", StringComparison.OrdinalIgnoreCase)
                        Select Case chave.ToLowerInvariant()
                            ' This vbc is the invoice total base. It is separate from the vbc keys
                            ' of the item ICMS, PIS, COFINS and IBSCBS sections, and only the
                            ' section name decides which field receives it.
                            Case "vbc"
                                Dim vBC_ICMS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBC_ICMS) Then
                                    Total.vBC = vBC_ICMS
                                End If
                            Case "vicms"
                                Dim vICMS_ICMS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMS_ICMS) Then
                                    Total.vICMS = vICMS_ICMS
                                End If
                            Case "vicmsdeson"
                                Dim vICMSDeson_ICMS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSDeson_ICMS) Then
                                    Total.vICMSDeson = vICMSDeson_ICMS
                                End If
                            Case "vfcp"
                                Dim vFCP_ICMS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vFCP_ICMS) Then
                                    Total.vFCP = vFCP_ICMS
                                End If
                            Case "vicmsufdest"
                                Dim vICMSUFDest As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSUFDest) Then
                                    Total.vICMSUFDest = vICMSUFDest
                                End If
                            ' The interstate fields vICMSUFDest, vICMSUFRemet and vFCPUFDest have
                            ' no Portuguese alias. They are read only under these tag names.
                            Case "vicmsufremet"
                                Dim vICMSUFRemet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSUFRemet) Then
                                    Total.vICMSUFRemet = vICMSUFRemet
                                End If
                            Case "vfcpufdest"
                                Dim vFCPUFDest As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vFCPUFDest) Then
                                    Total.vFCPUFDest = vFCPUFDest
                                End If
                            Case "vbcst"
                                Dim vBCST_ICMS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCST_ICMS) Then
                                    Total.vBCST = vBCST_ICMS
                                End If
                            ' The ST value total is read from vst or valoricmssubstituicao. A
                            ' vicmsst key has no Case in this section and is skipped.
                            Case "vst"
                                Dim vST_ICMS As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vST_ICMS) Then
                                    Total.vST = vST_ICMS
                                End If
                            Case "vfcpst"
                                Dim vFCPST As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vFCPST) Then
                                    Total.vFCPST = vFCPST
                                End If
                            Case "vfcpstret"
                                Dim vFCPSTRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vFCPSTRet) Then
                                    Total.vFCPSTRet = vFCPSTRet
                                End If
                            Case "qbcmono"
                                Dim qBCMono As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, qBCMono) Then
                                    Total.qBCMono = qBCMono
                                End If
                            Case "vicmsmono"
                                Dim vICMSMono As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSMono) Then
                                    Total.vICMSMono = vICMSMono
                                End If
                            Case "qbcmonoreten"
                                Dim qBCMonoReten As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, qBCMonoReten) Then
                                    Total.qBCMonoReten = qBCMonoReten
                                End If
                            Case "vicmsmonoreten"
                                Dim vICMSMonoReten As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSMonoReten) Then
                                    Total.vICMSMonoReten = vICMSMonoReten
                                End If
                            Case "qbcmonoret"
                                Dim qBCMonoRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, qBCMonoRet) Then
                                    Total.qBCMonoRet = qBCMonoRet
                                End If
                            Case "vicmsmonoret"
                                Dim vICMSMonoRet As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMSMonoRet) Then
                                    Total.vICMSMonoRet = vICMSMonoRet
                                End If
                            ' Total.vProd is not checked against the item values. With items of 10
                            ' and 20 and vprod 25 here, Total stores 25.
                            Case "vprod"
                                Dim vProd_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vProd_Total) Then
                                    Total.vProd = vProd_Total
                                End If
                            Case "vfrete"
                                Dim vFrete_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vFrete_Total) Then
                                    Total.vFrete = vFrete_Total
                                End If
                            Case "vseg"
                                Dim vSeg_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vSeg_Total) Then
                                    Total.vSeg = vSeg_Total
                                End If
                            Case "vdesc"
                                Dim vDesc_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vDesc_Total) Then
                                    Total.vDesc = vDesc_Total
                                End If
                            Case "vii"
                                Dim vII_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vII_Total) Then
                                    Total.vII = vII_Total
                                End If
                            Case "vipi"
                                Dim vIPI_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vIPI_Total) Then
                                    Total.vIPI = vIPI_Total
                                End If
                            Case "vipidevol"
                                Dim vIPIDevol_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vIPIDevol_Total) Then
                                    Total.vIPIDevol = vIPIDevol_Total
                                End If
                            Case "vpis"
                                Dim vPIS_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vPIS_Total) Then
                                    Total.vPIS = vPIS_Total
                                End If
                            Case "vcofins"
                                Dim vCOFINS_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vCOFINS_Total) Then
                                    Total.vCOFINS = vCOFINS_Total
                                End If
                            Case "voutro"
                                Dim vOutro_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vOutro_Total) Then
                                    Total.vOutro = vOutro_Total
                                End If
                            ' vnf and vnftot fill two separate fields, vNF and vNFTot. The alias
                            ' valornota targets only vNF.
                            Case "vnf"
                                Dim vNF_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vNF_Total) Then
                                    Total.vNF = vNF_Total
                                End If
                            Case "vtottrib"
                                Dim vTotTrib_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vTotTrib_Total) Then
                                    Total.vTotTrib = vTotTrib_Total
                                End If
                            Case "vnftot"
                                Dim vNFTot_Total As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vNFTot_Total) Then
                                    Total.vNFTot = vNFTot_Total
                                End If
                            ' The aliases below write the same Total fields as the tag-named keys
                            ' above.
                            Case "baseicms"
                                Dim vBCICMS_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCICMS_ConsumidorFinal) Then
                                    Total.vBC = vBCICMS_ConsumidorFinal
                                End If
                            Case "valoricms"
                                Dim vICMS_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vICMS_ConsumidorFinal) Then
                                    Total.vICMS = vICMS_ConsumidorFinal
                                End If
                            Case "baseicmssubstituicao"
                                Dim vBCST_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vBCST_ConsumidorFinal) Then
                                    Total.vBCST = vBCST_ConsumidorFinal
                                End If
                            Case "valoricmssubstituicao"
                                Dim vST_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vST_ConsumidorFinal) Then
                                    Total.vST = vST_ConsumidorFinal
                                End If
                            Case "valorproduto"
                                Dim vProduto_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vProduto_ConsumidorFinal) Then
                                    Total.vProd = vProduto_ConsumidorFinal
                                End If
                            Case "valorfrete"
                                Dim vFrete_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vFrete_ConsumidorFinal) Then
                                    Total.vFrete = vFrete_ConsumidorFinal
                                End If
                            Case "valorseguro"
                                Dim vSeguro_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vSeguro_ConsumidorFinal) Then
                                    Total.vSeg = vSeguro_ConsumidorFinal
                                End If
                            Case "valordesconto"
                                Dim vDesconto_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vDesconto_ConsumidorFinal) Then
                                    Total.vDesc = vDesconto_ConsumidorFinal
                                End If
                            Case "valoripi"
                                Dim vIPI_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vIPI_ConsumidorFinal) Then
                                    Total.vIPI = vIPI_ConsumidorFinal
                                End If
                            Case "valorpis"
                                Dim vPIS_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vPIS_ConsumidorFinal) Then
                                    Total.vPIS = vPIS_ConsumidorFinal
                                End If
                            Case "valorcofins"
                                Dim vCOFINS_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vCOFINS_ConsumidorFinal) Then
                                    Total.vCOFINS = vCOFINS_ConsumidorFinal
                                End If
                            Case "valoroutrasdespesas"
                                Dim vOutro_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vOutro_ConsumidorFinal) Then
                                    Total.vOutro = vOutro_ConsumidorFinal
                                End If
                            Case "valornota"
                                Dim vNF_ConsumidorFinal As Decimal
                                If Decimal.TryParse(valor, System.Globalization.NumberStyles.Any, cultura, vNF_ConsumidorFinal) Then
                                    Total.vNF = vNF_ConsumidorFinal
                                End If
                        End Select

                    Case String.Equals(secaoAtual.Trim(), "cobr", StringComparison.OrdinalIgnoreCase) _
                OrElse String.Equals(secaoAtual.Trim(), "cobranca", StringComparison.OrdinalIgnoreCase)

                        ' This section only makes sure Cobranca exists; its keys are not read.
                        If Cobranca Is Nothing Then Cobranca = New NFeCobr

                    ' The section name must be exactly fat or fatura, ignoring case. A name such
                    ' as Fatura1 matches no Case and its keys are skipped.
                    Case String.Equals(secaoAtual.Trim(), "fat", StringComparison.OrdinalIgnoreCase) _
                    OrElse String.Equals(secaoAtual.Trim(), "fatura", StringComparison.OrdinalIgnoreCase)

                        ' Fatura hangs from Cobranca, so both are created on demand whatever order
                        ' the sections come in.
                        If Cobranca Is Nothing Then Cobranca = New NFeCobr
                        ' Fatura is created once and then reused. A second fat section overwrites
                        ' the same nFat, vOrig, vDesc and vLiq fields instead of adding another
                        ' invoice entry.
                        If Cobranca.Fatura Is Nothing Then Cobranca.Fatura = New NFeFat

                        Select Case chave.ToLowerInvariant()
                            ' nFat is kept as text exactly as written.
                            Case "nfat" : Cobranca.Fatura.nFat = valor
                            ' A value that is not a number leaves the field unchanged.
                            Case "vorig" : If ehDecimal Then Cobranca.Fatura.vOrig = valorDecimal
                            ' These amounts use the valorDecimal parsed once for the line, so they
                            ' follow the same pt-BR rules as every other decimal. vLiq is taken as
                            ' written and is not computed from vOrig minus vDesc.
                            Case "vdesc" : If ehDecimal Then Cobranca.Fatura.vDesc = valorDecimal
                            Case "vliq" : If ehDecimal Then Cobranca.Fatura.vLiq = valorDecimal
                        End Select

                    ' Any section whose name starts with duplicata, in any letter case, is handled
                    ' here, including a name like Duplicatas.
                    Case secaoAtual.Trim().ToLower().StartsWith("duplicata")

                        ' Duplicata keys may arrive without any cobr section before them. Cobranca
                        ' and its list are then created by the first duplicata key.
                        If Cobranca Is Nothing Then Cobranca = New NFeCobr
                        If Cobranca.Duplicatas Is Nothing Then Cobranca.Duplicatas = New List(Of NFeDup)

                        ' Only the last duplicata in the list can be reused; earlier ones are
                        ' never written again.
                        Dim _dup As NFeDup = Nothing
                        ' Count includes entries kept from an earlier call. In a second read with
                        ' two duplicatas already listed, each key of Duplicata001 adds an entry,
                        ' because the section name never holds 003 or any higher count.
                        If Cobranca.Duplicatas.Count > 0 Then
                            _dup = Cobranca.Duplicatas.Last
                        End If

                        ' Duplicatas are told apart only by the three-digit count of entries
                        ' already in the list. For example, the first key of [Duplicata001] finds
                        ' the list empty and adds an entry. Later keys see Count 1, find "001" in
                        ' the section name and reuse that entry. The first key of [Duplicata002]
                        ' does not find "001" in its name, so it adds a second entry, and from
                        ' then on "002" matches. Sections must therefore be numbered 001, 002, ...
                        ' in file order with three digits. A skipped number makes keys start new
                        ' entries until the count catches up with the section number, which
                        ' spreads that section's keys over several entries. A name like Duplicata1
                        ' never matches, so every one of its keys starts a new entry.
                        If _dup Is Nothing OrElse Not secaoAtual.ToLower.Contains(Cobranca.Duplicatas.Count.ToString("000")) Then
                            _dup = New NFeDup()
                            Cobranca.Duplicatas.Add(_dup)
                        End If

                        Select Case chave.ToLowerInvariant()
                            ' nDup is kept as text exactly as written.
                            Case "ndup"
                                ' A repeated ndup line within one duplicata entry replaces the
                                ' earlier number.
                                _dup.nDup = valor
                            Case "dvenc"
                                Dim dVenc As Date
                                ' dVenc is read in pt-BR day-month-year order; an unreadable date
                                ' leaves it unchanged.
                                If Date.TryParse(valor, cultura, Globalization.DateTimeStyles.None, dVenc) Then
                                    _dup.dVenc = dVenc
                                End If
                            Case "vdup"
                                ' vDup uses the line's shared parse, so "1.500,00" gives 1500 and
                                ' "R$ 20,00" gives 20.
                                If ehDecimal Then
                                    _dup.vDup = valorDecimal
                                End If
                        End Select

                        'Pagamentos
                    Case secaoAtual.ToLower.StartsWith("pag")
                        ' This Case runs for every section whose lowercased name starts with pag,
                        ' including names such as Pagamento. Tested after all the earlier Cases,
                        ' it only receives names no earlier Case has taken.
                        Dim _pag As NFePagamento = Nothing

                        Dim nItems As Integer = Produtos.Count

                        ' Pagamentos is kept across calls like Produtos. In a second read, a pag01
                        ' section finds Count already at or above 1 and writes into Pagamentos(0)
                        ' from the earlier read instead of adding an entry.
                        If Pagamentos Is Nothing Then
                            Pagamentos = New List(Of NFePagamento)
                        End If

                        ' The text after the first three letters of the section name is the
                        ' 1-based payment index: [pag01] gives 1, so its first key adds a payment
                        ' and the rest reuse Pagamentos(0). An entry is added on each key while
                        ' Count is below the index, so [pag01], [pag02], ... must come in order.
                        ' Jumping to [pag03] right after [pag01] adds entries key by key until
                        ' Count reaches 3, which splits that section's keys across different
                        ' payments. A suffix that is not a number, as in [pag] or [Pagamento], or
                        ' an index of 0, throws here and the whole read ends with False.
                        If Pagamentos.Count < CInt(secaoAtual.Substring(3)) Then
                            _pag = New NFePagamento
                            Pagamentos.Add(_pag)
                        Else
                            ' When Count has already reached the index, the entry at the index
                            ' minus one is reused: with Count 3, a pag02 section writes into
                            ' Pagamentos(1). The suffix is converted again here on every key line.
                            _pag = Pagamentos(CInt(secaoAtual.Substring(3)) - 1)
                        End If

                        Select Case chave.ToLowerInvariant()
                            Case "tpag"
                                _pag.tPag = valor
                            Case "vpag"
                                ' An empty or non-numeric value throws and ends the whole read
                                ' with False.
                                _pag.vPag = Convert.ToDecimal(valor, cultura)
                            ' Each payment has its own indPag, separate from the value of the same
                            ' key in the Identificacao section.
                            Case "indpag"
                                _pag.indPag = valor
                            Case "xpag"
                                _pag.xPag = valor
                            Case "tpintegra"
                                _pag.tpIntegra = valor
                            Case "cnpj"
                                _pag.CNPJ = valor
                            Case "tband"
                                _pag.tBand = valor
                            Case "caut"
                                _pag.cAut = valor
                            ' vTroco is converted the same way as vPag. Convert.ToDecimal parses
                            ' with the Number style rather than Any, so unlike the TryParse calls
                            ' it rejects a currency symbol or parentheses: "R$ 10,00" throws and
                            ' ends the read. A blank vtroco line throws too.
                            Case "vtroco"
                                _pag.vTroco = Convert.ToDecimal(valor, cultura)
                        End Select

                    ' Only infAdFisco and infCpl are read. A value containing "=" is kept whole
                    ' because the line is split into at most two parts.
                    Case String.Equals(secaoAtual, "DadosAdicionais", StringComparison.OrdinalIgnoreCase)
                        Select Case chave.ToLowerInvariant()
                            Case "infadfisco"
                                ' A repeated key replaces the earlier text; lines are never
                                ' joined. A note must therefore fit on one line of the file.
                                InfAdFisco = valor
                            Case "infcpl"
                                InfCpl = valor
                        End Select
                End Select
            Next

            ' True only means no exception occurred. Unknown sections and keys are skipped, and
            ' values that fail TryParse leave their fields unchanged.
            Return True

        Catch ex As Exception
            ' The exception is not kept or rethrown. A caller gets the same False for a file that
            ' could not be read and for one bad payment value halfway through the file.
            Return False
        End Try
    End Function
End Class
