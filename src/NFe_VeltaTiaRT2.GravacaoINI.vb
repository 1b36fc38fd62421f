' Serializes the invoice data held by this partial class into an INI-style text file, one
' "[Section]" header followed by "key=value" lines, and reports success as a Boolean. GravaArqINI
' builds the whole text in one StringBuilder through two small closures that drop blank values,
' walking a fixed order: header, Identificacao, Emitente, Destinatario, each item of Produtos with
' its ICMS/IPI/PIS/COFINS/IBSCBS blocks, Total, the IBS/CBS totals, Transportador, Cobranca,
' Pagamentos and DadosAdicionais. Decimals are written with pt-BR formatting, so the decimal
' separator is a comma. The file is only touched by the single write at the end, and any exception
' raised along the way is turned into a False return.
Imports System.IO
Imports System.Text

Partial Public Class NFe_VeltaTiaRT2
    ''' <summary>
    ''' Returns True only after the whole text was built and File.WriteAllText finished; returns
    ''' False for a blank path or for any exception thrown while reading the class's members,
    ''' formatting values or writing the file. It reads the members Identificacao, Emitente,
    ''' Destinatario, Produtos, Total, TotalIBS, TotalCBS, TotalIBSCBS, Cobranca, Pagamentos,
    ''' InfAdFisco and InfCpl, and changes none of them.
    ''' </summary>
    Public Function GravaArqINI(varPathArqINI As String) As Boolean
        Try
            ' An empty, Nothing or whitespace-only path stops the method before any text is built,
            ' so no file is created or overwritten in that case.
            If String.IsNullOrWhiteSpace(varPathArqINI) Then Return False

            ' Every decimal formatted below goes through this culture, so the decimal separator is
            ' a comma and the "0.00" pattern adds no thousands separator: a value of 1234.5
            ' becomes "1234,50", and 0.005 rounds to "0,01".
            Dim cultBR As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("pt-BR")
            Dim strbConteudo As New StringBuilder()

            Dim fnFormatDec As Func(Of Decimal, String) = Function(varValor As Decimal) varValor.ToString("0.00", cultBR)
            Dim fnFormatDecN As Func(Of Decimal?, String) = Function(varValor As Decimal?) If(varValor.HasValue, fnFormatDec(varValor.Value), Nothing)

            ' Appends "key=value" only when the value has visible text; a Nothing, empty or
            ' whitespace value writes nothing, not even the key. The closure captures
            ' strbConteudo, so the lines appear in the exact order the calls are made below.
            Dim fnEcreveIf As Action(Of String, String) =
                Sub(varChave As String, varValor As String)
                    If String.IsNullOrWhiteSpace(varValor) Then Exit Sub
                    strbConteudo.AppendLine($"{varChave}={varValor}")
                End Sub

            ' Behaves like fnEcreveIf but receives numbers already turned into text. Because a
            ' zero decimal still formats as "0,00", which is not blank, each numeric field is
            ' guarded by its own "<> 0" test at the call site, and that test decides whether the
            ' key appears.
            Dim fnEcreveDecIf As Action(Of String, String) =
                Sub(varChave As String, varDecValor As String)
                    If String.IsNullOrWhiteSpace(varDecValor) Then Exit Sub
                    strbConteudo.AppendLine($"{varChave}={varDecValor}")
                End Sub

            'HEADER
            strbConteudo.AppendLine("[infNFe]")
            ' The version key is a fixed literal and does not depend on any member of the class.
            strbConteudo.AppendLine("versao=4.00")
            ' A bare AppendLine writes an empty line, which is the separator used after every
            ' section in the output.
            strbConteudo.AppendLine


            'IDENTIFICAÇÃO
            strbConteudo.AppendLine("[Identificacao]")
            ' The [Identificacao] header is written even when Identificacao is Nothing. In that
            ' case the section is left with no keys and is followed by the usual blank line.
            If Not IsNothing(Identificacao) Then
                fnEcreveIf("nNF", Identificacao.nNF)
                fnEcreveIf("cNF", Identificacao.cNF)
                fnEcreveIf("serie", Identificacao.serie)
                fnEcreveIf("natOp", Identificacao.natOp)
                fnEcreveIf("indPag", Identificacao.indPag)
                fnEcreveIf("mod", Identificacao.mod)

                ' The literal is the default Date value, so an emission date that was never
                ' assigned produces no dEmi line.
                If Identificacao.dEmi <> #12:00:00 AM# Then
                    Try
                        ' Formats as day/month/year plus 24-hour hours and minutes, with day and
                        ' month zero-padded to two digits. A failure here is swallowed by the
                        ' inner Try, so it only drops the dEmi line and the rest of the file is
                        ' still written.
                        fnEcreveDecIf("dEmi", Identificacao.dEmi.ToString("dd/MM/yyyy HH:mm", cultBR))
                    Catch ex As Exception

                    End Try
                End If

                fnEcreveIf("tpNF", Identificacao.tpNF)
                fnEcreveIf("finNFe", Identificacao.finNFe)
                fnEcreveIf("idDest", Identificacao.idDest)
                fnEcreveIf("indFinal", Identificacao.indFinal)
                fnEcreveIf("indPres", Identificacao.indPres)
                fnEcreveIf("indIntermed", Identificacao.indIntermed)
                fnEcreveIf("tpimp", Identificacao.tpImp)
                fnEcreveIf("tpEmis", Identificacao.tpEmis)
                fnEcreveIf("tpAmb", Identificacao.tpAmb)
                fnEcreveIf("cUF", Identificacao.cUF)
                ' These keys are read through reflection. When the runtime type of Identificacao
                ' has no property with that name, an empty string is passed and fnEcreveIf skips
                ' the key. When the property exists, its value is converted with CStr, and a
                ' Nothing value also ends up skipped.
                fnEcreveIf("cMunFGIBS", If(Identificacao.GetType().GetProperty("cMunFGIBS") IsNot Nothing, CStr(Identificacao.GetType().GetProperty("cMunFGIBS").GetValue(Identificacao)), ""))
                fnEcreveIf("tpNFDebito", If(Identificacao.GetType().GetProperty("tpNFDebito") IsNot Nothing, CStr(Identificacao.GetType().GetProperty("tpNFDebito").GetValue(Identificacao)), ""))
                fnEcreveIf("tpNFCredito", If(Identificacao.GetType().GetProperty("tpNFCredito") IsNot Nothing, CStr(Identificacao.GetType().GetProperty("tpNFCredito").GetValue(Identificacao)), ""))
                fnEcreveIf("tpEnteGov", If(Identificacao.GetType().GetProperty("tpEnteGov") IsNot Nothing, CStr(Identificacao.GetType().GetProperty("tpEnteGov").GetValue(Identificacao)), ""))
                fnEcreveIf("pRedutor", If(Identificacao.GetType().GetProperty("pRedutor") IsNot Nothing, CStr(Identificacao.GetType().GetProperty("pRedutor").GetValue(Identificacao)), ""))
                fnEcreveIf("tpOperGov", If(Identificacao.GetType().GetProperty("tpOperGov") IsNot Nothing, CStr(Identificacao.GetType().GetProperty("tpOperGov").GetValue(Identificacao)), ""))
            End If
            strbConteudo.AppendLine

            'Emitente
            strbConteudo.AppendLine("[Emitente]")
            ' Emitente follows the same rule as Identificacao: the header is always present and
            ' the keys depend on the object existing and on each value being non-blank.
            If Not IsNothing(Emitente) Then
                fnEcreveIf("CNPJCPF", Emitente.CNPJCPF)
                fnEcreveIf("xNome", Emitente.xNome)
                fnEcreveIf("xFant", Emitente.xFant)
                fnEcreveIf("IE", Emitente.IE)
                fnEcreveIf("CRT", Emitente.CRT)
                fnEcreveIf("xLgr", Emitente.xLgr)
                fnEcreveIf("nro", Emitente.nro)
                ' xCpl uses the same reflection lookup as the optional identification keys. A type
                ' without that property simply writes no xCpl line.
                fnEcreveIf("xCpl", If(Emitente.GetType().GetProperty("xCpl") IsNot Nothing, CStr(Emitente.GetType().GetProperty("xCpl").GetValue(Emitente)), ""))
                fnEcreveIf("xBairro", Emitente.xBairro)
                fnEcreveIf("cMun", Emitente.cMun)
                fnEcreveIf("xMun", Emitente.xMun)
                fnEcreveIf("UF", Emitente.UF)
                fnEcreveIf("CEP", Emitente.CEP)
                fnEcreveIf("cPais", Emitente.cPais)
                fnEcreveIf("xPais", Emitente.xPais)
                fnEcreveIf("Fone", Emitente.Fone)
            End If
            strbConteudo.AppendLine

            'Destinatário
            If Not IsNothing(Destinatario) Then
                ' Unlike the sections above, the [Destinatario] header and its blank separator are
                ' written only when Destinatario exists, so a missing recipient leaves no trace in
                ' the file.
                strbConteudo.AppendLine("[Destinatario]")
                fnEcreveIf("CNPJCPF", Destinatario.CNPJCPF)
                fnEcreveIf("xNome", Destinatario.xNome)
                fnEcreveIf("indIEDest", Destinatario.indIEDest)
                fnEcreveIf("IE", Destinatario.IE)
                fnEcreveIf("email", Destinatario.email)
                fnEcreveIf("xLgr", Destinatario.xLgr)
                fnEcreveIf("nro", Destinatario.nro)
                fnEcreveIf("xBairro", Destinatario.xBairro)
                fnEcreveIf("cMun", Destinatario.cMun)
                fnEcreveIf("xMun", Destinatario.xMun)
                fnEcreveIf("UF", Destinatario.UF)
                fnEcreveIf("CEP", Destinatario.CEP)
                fnEcreveIf("cPais", Destinatario.cPais)
                fnEcreveIf("xPais", Destinatario.xPais)
                fnEcreveIf("Fone", Destinatario.Fone)
                strbConteudo.AppendLine
            End If

            ' Each product gets its own numbered group of sections. All sub-sections of one
            ' product share the same suffix, which is how a line such as [ICMS002] is tied to
            ' [Produto002].
            If Not IsNothing(Produtos) Then
                For i1 = 0 To Produtos.Count - 1
                    Dim itePRO = Produtos(i1)
                    ' The suffix is the 1-based position in the list, padded to three digits:
                    ' index 0 gives "001" and index 11 gives "012". From the thousandth item on,
                    ' the text simply grows to four digits. The number comes from the position,
                    ' not from nItem.
                    Dim strSeq = Format(i1 + 1, "000")
                    strbConteudo.AppendLine("[Produto" & strSeq & "]")
                    ' nItem is written with the default ToString, and a zero value omits the key.
                    ' The key is therefore absent unless the item number was set.
                    fnEcreveIf("nItem", If(itePRO.nItem <> 0, itePRO.nItem.ToString(), ""))
                    fnEcreveIf("cProd", itePRO.cProd)
                    fnEcreveIf("cEAN", itePRO.cEAN)
                    fnEcreveIf("cBarra", itePRO.cBarra)
                    fnEcreveIf("xProd", itePRO.xProd)
                    fnEcreveIf("NCM", itePRO.NCM)
                    fnEcreveIf("CEST", itePRO.CEST)
                    fnEcreveIf("indEscala", itePRO.indEscala)
                    fnEcreveIf("CNPJFab", itePRO.CNPJFab)
                    fnEcreveIf("cBenef", itePRO.cBenef)
                    fnEcreveIf("EXTIPI", itePRO.EXTIPI)
                    fnEcreveIf("CFOP", itePRO.CFOP)
                    fnEcreveIf("uCom", itePRO.uCom)

                    ' Quantities use the culture but no fixed pattern, so they keep their own
                    ' precision, for example 2.5 becomes "2,5". Money values use "0.00" and are
                    ' rounded to two places.
                    If itePRO.qCom <> 0 Then fnEcreveDecIf("qCom", itePRO.qCom.ToString(cultBR))
                    If itePRO.vUnCom <> 0 Then fnEcreveDecIf("vUnCom", itePRO.vUnCom.ToString("0.00", cultBR))
                    If itePRO.vProd <> 0 Then fnEcreveDecIf("vProd", itePRO.vProd.ToString("0.00", cultBR))
                    fnEcreveIf("cEANTrib", itePRO.cEANTrib)
                    fnEcreveIf("cBarraTrib", itePRO.cBarraTrib)
                    fnEcreveIf("uTrib", itePRO.uTrib)
                    If itePRO.qTrib <> 0 Then fnEcreveDecIf("qTrib", itePRO.qTrib.ToString(cultBR))
                    If itePRO.vUnTrib <> 0 Then fnEcreveDecIf("vUnTrib", itePRO.vUnTrib.ToString("0.00", cultBR))
                    ' vFrete is the one item value that is never omitted. A zero freight writes
                    ' the literal "0" rather than "0,00".
                    If itePRO.vFrete <> 0 Then
                        fnEcreveDecIf("vFrete", itePRO.vFrete.ToString("0.00", cultBR))
                    Else
                        fnEcreveIf("vFrete", "0")
                    End If
                    If itePRO.vSeg <> 0 Then fnEcreveDecIf("vSeg", itePRO.vSeg.ToString("0.00", cultBR))
                    If itePRO.vDesc <> 0 Then fnEcreveDecIf("vDesc", itePRO.vDesc.ToString("0.00", cultBR))
                    If itePRO.vOutro <> 0 Then fnEcreveDecIf("vOutro", itePRO.vOutro.ToString("0.00", cultBR))
                    fnEcreveIf("IndTot", itePRO.IndTot)
                    fnEcreveIf("xPed", itePRO.xPed)
                    fnEcreveIf("nItemPed", itePRO.nItemPed)
                    fnEcreveIf("nFCI", itePRO.nFCI)
                    fnEcreveIf("nRECOPI", itePRO.nRECOPI)
                    fnEcreveIf("indBemMovelUsado", itePRO.indBemMovelUsado)
                    fnEcreveIf("infAdProd", itePRO.infAdProd)

                    ' The return percentage and the values that follow appear only when non-zero.
                    ' Zero and unset cannot be told apart here.
                    If itePRO.pDevol <> 0 Then fnEcreveDecIf("pDevol", itePRO.pDevol.ToString("0.00", cultBR))
                    If itePRO.vIPIDevol <> 0 Then fnEcreveDecIf("vIPIDevol", itePRO.vIPIDevol.ToString("0.00", cultBR))
                    If itePRO.vTotTrib <> 0 Then fnEcreveDecIf("vTotTrib", itePRO.vTotTrib.ToString("0.00", cultBR))
                    If itePRO.vItem <> 0 Then fnEcreveDecIf("vItem", itePRO.vItem.ToString("0.00", cultBR))
                    strbConteudo.AppendLine

                    'ICMS
                    If Not IsNothing(itePRO.ICMS) Then
                        ' The ICMS section is written whenever the object exists, even if every
                        ' value is zero. In that case it holds only the non-blank code fields such
                        ' as CSOSN, orig and CST.
                        strbConteudo.AppendLine("[ICMS" + strSeq + "]")
                        fnEcreveIf("CSOSN", itePRO.ICMS.CSOSN)
                        fnEcreveIf("orig", itePRO.ICMS.orig)
                        fnEcreveIf("CST", itePRO.ICMS.CST)
                        fnEcreveIf("modBC", itePRO.ICMS.modBC)
                        ' pRedBC is the only ICMS value with an extra flag. When pRedBCInformado
                        ' is True the key is written even for zero ("pRedBC=0,00"), so an explicit
                        ' zero reduction can be distinguished from one that was never informed.
                        If itePRO.ICMS.pRedBCInformado OrElse itePRO.ICMS.pRedBC <> 0 Then fnEcreveDecIf("pRedBC", itePRO.ICMS.pRedBC.ToString("0.00", cultBR))
                        If itePRO.ICMS.vBC <> 0 Then fnEcreveDecIf("vBC", itePRO.ICMS.vBC.ToString("0.00", cultBR))
                        If itePRO.ICMS.pICMS <> 0 Then fnEcreveDecIf("pICMS", itePRO.ICMS.pICMS.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMS <> 0 Then fnEcreveDecIf("vICMS", itePRO.ICMS.vICMS.ToString("0.00", cultBR))
                        fnEcreveIf("modBCST", itePRO.ICMS.modBCST)
                        If itePRO.ICMS.pMVAST <> 0 Then fnEcreveDecIf("pMVAST", itePRO.ICMS.pMVAST.ToString("0.00", cultBR))
                        If itePRO.ICMS.pRedBCST <> 0 Then fnEcreveDecIf("pRedBCST", itePRO.ICMS.pRedBCST.ToString("0.00", cultBR))
                        If itePRO.ICMS.vBCST <> 0 Then fnEcreveDecIf("vBCST", itePRO.ICMS.vBCST.ToString("0.00", cultBR))
                        If itePRO.ICMS.pICMSST <> 0 Then fnEcreveDecIf("pICMSST", itePRO.ICMS.pICMSST.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSST <> 0 Then fnEcreveDecIf("vICMSST", itePRO.ICMS.vICMSST.ToString("0.00", cultBR))
                        fnEcreveIf("UFST", itePRO.ICMS.UFST)
                        If itePRO.ICMS.pBCOp <> 0 Then fnEcreveDecIf("pBCOp", itePRO.ICMS.pBCOp.ToString("0.00", cultBR))
                        If itePRO.ICMS.vBCSTRet <> 0 Then fnEcreveDecIf("vBCSTRet", itePRO.ICMS.vBCSTRet.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSSTRet <> 0 Then fnEcreveDecIf("vICMSSTRet", itePRO.ICMS.vICMSSTRet.ToString("0.00", cultBR))
                        fnEcreveIf("motDesICMS", itePRO.ICMS.motDesICMS)
                        If itePRO.ICMS.pCredSN <> 0 Then fnEcreveDecIf("pCredSN", itePRO.ICMS.pCredSN.ToString("0.00", cultBR))
                        If itePRO.ICMS.vCredICMSSN <> 0 Then fnEcreveDecIf("vCredICMSSN", itePRO.ICMS.vCredICMSSN.ToString("0.00", cultBR))
                        If itePRO.ICMS.vBCSTDest <> 0 Then fnEcreveDecIf("vBCSTDest", itePRO.ICMS.vBCSTDest.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSSTDest <> 0 Then fnEcreveDecIf("vICMSSTDest", itePRO.ICMS.vICMSSTDest.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSDeson <> 0 Then fnEcreveDecIf("vICMSDeson", itePRO.ICMS.vICMSDeson.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSOp <> 0 Then fnEcreveDecIf("vICMSOp", itePRO.ICMS.vICMSOp.ToString("0.00", cultBR))
                        If itePRO.ICMS.pDif <> 0 Then fnEcreveDecIf("pDif", itePRO.ICMS.pDif.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSDif <> 0 Then fnEcreveDecIf("vICMSDif", itePRO.ICMS.vICMSDif.ToString("0.00", cultBR))
                        If itePRO.ICMS.pST <> 0 Then fnEcreveDecIf("pST", itePRO.ICMS.pST.ToString("0.00", cultBR))


                        If itePRO.ICMS.vBCFCP <> 0 Then fnEcreveDecIf("vBCFCP", itePRO.ICMS.vBCFCP.ToString("0.00", cultBR))
                        If itePRO.ICMS.pFCP <> 0 Then fnEcreveDecIf("pFCP", itePRO.ICMS.pFCP.ToString("0.00", cultBR))
                        If itePRO.ICMS.vFCP <> 0 Then fnEcreveDecIf("vFCP", itePRO.ICMS.vFCP.ToString("0.00", cultBR))

                        If itePRO.ICMS.vBCFCPST <> 0 Then fnEcreveDecIf("vBCFCPST", itePRO.ICMS.vBCFCPST.ToString("0.00", cultBR))
                        If itePRO.ICMS.pFCPST <> 0 Then fnEcreveDecIf("pFCPST", itePRO.ICMS.pFCPST.ToString("0.00", cultBR))
                        If itePRO.ICMS.vFCPST <> 0 Then fnEcreveDecIf("vFCPST", itePRO.ICMS.vFCPST.ToString("0.00", cultBR))

                        If itePRO.ICMS.vBCFCPSTRet <> 0 Then fnEcreveDecIf("vBCFCPSTRet", itePRO.ICMS.vBCFCPSTRet.ToString("0.00", cultBR))
                        If itePRO.ICMS.pFCPSTRet <> 0 Then fnEcreveDecIf("pFCPSTRet", itePRO.ICMS.pFCPSTRet.ToString("0.00", cultBR))
                        If itePRO.ICMS.vFCPSTRet <> 0 Then fnEcreveDecIf("vFCPSTRet", itePRO.ICMS.vFCPSTRet.ToString("0.00", cultBR))

                        If itePRO.ICMS.pRedBCEfet <> 0 Then fnEcreveDecIf("pRedBCEfet", itePRO.ICMS.pRedBCEfet.ToString("0.00", cultBR))
                        If itePRO.ICMS.vBCEfet <> 0 Then fnEcreveDecIf("vBCEfet", itePRO.ICMS.vBCEfet.ToString("0.00", cultBR))
                        If itePRO.ICMS.pICMSEfet <> 0 Then fnEcreveDecIf("pICMSEfet", itePRO.ICMS.pICMSEfet.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSEfet <> 0 Then fnEcreveDecIf("vICMSEfet", itePRO.ICMS.vICMSEfet.ToString("0.00", cultBR))

                        If itePRO.ICMS.vICMSSubstituto <> 0 Then fnEcreveDecIf("vICMSSubstituto", itePRO.ICMS.vICMSSubstituto.ToString("0.00", cultBR))


                        ' The mono-phase base quantities (qBCMono, qBCMonoReten, qBCMonoRet) are
                        ' formatted like qCom, with culture and without rounding. The ad-rem rates
                        ' and values next to them use two decimals.
                        If itePRO.ICMS.qBCMono <> 0 Then fnEcreveDecIf("qBCMono", itePRO.ICMS.qBCMono.ToString(cultBR))
                        If itePRO.ICMS.adRemICMS <> 0 Then fnEcreveDecIf("adRemICMS", itePRO.ICMS.adRemICMS.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSMono <> 0 Then fnEcreveDecIf("vICMSMono", itePRO.ICMS.vICMSMono.ToString("0.00", cultBR))

                        If itePRO.ICMS.qBCMonoReten <> 0 Then fnEcreveDecIf("qBCMonoReten", itePRO.ICMS.qBCMonoReten.ToString(cultBR))
                        If itePRO.ICMS.adRemICMSReten <> 0 Then fnEcreveDecIf("adRemICMSReten", itePRO.ICMS.adRemICMSReten.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSMonoReten <> 0 Then fnEcreveDecIf("vICMSMonoReten", itePRO.ICMS.vICMSMonoReten.ToString("0.00", cultBR))

                        If itePRO.ICMS.pRedAdRem <> 0 Then fnEcreveDecIf("pRedAdRem", itePRO.ICMS.pRedAdRem.ToString("0.00", cultBR))
                        ' motRedAdRem is text, so it is written as is when non-blank, with no
                        ' numeric formatting.
                        If Not String.IsNullOrWhiteSpace(itePRO.ICMS.motRedAdRem) Then fnEcreveDecIf("motRedAdRem", itePRO.ICMS.motRedAdRem)

                        If itePRO.ICMS.qBCMonoRet <> 0 Then fnEcreveDecIf("qBCMonoRet", itePRO.ICMS.qBCMonoRet.ToString(cultBR))
                        If itePRO.ICMS.vICMSMonoOP <> 0 Then fnEcreveDecIf("vICMSMonoOP", itePRO.ICMS.vICMSMonoOP.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSMonoDif <> 0 Then fnEcreveDecIf("vICMSMonoDif", itePRO.ICMS.vICMSMonoDif.ToString("0.00", cultBR))

                        If itePRO.ICMS.adRemICMSRet <> 0 Then fnEcreveDecIf("adRemICMSRet", itePRO.ICMS.adRemICMSRet.ToString("0.00", cultBR))
                        If itePRO.ICMS.vICMSMonoRet <> 0 Then fnEcreveDecIf("vICMSMonoRet", itePRO.ICMS.vICMSMonoRet.ToString("0.00", cultBR))
                        strbConteudo.AppendLine
                    End If

                    'IPI
                    'Alterado somente para escrever os campos que possuem valor diferente de zero.
                    If Not IsNothing(itePRO.IPI) Then
                        ' The IPI section is skipped entirely when vIPI, vBC_IPI and pIPI are all
                        ' zero and CST_IPI is blank. For example, an IPI object with only
                        ' qUnid_IPI = 10 and no CST produces no [IPI] section at all.
                        If Not (itePRO.IPI.vIPI = 0 AndAlso itePRO.IPI.vBC_IPI = 0 AndAlso itePRO.IPI.pIPI = 0) OrElse Not String.IsNullOrWhiteSpace(itePRO.IPI.CST_IPI) Then
                            strbConteudo.AppendLine("[IPI" + strSeq + "]")
                            ' Once the section is written, cEnq and CST_IPI are never omitted:
                            ' blank values are replaced by "999" and "99" respectively.
                            fnEcreveIf("cEnq", If(String.IsNullOrWhiteSpace(itePRO.IPI.cEnq), "999", itePRO.IPI.cEnq))
                            fnEcreveIf("CST_IPI", If(String.IsNullOrWhiteSpace(itePRO.IPI.CST_IPI), "99", itePRO.IPI.CST_IPI))
                            If itePRO.IPI.vBC_IPI <> 0 Then fnEcreveDecIf("vBC_IPI", itePRO.IPI.vBC_IPI.ToString("0.00", cultBR))
                            If itePRO.IPI.pIPI <> 0 Then fnEcreveDecIf("pIPI", itePRO.IPI.pIPI.ToString("0.00", cultBR))
                            If itePRO.IPI.qUnid_IPI <> 0 Then fnEcreveDecIf("qUnid_IPI", itePRO.IPI.qUnid_IPI.ToString(cultBR))
                            If itePRO.IPI.vUnid_IPI <> 0 Then fnEcreveDecIf("vUnid_IPI", itePRO.IPI.vUnid_IPI.ToString("0.00", cultBR))
                            If itePRO.IPI.vIPI <> 0 Then fnEcreveDecIf("vIPI", itePRO.IPI.vIPI.ToString("0.00", cultBR))
                            strbConteudo.AppendLine
                        End If
                    End If

                    'PIS
                    If Not IsNothing(itePRO.PIS) Then
                        ' PIS and COFINS follow the ICMS rule. The header appears whenever the
                        ' object exists, and CST plus the non-zero base, rate and value lines are
                        ' written under it.
                        strbConteudo.AppendLine("[PIS" + strSeq + "]")
                        fnEcreveIf("CST", itePRO.PIS.CST)
                        If itePRO.PIS.vBC <> 0 Then fnEcreveDecIf("vBC", itePRO.PIS.vBC.ToString("0.00", cultBR))
                        If itePRO.PIS.pPIS <> 0 Then fnEcreveDecIf("pPIS", itePRO.PIS.pPIS.ToString("0.00", cultBR))
                        If itePRO.PIS.vPIS <> 0 Then fnEcreveDecIf("vPIS", itePRO.PIS.vPIS.ToString("0.00", cultBR))
                        strbConteudo.AppendLine
                    End If

                    'COFINS
                    If Not IsNothing(itePRO.COFINS) Then
                        strbConteudo.AppendLine("[COFINS" + strSeq + "]")
                        fnEcreveIf("CST", itePRO.COFINS.CST)
                        If itePRO.COFINS.vBC <> 0 Then fnEcreveDecIf("vBC", itePRO.COFINS.vBC.ToString("0.00", cultBR))
                        If itePRO.COFINS.pCOFINS <> 0 Then fnEcreveDecIf("pCOFINS", itePRO.COFINS.pCOFINS.ToString("0.00", cultBR))
                        If itePRO.COFINS.vCOFINS <> 0 Then fnEcreveDecIf("vCOFINS", itePRO.COFINS.vCOFINS.ToString("0.00", cultBR))
                        strbConteudo.AppendLine
                    End If

                    'IBSCBS (Reforma Tributária 2026+)
                    If Not IsNothing(itePRO.IBSCBS) Then
                        Dim ibscbs = itePRO.IBSCBS
                        ' This suffix is computed the same way as strSeq, so the IBS/CBS sections
                        ' carry the same three-digit number as their product.
                        Dim strSeqIBSCBS = Format(i1 + 1, "000")
                        strbConteudo.AppendLine("[IBSCBS" + strSeqIBSCBS + "]")
                        fnEcreveIf("CST", ibscbs.CST)
                        fnEcreveIf("cClassTrib", ibscbs.cClassTrib)
                        strbConteudo.AppendLine
                        ' [gIBSCBS] is always emitted right after [IBSCBS] for an item that has
                        ' the object, even when vBC and vIBS are both zero. The optional groups
                        ' below each depend on their own child object being non-Nothing.
                        strbConteudo.AppendLine("[gIBSCBS" + strSeqIBSCBS + "]")
                        If ibscbs.vBC <> 0 Then fnEcreveDecIf("vBC", ibscbs.vBC.ToString("0.00", cultBR))
                        If ibscbs.vIBS <> 0 Then fnEcreveDecIf("vIBS", ibscbs.vIBS.ToString("0.00", cultBR))
                        strbConteudo.AppendLine
                        If Not IsNothing(ibscbs.gIBSUF) Then
                            strbConteudo.AppendLine("[gIBSUF" + strSeqIBSCBS + "]")
                            If ibscbs.gIBSUF.pIBSUF <> 0 Then fnEcreveDecIf("pIBSUF", ibscbs.gIBSUF.pIBSUF.ToString("0.00", cultBR))
                            If ibscbs.gIBSUF.vIBSUF <> 0 Then fnEcreveDecIf("vIBSUF", ibscbs.gIBSUF.vIBSUF.ToString("0.00", cultBR))
                            strbConteudo.AppendLine
                        End If
                        If Not IsNothing(ibscbs.gIBSMUN) Then
                            strbConteudo.AppendLine("[gIBSMUN" + strSeqIBSCBS + "]")
                            If ibscbs.gIBSMUN.pIBSMUN <> 0 Then fnEcreveDecIf("pIBSMUN", ibscbs.gIBSMUN.pIBSMUN.ToString("0.00", cultBR))
                            If ibscbs.gIBSMUN.vIBSMUN <> 0 Then fnEcreveDecIf("vIBSMUN", ibscbs.gIBSMUN.vIBSMUN.ToString("0.00", cultBR))
                            strbConteudo.AppendLine
                        End If
                        If Not IsNothing(ibscbs.gRed) Then
                            strbConteudo.AppendLine("[gRed" + strSeqIBSCBS + "]")
                            If ibscbs.gRed.pAliqEfet <> 0 Then fnEcreveDecIf("pAliqEfet", ibscbs.gRed.pAliqEfet.ToString("0.00", cultBR))
                            If ibscbs.gRed.vIBS <> 0 Then fnEcreveDecIf("vIBS", ibscbs.gRed.vIBS.ToString("0.00", cultBR))
                            strbConteudo.AppendLine
                        End If
                        ' The devolution group is written only when gDevTrib exists. Inside it,
                        ' each of vBCDev, pDev and vDev is omitted when zero, so an existing
                        ' object with all zeros yields a bare header.
                        If Not IsNothing(ibscbs.gDevTrib) Then
                            strbConteudo.AppendLine("[gDevTrib" + strSeqIBSCBS + "]")
                            If ibscbs.gDevTrib.vBCDev <> 0 Then fnEcreveDecIf("vBCDev", ibscbs.gDevTrib.vBCDev.ToString("0.00", cultBR))
                            If ibscbs.gDevTrib.pDev <> 0 Then fnEcreveDecIf("pDev", ibscbs.gDevTrib.pDev.ToString("0.00", cultBR))
                            If ibscbs.gDevTrib.vDev <> 0 Then fnEcreveDecIf("vDev", ibscbs.gDevTrib.vDev.ToString("0.00", cultBR))
                            strbConteudo.AppendLine
                        End If
                        If Not IsNothing(ibscbs.gIBSReg) Then
                            strbConteudo.AppendLine("[gIBSReg" + strSeqIBSCBS + "]")
                            fnEcreveIf("cRegApur", ibscbs.gIBSReg.cRegApur)
                            If ibscbs.gIBSReg.pIBSReg <> 0 Then fnEcreveDecIf("pIBSReg", ibscbs.gIBSReg.pIBSReg.ToString("0.00", cultBR))
                            If ibscbs.gIBSReg.vIBSReg <> 0 Then fnEcreveDecIf("vIBSReg", ibscbs.gIBSReg.vIBSReg.ToString("0.00", cultBR))
                            strbConteudo.AppendLine
                        End If
                        If Not IsNothing(ibscbs.gCBSReg) Then
                            ' The same gCBSReg object feeds two sections. Here its pCBSReg and
                            ' vCBSReg values are written under [gCBS] with the keys pCBS and vCBS.
                            strbConteudo.AppendLine("[gCBS" + strSeqIBSCBS + "]")
                            If ibscbs.gCBSReg.pCBSReg <> 0 Then fnEcreveDecIf("pCBS", ibscbs.gCBSReg.pCBSReg.ToString("0.00", cultBR))
                            If ibscbs.gCBSReg.vCBSReg <> 0 Then fnEcreveDecIf("vCBS", ibscbs.gCBSReg.vCBSReg.ToString("0.00", cultBR))
                            strbConteudo.AppendLine
                        End If
                        ' In this second section the same gCBSReg values appear again under the
                        ' Reg-suffixed keys, together with cRegApur.
                        If Not IsNothing(ibscbs.gCBSReg) Then
                            strbConteudo.AppendLine("[gCBSReg" + strSeqIBSCBS + "]")
                            fnEcreveIf("cRegApur", ibscbs.gCBSReg.cRegApur)
                            If ibscbs.gCBSReg.pCBSReg <> 0 Then fnEcreveDecIf("pCBSReg", ibscbs.gCBSReg.pCBSReg.ToString("0.00", cultBR))
                            If ibscbs.gCBSReg.vCBSReg <> 0 Then fnEcreveDecIf("vCBSReg", ibscbs.gCBSReg.vCBSReg.ToString("0.00", cultBR))
                            strbConteudo.AppendLine
                        End If
                        If Not IsNothing(ibscbs.gIBSCredPres) Then
                            strbConteudo.AppendLine("[gIBSCredPres" + strSeqIBSCBS + "]")
                            If ibscbs.gIBSCredPres.pCredPres <> 0 Then fnEcreveDecIf("pCredPres", ibscbs.gIBSCredPres.pCredPres.ToString("0.00", cultBR))
                            If ibscbs.gIBSCredPres.vCredPres <> 0 Then fnEcreveDecIf("vCredPres", ibscbs.gIBSCredPres.vCredPres.ToString("0.00", cultBR))
                            strbConteudo.AppendLine
                        End If
                    End If

                Next
            End If

            'Total
            strbConteudo.AppendLine("[Total]")
            ' When Total exists, eleven keys (vBC, vICMS, vICMSDeson, vFCP, vBCST, vST, vProd,
            ' vFrete, vPIS, vCOFINS, vNF) are always written, falling back to "0" when zero. All
            ' the remaining totals are omitted when zero.
            If Not IsNothing(Total) Then

                If Total.vBC <> 0 Then
                    fnEcreveDecIf("vBC", Total.vBC.ToString("0.00", cultBR))
                Else
                    fnEcreveDecIf("vBC", "0")
                End If

                If Total.vICMS <> 0 Then
                    fnEcreveDecIf("vICMS", Total.vICMS.ToString("0.00", cultBR))
                Else
                    fnEcreveDecIf("vICMS", "0")
                End If

                ' The single-line If…Else chooses between the two-decimal value and the literal
                ' "0". A vICMSDeson of 0 therefore writes "vICMSDeson=0", while 12.3 writes
                ' "vICMSDeson=12,30".
                If Total.vICMSDeson <> 0 Then fnEcreveDecIf("vICMSDeson", Total.vICMSDeson.ToString("0.00", cultBR)) Else fnEcreveDecIf("vICMSDeson", "0")
                If Total.vFCP <> 0 Then fnEcreveDecIf("vFCP", Total.vFCP.ToString("0.00", cultBR)) Else fnEcreveDecIf("vFCP", "0")
                ' The interstate destination and sender shares, and the FCP destination share,
                ' have no zero fallback, so they disappear from the file when zero.
                If Total.vICMSUFDest <> 0 Then fnEcreveDecIf("vICMSUFDest", Total.vICMSUFDest.ToString("0.00", cultBR))

                If Total.vICMSUFRemet <> 0 Then fnEcreveDecIf("vICMSUFRemet", Total.vICMSUFRemet.ToString("0.00", cultBR))


                If Total.vFCPUFDest <> 0 Then fnEcreveDecIf("vFCPUFDest", Total.vFCPUFDest.ToString("0.00", cultBR))


                If Total.vBCST <> 0 Then fnEcreveDecIf("vBCST", Total.vBCST.ToString("0.00", cultBR)) Else fnEcreveDecIf("vBCST", "0")
                If Total.vST <> 0 Then fnEcreveDecIf("vST", Total.vST.ToString("0.00", cultBR)) Else fnEcreveDecIf("vST", "0")
                If Total.vFCPST <> 0 Then fnEcreveDecIf("vFCPST", Total.vFCPST.ToString("0.00", cultBR))
                If Total.vFCPSTRet <> 0 Then fnEcreveDecIf("vFCPSTRet", Total.vFCPSTRet.ToString("0.00", cultBR))

                ' The mono-phase quantities in Total also keep their own precision through
                ' ToString(cultBR), unlike the monetary totals beside them.
                If Total.qBCMono <> 0 Then fnEcreveDecIf("qBCMono", Total.qBCMono.ToString(cultBR))
                If Total.vICMSMono <> 0 Then fnEcreveDecIf("vICMSMono", Total.vICMSMono.ToString("0.00", cultBR))
                If Total.qBCMonoReten <> 0 Then fnEcreveDecIf("qBCMonoReten", Total.qBCMonoReten.ToString(cultBR))
                If Total.vICMSMonoReten <> 0 Then fnEcreveDecIf("vICMSMonoReten", Total.vICMSMonoReten.ToString("0.00", cultBR))
                If Total.qBCMonoRet <> 0 Then fnEcreveDecIf("qBCMonoRet", Total.qBCMonoRet.ToString(cultBR))
                If Total.vICMSMonoRet <> 0 Then fnEcreveDecIf("vICMSMonoRet", Total.vICMSMonoRet.ToString("0.00", cultBR))

                If Total.vProd <> 0 Then fnEcreveDecIf("vProd", Total.vProd.ToString("0.00", cultBR)) Else fnEcreveDecIf("vProd", "0")
                If Total.vFrete <> 0 Then fnEcreveDecIf("vFrete", Total.vFrete.ToString("0.00", cultBR)) Else fnEcreveDecIf("vFrete", "0")
                If Total.vSeg <> 0 Then fnEcreveDecIf("vSeg", Total.vSeg.ToString("0.00", cultBR))
                If Total.vDesc <> 0 Then fnEcreveDecIf("vDesc", Total.vDesc.ToString("0.00", cultBR))
                If Total.vII <> 0 Then fnEcreveDecIf("vII", Total.vII.ToString("0.00", cultBR))
                If Total.vIPI <> 0 Then fnEcreveDecIf("vIPI", Total.vIPI.ToString("0.00", cultBR))
                If Total.vIPIDevol <> 0 Then fnEcreveDecIf("vIPIDevol", Total.vIPIDevol.ToString("0.00", cultBR))
                If Total.vPIS <> 0 Then fnEcreveDecIf("vPIS", Total.vPIS.ToString("0.00", cultBR)) Else fnEcreveDecIf("vPIS", "0")
                If Total.vCOFINS <> 0 Then fnEcreveDecIf("vCOFINS", Total.vCOFINS.ToString("0.00", cultBR)) Else fnEcreveDecIf("vCOFINS", "0")
                If Total.vOutro <> 0 Then fnEcreveDecIf("vOutro", Total.vOutro.ToString("0.00", cultBR))
                ' vNF always appears when Total exists. vTotTrib and vNFTot in the next lines are
                ' omitted when zero.
                If Total.vNF <> 0 Then fnEcreveDecIf("vNF", Total.vNF.ToString("0.00", cultBR)) Else fnEcreveDecIf("vNF", "0")
                If Total.vTotTrib <> 0 Then fnEcreveDecIf("vTotTrib", Total.vTotTrib.ToString("0.00", cultBR))
                If Total.vNFTot <> 0 Then fnEcreveDecIf("vNFTot", Total.vNFTot.ToString("0.00", cultBR))

            Else
                ' With no Total object the section still gets thirteen zero keys. This set
                ' includes vTotTrib and vNFTot, which the branch above leaves out when they are
                ' zero, so the two paths do not produce the same key set for all-zero totals.
                fnEcreveDecIf("vBC", "0")
                fnEcreveDecIf("vICMS", "0")
                fnEcreveDecIf("vICMSDeson", "0")
                fnEcreveDecIf("vFCP", "0")
                fnEcreveDecIf("vBCST", "0")
                fnEcreveDecIf("vST", "0")
                fnEcreveDecIf("vProd", "0")
                fnEcreveDecIf("vFrete", "0")
                fnEcreveDecIf("vPIS", "0")
                fnEcreveDecIf("vCOFINS", "0")
                fnEcreveDecIf("vNF", "0")
                fnEcreveDecIf("vTotTrib", "0")
                fnEcreveDecIf("vNFTot", "0")
            End If
            strbConteudo.AppendLine

            'IBSCBS Totalizadores
            If Not IsNothing(TotalIBS) OrElse Not IsNothing(TotalCBS) OrElse Not IsNothing(TotalIBSCBS) Then
                ' Lines starting with ";" are INI comment lines. They are written only when at
                ' least one of TotalIBS, TotalCBS or TotalIBSCBS exists.
                strbConteudo.AppendLine("; ---------------------------")
                strbConteudo.AppendLine("; Totalizadores do IBS/CBS")
                strbConteudo.AppendLine("; ---------------------------")
                If Not IsNothing(TotalIBS) Then
                    strbConteudo.AppendLine("[IBSCBSTot]")
                    ' vBCIBSCBS is taken from TotalIBSCBS and falls back to "0" when that object
                    ' is Nothing or its vBC is zero. The [IBSCBSTot] header itself depends only on
                    ' TotalIBS existing.
                    If Not IsNothing(TotalIBSCBS) AndAlso TotalIBSCBS.vBC <> 0 Then fnEcreveDecIf("vBCIBSCBS", TotalIBSCBS.vBC.ToString("0.00", cultBR)) Else fnEcreveDecIf("vBCIBSCBS", "0")
                    strbConteudo.AppendLine
                    strbConteudo.AppendLine("[gIBS]")
                    If TotalIBS.vIBS <> 0 Then fnEcreveDecIf("vIBS", TotalIBS.vIBS.ToString("0.00", cultBR))
                    If TotalIBS.vDev <> 0 Then fnEcreveDecIf("vDev", TotalIBS.vDev.ToString("0.00", cultBR))
                    strbConteudo.AppendLine
                End If
                If Not IsNothing(TotalIBS) Then
                    strbConteudo.AppendLine("[gIBSUFTot]")
                    ' This reads TotalIBS.TotalUF directly. If TotalUF is Nothing the access
                    ' throws, the outer Catch returns False, and no file is written. The same
                    ' holds for TotalMun in the next section.
                    If TotalIBS.TotalUF.vIBSUF <> 0 Then fnEcreveDecIf("vIBSUF", TotalIBS.TotalUF.vIBSUF.ToString("0.00", cultBR))
                    ' vDif, and in later sections vDevTrib and vCredPres, are fixed literals of
                    ' "0". They are not read from any object.
                    fnEcreveDecIf("vDif", "0")
                    strbConteudo.AppendLine
                End If
                If Not IsNothing(TotalIBS) Then
                    strbConteudo.AppendLine("[gIBSMunTot]")
                    If TotalIBS.TotalMun.vIBSMun <> 0 Then fnEcreveDecIf("vIBSMun", TotalIBS.TotalMun.vIBSMun.ToString("0.00", cultBR))
                    fnEcreveDecIf("vDif", "0")
                    fnEcreveDecIf("vDevTrib", "0")
                    strbConteudo.AppendLine
                End If
                ' [gCBSTot] depends only on TotalCBS, so it can appear even when TotalIBS is
                ' Nothing. Only vCBS comes from data; the three other keys are constant zeros.
                If Not IsNothing(TotalCBS) Then
                    strbConteudo.AppendLine("[gCBSTot]")
                    If TotalCBS.vCBS <> 0 Then fnEcreveDecIf("vCBS", TotalCBS.vCBS.ToString("0.00", cultBR))
                    fnEcreveDecIf("vCredPres", "0")
                    fnEcreveDecIf("vDif", "0")
                    fnEcreveDecIf("vDevTrib", "0")
                    strbConteudo.AppendLine
                End If
            End If

            'Tranportador/Vol
            strbConteudo.AppendLine("[Transportador]")
            ' modFrete is resolved through reflection on this class. Without a property named
            ' Transportador the literal "9" is written; with one, its value is converted by CStr,
            ' and a blank result drops the key, leaving [Transportador] empty.
            fnEcreveIf("modFrete", If(Me.GetType().GetProperty("Transportador") IsNot Nothing, CStr(Me.GetType().GetProperty("Transportador").GetValue(Me)), "9"))
            strbConteudo.AppendLine

            'Duplicatas
            If Not IsNothing(Cobranca) Then
                ' The [Cobranca] header is followed at once by a blank line and carries no keys.
                ' The invoice and installment details go into the separate [Fatura] and
                ' [DuplicataNNN] sections.
                strbConteudo.AppendLine("[Cobranca]")
                strbConteudo.AppendLine

                If Not IsNothing(Cobranca.Fatura) Then
                    strbConteudo.AppendLine("[Fatura]")
                    fnEcreveIf("nFat", Cobranca.Fatura.nFat)
                    If Cobranca.Fatura.vOrig <> 0 Then fnEcreveDecIf("vOrig", Cobranca.Fatura.vOrig.ToString("0.00", cultBR))
                    If Cobranca.Fatura.vDesc <> 0 Then fnEcreveDecIf("vDesc", Cobranca.Fatura.vDesc.ToString("0.00", cultBR))
                    If Cobranca.Fatura.vLiq <> 0 Then fnEcreveDecIf("vLiq", Cobranca.Fatura.vLiq.ToString("0.00", cultBR))
                    strbConteudo.AppendLine
                End If


                ' Installments are numbered by list position, so the first becomes [Duplicata001].
                ' An empty or Nothing list writes no installment sections.
                If Not IsNothing(Cobranca.Duplicatas) AndAlso Cobranca.Duplicatas.Count > 0 Then
                    For i1 = 0 To Cobranca.Duplicatas.Count - 1
                        Dim iteDUP = Cobranca.Duplicatas(i1)
                        Dim strSeq = "Duplicata" & Format(i1 + 1, "000")
                        strbConteudo.AppendLine("[" & strSeq & "]")
                        fnEcreveIf("nDup", iteDUP.nDup)
                        ' dVenc is Nullable. With no value the key is omitted; otherwise it is
                        ' written as day/month/year with no time part.
                        If iteDUP.dVenc.HasValue Then fnEcreveIf("dVenc", iteDUP.dVenc.Value.ToString("dd/MM/yyyy", cultBR))
                        If iteDUP.vDup <> 0 Then fnEcreveDecIf("vDup", iteDUP.vDup.ToString("0.00", cultBR))
                        strbConteudo.AppendLine
                    Next
                End If
            End If

            'Pagamentos
            If Not IsNothing(Pagamentos) AndAlso Pagamentos.Count > 0 Then
                ' Payments are numbered "pag" plus the 1-based position: the third entry becomes
                ' [pag003]. An empty or Nothing list produces no payment section.
                For i2 = 0 To Pagamentos.Count - 1
                    Dim itePAG = Pagamentos(i2)
                    Dim strSeq = "pag" & Format(i2 + 1, "000")
                    strbConteudo.AppendLine("[" & strSeq & "]")
                    fnEcreveIf("tPag", itePAG.tPag)
                    ' vPag is the only payment amount with no zero test. A zero payment is still
                    ' written as "vPag=0,00".
                    fnEcreveDecIf("vPag", itePAG.vPag.ToString("0.00", cultBR))
                    fnEcreveIf("indPag", itePAG.indPag)
                    fnEcreveIf("xPag", itePAG.xPag)
                    fnEcreveIf("tpIntegra", itePAG.tpIntegra)
                    fnEcreveIf("CNPJ", itePAG.CNPJ)
                    fnEcreveIf("tBand", itePAG.tBand)
                    fnEcreveIf("cAut", itePAG.cAut)
                    ' vTroco is written only when it is non-zero.
                    If itePAG.vTroco <> 0 Then fnEcreveDecIf("vTroco", itePAG.vTroco.ToString("0.00", cultBR))
                    strbConteudo.AppendLine
                Next
            End If

            ' The [DadosAdicionais] header is always the last section. infAdFisco and infCpl are
            ' written as raw text, and each is skipped when blank.
            strbConteudo.AppendLine("[DadosAdicionais]")
            fnEcreveDecIf("infAdFisco", InfAdFisco)
            fnEcreveDecIf("infCpl", InfCpl)

            ' The text is written in a single call that creates or overwrites the file using UTF-8
            ' encoding, which includes its byte-order mark. Reaching this line means every section
            ' was built without an exception.
            File.WriteAllText(varPathArqINI, strbConteudo.ToString(), System.Text.Encoding.UTF8)
            Return True
        Catch ex As Exception
            ' Every failure above ends here and is reported only as False, including reflection,
            ' formatting, Nothing-member access and I/O errors; the exception itself is not kept.
            Return False
        End Try
    End Function


End Class
