' Holds one-off data updates that each open their own connection and run their own statements,
' sharing no state. One sets SWIFT_BIC on i_identaluno rows from the first four characters of NIB
' in a single batch. One adds a D_TipoSumario row only when none exists for the given Tipo. One
' recomputes the MCD and two derived averages for qualification records into the _DecLei139
' columns. The last links DossierFCT_AlunoProfissional rows in the images database to
' M_MatriculaAlunoFCTEstagio keys read from the main database.
Imports System.Data.SqlClient
Imports SubSonic
Imports GalmelioMais.Core
Imports GalmelioMais.Core.CoreEnumExtensions
Imports GalmelioMais.Core.Extensions.Data

Imports BriteRix.DAL
Imports BriteRix.DALDTOs

Partial Public Class Actualizacoes_Funcoes3

    ''' <summary>
    ''' Concatenates the UPDATE statements into one batch and sends it in a single call on the given
    ''' connection string. Rows whose NIB prefix is in no list keep their current SWIFT_BIC, and
    ''' matching rows are overwritten whatever value they already hold.
    ''' </summary>
    Public Shared Sub AtualizaSwift(cnnIdent As String)
        Dim sSQL As String = ""

        ' LEFT(NIB, 4) on a NULL NIB yields NULL, so rows without a NIB match no statement.
        sSQL = "UPDATE i_identaluno SET SWIFT_BIC = 'CGDIPTPL' WHERE  LEFT(NIB, 4) = '0035'; "
        sSQL &= "UPDATE i_identaluno SET SWIFT_BIC = 'BESCPTPL' WHERE  LEFT(NIB, 4) = '0007'; "
        sSQL &= "UPDATE i_identaluno SET SWIFT_BIC = 'TOTAPTPL' WHERE  (LEFT(NIB, 4) = '0030') OR (LEFT(NIB, 4) = '0018'); "
        sSQL &= "UPDATE i_identaluno SET SWIFT_BIC = 'BCOMPTPL' WHERE  (LEFT(NIB, 4) = '0033') OR (LEFT(NIB, 4) = '0078'); "
        sSQL &= "UPDATE i_identaluno SET SWIFT_BIC = 'BBPIPTPL' WHERE  (LEFT(NIB, 4) = '0027') OR (LEFT(NIB, 4) = '0010'); "
        sSQL &= "UPDATE i_identaluno SET SWIFT_BIC = 'BNIFPTPL' WHERE  (LEFT(NIB, 4) = '0038') OR (LEFT(NIB, 4) = '0063'); "
        sSQL &= "UPDATE i_identaluno SET SWIFT_BIC = 'CCCMPTPL' WHERE  (LEFT(NIB, 4) = '0045') OR (LEFT(NIB, 4) = '0098') OR (LEFT(NIB, 4) = '0097'); "
        sSQL &= "UPDATE i_identaluno SET SWIFT_BIC = 'BARCPTPL' WHERE  LEFT(NIB, 4) = '0032'; "
        sSQL &= "UPDATE i_identaluno SET SWIFT_BIC = 'BBVAPTPL' WHERE  LEFT(NIB, 4) = '0019'; "
        ' This prefix gets the same code as 0033 and 0078 above; no prefix appears in two
        ' statements, so the order of the statements does not change the result.
        sSQL &= "UPDATE i_identaluno SET SWIFT_BIC = 'BCOMPTPL' WHERE  LEFT(NIB, 4) = '0023'; "
        sSQL &= "UPDATE i_identaluno SET SWIFT_BIC = 'MPIOPTPL' WHERE  LEFT(NIB, 4) = '0036' "

        GalmelioMais.Core.SQL.X(cnnIdent, sSQL, GalmelioMais.Core.SQL.EmptyParam)

    End Sub
    ''' <summary>
    ''' Inserts a D_TipoSumario row for Tipo only if none exists, so repeat calls with the same Tipo
    ''' add nothing, and an existing row's Descricao is neither compared nor updated.
    ''' VersaoAtualizacao fills both CreatedBy and ModifiedBy, and both timestamps come from the
    ''' server's GETDATE().
    ''' </summary>
    Public Shared Sub CriaRegistoTipoSumario(Tipo As Integer, Descricao As String, VersaoAtualizacao As String, NomeProvider As String)
        Dim SQL As String = ""
        ' GROUP BY collapses repeated keys; below, only whether any row came back matters.
        SQL = "SELECT PK_TipoSumario FROM D_TipoSumario WHERE (Tipo = " & Tipo & ") GROUP BY PK_TipoSumario"
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
        If dt.Rows.Count = 0 Then
            SQL = "INSERT INTO D_TipoSumario (Tipo, Descricao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES (" & Tipo & ", @Descricao, GETDATE(), @VersaoAtualizacao, GETDATE(), @VersaoAtualizacao)"
            ' Descricao goes in as the first parameter and VersaoAtualizacao in the array; the
            ' INSERT refers to @VersaoAtualizacao twice.
            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL,
            GalmelioMais.Core.SQL.Parameter("Descricao", Descricao), New SqlParameter() {GalmelioMais.Core.SQL.Parameter("VersaoAtualizacao", VersaoAtualizacao)})
        End If
    End Sub
    ''' <summary>
    ''' Recomputes averages for qualification records from the concluding year in the filter that
    ''' still have MCD_DecLei139 = 0 and nonzero PAP, FCT, MCD and MediaCurso. It first loads three
    ''' tables (qualifications, each student's subjects per course offering number, and best
    ''' grades), then matches them in memory with DataTable.Select. Records are updated only when at
    ''' least one subject has a grade and no grade is below 10. An updated MCD_DecLei139 is then an
    ''' average of grades of at least 10, hence nonzero, so a rerun skips those records.
    ''' </summary>
    Public Shared Sub CalculaMediasHabilitacoesSemEducacaoFisica(NomeProvider As String)
        Dim SQL As String = ""
        Dim cnn As String = SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString

        SQL = "SELECT M_Habilitacao.PK_Habilitacao, M_Habilitacao.FK_Matricula, M_Habilitacao.PAP, M_Habilitacao.FCT, M_Habilitacao.MCD, M_Habilitacao.MediaCurso, M_Habilitacao.MediaAcessoES, M_Matricula.FK_Aluno, M_Turma.NumeroOfertaCurso "
        SQL &= "FROM  M_Matricula INNER JOIN "
        SQL &= "M_Habilitacao ON M_Matricula.PK_Matricula = M_Habilitacao.FK_Matricula INNER JOIN "
        SQL &= "M_LinhaMatricula ON M_Matricula.PK_Matricula = M_LinhaMatricula.FK_Matricula INNER JOIN "
        SQL &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
        SQL &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SQL &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        SQL &= "WHERE (M_Habilitacao.AnoLectivoConclusao = '2014') AND (M_Habilitacao.MCD_DecLei139 = 0) "
        SQL &= "GROUP BY M_Habilitacao.PK_Habilitacao, M_Habilitacao.FK_Matricula, M_Habilitacao.PAP, M_Habilitacao.FCT, M_Habilitacao.MCD, M_Habilitacao.MediaCurso, M_Habilitacao.MediaAcessoES, M_Matricula.FK_Aluno, M_Turma.NumeroOfertaCurso "
        ' These HAVING conditions act on grouped columns, so a zero in any of the four fields
        ' excludes the record.
        SQL &= "HAVING (M_Habilitacao.PAP <> 0) AND (M_Habilitacao.FCT <> 0) AND (M_Habilitacao.MCD <> 0) AND (M_Habilitacao.MediaCurso <> 0) "
        Dim dtProgramados As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, GalmelioMais.Core.SQL.EmptyParam)

        ' These distinct ids feed the IN lists of the next two queries; with no students the
        ' method returns before those lists are built.
        Dim listaAlunos As List(Of Integer) = GalmelioMais.Core.Extensions.Data.DataTables.Distinct(dtProgramados, "FK_Aluno").ToList
        Dim listaTurmas As List(Of Integer) = GalmelioMais.Core.Extensions.Data.DataTables.Distinct(dtProgramados, "NumeroOfertaCurso").ToList

        If listaAlunos.Count = 0 Then
            Return
        End If

        ' One row per student, subject and offering number, among the listed students only. Rows
        ' are skipped for the two excluded subject ids, for enrolment lines with situation NF and
        ' for offerings with no hours. MAX keeps the highest curricular offering id, and this id
        ' is later used to look up grades.
        SQL = "SELECT M_Matricula.FK_Aluno, C_Disciplina.PK_Disciplina AS IDDisciplina, C_Disciplina.NomeExtenso AS Nome, MAX(M_OfertaCurricular.PK_OfertaCurricular) AS IDOfertaCurricular, "
        SQL &= "MAX(M_OfertaCurricular.CargaHoraria) AS CargaHoraria, MAX(M_Turma.NumeroOfertaCurso) AS NumeroOfertaTurma "
        SQL &= "FROM M_OfertaCurricular INNER JOIN "
        SQL &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        SQL &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
        SQL &= "C_Disciplina ON C_MatrizCurricular.FK_Disciplina = C_Disciplina.PK_Disciplina INNER JOIN "
        SQL &= "M_OfertaTurno ON M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN "
        SQL &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SQL &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        SQL &= "D_SituacaoMatricula ON M_LinhaMatricula.FK_SituacaoMatricula = D_SituacaoMatricula.PK_SituacaoMatricula INNER JOIN "
        SQL &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        SQL &= "WHERE (M_Matricula.FK_Aluno IN " & DAL.UtilService.BuildIN(listaAlunos, "") & ") AND (PK_Disciplina not in (241, 323)) AND (D_SituacaoMatricula.Abreviatura <> 'NF') "
        SQL &= "GROUP BY C_Disciplina.PK_Disciplina, C_Disciplina.NomeExtenso, M_OfertaCurricular.Ordem, C_Disciplina.Sigla, M_Turma.NumeroOfertaCurso, M_Matricula.FK_Aluno "
        SQL &= "HAVING (MAX(M_OfertaCurricular.CargaHoraria) > 0) AND (MAX(M_Turma.NumeroOfertaCurso) IN " & DAL.UtilService.BuildIN(listaTurmas, "") & ") "
        SQL &= "ORDER BY M_OfertaCurricular.Ordem"
        Dim dtDisciplinas As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, GalmelioMais.Core.SQL.EmptyParam)

        ' MAX keeps the highest final grade per student, curricular offering and subject across
        ' enrolment lines; unlike the subject query, this one does not filter on situation NF.
        SQL = "SELECT MAX(M_LinhaMatricula.ClassificacaoFinal) AS ClassificacaoFinal, M_OfertaTurno.FK_OfertaCurricular, M_Matricula.FK_Aluno, C_MatrizCurricular.FK_Disciplina, M_Turma.NumeroOfertaCurso "
        SQL &= "FROM M_OfertaTurno INNER JOIN "
        SQL &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SQL &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        SQL &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        SQL &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        SQL &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
        SQL &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "

        SQL &= "GROUP BY M_OfertaTurno.FK_OfertaCurricular, M_Matricula.FK_Aluno, C_MatrizCurricular.FK_Disciplina, M_Turma.NumeroOfertaCurso "
        SQL &= "HAVING (M_Matricula.FK_Aluno IN " & DAL.UtilService.BuildIN(listaAlunos, "") & ") AND (FK_Disciplina not in (241, 323)) AND (M_Turma.NumeroOfertaCurso IN " & DAL.UtilService.BuildIN(listaTurmas, "") & ") "
        Dim dtMatriculas As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, GalmelioMais.Core.SQL.EmptyParam)

        Dim habServ As New DAL.HabilitacaoService
        For Each dr As DataRow In dtProgramados.Rows
            Dim idAluno As Integer = dr.Try("FK_Aluno", 0)
            Dim idNumeroOferta As Integer = dr.Try("NumeroOfertaCurso", 0)
            Dim idHabilitacao As Integer = dr.Try("PK_Habilitacao", 0)
            Dim pap As Decimal = dr.Try("PAP", 0D)
            Dim fct As Decimal = dr.Try("FCT", 0D)

            Dim MedicaoCursoNova As Double
            Dim MedicaoESNova As Double

            Dim Mcd As Decimal = 0D
            Dim DisciplinasComNota As Integer = 0
            Dim SomaNotas As Double = 0
            Dim cNEG As Integer = 0


            ' All three tables were loaded for the same students, so these filters only narrow
            ' rows in memory. The integer ids go into the filter text unquoted.
            For Each drDisciplinas As DataRow In dtDisciplinas.Select("FK_Aluno = " & idAluno & " AND NumeroOfertaTurma = " & idNumeroOferta & "")

                Dim idOfertaCurricular As Integer = drDisciplinas.Try("IDOfertaCurricular", 0)
                Dim idDisciplina As Integer = drDisciplinas.Try("IDDisciplina", 0)

                ' The key includes the curricular offering id chosen above, so a grade recorded
                ' under a different offering of the same subject is not counted.
                For Each drMatriculas As DataRow In dtMatriculas.Select("FK_Aluno = " & idAluno & " AND NumeroOfertaCurso = " & idNumeroOferta & " AND FK_OfertaCurricular = " & idOfertaCurricular & " AND FK_Disciplina = " & idDisciplina & "")
                    DisciplinasComNota += 1
                    Dim ClassificacaoFinal As Double = drMatriculas.Try("ClassificacaoFinal", 0R)
                    ' Example: grades 14, 12 and 16 give DisciplinasComNota 3, SomaNotas 42 and
                    ' cNEG 0; a 9 in place of the 12 raises cNEG to 1 and blocks the update.
                    If ClassificacaoFinal < 10 Then
                        cNEG += 1
                    Else
                        SomaNotas += ClassificacaoFinal
                    End If
                    ' Only the first matching grade row is used per subject, so each subject
                    ' counts once in DisciplinasComNota.
                    Exit For
                Next

            Next

            ' Students with no matched grade, or with any grade below 10, are skipped, and their
            ' _DecLei139 columns stay unchanged.
            If DisciplinasComNota = 0 OrElse cNEG <> 0 Then
            Else

                ' Average of the grades counted, e.g. 42 / 3 = 14, passed to UtilService.Arredonda
                ' with 1 as the second argument.
                Mcd = UtilService.Arredonda(SomaNotas / DisciplinasComNota, 1)

                ' Empty subject lists are passed, so these results come only from how
                ' HabilitacaoService uses the Mcd, fct and pap given.
                MedicaoCursoNova = habServ.CalculaNotaMediaCurso(New List(Of DTODisciplinasHabilitacoes), Mcd, fct, pap)
                MedicaoESNova = habServ.CalculaNotaMediaAcessoEnsinoSuperior(New List(Of DTODisciplinasHabilitacoes), Mcd, fct, pap)

                ' Replace turns a decimal comma from the current culture's number formatting into
                ' a dot so the SQL literal parses, e.g. 14,3 becomes 14.3.
                Dim SQLUpdateMedias As String = "UPDATE M_Habilitacao SET MCD_DecLei139 = " & Replace(Mcd, ",", ".") & ", MediaCurso_DecLei139 = " & Replace(MedicaoCursoNova, ",", ".") & ", MediaAcessoES_DecLei139 = " & Replace(MedicaoESNova, ",", ".") & " WHERE (PK_Habilitacao = " & idHabilitacao & ")"

                GalmelioMais.Core.SQL.X(cnn, SQLUpdateMedias, GalmelioMais.Core.SQL.EmptyParam)
            End If
        Next

    End Sub
    ''' <summary>
    ''' For each DossierFCT_AlunoProfissional row in the images database, sets
    ''' FK_MatriculaAlunoFCTEstagio to the key of an M_MatriculaAlunoFCTEstagio row with the same
    ''' FK_MatriculaAlunoFCT in the main database. The main connection always comes from the
    ''' provider named SubsonicProvider, and the images connection comes from the argument.
    ''' </summary>
    Public Shared Sub UpdateRegistosTabelaDossierFCT(NomeProviderImagens As String)
        Dim SQL As String = ""
        Dim cnn As String = SubSonic.DataService.GetInstance("SubsonicProvider").DefaultConnectionString
        Dim cnnImagens As String = SubSonic.DataService.GetInstance(NomeProviderImagens).DefaultConnectionString

        SQL = "SELECT PK_DossierFCTAlunoProfissional, FK_MatriculaAlunoFCT FROM DossierFCT_AlunoProfissional "
        Dim DT As DataTable = GalmelioMais.Core.SQL.Q(cnnImagens, SQL, GalmelioMais.Core.SQL.EmptyParam)
        ' With no dossier rows there is nothing to link, and the method exits before building the
        ' IN list.
        Dim ListaAlunosFCT As List(Of Integer) = GalmelioMais.Core.Extensions.Data.DataTables.Distinct(DT, "FK_MatriculaAlunoFCT").ToList

        If ListaAlunosFCT.Count = 0 Then
            Exit Sub
        End If

        SQL = "SELECT PK_MatriculaAlunoFCTEstagio, FK_MatriculaAlunoFCT FROM M_MatriculaAlunoFCTEstagio WHERE (FK_MatriculaAlunoFCT IN " & DAL.UtilService.BuildIN(ListaAlunosFCT, "") & ")"
        Dim DT_Estagio As DataTable = GalmelioMais.Core.SQL.Q(cnn, SQL, GalmelioMais.Core.SQL.EmptyParam)
        ' Maps FK_MatriculaAlunoFCT to one key. Only the first key read is kept, and with no ORDER
        ' BY the rows come back in whatever order the server returns them.
        Dim EstagioPorMatriculaFCT As New Dictionary(Of Integer, Integer)
        For Each row As DataRow In DT_Estagio.Rows
            Dim PK_FCT As Integer = row.Try("PK_MatriculaAlunoFCTEstagio", 0)
            Dim FK_FCT As Integer = row.Try("FK_MatriculaAlunoFCT", 0)
            If Not EstagioPorMatriculaFCT.ContainsKey(FK_FCT) Then
                EstagioPorMatriculaFCT.Add(FK_FCT, PK_FCT)
            End If
        Next

        For Each row As DataRow In DT.Rows
            Dim PK_DossierFCT As Integer = row.Try("PK_DossierFCTAlunoProfissional", 0)
            Dim FK_MatriculaFCT As Integer = row.Try("FK_MatriculaAlunoFCT", 0)

            ' Dossier rows with no match keep their current value; each match gets its own UPDATE
            ' on the images connection.
            If EstagioPorMatriculaFCT.ContainsKey(FK_MatriculaFCT) Then
                SQL = "UPDATE DossierFCT_AlunoProfissional SET FK_MatriculaAlunoFCTEstagio = " & EstagioPorMatriculaFCT(FK_MatriculaFCT) & " WHERE PK_DossierFCTAlunoProfissional = " & PK_DossierFCT & ""
                GalmelioMais.Core.SQL.X(cnnImagens, SQL, GalmelioMais.Core.SQL.EmptyParam)
            End If

        Next

    End Sub
End Class
