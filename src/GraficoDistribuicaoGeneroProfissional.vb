' Builds and caches, per school year, counts of enrolled students by sex, enrolment status and
' class, then regroups them by course for a chart. The shared Refresh runs one SQL query across
' the enrolment and identity databases and groups the rows by class label. It then stores the
' result through ModelPersister under a key derived from the year. Load reads that cached model
' back, and triggers a Refresh first when nothing is stored yet. The nested types hold one class's
' per-status counters and turn them into totals and percentages for a chosen set of status labels.
Imports SubSonic
Imports GalmelioMais.Core
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions.StringExt
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections


''' <summary>
''' Classe que representa os dados que são utilizados para o grafico de
''' </summary>
''' <remarks></remarks>
Public Class GraficoDistribuicaoGeneroProfissional

#Region "Connection Strings Rapido / Ident / Exames / Diplomas"

    ''' <summary>
    ''' Default connection string of the "SubSonicProvider" data service, read once when the type is
    ''' first initialised.
    ''' </summary>
    Private Shared cnnProfissional As String = DataService.GetInstance("SubSonicProvider").DefaultConnectionString


#End Region

#Region "Construtores Destrutores"

    ''' <summary>
    ''' Private, so instances come only from Load or from the shared Refresh; Dados starts empty
    ''' rather than Nothing.
    ''' </summary>
    Private Sub New(ByVal anoLetivo As Int32)
        Me.Dados = New List(Of GeneroPorCursoTurma)
        Me.AnoLetivo = anoLetivo
    End Sub

#End Region

#Region "Atributos"
    Private _AnoLetivo As Int32


    ''' <summary>
    ''' One entry per distinct class label returned by the query, filled by the shared Refresh.
    ''' </summary>
    Private _Dados As Global.System.Collections.Generic.List(Of BriteRix.GraficoDistribuicaoGeneroProfissional.GeneroPorCursoTurma)
    ''' <summary>
    ''' Set to the current local time at the start of each shared Refresh, before the query runs.
    ''' </summary>
    Private _DataGeracao As Global.System.DateTime
#End Region

#Region "Propriedades"
    Public Property DataGeracao() As Global.System.DateTime
        Get
            Return Me._DataGeracao
        End Get
        Set(ByVal value As Global.System.DateTime)
            Me._DataGeracao = value
        End Set
    End Property

    Public Property AnoLetivo() As Int32
        Get
            Return Me._AnoLetivo
        End Get
        Set(ByVal value As Int32)
            Me._AnoLetivo = value
        End Set
    End Property

    Public Property Dados() As Global.System.Collections.Generic.List(Of GraficoDistribuicaoGeneroProfissional.GeneroPorCursoTurma)
        Get
            Return Me._Dados
        End Get
        Set(ByVal value As Global.System.Collections.Generic.List(Of GraficoDistribuicaoGeneroProfissional.GeneroPorCursoTurma))
            Me._Dados = value
        End Set
    End Property

#End Region

#Region "Métodos Funcionais"

    ''' <summary>
    ''' Resolves to the shared Refresh(Int32) overload, which builds and persists a fresh object for
    ''' this year; the current instance's own Dados and DataGeracao are left unchanged.
    ''' </summary>
    Public Sub Refresh()
        Refresh(AnoLetivo)
    End Sub

    Public Shared Function Load(ByVal anoLetivo As Int32) As BriteRix.GraficoDistribuicaoGeneroProfissional
        ' An empty result from the persister leaves grafico as Nothing, which is what the check
        ' below relies on.
        Dim grafico As GraficoDistribuicaoGeneroProfissional = ModelPersister.GetModels(Of GraficoDistribuicaoGeneroProfissional)(GraficoDistribuicaoGeneroProfissional.GenerateKey(anoLetivo)).FirstOrDefault.Value
        If grafico Is Nothing Then
            grafico = New GraficoDistribuicaoGeneroProfissional(anoLetivo)
            ' Refresh persists a different object, so the freshly constructed one is discarded and
            ' the stored copy is read back under the same key.
            grafico.Refresh()
            grafico = ModelPersister.GetModels(Of GraficoDistribuicaoGeneroProfissional)(GenerateKey(anoLetivo)).FirstOrDefault.Value
        End If
        Return grafico
    End Function

    Private Shared Function GenerateKey(ByVal anoLetivo As Int32) As String
        ' Keys are the full type name plus "#" and the year, e.g. year 2023 gives "<full type
        ' name>#2023", so each year is cached separately.
        Return GetType(GraficoDistribuicaoGeneroProfissional).FullName & "#" & anoLetivo
    End Function

    Public Function PorTurma() As List(Of GeneroPorCursoTurma)
        ' Sorts by the text of the class label, not numerically.
        Return Dados.OrderBy(Function(x) x.Turma).ToList
    End Function

    ''' <summary>
    ''' Merges the per-class entries into one entry per course, summing counters that share a status
    ''' label; the merged entries carry no Turma.
    ''' </summary>
    Public Function PorCurriculo() As List(Of GeneroPorCursoTurma)
        Dim cursos As IEnumerable(Of String) = Dados.Select(Function(x) x.Curso).Distinct

        Dim dadosNovo As New List(Of GeneroPorCursoTurma)

        For Each curso As String In cursos
            Dim gen As GeneroPorCursoTurma = New GeneroPorCursoTurma
            gen.Curso = curso
            ' Example: course X with class A {AM: M2 F1} and class B {AM: M1 F3, TR: F1} yields
            ' one entry {AM: M3 F4, TR: M0 F1}.
            For Each generoTurma As GeneroPorCursoTurma In (Dados.Clone.Where(Function(x) x.Curso = gen.Curso))
                For Each contagem As GeneroPorCursoTurma.ContagensPorGeneroSituacao In generoTurma.Contagens
                    Dim cnt As GeneroPorCursoTurma.ContagensPorGeneroSituacao = gen.Contagens.FirstOrDefault(Function(x) x.Situacao = contagem.Situacao)
                    If cnt Is Nothing Then
                        ' A new counter is created and the values are copied into it, so the
                        ' additions below never change the counters held in Dados.
                        cnt = New GeneroPorCursoTurma.ContagensPorGeneroSituacao
                        cnt.Situacao = contagem.Situacao
                        cnt.Masculino = contagem.Masculino
                        cnt.Feminino = contagem.Feminino
                        gen.Contagens.Add(cnt)
                    Else
                        cnt.Masculino += contagem.Masculino
                        cnt.Feminino += contagem.Feminino
                    End If
                Next
            Next
            dadosNovo.Add(gen)
        Next

        Return dadosNovo
    End Function

    Public Shared Sub Refresh(ByVal anoLetivo As Int32)
        Dim grafico As GraficoDistribuicaoGeneroProfissional = New GraficoDistribuicaoGeneroProfissional(anoLetivo)

        Dim bdIdent = SQL.GetBdName(BdItem.ident) & "."
        Dim bdProf = SQL.GetBdName(BdItem.rapido) & "."
        ' The query groups by student id together with sex, status, course and class. Each row is
        ' therefore one student in one status, course and class, and counting rows counts
        ' students. The class label is "(" + (Fk_Ano - 4) + ") " + designation, with an empty
        ' designation when it is null. For example, Fk_Ano 7 with designation "A" gives "(3) A".
        ' Rows with status code 5 are excluded.
        Dim query As String = "select " & bdIdent & DALIDENT.IdentAluno.SexoColumn.QualifiedName & " Sexo , " & bdIdent & DALIDENT.IdentAluno.Pk_IdentAlunoColumn.QualifiedName & " IDAluno , " & bdProf & DAL.Curso.NomeColumn.QualifiedName & "  Curriculo , " & bdProf & DAL.LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " IDSituacao , '(' + cast((" & DAL.Turma.Columns.Fk_Ano & " - 4 ) as varchar) + ') ' + isnull(" & bdProf & DAL.Turma.DesignacaoColumn.QualifiedName & ", '') Turma  from " & DAL.Tables.Matricula & " join " & DAL.Tables.LinhaMatricula & " on " & bdProf & DAL.Matricula.Pk_MatriculaColumn.QualifiedName & " = " & bdProf & DAL.LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " join " & DAL.Tables.OfertaTurno & " on " & bdProf & DAL.LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " = " & bdProf & DAL.OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " join " & DAL.Tables.OfertaCurricular & " on " & bdProf & DAL.OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & bdProf & DAL.OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " join " & DAL.Tables.DistribuicaoCurricular & " on " & bdProf & DAL.OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & bdProf & DAL.DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " join " & DAL.Tables.MatrizCurricular & " on " & bdProf & DAL.DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & bdProf & DAL.MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " join " & DAL.Tables.Turma & " on " & bdProf & DAL.OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & bdProf & DAL.Turma.Pk_TurmaColumn.QualifiedName & " join " & DAL.Tables.Curso & " on " & bdProf & DAL.MatrizCurricular.Fk_CursoColumn.QualifiedName & " = " & bdProf & DAL.Curso.Pk_CursoColumn.QualifiedName & " join " & bdIdent & "dbo." & DALIDENT.Tables.IdentAluno & " on " & bdIdent & DALIDENT.IdentAluno.Pk_IdentAlunoColumn.QualifiedName & " = " & bdProf & DAL.Matricula.Fk_AlunoColumn.QualifiedName & " where " & DAL.Turma.AnoLectivoColumn.QualifiedName & " = @anoLetivo and " & DAL.LinhaMatricula.Columns.Fk_SituacaoMatricula & " <>  5  group by " & bdIdent & DALIDENT.IdentAluno.SexoColumn.QualifiedName & ", " & DAL.LinhaMatricula.Columns.Fk_SituacaoMatricula & " , " & bdProf & DAL.Curso.NomeColumn.QualifiedName & ", " & bdProf & DAL.Turma.Pk_TurmaColumn.QualifiedName & ",  '(' + cast((" & DAL.Turma.Columns.Fk_Ano & " - 4 ) as varchar) + ') ' + isnull(" & bdProf & DAL.Turma.DesignacaoColumn.QualifiedName & ", '') , " & bdIdent & DALIDENT.IdentAluno.Pk_IdentAlunoColumn.QualifiedName


        grafico.DataGeracao = Now()

        grafico.Dados = New List(Of GeneroPorCursoTurma)

        ' Translates status codes to the labels that the counters and the percentage methods
        ' filter on.
        Dim mapaSituacao As Dictionary(Of Integer, String) = HashSituacao()

        Using dt As DataTable = SQL.Q(BdItem.rapido, query, Parameter("anoLetivo", anoLetivo))

            ' One GeneroPorCursoTurma is built for each distinct class label in the result.
            Dim turmas = dt.Distinct(Of String)("Turma")

            For Each turma As String In turmas
                Dim genero = New GeneroPorCursoTurma
                ' Single quotes in the label are doubled so the label can sit inside the quoted
                ' filter expression.
                Dim linhas As DataRow() = dt.Select("Turma like '{0}'".FormatWith(Replace(turma, "'", "''")))
                For Each linha As DataRow In linhas
                    ' Curso and Turma are overwritten by every row of the group, so the entry
                    ' keeps the values of the last row.
                    genero.Curso = linha.Try(Of String)("Curriculo", "")
                    genero.Turma = linha.Try(Of String)("Turma", "")
                    ' Codes missing from the map fall back to the Nothing default passed here;
                    ' codes 0 and 1 share the label "--" and so add to the same counter.
                    Dim situacao As String = mapaSituacao.Try(CInt(linha.Try("IDSituacao")), Nothing)

                    Dim contagens As GeneroPorCursoTurma.ContagensPorGeneroSituacao = genero.Contagens.FirstOrDefault(Function(x) x.Situacao = situacao)

                    If contagens Is Nothing Then
                        contagens = New GeneroPorCursoTurma.ContagensPorGeneroSituacao
                        contagens.Situacao = situacao
                        ' Only "M" and "F" are counted; any other value for Sexo still creates the
                        ' status counter but adds nothing to it.
                        If linha.Try("Sexo") = "M" Then
                            contagens.Masculino += 1
                        End If
                        If linha.Try("Sexo") = "F" Then
                            contagens.Feminino += 1
                        End If
                        genero.Contagens.Add(contagens)
                    Else
                        If linha.Try("Sexo") = "M" Then
                            contagens.Masculino += 1
                        End If
                        If linha.Try("Sexo") = "F" Then
                            contagens.Feminino += 1
                        End If
                    End If
                Next

                grafico.Dados.Add(genero)
            Next

            ' Saved under the year key with a new Guid on every call; Load reads back whatever the
            ' persister returns first for that key.
            ModelPersister.UpsertWithKeySuplement(grafico, Guid.NewGuid, GenerateKey(anoLetivo))
        End Using

    End Sub

    ''' <summary>
    ''' Built anew on each call; keys 0 to 6 are the only codes with a label.
    ''' </summary>
    Private Shared Function HashSituacao() As Dictionary(Of Integer, String)
        Dim hash As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
        hash(0) = "--"
        hash(1) = "--"
        hash(2) = "AM"
        hash(3) = "TR"
        hash(4) = "EF"
        hash(5) = "NF"
        hash(6) = "MT"
        Return hash
    End Function

#End Region

#Region "Classe GeneroCurso"

    ''' <summary>
    ''' One class's counts, split by status label, with the helpers that total them for a chosen set
    ''' of labels.
    ''' </summary>
    Public Class GeneroPorCursoTurma
        Inherits Object


        Private _Curso As String
        Private _Turma As String

        Private _Contagens As Global.System.Collections.Generic.List(Of GraficoDistribuicaoGeneroProfissional.GeneroPorCursoTurma.ContagensPorGeneroSituacao)

        Public Sub New()
            MyBase.New()
            ' Contagens starts empty so callers can look up and add counters without checking for
            ' Nothing.
            Me.Contagens = New List(Of ContagensPorGeneroSituacao)
        End Sub

        Public Property Curso() As String
            Get
                Return Me._Curso
            End Get
            Set(ByVal value As String)
                Me._Curso = value
            End Set
        End Property

        Public Property Turma() As String
            Get
                Return Me._Turma
            End Get
            Set(ByVal value As String)
                Me._Turma = value
            End Set
        End Property

        Public Property Contagens() As Global.System.Collections.Generic.List(Of GraficoDistribuicaoGeneroProfissional.GeneroPorCursoTurma.ContagensPorGeneroSituacao)
            Get
                Return Me._Contagens
            End Get
            Set(ByVal value As Global.System.Collections.Generic.List(Of GraficoDistribuicaoGeneroProfissional.GeneroPorCursoTurma.ContagensPorGeneroSituacao))
                Me._Contagens = value
            End Set
        End Property

        ''' <summary>
        ''' Student counts for one status label, one counter per sex.
        ''' </summary>
        Public Class ContagensPorGeneroSituacao
            Inherits Object


            Private _Situacao As String
            Private _Masculino As Int32
            Private _Feminino As Int32

            Public Sub New()
                MyBase.New()
            End Sub

            Public Property Situacao() As String
                Get
                    Return Me._Situacao
                End Get
                Set(ByVal value As String)
                    Me._Situacao = value
                End Set
            End Property

            Public Property Masculino() As Int32
                Get
                    Return Me._Masculino
                End Get
                Set(ByVal value As Int32)
                    Me._Masculino = value
                End Set
            End Property

            Public Property Feminino() As Int32
                Get
                    Return Me._Feminino
                End Get
                Set(ByVal value As Int32)
                    Me._Feminino = value
                End Set
            End Property

        End Class

        ''' <summary>
        ''' The divisor is both sexes summed over the chosen labels. For example, M3 and F1 give
        ''' "75.00" here and "25.00" from PercentagemFeminino. A zero total returns "0.00" instead
        ''' of dividing by zero.
        ''' </summary>
        Public Function PercentagemMasculino(ByVal situacaoes As List(Of String)) As String
            Dim divisor As Double = Me.ContaPorSituacao(situacaoes)
            If divisor = 0 Then
                Return 0.ToString("0.00")
            End If

            ' The count is an Integer, but dividing it by the Double divisor gives a fractional
            ' result; it is formatted with the current culture's decimal separator.
            Return ((Me.ContaPorSituacaoGenero("m", situacaoes) / divisor) * 100).ToString("0.00")
        End Function

        Public Function PercentagemFeminino(ByVal situacaoes As List(Of String)) As String
            Dim divisor As Double = Me.ContaPorSituacao(situacaoes)
            If divisor = 0 Then
                Return 0.ToString("0.00")
            End If

            Return ((Me.ContaPorSituacaoGenero("f", situacaoes) / divisor) * 100).ToString("0.00")
        End Function

        Public Function ContaMasculinos(ByVal situacoes As List(Of String)) As Integer
            Return Me.ContaPorSituacaoGenero("m", situacoes)
        End Function

        Public Function ContaFemininos(ByVal situacoes As List(Of String)) As Integer
            Return Me.ContaPorSituacaoGenero("f", situacoes)
        End Function

        ''' <summary>
        ''' Only "m" is tested, case-insensitively, and any other value for genero sums the female
        ''' counters. A status is matched only when its exact label is in the list.
        ''' </summary>
        Private Function ContaPorSituacaoGenero(ByVal genero As String, ByVal situacoes As List(Of String)) As Integer
            If genero.ToLower = "m" Then
                Return Me.Contagens.Where(Function(x) situacoes.Contains(x.Situacao)).Sum(Function(x) x.Masculino)
            Else
                Return Me.Contagens.Where(Function(x) situacoes.Contains(x.Situacao)).Sum(Function(x) x.Feminino)
            End If
        End Function

        ''' <summary>
        ''' Same filter as ContaPorSituacaoGenero, applied once per sex and added together; it is
        ''' the divisor for both percentage methods.
        ''' </summary>
        Private Function ContaPorSituacao(ByVal situacoes As List(Of String)) As Integer
            Dim masculinos = Me.Contagens.Where(Function(x) situacoes.Contains(x.Situacao)).Sum(Function(x) x.Masculino)
            Return masculinos + Me.Contagens.Where(Function(x) situacoes.Contains(x.Situacao)).Sum(Function(x) x.Feminino)
        End Function

    End Class

#End Region

End Class
