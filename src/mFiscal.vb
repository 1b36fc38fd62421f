' Resends NFC-e documents left pending in the dfec table, reports how many there are, and sends a
' test-environment RT2 document for companies in a fixed list. Inicia_ProcessosFiscais runs both
' jobs once at start and then on each tick of a WinForms timer. Processa_ContigenciasAsync runs
' Processa_Contigencias on a worker thread. That function counts pending documents, resends one
' through DFe_RetransmiteContigencia, recounts, saves a task card and returns the first count to
' the label callback. The flag vProcessandoContigencias is the only state kept between runs, and
' it stops a second contingency run while one is in progress.
Imports System.Net.Http
Imports Newtonsoft.Json
Module mFiscal
    ''' <summary>
    ''' Set only by Processa_ContigenciasAsync, before its work starts, and cleared in Finally so
    ''' that an exception still clears it.
    ''' </summary>
    Private vProcessandoContigencias As Boolean = False
    Public Function Processa_Contigencias(Optional varQtdGatilho As Integer = 0) As Integer
        Dim vlADOCom As New cBancoDados(vgADOComLoc)
        ' With no open connection the result is 0, the same as when nothing is pending, so the
        ' caller empties its label.
        If Not vlADOCom.OpenBD("") Then Return 0
        Dim vDataIni As Date = Data_MesIni(Now).AddDays(-5)
        ' The window starts five days before the date Data_MesIni gives for now, and only NFC-e
        ' rows with Situacao 'NT' in it count as pending.
        Dim vWhere As String = "TipoDFe = 'NFCe' and DataOperacao >= '" & cFormat.DataMySQL(vDataIni) & "' And Situacao = 'NT'"
        'Identifica os lançamentos em contigencia
        Dim vsqlcmd As String = "Select COUNT(*) as QtdCont From dfec Where " & vWhere & " GROUP BY id"
        ' The query groups by id, so each returned row is one distinct pending document;
        ' Rows.Count is the figure used, not the QtdCont value.
        Dim rw As DataTable = vlADOCom.FillTable(vsqlcmd, 30)
        Dim vRetorno As Integer = 0
        If Not IsNothing(rw) Then
            If rw.Rows.Count > 0 Then
                Dim vQtdContAtu As Integer = rw.Rows.Count
                ' The result is this first count, taken before any resend; the later recounts only
                ' feed the task card.
                vRetorno = vQtdContAtu
                'Quando atingir o gatilho inicia os reenvios
                If vQtdContAtu > varQtdGatilho Then
                    'Efetua reenvios
                    vsqlcmd = "Select Id From dfec Where " & vWhere & " And (EnvioTentativa is null Or EnvioTentativa < 10) And CodigoLoja = '" & vgEmpresaDados.CNPJ & "' GROUP BY Id"
                    ' This query also keeps only this store's CNPJ and fewer than 10 attempts.
                    ' With the default trigger 0, three pending documents give 3 > 0, and a resend
                    ' happens.
                    Dim rwReenvio As DataTable = vlADOCom.FillTable(vsqlcmd, 30)
                    If Not IsNothing(rwReenvio) Then
                        If rwReenvio.Rows.Count > 0 Then
                            ' Only one document is resent per run, at the index Randomize returns
                            ' for 0 to Count - 1, so pending documents are worked off over
                            ' successive runs.
                            Dim varIndex As Integer = Randomize(0, rwReenvio.Rows.Count - 1)
                            'RESPOSTA nao permitida error 999
                            Call DFe_RetransmiteContigencia(vlADOCom, rwReenvio.Rows(varIndex).Item("Id").ToString())
                        End If
                    End If
                    'Verifica novamente os dfe's em contigencia (apos o reenvio deve diminuir os lançamentos pendentes)
                    vsqlcmd = "Select COUNT(*) as QtdCont From dfec Where EnvioTentativa > 0 and " & vWhere & " GROUP BY id"
                    ' This recount keeps only pending documents with EnvioTentativa above 0, that
                    ' is, those already tried at least once.
                    rw = vlADOCom.FillTable(vsqlcmd, 30)
                    Dim vQtdContAtuReenvio As Integer = 0
                    ' Each count is the number of rows of its recount; with none left it is 0.
                    If Not IsNothing(rw) Then
                        vQtdContAtuReenvio = rw.Rows.Count
                    End If
                    vsqlcmd = "Select COUNT(*) as QtdCont From dfec Where " & vWhere & " GROUP BY id"
                    rw = vlADOCom.FillTable(vsqlcmd, 30)
                    If Not IsNothing(rw) Then
                        ' Overwrites the first count with the total after the resend; if the query
                        ' gives Nothing, the first count stays.
                        vQtdContAtu = rw.Rows.Count
                    End If
                    'Ve se abre tarefa no sistema de tarefas
                    Dim v As New cTarefas.Cartao
                    v.ExternaId = vgEmpresaDados.CNPJ & "-Contigencias-5"
                    v.Titulo = vgEmpresaDados.NomeFantasia & " - " & vgEmpresaDados.CNPJ
                    v.Grupo = "7"
                    v.Descricao = "(MIN) Contigências encontradas : " & vQtdContAtu & "/" & vQtdContAtuReenvio & "  (PI2) Atu : " & Now
                    If vQtdContAtu = 0 Then
                        'Se nao tem mais contigência fecha tarefa.
                        v.Fase = "kanban-pronto"
                        v.Descricao = "(Auto-Close) Contigências encontradas : " & vQtdContAtu & "/" & vQtdContAtuReenvio & "  (PI2) Atu : " & Now
                    Else
                        v.Fase = "kanban-fazer"
                    End If
                    ' Runs after the zero check, so above 5 the monthly card wins. With 7 pending,
                    ' ExternaId becomes CNPJ-Contigencias-yyyyMM in kanban-andamento; 3 keeps the
                    ' -Contigencias-5 card in kanban-fazer; 0 moves that card to kanban-pronto.
                    If vQtdContAtu > 5 Then
                        v.ExternaId = vgEmpresaDados.CNPJ & "-Contigencias-" & Format(Now, "yyyyMM")
                        v.Descricao = Format(Now, "MM/yyyy") & "- Contigências encontradas : " & vQtdContAtu & "/" & vQtdContAtuReenvio & "  (PI2) Atu : " & Now
                        v.Fase = "kanban-andamento"
                    End If
                    cTarefas.Grava_TarefaAsync(v, Config_VeltaTia2("Tarefas.WSSalvar", "https://tarefas.example/Tarefa/WSSalvar"))
                End If
            End If
        End If
        Return vRetorno
    End Function
    Private Function DFe_RetransmiteContigencia(ByRef vlADOCom As cBancoDados, ByVal vID As String) As Boolean
        Dim pNFe As NFe_VeltaTia
        pNFe = New NFe_VeltaTia With {
            .vcEmpresaDados = vgEmpresaDados
        }
        pNFe = pNFe.DFe_LeBancoDados(vlADOCom, vID, "", "", "", True)
        ' DFe_LeBancoDados returns the instance to use, so the company data is assigned again on
        ' the loaded object.
        pNFe.vcEmpresaDados = vgEmpresaDados
        pNFe.NFeEmitente = vgEmpresaDados
        Dim vChave As String = Config_VeltaTia2("NFe-ChaveAcesso", "", False, False)
        pNFe.Conector.ChaveMigrateComunicacao = vChave
        pNFe.NFeIDE.OperacaoPresencial = "1"
        're-transmite para SEFAZ - Com a tag OperacaoPresencial = "1.Presencial" na converssao de DFE para XML da o erro "347-NFCe - Codigo do municipio do fato gerador é diferente do Municipio do Emitente"
        Dim vInconsistencia As String = ""
        ' A failed check still counts as an attempt, so an invalid invoice stops being resent after 10.
        If Not pNFe.Verifica_Dados(vInconsistencia, Nothing) Then pNFe.Grava_AtualizacaoSefaz(vlADOCom) : Return False
        ' The XML always goes to C:\PNXML\DFe.xml, so the folder is created first.
        Call cFile.MKDirSub("C:\PNXML", False)
        Dim docXMLSEFAZ As New XDocument
        ' On a generation failure this returns False without calling Grava_AtualizacaoSefaz.
        If Not pNFe.Gera_DFe_XML("C:\PNXML\DFe.xml", vInconsistencia, docXMLSEFAZ, True) Then Return False
        Dim chaveMigrate As String = ""
        If pNFe.NFeProdutos.Count > 0 Then
            ' Only the first product decides the route. CST 051 selects the Migrate overload; any
            ' other value, or an empty product list, uses the plain one.
            If pNFe.NFeProdutos(0).CST = "051" Then chaveMigrate = "Migrate"
        End If
        If chaveMigrate = "" Then
            pNFe.Conector.Envia_DFe(Nothing)
        Else
            pNFe.Conector.Envia_DFe(chaveMigrate, Nothing)
        End If
        ' Returns True once the send is made and saved; what Envia_DFe reported is not checked
        ' here.
        pNFe.Grava_AtualizacaoSefaz(vlADOCom)
        Return True
    End Function
    Public Async Sub Processa_ContigenciasAsync(Optional varQtdGatilho As Integer = 0, Optional varQtdContigenciasCallback As Action(Of Integer) = Nothing)
        ' Timer ticks arrive on the UI thread, so a tick that comes while a run is awaited finds
        ' the flag set and returns at once.
        If vProcessandoContigencias Then Exit Sub
        vProcessandoContigencias = True
        Try
            ' Await resumes on the captured context, so when started from the UI thread the
            ' callback runs there and can set control text directly.
            Dim vQtdContigencias As Integer = Await Task.Run(Function() Processa_Contigencias(varQtdGatilho))
            If Not IsNothing(varQtdContigenciasCallback) Then varQtdContigenciasCallback.Invoke(vQtdContigencias)
        Catch ex As Exception
            ' An Async Sub has no Task to observe, so errors are written to the Fiscal log
            ' instead.
            cFile.AddLogArqTXT("Processa_ContigenciasAsync: " & ex.Message, "Fiscal")
        Finally
            vProcessandoContigencias = False
        End Try
    End Sub
    Private vTimerFiscal As System.Windows.Forms.Timer
    ''' <summary>
    ''' Started by the main window: runs the contingency resend (and the RT2 homologation send) now and
    ''' every varMinutos, showing the pending contingency count in varLabel.
    ''' </summary>
    Public Sub Inicia_ProcessosFiscais(varLabel As Control, Optional varMinutos As Integer = 5)
        Dim vRotina As Action = Sub()
                                    ' The label is emptied when the count is 0.
                                    Processa_ContigenciasAsync(0, Sub(q) varLabel.Text = If(q > 0, "Contingências NFC-e: " & q, ""))
                                    Processa_RT2HomologacaoAsync()
                                End Sub
        ' Minutes become milliseconds, so the default 5 gives 300000. A WinForms Timer rejects an
        ' Interval below 1, so varMinutos must be positive.
        vTimerFiscal = New System.Windows.Forms.Timer With {.Interval = varMinutos * 60000}
        AddHandler vTimerFiscal.Tick, Sub() vRotina()
        vTimerFiscal.Start()
        ' Runs once right away so the first check does not wait a full interval.
        vRotina()
    End Sub
    Public Async Sub Processa_RT2HomologacaoAsync()
        ' Unlike the contingency job there is no in-progress flag; Processa_RT2Homologacao catches
        ' its own exceptions.
        Await Task.Run(Sub() Processa_RT2Homologacao())
    End Sub
    Public Sub Processa_RT2Homologacao()
        Dim vstringHomologacao As String = "05.434.711/0001-98 - cliente-a; 91.843.441/0001-00 - cliente-b; 05.786.486/0001-59 - cliente-c; " &
        " 05.360.613/0001-53; 91.569.038/0002-16 ; " &
        " 04.007.263/0001-83 ; 06.267.077/0001-09 ; " &
        " 09.459.455/0001-44 ; 12.637.579/0001-87 ;" &
        " 07.928.322/0001-44 ; " &
        " 07.943.360/0001-76 ; " &
        " 35.172.342/0001-73 ; "
        ' Only a company whose CNPJ appears as text in the list above takes part; others return at
        ' once.
        If vstringHomologacao.Contains(vgEmpresaDados.CNPJ) Then
            Try
                ' Uses the shared vgADOComLoc. Rows qualify when RTSituacao is null and
                ' DataOperacao is on or after seven days before the Data_MesIni date, of any
                ' document type.
                Dim rw As DataTable = vgADOComLoc.FillTable("Select * From dfec Where RTSituacao is null and dfec.DataOperacao >= '" & cFormat.DataMySQL(Data_MesIni(Now).AddDays(-7)) & "'", 30)
                If Not IsNothing(rw) Then
                    Dim pNFe As NFe_VeltaTia = New NFe_VeltaTia With
                        {
                        .vcEmpresaDados = vgEmpresaDados
                        }
                    ' Only the first row is sent. With no rows, rw.Rows(0) throws and the Catch below
                    ' ends the run without a log.
                    pNFe = pNFe.DFe_LeBancoDados(vgADOComLoc, rw.Rows(0).Item("Id").ToString, "", "", "", True)
                    pNFe.vcEmpresaDados = vgEmpresaDados
                    pNFe.NFeEmitente = vgEmpresaDados
                    Dim vChave As String = Config_VeltaTia2("NFe-ChaveAcesso", "", False, False)
                    pNFe.Conector.ChaveMigrateComunicacao = vChave
                    ' The Boolean result of Imprime_NFCeRT is not used.
                    Imprime_NFCeRT(pNFe)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Function Imprime_NFCeRT(varNFCe As NFe_VeltaTia) As Boolean
        Call cFile.MKDirSub("C:\PNXML", False)
        ' In NF-e, TipoAmbiente 2 is the homologation environment, so every document sent from
        ' here goes there.
        varNFCe.NFeIDE.TipoAmbiente = "2" 'Em testes - only
        '-----------------------------------------------------------------------------------------------------
        'Envia DFeRT
        '-----------------------------------------------------------------------------------------------------
        Dim vENVINFINI As New NFe_VeltaTiaRT2(Nothing)
        ' A failed INI conversion stops the send before anything is saved.
        If Not vENVINFINI.ConverteDFe2INI(varNFCe, "C:\PNXML\DFeRT.INI") Then Return False
        varNFCe.Conector.Doc_CPFCNPJINI = varNFCe.NFeEmitente.CNPJ
        ' The connector sends the content of DFeRT-IBSCBS.ini under the emitter's CNPJ.
        varNFCe.Conector.Doc_ArquivoINI = cFile.ReadAll("C:\PNXML\DFeRT-IBSCBS.ini", Nothing)
        varNFCe.Conector.Envia_DFeRT2(Nothing)
        ' The outcome is saved through the shared local connection, and True is returned whatever
        ' Envia_DFeRT2 reported.
        varNFCe.Grava_AtualizacaoSefazRT2(vgADOComLoc)
        Return True
    End Function
End Module
