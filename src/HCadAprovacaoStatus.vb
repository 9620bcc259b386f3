' Reads and updates approval steps in WEB_APROVACAO_STATUS, where a row is keyed by routine,
' level, requester, requested person and request number, and a null DataAprov marks it pending.
' The public lookups delegate to fBusca or fBuscaProximo, which build SQL with optional numeric
' filters. Both keep only rows with no pending lower level, as checked by fVerificaAnterior, and
' that pass a person-situation check. The query methods catch database errors, so callers get
' False, an empty or partial collection, or no update instead of an exception.
Imports VB = Microsoft.VisualBasic
Imports ADODB

Public Class HCadAprovacaoStatus
    ''' <summary>
    ''' Returns True when a row with this exact five-part key exists, pending or approved; if the
    ''' query throws, the function keeps its default False.
    ''' </summary>
    Public Function BuscaChave(pRotina As hTipoRotina, pNivel As Integer, pCodPessoaRequis As Long, pCodPessoaRequisitado As Long, pNroReq As Long) As Boolean
        Dim RS As ADODB.Recordset
        Try
            Dim vSQL As String
            vSQL = "SELECT * FROM WEB_APROVACAO_STATUS"
            vSQL = vSQL & " WHERE "
            vSQL = vSQL & " Rotina =" & pRotina
            vSQL = vSQL & " AND Nivel =" & pNivel
            vSQL = vSQL & " AND CodPessoaRequis = " & pCodPessoaRequis
            vSQL = vSQL & " AND CodPessoaRequisitado = " & pCodPessoaRequisitado
            vSQL = vSQL & " AND NroReq = " & pNroReq

            RS = HSIS.BDConexao.Execute(vSQL, , 0)

            If Not RS.EOF Then
                BuscaChave = True
            Else
                BuscaChave = False
            End If
        Catch ex As Exception
        Finally
            ' RS stays Nothing when Execute fails, and this check keeps Finally from closing a
            ' recordset that was never assigned.
            If Not RS Is Nothing Then
                RS.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Searches with the given record's routine, level and requester, plus the passed requested
    ''' person and request number, with no approver filter, and returns the first entry of the
    ''' resulting collection.
    ''' </summary>
    Public Function BuscaProximoAprovador(pAprovacaoStatus As CRNav.HAprovacaoStatus, pCodPessoaRequisitado As Long, pNroReq As Integer) As HAprovacaoStatus
        BuscaProximoAprovador = fBuscaProximo(pAprovacaoStatus.Rotina, pAprovacaoStatus.Nivel, 0, pAprovacaoStatus.CodPessoaRequis, pCodPessoaRequisitado, pNroReq).Item(0)
    End Function

    ''' <summary>
    ''' Level and requester go in as 0, so neither is filtered and the rows come ordered by routine
    ''' and level. fBusca applies pNroReq only when pCodPessoaRequisitado is 0 or less.
    ''' </summary>
    Public Function Busca(pRotina As hTipoRotina, pCodPessoaAprov As Long, pCodPessoaRequisitado As Long, pNroReq As Integer) As HAprovacoesStatus
        Busca = fBusca(pRotina, 0, pCodPessoaAprov, 0, pCodPessoaRequisitado, pNroReq)
    End Function

    ''' <summary>
    ''' A pNroReq of -1 turns off the request-number filter, so every pending step the other filters
    ''' allow is returned.
    ''' </summary>
    Public Function BuscaTodas(pRotina As hTipoRotina, pCodPessoaAprov As Long, pCodPessoaRequisitado As Long) As HAprovacoesStatus
        BuscaTodas = fBusca(pRotina, 0, pCodPessoaAprov, 0, pCodPessoaRequisitado, -1)
    End Function

    ''' <summary>
    ''' Returns the first entry of fBusca's collection for these filters.
    ''' </summary>
    Public Function Busca(pRotina As hTipoRotina, pNivel As Integer, pCodPessoaAprov As Long, pCodpessoaRequis As Long, pCodPessoaRequisitado As Long, pNroReq As Integer) As HAprovacaoStatus
        Busca = fBusca(pRotina, pNivel, pCodPessoaAprov, pCodpessoaRequis, pCodPessoaRequisitado, pNroReq).Item(0)
    End Function

    ''' <summary>
    ''' Queries the pending rows of one routine, adding each other filter only when its argument is
    ''' above 0. pNroReq is used only when no requested person is given and it is above -1, so 0
    ''' still filters. With a level the query has no ORDER BY; without one, rows come ordered by
    ''' routine and then level.
    ''' </summary>
    Private Function fBusca(pRotina As hTipoRotina, pNivel As Integer, pCodPessoaAprov As Long, pCodpessoaRequis As Long, pCodPessoaRequisitado As Long, pNroReq As Integer) As HAprovacoesStatus
        Dim RS As ADODB.Recordset

        Dim vSQL As String

        Dim Saida As New HAprovacoesStatus

        Try
            vSQL = "SELECT * FROM WEB_APROVACAO_STATUS"
            vSQL = vSQL & " WHERE "
            vSQL = vSQL & " Rotina =" & pRotina
            vSQL = vSQL & " AND DataAprov is null "
            If pCodpessoaRequis > 0 Then
                vSQL = vSQL & " And CodPessoaRequis =" & pCodpessoaRequis
            End If

            If pCodPessoaRequisitado > 0 Then
                vSQL = vSQL & " And CodPessoaRequisitado =" & pCodPessoaRequisitado
            Else
                If pNroReq > -1 Then
                    vSQL = vSQL & " AND NroReq =" & pNroReq
                End If
            End If

            If pCodPessoaAprov > 0 Then
                vSQL = vSQL & " And CodPessoaAprov =" & pCodPessoaAprov
            End If

            If pNivel > 0 Then
                vSQL = vSQL & " And Nivel =" & pNivel
            Else
                vSQL = vSQL & " ORDER BY Rotina ASC, Nivel ASC"
            End If

            Dim Objeto As HAprovacaoStatus

            RS = HSIS.BDConexao.Execute(vSQL, , 0)

            Do While Not RS.EOF
                ' Keeps a row only if there is no pending row of the same routine, requester and
                ' requested person at a lower level, so level 2 is skipped while level 1 is open.
                ' Routines other than h12ReqPessoal and h15SolicVaga also need a last situation
                ' other than "3". Or does not short-circuit, so CR_fGetUltSitPessoa runs for each
                ' row that passes the first test.
                If Not fVerificaAnterior(pRotina, RS.Fields("Nivel").Value, RS.Fields("CodPessoaRequis").Value, RS.Fields("CodPessoaRequisitado").Value) AndAlso (pRotina = CRNav.hTipoRotina.h12ReqPessoal Or pRotina = CRNav.hTipoRotina.h15SolicVaga Or oModObj.CR_fGetUltSitPessoa(RS.Fields("CodPessoaRequisitado").Value) <> "3") Then
                    Objeto = New HAprovacaoStatus
                    ' Prefixing "" turns a DBNull field into an empty string. Prefixing 0 makes a
                    ' null numeric field "0" and keeps a number's value: 15 becomes "015", which
                    ' reads as 15 when converted.
                    Objeto.Rotina = "" & RS.Fields("Rotina").Value
                    Objeto.Nivel = "" & RS.Fields("Nivel").Value
                    Objeto.NroReq = 0 & RS.Fields("NroReq").Value
                    Objeto.CodPessoaRequis = 0 & RS.Fields("CodPessoaRequis").Value
                    Objeto.CodPessoaRequisitado = 0 & RS.Fields("CodPessoaRequisitado").Value
                    Objeto.DataEnvio = "" & RS.Fields("DataEnvio").Value
                    Objeto.CodPessoaAprov = 0 & RS.Fields("CodPessoaAprov").Value
                    Objeto.DataAprov = "" & RS.Fields("DataAprov").Value
                    Objeto.Notificacao = 0 & RS.Fields("Notificacao").Value
                    ' An unlisted routine gets an empty description from fGetDescRotina.
                    Objeto.RotinaDesc = fGetDescRotina(RS.Fields("Rotina").Value)

                    Saida.Inclui(Objeto)
                End If
                RS.MoveNext()
            Loop
        Catch ex As Exception
        Finally
            If Not RS Is Nothing Then
                RS.Close()
            End If
        End Try

        ' If the query or a row fails, the Catch leaves Saida holding only the rows added before
        ' the error.
        fBusca = Saida
    End Function

    ''' <summary>
    ''' Filters the same way as fBusca, except that pNroReq above -1 always applies, whether or not
    ''' a requested person is given.
    ''' </summary>
    Private Function fBuscaProximo(pRotina As hTipoRotina, pNivel As Integer, pCodPessoaAprov As Long, pCodpessoaRequis As Long, pCodPessoaRequisitado As Long, pNroReq As Integer) As HAprovacoesStatus
        Dim RS As ADODB.Recordset

        Dim vSQL As String

        Dim Saida As New HAprovacoesStatus

        Try
            vSQL = "SELECT * FROM WEB_APROVACAO_STATUS"
            vSQL = vSQL & " WHERE "
            vSQL = vSQL & " Rotina =" & pRotina
            vSQL = vSQL & " AND DataAprov is null "
            If pNroReq > -1 Then
                vSQL = vSQL & " AND NroReq =" & pNroReq
            End If

            If pCodpessoaRequis > 0 Then
                vSQL = vSQL & " And CodPessoaRequis =" & pCodpessoaRequis
            End If

            If pCodPessoaRequisitado > 0 Then
                vSQL = vSQL & " And CodPessoaRequisitado =" & pCodPessoaRequisitado
            End If

            If pCodPessoaAprov > 0 Then
                vSQL = vSQL & " And CodPessoaAprov =" & pCodPessoaAprov
            End If

            If pNivel > 0 Then
                vSQL = vSQL & " And Nivel =" & pNivel
            Else
                vSQL = vSQL & " ORDER BY Rotina ASC, Nivel ASC"
            End If

            Dim Objeto As HAprovacaoStatus

            RS = HSIS.BDConexao.Execute(vSQL, , 0)

            Do While Not RS.EOF
                ' Uses the same row test as fBusca: no pending lower level, and a last situation
                ' other than "3" except for h12ReqPessoal and h15SolicVaga.
                If Not fVerificaAnterior(pRotina, RS.Fields("Nivel").Value, RS.Fields("CodPessoaRequis").Value, RS.Fields("CodPessoaRequisitado").Value) AndAlso (pRotina = CRNav.hTipoRotina.h12ReqPessoal Or pRotina = CRNav.hTipoRotina.h15SolicVaga Or oModObj.CR_fGetUltSitPessoa(RS.Fields("CodPessoaRequisitado").Value) <> "3") Then
                    Objeto = New HAprovacaoStatus
                    Objeto.Rotina = "" & RS.Fields("Rotina").Value
                    Objeto.Nivel = "" & RS.Fields("Nivel").Value
                    Objeto.NroReq = 0 & RS.Fields("NroReq").Value
                    Objeto.CodPessoaRequis = 0 & RS.Fields("CodPessoaRequis").Value
                    Objeto.CodPessoaRequisitado = 0 & RS.Fields("CodPessoaRequisitado").Value
                    Objeto.DataEnvio = "" & RS.Fields("DataEnvio").Value
                    Objeto.CodPessoaAprov = 0 & RS.Fields("CodPessoaAprov").Value
                    Objeto.DataAprov = "" & RS.Fields("DataAprov").Value
                    Objeto.Notificacao = 0 & RS.Fields("Notificacao").Value
                    Objeto.RotinaDesc = fGetDescRotina(RS.Fields("Rotina").Value)

                    Saida.Inclui(Objeto)
                End If
                RS.MoveNext()
            Loop
        Catch ex As Exception
        Finally
            If Not RS Is Nothing Then
                RS.Close()
            End If
        End Try

        fBuscaProximo = Saida
    End Function


    ''' <summary>
    ''' True when the routine has any pending row below pNivel for the given requester and requested
    ''' person. Arguments of 0 or less drop their filter, so a pNivel of 0 matches any pending
    ''' level. Only existence is tested, so the ORDER BY does not change the result. On an exception
    ''' the default False comes back and the caller keeps the row.
    ''' </summary>
    Private Function fVerificaAnterior(pRotina As hTipoRotina, pNivel As Integer, pCodpessoaRequis As Long, pCodpessoaRequisitado As Long) As Boolean
        Dim RS As ADODB.Recordset

        Try
            Dim vSQL As String
            vSQL = "SELECT * FROM WEB_APROVACAO_STATUS"
            vSQL = vSQL & " WHERE "
            vSQL = vSQL & " Rotina =" & pRotina
            vSQL = vSQL & " AND DataAprov is null "
            If pCodpessoaRequis > 0 Then
                vSQL = vSQL & " And CodPessoaRequis =" & pCodpessoaRequis
            End If

            If pCodpessoaRequisitado > 0 Then
                vSQL = vSQL & " And CodpessoaRequisitado =" & pCodpessoaRequisitado
            End If

            If pNivel > 0 Then
                vSQL = vSQL & " And Nivel < " & pNivel
            End If

            vSQL = vSQL & " ORDER BY Rotina ASC, Nivel ASC"

            RS = HSIS.BDConexao.Execute(vSQL, , 0)

            If Not RS.EOF Then
                fVerificaAnterior = True
            Else
                fVerificaAnterior = False
            End If
        Catch ex As Exception
        Finally
            If Not RS Is Nothing Then
                RS.Close()
            End If
        End Try
    End Function

    'esta função vai notificar o próximo nível do aviso de pendencia da rotina a "N" vezes
    Public Sub Notifica(pAprovacaoStatus As CRNav.HAprovacaoStatus)
        ' The counter is written as the in-memory Notificacao plus one, so 2 becomes 3 and the
        ' stored value is not reread. The UPDATE matches the same five-part key, so only that row
        ' gets the count. Errors are caught and not raised.
        Dim vSQL As String

        Try
            ' BuscaChave ignores DataAprov, so an approved row with this key is also counted, and
            ' when no row matches, no UPDATE is sent.
            If BuscaChave(pAprovacaoStatus.Rotina, pAprovacaoStatus.Nivel, pAprovacaoStatus.CodPessoaRequis, pAprovacaoStatus.CodPessoaRequisitado, pAprovacaoStatus.NroReq) Then
                With pAprovacaoStatus
                    vSQL = "UPDATE WEB_APROVACAO_STATUS SET "
                    vSQL = vSQL & " Notificacao = " & .Notificacao + 1
                    vSQL = vSQL & " WHERE "
                    vSQL = vSQL & " Rotina = " & .Rotina
                    vSQL = vSQL & " AND Nivel = " & .Nivel
                    vSQL = vSQL & " AND CodPessoaRequis = " & .CodPessoaRequis
                    vSQL = vSQL & " AND CodPessoaRequisitado = " & .CodPessoaRequisitado
                    vSQL = vSQL & " AND NroReq = " & .NroReq
                End With

                HSIS.BDConexao.Execute(vSQL, , -1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps each routine code to its Portuguese label; any value outside the listed cases returns
    ''' the empty string set first.
    ''' </summary>
    Public Function fGetDescRotina(pRotina As CRNav.hTipoRotina) As String
        fGetDescRotina = ""
        Select Case pRotina
            Case CRNav.hTipoRotina.h1DadosPessoaisDefFisico
                fGetDescRotina = "Dados Pessoais - Def. Físico"
            Case CRNav.hTipoRotina.h2DadosPessoaisEndereco
                fGetDescRotina = "Dados Pessoais - Endereço"
            Case CRNav.hTipoRotina.h3DadosPessoaisFoto
                fGetDescRotina = "Dados Pessoais - Foto"
            Case CRNav.hTipoRotina.h4CurCurso
                fGetDescRotina = "Currículo - Curso"
            Case CRNav.hTipoRotina.h5CurEscolaridade
                fGetDescRotina = "Currículo - Escolaridade"
            Case CRNav.hTipoRotina.h6CurExperiencia
                fGetDescRotina = "Currículo - Experiência"
            Case CRNav.hTipoRotina.h7CurHistProfissional
                fGetDescRotina = "Histórico Profissional"
            Case CRNav.hTipoRotina.h8CurDivPalestras
                fGetDescRotina = "Divulgações e Palestras"
            Case CRNav.hTipoRotina.h9CurOutrasExper
                fGetDescRotina = "Outras Experiências"
            Case CRNav.hTipoRotina.h10CurIdiomas
                fGetDescRotina = "Currículos - Idiomas"
            Case CRNav.hTipoRotina.h11ProgFerias
                fGetDescRotina = "Programação de Férias"
            Case CRNav.hTipoRotina.h12ReqPessoal
                fGetDescRotina = "Requisição de Pessoal"
            Case CRNav.hTipoRotina.h13SolicMov
                fGetDescRotina = "Solicitação de Movimento"
            Case CRNav.hTipoRotina.h14SolicResc
                fGetDescRotina = "Solicitação de Rescisão"
            Case CRNav.hTipoRotina.h15SolicVaga
                fGetDescRotina = "Solicitação de Vaga"
            Case CRNav.hTipoRotina.h16SolicAltSal
                fGetDescRotina = "Solicitação de Alteração Salarial"
            Case CRNav.hTipoRotina.h17SolicAltHor
                fGetDescRotina = "Solicitação de Alt. Horário"
            Case CRNav.hTipoRotina.h18SolicADCMetas
                fGetDescRotina = "Solicitação de Metas"
            Case CRNav.hTipoRotina.h19SolicAdto13
                fGetDescRotina = "Solicitaação de Adiant. 13"
            Case CRNav.hTipoRotina.h20SolicDepend
                fGetDescRotina = "Solicitação de Dependentes"
            Case CRNav.hTipoRotina.h21SolicBenef
                fGetDescRotina = "Solicitação de Benefícios"
            Case CRNav.hTipoRotina.h22SolicTrein
                fGetDescRotina = "Solicitação de Treinamento"
            Case CRNav.hTipoRotina.h23DadosPessoaisEstCivil
                fGetDescRotina = "Alteração de Estado Civil"
        End Select
    End Function
End Class
