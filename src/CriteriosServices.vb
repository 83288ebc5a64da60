' Manages assessment criteria for subject domains and students' per-domain evaluations across two
' stores. Domain and evaluation rows go through the DAL query builder, while Criterio weight
' objects are read and written through SisoDB sessions, linked to a domain by its primary key.
' GetDisciplinas lists the subject/group pairs taught in a school year. GetCriterios pairs each
' domain of one such pair with its criterion, and SaveCriterios persists the edited result.
' CopyDominiosComCriterios pushes a set of domains and weights to other subjects, and
' GetAvaliacaoDoAluno with SaveAvaliacoesDominio loads and stores one enrolment module line's
' evaluations.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Collections
Imports GalmelioMais.Core.Extensions.Data

''' <summary>
''' Carries a file's bytes together with a name, a caption and an identifier kept as a string.
''' </summary>
Public Class Ficheiro

#Region ""

    Public Property Guid As String
    Public Property Nome As String
    Public Property Legenda As String
    Public Property File As Byte()

#End Region

End Class

Public Class CriteriosServices

#Region ""
    ''' <summary>
    ''' Returns one entry per domain of the subject, group and school year, sorted by Ordem, each
    ''' paired with its stored criterion or with a fresh one so callers can edit weights uniformly.
    ''' </summary>
    Public Function GetCriterios(d As rDisciplina, anoLetivo As Integer) As List(Of CriterioDominio)
        Dim dColl As DAL.DominioCollection = DAL.DB.Select.From(DAL.Dominio.Schema).Where(DAL.Dominio.Columns.Fk_Disciplina).IsEqualTo(d.idDisciplina).And(DAL.Dominio.Columns.Fk_Grupo).IsEqualTo(d.idGrupo).And(DAL.Dominio.Columns.AnoLetivo).IsEqualTo(anoLetivo).OrderAsc(DAL.Dominio.Columns.Ordem).ExecuteAsCollection(Of DAL.DominioCollection)()
        Dim iDominioDistinct = dColl.Distinct(DAL.Dominio.Columns.Pk_Dominios)
        Dim ListaRetorno As New List(Of CriterioDominio)
        Using session = SisoDB.GetSession
            For Each rdominio In dColl
                ' When several criteria share a domain id, only the first is used. When there are
                ' none, the new Criterio keeps Id 0, which is what makes SaveCriterios insert it
                ' rather than update it.
                Dim rc = session.Query(Of Criterio)().Where(Function(x) x.IDDominio = rdominio.Pk_Dominios)
                'CriterioDominio
                Dim rcd As New CriterioDominio
                rcd.rDominio = rdominio
                If rc.Count = 0 Then
                    rcd.rCriterio = New Criterio With {.IDDominio = rdominio.Pk_Dominios}
                Else
                    rcd.rCriterio = rc.First
                End If
                ListaRetorno.Add(rcd)
            Next
        End Using
        Return ListaRetorno
    End Function

    ''' <summary>
    ''' Copies the given domains and their year weights into every listed subject/group for the
    ''' school year. A domain that already exists only has its criterion created or its weights
    ''' refreshed, and a missing domain is created with a copy of the criterion.
    ''' </summary>
    Public Sub CopyDominiosComCriterios(lDisciplinas As List(Of rDisciplina), lCriterios As List(Of CriterioDominio), anoLetivo As Integer)
        For Each disciplina In lDisciplinas
            Dim dColl As List(Of DAL.Dominio) = DAL.DB.Select.From(DAL.Dominio.Schema).Where(DAL.Dominio.Columns.Fk_Disciplina).IsEqualTo(disciplina.idDisciplina).And(DAL.Dominio.Columns.Fk_Grupo).IsEqualTo(disciplina.idGrupo).And(DAL.Dominio.Columns.AnoLetivo).IsEqualTo(anoLetivo).ExecuteAsCollection(Of DAL.DominioCollection)().GetList
            For Each cd In lCriterios
                ' Domains are matched by Designacao alone, since the query already restricted
                ' discipline and group. dColl is not refreshed after an insert, so two source
                ' entries with the same Designacao each create a new domain.
                Dim rd = dColl.Find(Function(x) x.Fk_Disciplina = disciplina.idDisciplina And x.Fk_Grupo = disciplina.idGrupo And x.Designacao = cd.rDominio.Designacao)
                If rd Is Nothing Then
                    Dim rdnew = New DAL.Dominio
                    rdnew.Fk_Disciplina = disciplina.idDisciplina
                    rdnew.Fk_Grupo = disciplina.idGrupo
                    rdnew.AnoLetivo = anoLetivo
                    rdnew.Abreviatura = cd.rDominio.Abreviatura
                    rdnew.Designacao = cd.rDominio.Designacao
                    rdnew.Ordem = cd.rDominio.Ordem
                    ' Save must run before the clone because the new criterion is linked through
                    ' rdnew.Pk_Dominios.
                    rdnew.Save()

                    Using session = SisoDB.GetSession
                        ' The clone leaves the caller's criterion unchanged. Resetting Id to 0
                        ' keeps the source's Id off the copy, so the insert adds a separate
                        ' criterion for the new domain.
                        Dim rc = Objects.DeepClone(cd.rCriterio)
                        rc.IDDominio = rdnew.Pk_Dominios
                        rc.Id = 0
                        session.Insert(rc)

                    End Using

                Else
                    Using session = SisoDB.GetSession
                        ' The target domain may exist without a criterion, for example one created
                        ' elsewhere without weights, so both insert and update paths are needed.
                        Dim rc = session.Query(Of Criterio)().Where(Function(x) x.IDDominio = rd.Pk_Dominios)
                        If rc.Count = 0 Then
                            'insert
                            Dim rcNew = Objects.DeepClone(cd.rCriterio)
                            rcNew.IDDominio = rd.Pk_Dominios
                            rcNew.Id = 0
                            session.Insert(rcNew)
                        Else
                            ' Only the three year weights are copied. The stored criterion keeps
                            ' its own Id and IDDominio.
                            Dim rcUpdate = rc.First
                            rcUpdate.Peso10 = cd.rCriterio.Peso10
                            rcUpdate.Peso11 = cd.rCriterio.Peso11
                            rcUpdate.Peso12 = cd.rCriterio.Peso12
                            session.Update(rcUpdate)

                        End If
                    End Using
                End If
            Next

        Next



    End Sub

    ''' <summary>
    ''' Uses Id 0 as the marker for a criterion never stored, as produced by GetCriterios, and
    ''' inserts it; any other Id is updated. All items share one session.
    ''' </summary>
    Public Sub SaveCriterios(lCDs As List(Of CriterioDominio))
        Using session = SisoDB.GetSession
            For Each item In lCDs
                If item.rCriterio.Id = 0 Then
                    session.Insert(item.rCriterio)
                Else
                    session.Update(item.rCriterio)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Lists the distinct subject and option-group pairs that have curricular offers in classes of
    ''' the given school year. Ids fall back to 0 when DataRows.Try cannot read them.
    ''' </summary>
    Public Function GetDisciplinas(ano As Integer) As List(Of rDisciplina)
        'DISTINCT Disciplina.pk_disciplina, Disciplina.nome_extenso, MatrizCurricular.Fk_GrupoOpcaoDisciplinar

        Dim cols = New String() {"DISTINCT " & DAL.Disciplina.Columns.Pk_Disciplina, DAL.Disciplina.Columns.NomeExtenso, DAL.MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar}


        Dim sqlQuery As String = DAL.DB.Select(cols).From(DAL.MatrizCurricular.Schema).InnerJoin(DAL.DistribuicaoCurricular.Fk_MatrizCurricularColumn, DAL.MatrizCurricular.Pk_MatrizCurricularColumn).InnerJoin(DAL.OfertaCurricular.Fk_DistribuicaoCurricularColumn, DAL.DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn).InnerJoin(DAL.Turma.Pk_TurmaColumn, DAL.OfertaCurricular.Fk_TurmaColumn).InnerJoin(DAL.Disciplina.Pk_DisciplinaColumn, DAL.MatrizCurricular.Fk_DisciplinaColumn).InnerJoin(DAL.DistribuicaoModulo.Fk_OfertaCurricularColumn, DAL.OfertaCurricular.Pk_OfertaCurricularColumn).BuildSqlStatement

        ' The filter is appended as text to the built statement, with the year bound through the
        ' @ano parameter. It also drops offers whose module distribution has zero teaching hours.
        sqlQuery &= " Where " & DAL.Turma.Columns.AnoLectivo & " = @ano  And " & DAL.DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0"

        Dim dt As DataTable = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlQuery, SQL.Parameter("ano", ano))

        Dim l As New List(Of rDisciplina)
        For Each irow As DataRow In dt.Rows
            l.Add(New rDisciplina With {
                  .idDisciplina = DataRows.Try(irow, DAL.Disciplina.Columns.Pk_Disciplina, 0),
                  .idGrupo = DataRows.Try(irow, DAL.MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar, 0),
                  .designacao = DataRows.Try(irow, DAL.Disciplina.Columns.NomeExtenso)
                  })
        Next


        Return l
    End Function
#End Region

#Region "AvaliacaoDominio"


    ''' <summary>
    ''' Builds the evaluation sheet for one enrolment module line. It follows the joins back to the
    ''' subject, option group, class year and school year, then returns every domain of that subject
    ''' in Ordem order with its evaluation, criterion and year weight.
    ''' </summary>
    Public Function GetAvaliacaoDoAluno(idLinhaMatriculaModulo As Integer) As List(Of rAvaliacaoDominio)

        Dim dt As DataTable = DAL.DB.Select("DISTINCT " & DAL.MatrizCurricular.Columns.Fk_Disciplina,
                                            DAL.MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar,
                                            DAL.Turma.Columns.Fk_Ano,
                                            DAL.Turma.Columns.AnoLectivo
                                            ).From(DAL.Turma.Schema).InnerJoin(DAL.OfertaCurricular.Fk_TurmaColumn,
                                                                DAL.Turma.Pk_TurmaColumn
                                                                ).InnerJoin(DAL.OfertaTurno.Fk_OfertaCurricularColumn,
                                                                            DAL.OfertaCurricular.Pk_OfertaCurricularColumn
                                                                            ).InnerJoin(DAL.LinhaMatricula.Fk_OfertaTurnoColumn,
                                                                            DAL.OfertaTurno.Pk_OfertaTurnoColumn
                                                                            ).InnerJoin(DAL.LinhaMatriculaModulo.Fk_LinhaMatriculaColumn,
                                                                            DAL.LinhaMatricula.Pk_LinhaMatriculaColumn
                                                                            ).InnerJoin(DAL.DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn,
                                                                                        DAL.OfertaCurricular.Fk_DistribuicaoCurricularColumn
                                                                                        ).InnerJoin(DAL.MatrizCurricular.Pk_MatrizCurricularColumn,
                                                                                                DAL.DistribuicaoCurricular.Fk_MatrizCurricularColumn
                                                                                                ).Where(DAL.LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo
                                                                                                                ).IsEqualTo(idLinhaMatriculaModulo).ExecuteDataSet.Tables(0)


        ' Only the first joined row is read. When no row matches the id, dt.Rows(0) throws instead
        ' of returning an empty list.
        Dim iDisciplina As Integer = DataRows.Try(dt.Rows(0), DAL.MatrizCurricular.Columns.Fk_Disciplina, 0)
        Dim iGrupo As Integer = DataRows.Try(dt.Rows(0), DAL.MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar, 0)
        Dim iAno As Integer = DataRows.Try(dt.Rows(0), DAL.Turma.Columns.Fk_Ano, 0)
        Dim iAnoLetivo As Integer = DataRows.Try(dt.Rows(0), DAL.Turma.Columns.AnoLectivo, 0)

        Dim rLista = DAL.DB.Select.From(DAL.Dominio.Schema).Where(DAL.Dominio.Columns.Fk_Disciplina).IsEqualTo(iDisciplina).And(DAL.Dominio.Columns.Fk_Grupo).IsEqualTo(iGrupo).And(DAL.Dominio.Columns.AnoLetivo).IsEqualTo(iAnoLetivo).OrderAsc(DAL.Dominio.Columns.Ordem).ExecuteAsCollection(Of DAL.DominioCollection)().GetList
        Dim lAvaliacoes As List(Of DAL.AvaliacaoAlunoDominio) = New DAL.AvaliacaoAlunoDominioCollection().Where(DAL.AvaliacaoAlunoDominio.Columns.Fk_LinhaMatriculaModulo, idLinhaMatriculaModulo).Load().GetList

        Dim lista As New List(Of rAvaliacaoDominio)
        For Each rD As DAL.Dominio In rLista
            Dim idDominio = rD.Pk_Dominios
            ' A domain without a stored evaluation gets a new, unsaved record already linked to
            ' the domain and the module line, so the caller can fill it in and pass it to
            ' SaveAvaliacoesDominio.
            Dim resultadoDominio As DAL.AvaliacaoAlunoDominio = lAvaliacoes.Find(Function(x) x.Fk_Dominio = idDominio)
            Dim raval As New rAvaliacaoDominio
            raval.rDominio = rD
            If resultadoDominio Is Nothing Then
                raval.rAval = New DAL.AvaliacaoAlunoDominio
                raval.rAval.Fk_Dominio = rD.Pk_Dominios
                raval.rAval.Fk_LinhaMatriculaModulo = idLinhaMatriculaModulo
            Else
                raval.rAval = resultadoDominio
            End If

            ' A separate session is opened for each domain to fetch its criterion.
            Using session = SisoDB.GetSession
                Dim rc = session.Query(Of Criterio)().Where(Function(x) x.IDDominio = idDominio)
                If rc.Count = 0 Then
                    raval.rCriterio = New Criterio With {.IDDominio = idDominio}
                Else
                    raval.rCriterio = rc.First

                    ' The weight is taken from the column for the class's year. CInt rounds half
                    ' to even, so a weight of 32.5 gives 32 and 33.5 gives 34. Any other year, or
                    ' a missing criterion, leaves percentagem at 0.
                    Select Case iAno
                        Case Ano._10ºAno
                            raval.percentagem = CInt(raval.rCriterio.Peso10)
                        Case Ano._11ºAno
                            raval.percentagem = CInt(raval.rCriterio.Peso11)
                        Case Ano._12ºAno
                            raval.percentagem = CInt(raval.rCriterio.Peso12)
                    End Select

                End If
            End Using
            lista.Add(raval)
        Next

        Return lista
    End Function

    ''' <summary>
    ''' Saves every evaluation in the list, including the unsaved placeholders created by
    ''' GetAvaliacaoDoAluno for domains that had none.
    ''' </summary>
    Public Sub SaveAvaliacoesDominio(lista As List(Of rAvaliacaoDominio))
        For Each item In lista
            item.rAval.Save()
        Next
    End Sub

#End Region


#Region ""

    ''' <summary>
    ''' Identifies a subject within an option group. designacao holds the subject's full name for
    ''' display.
    ''' </summary>
    Public Class rDisciplina
        Public Property idDisciplina As Integer
        Public Property designacao As String
        Public Property idGrupo As Integer
    End Class

    ''' <summary>
    ''' Weights of a domain for the 10th, 11th and 12th years. An Id of 0 marks a criterion that has
    ''' not been stored yet.
    ''' </summary>
    Public Class Criterio
        Public Property Id As Integer
        Public Property IDDominio As Integer
        Public Property Peso10 As Double
        Public Property Peso11 As Double
        Public Property Peso12 As Double
    End Class

    ''' <summary>
    ''' Pairs a domain row with its criterion. It is the unit that GetCriterios returns and that
    ''' SaveCriterios and CopyDominiosComCriterios consume.
    ''' </summary>
    Public Class CriterioDominio
        Public Property rCriterio As Criterio
        Public Property rDominio As DAL.Dominio
    End Class

    Public Class rAvaliacaoDominio
        Public Property rDominio As DAL.Dominio
        Public Property rAval As DAL.AvaliacaoAlunoDominio
        Public Property rCriterio As Criterio
        ''' <summary>
        ''' Whole-number weight for the student's year, filled only by GetAvaliacaoDoAluno. It stays
        ''' 0 when no criterion applies.
        ''' </summary>
        Public Property percentagem As Integer
    End Class


#End Region

End Class
