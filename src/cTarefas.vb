' Saves and searches task cards (Cartao) and their activity-log entries (Atividade). It works
' either directly on tables through a cBancoDados helper or by posting JSON built with Json.NET to
' a web service. A local card save finds the tarefa_cartao row and copies only the fields that are
' not Nothing. For each changed title, description, group, responsible or due date it queues an
' Atividade in the Shared list. After UpdateRow it renumbers Posicao within the phase and then
' writes the queued activities. The list is Shared, so every call in the process uses the same
' one, and it is reset at the start of each local Grava_Tarefa.
Imports Newtonsoft.Json

Public Class cTarefas

    ''' <summary>
    ''' Activities queued by AtividadeAdd during one Grava_Tarefa; emptied at its start and written
    ''' by Grava_ListaAtividades at its end.
    ''' </summary>
    Private Shared vListAtividades As List(Of Atividade) = New List(Of cTarefas.Atividade)

    ''' <summary>
    ''' Log entry. Fields left Nothing are not written by Grava_Atividade; an empty Id is turned
    ''' into "Add" before the lookup.
    ''' </summary>
    Public Class Atividade
        Public Id As String = ""
        Public ParentNode As String = ""
        Public ExternaId As String = Nothing
        Public UsuarioEdit As String = Nothing
        Public Codigo As String = Nothing
        Public Descricao As String = Nothing

    End Class

    ''' <summary>
    ''' Card record. Id_Referencia and TipoPTL start as "" and "T" rather than Nothing, so a fresh
    ''' Cartao saved locally writes those values unless the caller changes them.
    ''' </summary>
    Public Class Cartao
        Public Id As String = ""
        Public ExternaId As String = Nothing
        Public TipoPTL As String = "T"
        Public Id_Referencia As String = ""
        Public LembrarEm As Date?
        Public PrevisaoTermino As Date?
        Public Grupo As String = Nothing
        Public Titulo As String = Nothing
        Public Descricao As String = Nothing
        Public Fase As String = Nothing
        Public Posicao As Integer?
        Public UsuarioEdit As String = Nothing
        Public Responsavel As String = Nothing
        Public FilesKey As String = ""

    End Class

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value can sit inside a quoted literal in the
    ''' filter strings; Nothing becomes "". Example: O'Neil\x becomes O''Neil\\x.
    ''' </summary>
    Private Shared Function SQLTexto(vValor As String) As String
        If vValor Is Nothing Then Return ""
        Return vValor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns False without touching the table when ParentNode is "Add". A non-empty ExternaId
    ''' overrides the Id lookup; a Nothing ExternaId compares equal to "" in VB, so it skips that
    ''' second lookup.
    ''' </summary>
    Public Shared Function Grava_Atividade(ByRef vAtividade As Atividade, ByRef vlADOCom As cBancoDados) As Boolean
        Dim vRow As DataRow
        'variavel : vRowNew  -- Para ver se o Resultado é novo ou não !
        'SE não foram manutenções, não gravar nada.
        If vAtividade.ParentNode = "Add" Then Return False
        If vAtividade.Id = "" Then vAtividade.Id = "Add"
        vRow = vlADOCom.FindRow("tarefa_atividades", "Id = '" & SQLTexto(vAtividade.Id) & "'")
        If vAtividade.ExternaId <> "" Then vRow = vlADOCom.FindRow("tarefa_atividades", "Id_Externa = '" & SQLTexto(vAtividade.ExternaId) & "'")
        Try
            ' DataAtividade is stamped only when the helper reports the found row as new, so edits
            ' keep the original timestamp.
            If vlADOCom.vRowNew = vRowRet.Novo Then
                vRow("DataAtividade") = Date.Now
            End If
            ' Only non-Nothing fields are copied, so a partially filled Atividade leaves the other
            ' columns as stored.
            If Not IsNothing(vAtividade.ParentNode) Then vRow("ParentNode") = vAtividade.ParentNode
            If Not IsNothing(vAtividade.ExternaId) Then vRow("Id_Externa") = vAtividade.ExternaId
            If Not IsNothing(vAtividade.UsuarioEdit) Then vRow("Usuario") = vAtividade.UsuarioEdit
            If Not IsNothing(vAtividade.Codigo) Then vRow("Codigo") = vAtividade.Codigo
            If Not IsNothing(vAtividade.Descricao) Then vRow("Descricao") = vAtividade.Descricao
        Catch ex As Exception
            ' Any failure while setting columns returns False and UpdateRow is never called.
            Return False
        End Try
        'Grava o registro.
        Grava_Atividade = vlADOCom.UpdateRow()
    End Function

    ''' <summary>
    ''' Posts a body holding "UserKey" and the serialized Atividade, as a JSON string under
    ''' "Atividade"; returns the raw response text.
    ''' </summary>
    Public Shared Function Grava_Atividade(vAtividade As Atividade, ByRef vWebService As String) As String 'Retorna o ID do registro
        Dim _Json As String
        Dim vRet As String
        Dim vConsomeWSAPI As New cConsomeWSAPI
        vConsomeWSAPI.URLWSDL = vWebService
        vConsomeWSAPI.AddJSon("UserKey", "USER_KEY_PLACEHOLDER")
        _Json = JsonConvert.SerializeObject(vAtividade)
        vConsomeWSAPI.AddJSon("Atividade", _Json)
        vConsomeWSAPI.ConteudoBody = vConsomeWSAPI.GetJSonStr
        vRet = vConsomeWSAPI.SendRequestPOST("application/json", 10000)
        Return vRet
    End Function
    ''' <summary>
    ''' Only queues the entry; nothing is written until Grava_ListaAtividades. Example: title
    ''' "Relatório" with "Alterou descricão" gives "Relatório - Alterou descricão". ParentNode takes
    ''' the card Id and Id stays empty.
    ''' </summary>
    Private Shared Sub AtividadeAdd(varCartao As Cartao, varCodigo As String, varDescricao As String)
        Dim vRow As Atividade = New Atividade
        vRow.Codigo = varCodigo
        vRow.Descricao = varCartao.Titulo & " - " & varDescricao
        vRow.ParentNode = varCartao.Id
        vRow.Id = ""
        vRow.UsuarioEdit = varCartao.UsuarioEdit
        vListAtividades.Add(vRow)
    End Sub
    ''' <summary>
    ''' Saves every queued entry and ignores each Boolean result; the list is not cleared here.
    ''' </summary>
    Private Shared Sub Grava_ListaAtividades(ByRef vlADOCom As cBancoDados)
        Dim X As Integer
        For X = 0 To vListAtividades.Count - 1
            Grava_Atividade(vListAtividades(X), vlADOCom)
        Next
    End Sub

    ''' <summary>
    ''' Local save of a card followed by position renumbering and activity logging. Returns the
    ''' UpdateRow result, or False if setting any column throws.
    ''' </summary>
    Public Shared Function Grava_Tarefa(ByRef vTarefa As Cartao, ByRef vlADOCom As cBancoDados) As Boolean
        Dim vRow As DataRow
        Dim X As Integer
        Dim vFaseAtu As String
        'SE não foram manutenções, não gravar nada.
        Dim vPosicaoOri As Integer = 99999
        Dim vPosicaoNew As Integer = 99999
        Dim vFase As String = ""
        Dim vNovo As Boolean = False
        Dim vFilesKey As String = ""
        Dim vBDAux As cBancoDados
        ' Start a fresh queue so only this save's changes are logged.
        vListAtividades = New List(Of Atividade)
        If vTarefa.Id = "" Then vTarefa.Id = "Add"
        vRow = vlADOCom.FindRow("tarefa_cartao", "Id = '" & SQLTexto(vTarefa.Id) & "'")
        If vTarefa.ExternaId <> "" Then vRow = vlADOCom.FindRow("tarefa_cartao", "Id_Externa = '" & SQLTexto(vTarefa.ExternaId) & "'")
        ' Separate helper for the tarefa_grupos and usuarios lookups, keeping those FindRow calls
        ' off vlADOCom, whose UpdateRow is called later for the card row.
        vBDAux = New cBancoDados(vlADOCom)
        Try
            ' Phase stored before this save; compared later with vTarefa.Fase to detect a move
            ' between phases.
            vFase = vRow("Fase").ToString
            ' New card: DataInclusao is stamped here, which the FilesKey below depends on, and
            ' vNovo suppresses all change activities.
            If vlADOCom.vIDNew Then
                vRow("DataInclusao") = Date.Now
                vFase = vTarefa.Fase
                vNovo = True
            Else
                ' Existing card with a requested position: remember old and new. Example: stored
                ' 2, requested 0 gives vPosicaoOri 2 and vPosicaoNew 0.
                If Not IsNothing(vTarefa.Posicao) Then
                    vPosicaoNew = vTarefa.Posicao
                    If IsNumeric(vRow("Posicao").ToString) Then
                        vPosicaoOri = CInt(vRow("Posicao").ToString)
                    Else
                        vFaseAtu = vRow("Id").ToString
                    End If
                End If
            End If
            If Not IsNothing(vTarefa.ExternaId) Then vRow("Id_Externa") = vTarefa.ExternaId
            If Not IsNothing(vTarefa.Id_Referencia) Then vRow("Id_Referencia") = vTarefa.Id_Referencia
            If Not IsNothing(vTarefa.TipoPTL) Then vRow("TipoPTL") = vTarefa.TipoPTL
            If Not IsNothing(vTarefa.Fase) Then vRow("Fase") = vTarefa.Fase
            If Not IsNothing(vTarefa.LembrarEm) Then vRow("LembrarEm") = vTarefa.LembrarEm
            If Not IsNothing(vTarefa.Titulo) Then
                ' A title change is logged only for an existing card whose stored title is
                ' non-empty and differs.
                If Not vNovo And vRow("Titulo").ToString <> "" And vRow("Titulo").ToString <> vTarefa.Titulo Then
                    AtividadeAdd(vTarefa, "Cartao-Titulo", "Alterou título : " & vTarefa.Titulo)
                End If
                vRow("Titulo") = vTarefa.Titulo
            End If
            If Not IsNothing(vTarefa.Descricao) Then
                If Not vNovo And vRow("Descricao").ToString <> "" And vRow("Descricao").ToString <> vTarefa.Descricao Then
                    AtividadeAdd(vTarefa, "Cartao-Desc", "Alterou descricão")
                End If
                vRow("Descricao") = vTarefa.Descricao
            End If
            If Not IsNothing(vTarefa.Grupo) Then
                ' Unlike title and description, a group change is logged even when the stored
                ' group is empty. The text uses the old group Id and the new group's Descricao
                ' from tarefa_grupos.
                If Not vNovo And vRow("Grupo").ToString <> vTarefa.Grupo Then
                    Dim vRowGrupo As DataRow = vBDAux.FindRow("tarefa_grupos", "Id = '" & SQLTexto(vTarefa.Grupo) & "'")
                    'Mudou o grupo
                    AtividadeAdd(vTarefa, "Cartao-Grupo", "Alterou grupo : " & vRow("Grupo").ToString & " -> " & vRowGrupo("Descricao").ToString)
                End If
                vRow("Grupo") = vTarefa.Grupo
            End If
            If Not IsNothing(vTarefa.Responsavel) Then
                If Not vNovo And vRow("Responsavel").ToString <> vTarefa.Responsavel Then
                    Dim vRowUsu As DataRow = vBDAux.FindRow("usuarios", "Id = '" & SQLTexto(vTarefa.Responsavel) & "'")
                    'Mudou o Responsavel
                    AtividadeAdd(vTarefa, "Cartao-Resp", "Alterou responsável : " & vRow("Responsavel").ToString & " -> " & vRowUsu("Nome").ToString)
                End If
                vRow("Responsavel") = vTarefa.Responsavel
            End If
            If Not IsNothing(vTarefa.PrevisaoTermino) Then
                ' Both dates go through cFormat.Data before comparing, so the stored text and the
                ' Date? value are compared in the same format.
                If Not vNovo And cFormat.Data(vRow("PrevisaoTermino").ToString) <> cFormat.Data(vTarefa.PrevisaoTermino) Then
                    AtividadeAdd(vTarefa, "Cartao-Venc", "Alterou vencimento : " & cFormat.Data(vRow("PrevisaoTermino").ToString) & " -> " & vTarefa.PrevisaoTermino)
                End If
                vRow("PrevisaoTermino") = vTarefa.PrevisaoTermino
            End If
            ' FilesKey is set once per card: the caller's key, or a 12-digit yyyyMMddHHmm stamp of
            ' DataInclusao followed by 25 characters from GeraBigKeyString.
            If vRow("FilesKey").ToString = "" Then
                If vTarefa.FilesKey = "" Then vTarefa.FilesKey = Format(CDate(vRow("DataInclusao").ToString), "yyyyMMddHHmm") & cFuncoes.GeraBigKeyString(25, True)
                vRow("FilesKey") = vTarefa.FilesKey
            End If
            ' The key identifies this card's row in the renumbering loop, since vTarefa.Id may
            ' only be "Add".
            vFilesKey = vRow("FilesKey").ToString
        Catch ex As Exception
            Return False
        End Try

        'Grava o registro.
        Grava_Tarefa = vlADOCom.UpdateRow()

        ' Rows with no position get id - 1, so every row has a numeric Posicao before the CDbl
        ' conversions below.
        vlADOCom.Comando_SQL("Update tarefa_cartao set Posicao = id - 1 Where Posicao is null", False)
        ' Renumbering runs only for an existing card with a phase. New cards and cards without a
        ' phase take the Else branch.
        If Not vNovo And vTarefa.Fase <> "" Then
            Dim vTableList As DataTable = vlADOCom.FillTable("tarefa_cartao", "Fase = '" & SQLTexto(vTarefa.Fase) & "' Order by Posicao, ID Limit 999")
            'Como o Grupo não mudou traz as etapas do mesmo grupo.
            Dim PosFor As Integer = 0
            ' Rows of the phase get consecutive positions via PosFor. The edited card goes to
            ' vPosicaoNew, and another card at that slot skips one number. Trace: A(0), B(1), C(2,
            ' edited), Ori 2, New 0. A matches New with a different key, so PosFor becomes 1 and A
            ' gets 1. B gets 2. C matches Ori with its own key and gets 0.
            For X = 0 To vTableList.Rows.Count - 1
                If CDbl(vTableList.Rows(X)("Posicao").ToString) = vPosicaoNew Then
                    If vTableList.Rows(X)("FilesKey").ToString <> vFilesKey Then
                        'Grava a Posição da Etapa quando estiver abaixo ou acima da Manutenção
                        PosFor = PosFor + 1
                    Else
                        'Grava a Posição da Etapa quando estiver acima da Manutenção
                        vlADOCom.Comando_SQL("Update tarefa_cartao set Posicao = " & vPosicaoNew & " Where Id = '" & vTableList.Rows(X)("ID").ToString & "'", False)
                    End If
                End If
                If CDbl(vTableList.Rows(X)("Posicao").ToString) = vPosicaoOri Then
                    If vTableList.Rows(X)("FilesKey").ToString = vFilesKey Then
                        vlADOCom.Comando_SQL("Update tarefa_cartao set Posicao = " & vPosicaoNew & " Where Id = '" & vTableList.Rows(X)("ID").ToString & "'", False)
                        Continue For
                    End If
                End If
                vlADOCom.Comando_SQL("Update tarefa_cartao set Posicao = " & PosFor & " Where Id = '" & vTableList.Rows(X)("ID").ToString & "'", False)
                PosFor = PosFor + 1
            Next
            'Mudou o Grupo ?Atualiza as tarefas do grupo anterior.
            If vFase <> "" And vTarefa.Fase <> vFase Then
                ' After a phase move, rows of the old phase from vPosicaoOri - 1 onward are
                ' shifted. The first row's Posicao is the base and row X gets base + X + 1.
                ' Example: base 1 gives the following rows 3, 4, 5.
                Dim vTableListAfter As DataTable = vlADOCom.FillTable("tarefa_cartao", "Fase = '" & SQLTexto(vFase) & "' and Posicao >= " & vPosicaoOri - 1 & " Order by Posicao, ID Limit 999")
                PosFor = 0
                For X = 0 To vTableListAfter.Rows.Count - 1
                    If X = 0 Then
                        PosFor = CInt(vTableListAfter.Rows(X)("Posicao").ToString)
                        Continue For
                    End If
                    'Grava a Posiçao
                    vlADOCom.Comando_SQL("Update tarefa_cartao set Posicao = " & PosFor + X + 1 & " Where Id = '" & vTableListAfter.Rows(X)("ID").ToString & "'", False)
                Next
                ' Logged after the renumbering, using the old and new phase names.
                AtividadeAdd(vTarefa, "Fase-Change", "Alterou fase de : " & vFase & " -> " & vTarefa.Fase)
                'Grava a Data de conclusão Caso esteja no Kanban
                If vTarefa.Fase = "kanban-pronto" Then
                    ' Reaching "kanban-pronto" stamps DataConclusao on this card, found by its Id.
                    vlADOCom.Comando_SQL("Update tarefa_cartao set DataConclusao = '" & cFormat.DataHoraMySQL(Date.Now) & "' Where Id = '" & SQLTexto(vTarefa.Id) & "'", False)
                End If
            End If
        Else
            ' New card or no phase: only this card's position is set, to id - 1, found by its
            ' FilesKey.
            vlADOCom.Comando_SQL("Update tarefa_cartao set Posicao = id - 1 Where FilesKey = '" & SQLTexto(vFilesKey) & "'", False)
        End If
        'Grava as Atividades do Cartão.
        Grava_ListaAtividades(vlADOCom)
    End Function

    ''' <summary>
    ''' Async Sub: runs the queue save on the thread pool; callers cannot await it or observe its
    ''' exceptions.
    ''' </summary>
    Public Shared Async Sub Grava_ListaAtividadesAsync(vlADOCom As cBancoDados)
        Await Task.Run(
            Sub()
                Grava_ListaAtividades(vlADOCom)
            End Sub
            )
    End Sub

    ''' <summary>
    ''' Runs the web-service Grava_Tarefa off the calling thread. The response text is discarded and
    ''' True is returned once the call completes.
    ''' </summary>
    Public Shared Async Function Grava_TarefaAsync(vTarefa As Cartao, vWebService As String) As Task(Of Boolean)
        Await Task.Run(
            Function()
                Return Grava_Tarefa(vTarefa, vWebService)
            End Function
            )
        Return True
    End Function

    ''' <summary>
    ''' Same pattern for a single activity; the response text is discarded and True is returned.
    ''' </summary>
    Public Shared Async Function Grava_AtividadeAsync(vAtividade As Atividade, vWebService As String) As Task(Of Boolean)
        Await Task.Run(
            Function()
                Return Grava_Atividade(vAtividade, vWebService)
            End Function
            )
        Return True
    End Function


    ''' <summary>
    ''' Posts "UserKey" plus the serialized card under "Cartao"; returns the raw response text.
    ''' </summary>
    Public Shared Function Grava_Tarefa(vTarefa As Cartao, ByRef vWebService As String) As String 'Retorna o ID do registro
        Dim _Json As String
        Dim vRet As String
        Dim vConsomeWSAPI As New cConsomeWSAPI
        vConsomeWSAPI.URLWSDL = vWebService
        vConsomeWSAPI.AddJSon("UserKey", "USER_KEY_PLACEHOLDER")
        _Json = JsonConvert.SerializeObject(vTarefa)
        vConsomeWSAPI.AddJSon("Cartao", _Json)
        vConsomeWSAPI.ConteudoBody = vConsomeWSAPI.GetJSonStr
        vRet = vConsomeWSAPI.SendRequestPOST("application/json", 10000)
        Return vRet
    End Function

    ''' <summary>
    ''' Filter starts with an always-true ID &lt;&gt; '' so each condition can be appended with "
    ''' and ". Id and Id_Referencia filter only when non-empty. Fase and Titulo filter whenever they
    ''' are not Nothing, so "" matches only empty columns.
    ''' </summary>
    Public Shared Function Pesquisa_Tarefas(ByRef vTarefa As Cartao, ByRef vlADOCom As cBancoDados) As DataTable
        Dim vSQL As String = " ID <> '' "
        If Not IsNothing(vTarefa.Id) AndAlso vTarefa.Id <> "" Then vSQL = vSQL & " and ID = '" & SQLTexto(vTarefa.Id) & "' "
        If Not IsNothing(vTarefa.Id_Referencia) AndAlso vTarefa.Id_Referencia <> "" Then vSQL = vSQL & " and Id_Referencia = '" & SQLTexto(vTarefa.Id_Referencia) & "' "
        If Not IsNothing(vTarefa.Fase) Then vSQL = vSQL & " and Fase = '" & SQLTexto(vTarefa.Fase) & "' "
        If Not IsNothing(vTarefa.Titulo) Then vSQL = vSQL & " and Titulo = '" & SQLTexto(vTarefa.Titulo) & "' "
        vSQL = vSQL & " Order by Fase, Posicao, Id"
        Return vlADOCom.FillTable("tarefa_cartao", vSQL)
    End Function

    ''' <summary>
    ''' Posts the card as a search request. The response's "fields" object holds "Cartoes", which is
    ''' converted to a DataTable. A Nothing response returns Nothing.
    ''' </summary>
    Public Shared Function Pesquisa_Tarefas(ByRef vTarefa As Cartao, ByRef vWebService As String) As DataTable
        Dim _Json As String
        Dim vRet As String
        Dim vConsomeWSAPI As New cConsomeWSAPI

        vConsomeWSAPI.URLWSDL = vWebService
        vConsomeWSAPI.AddJSon("UserKey", "USER_KEY_PLACEHOLDER")
        _Json = JsonConvert.SerializeObject(vTarefa)
        vConsomeWSAPI.AddJSon("Cartao", _Json)
        vConsomeWSAPI.ConteudoBody = vConsomeWSAPI.GetJSonStr
        vRet = vConsomeWSAPI.SendRequestPOST("application/json", 10000)
        'Retorno None ou Zero = Erro
        Dim Vobj As String
        Dim VRes As String
        Pesquisa_Tarefas = Nothing
        If Not IsNothing(vRet) Then
            Vobj = cJSon.GetJSonValue(vRet, "fields")
            VRes = cJSon.GetJSonValue(Vobj, "Cartoes")
            Pesquisa_Tarefas = cJSon.JSon2Datatable(VRes)
        End If
    End Function

    ''' <summary>
    ''' Updates a card found by Id_Referencia and returns False when that is empty. An 'Aberta' card
    ''' is preferred; failing that, any card with the reference is used.
    ''' </summary>
    Public Shared Function Atualiza_TarefaXXX(ByRef vTarefa As Cartao, ByRef vlADOCom As cBancoDados) As Boolean
        Dim vRow As DataRow
        'SE não foram manutenções, não gravar nada.
        If IsNothing(vTarefa.Id_Referencia) OrElse vTarefa.Id_Referencia = "" Then Return False
        vRow = vlADOCom.FindRow("tarefa_cartao", "Id_Referencia = '" & SQLTexto(vTarefa.Id_Referencia) & "' and Fase = 'Aberta'")
        If vlADOCom.vIDNew Then
            vRow = vlADOCom.FindRow("tarefa_cartao", "Id_Referencia = '" & SQLTexto(vTarefa.Id_Referencia) & "'")
        End If
        Try
            ' If even the second lookup found nothing, a new row is started with DataInclusao. An
            ' existing row that is not 'Aberta' returns False unchanged.
            If vlADOCom.vIDNew Then
                vRow("DataInclusao") = Date.Now
            Else
                If vRow("Fase").ToString <> "Aberta" Then
                    Return False
                End If
            End If
            ' Copies the row Id back to the caller's card before the fields are written.
            vTarefa.Id = vRow("Id").ToString
            If Not IsNothing(vTarefa.Id_Referencia) Then vRow("Id_Referencia") = vTarefa.Id_Referencia
            If Not IsNothing(vTarefa.Fase) Then vRow("Fase") = vTarefa.Fase
            If Not IsNothing(vTarefa.LembrarEm) Then vRow("LembrarEm") = vTarefa.LembrarEm
            If Not IsNothing(vTarefa.Titulo) Then vRow("Titulo") = vTarefa.Titulo
            If Not IsNothing(vTarefa.Descricao) Then vRow("Descricao") = vTarefa.Descricao
        Catch ex As Exception
            Return False
        End Try
        'Grava o registro.
        Atualiza_TarefaXXX = vlADOCom.UpdateRow
    End Function

End Class
