' Exports a list of staff records to the SIGE3 SOAP web service, creating or updating each one as
' a user and adding it to the teacher or the non-teaching staff group. The export opens a client
' and calls a version method to check that the service answers. It then loads all groups and picks
' one by isDocente. For each record it looks up the user by tax number, copies the fields, saves
' the user and links the group. Every problem becomes a message in the returned list, and the
' client is closed in the Finally block.
Imports BriteRix.DALDTOs

Namespace DAL
Public Class ExpProfessoresSIGEService


    Public Function ExportacaoDocentesSIGE3(ByVal lDocentes As List(Of DTOProfessores), ByVal PrefixoSige As String,
                                            ByVal url As String, ByVal isDocente As Boolean, ByVal PBar As GalmelioMais.Core.[Shared].ProgressReporter) As List(Of String)

        '''''''''''''''''''''''' LIGAÇÃO SIGE '''''''''''''''''''''''''''''
        Dim SIGEWS As Sige3ws36.SIGE3WebServiceSoapClient
        ' The client is opened before the outer Try, so the Finally block only runs once SIGEWS
        ' has been assigned.
        SIGEWS = (New SIGE3WebServiceConn.Sige3Connection).OpenConnection(url)
        Try
        Dim horaIni As Date = Now
        ' Step 2 marks group loading, and each exported record takes one step from 3 on. With 5
        ' records the maximum is 8, and the last success reports 7.
        If PBar IsNot Nothing Then PBar.SetMinMaxProgressBar(1, lDocentes.Count + 3)
        Try
            ' The version value is not used. The call only proves the service answers, and any
            ' exception ends the export with one message.
            Dim Version = SIGEWS.GetCodeVersion
        Catch ex As Exception
            Return New List(Of String) From {"Erro na conexão com o SIGE3."}
        End Try
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


        ''''''''''''''''''''''''''''''''''' ESTRUTURAS """"""""""""""""""""""""""""""
        Dim TodosGrupos As List(Of Sige3ws36.WSUtilizadorGrupo)
        TodosGrupos = SIGEWS.GetAllGrupo.ToList     '// Obtem todos os Grupos

        Dim Grupo As Sige3ws36.WSUtilizadorGrupo
        Grupo = Nothing
        If isDocente Then      '// Procura o Grupo Docentes
            Grupo = TodosGrupos.Find(Function(x) x.Tipo = Sige3ws36.UtilizadorGrupoTipos.professor)
        Else
            Grupo = TodosGrupos.Find(Function(x) x.Tipo = Sige3ws36.UtilizadorGrupoTipos.funcionario)
        End If
        ' If no group of the wanted type exists, nothing is exported.
        If Grupo Is Nothing Then Return New List(Of String) From {"Não existe no SIGE o grupo docente."}

        '//Concluiu a obtenção do Grupo.
        If PBar IsNot Nothing Then PBar.ReportProgress(2, UtilService.GetContagemDiferencaEntreHoras(horaIni, Now) & " » Carregou Grupos do SIGE" & vbCrLf &
                                                       " - Vai exportar docentes para o SIGE", "A comunicar com o SIGE")

        Dim erros As New List(Of String)
        ' Starts at 3 because step 2 was already reported above.
        Dim i As Integer = 3
        Dim contador As Integer = 1
        Dim total As Integer = lDocentes.Count

        For Each Docente As DTOProfessores In lDocentes
            ' The tax number is the lookup key, so a record without one is skipped and does not
            ' advance the progress bar.
            If Docente.NumeroContribuinte Is Nothing OrElse Docente.NumeroContribuinte = "" Then
                erros.Add(Docente.Nome & " - Não tem o NIF preenchido.")
                Continue For
            End If
            Dim UTILIZADOR As Sige3ws36.WSUtilizador = SIGEWS.GetUtilizadorParaGalmelioASE(-3, 0, Docente.NumeroContribuinte,
                                                                                         Docente.NumeroContribuinte, "")
            '//''''''''''''''''''''''' Preenche o _Utilizador''''''''''''''''''''''''''
            If UTILIZADOR Is Nothing Then
                ' Only a newly created user gets its type set; an existing user keeps its current
                ' type.
                UTILIZADOR = New Sige3ws36.WSUtilizador
                Try
                    UTILIZADOR.Tipo = If(isDocente, Sige3ws36.UtilizadorTipos.professor, Sige3ws36.UtilizadorTipos.funcionario)
                Catch ex As Exception

                End Try
            End If

            ' These fields overwrite the values on existing users as well as filling new ones.
            UTILIZADOR.ExternalID = Docente.NumeroContribuinte
            UTILIZADOR.Email = Docente.Email
            UTILIZADOR.Nome = Docente.Nome
            UTILIZADOR.BI = Docente.NumeroIdentificacao
            UTILIZADOR.NContribuinte = Docente.NumeroContribuinte
            UTILIZADOR.Telemovel = Docente.Telefone
            Try
                Dim resUtilizador = SIGEWS.SalvarUtilzador2(UTILIZADOR)
                If Not resUtilizador.Ok Then
                    erros.Add("Docente '" & Docente.Nome & "' - " & resUtilizador.Message)
                    Continue For
                End If

                ' The value returned by the save is the user's id, which the group link needs.
                Dim resUtilGrupo = SIGEWS.AddGroupToUser(resUtilizador.Value, Grupo.ID)
                If Not resUtilGrupo.Ok Then
                    erros.Add("Docente '" & Docente.Nome & "' - " & resUtilGrupo.Message)
                    Continue For
                End If
            Catch ex As Exception
                ' After any exception the whole save-and-link sequence is retried once. A save
                ' that had already succeeded is sent again.
                Try
                    Dim resUtilizador = SIGEWS.SalvarUtilzador2(UTILIZADOR)
                    If Not resUtilizador.Ok Then
                        erros.Add("Docente '" & Docente.Nome & "' - " & resUtilizador.Message)
                        Continue For
                    End If
                    Dim resUtilGrupo = SIGEWS.AddGroupToUser(resUtilizador.Value, Grupo.ID)
                    If Not resUtilGrupo.Ok Then
                        erros.Add("Docente '" & Docente.Nome & "' - " & resUtilGrupo.Message)
                        Continue For
                    End If
                Catch exx As Exception
                    ' A second failure records the full exception text rather than a service
                    ' message.
                    erros.Add("Docente '" & Docente.Nome & "' - " & exx.ToString)
                    Continue For
                End Try
            End Try

            ' This line is reached only on success, so i and contador count exported records, not
            ' input positions.
            If PBar IsNot Nothing Then PBar.ReportProgress(i, UtilService.GetContagemDiferencaEntreHoras(horaIni, Now) & " » OK do SIGE (" & Docente.NomeReduzido & ")",
                                                           "A enviar docente " & contador & " de " & total & " (" & Docente.Nome & ")")
            i += 1
            contador += 1


        Next

        ' An empty list means every record was saved and linked.
        Return erros
        Finally
            ' Runs on every exit from the outer Try, including the early error returns.
            FecharLigacao(SIGEWS)
        End Try

    End Function

    ''' <summary>
    ''' Close ends the channel gracefully. If that throws, for example on a faulted channel, Abort
    ''' releases it instead.
    ''' </summary>
    Private Sub FecharLigacao(ByVal cliente As Sige3ws36.SIGE3WebServiceSoapClient)
        If cliente Is Nothing Then Return
        Try
            cliente.Close()
        Catch
            cliente.Abort()
        End Try
    End Sub
End Class
End Namespace
