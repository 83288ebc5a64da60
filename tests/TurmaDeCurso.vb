Imports BriteRix.DAL

' Test data on databases brought up to date: a professional course "Técnico de Informática (Nível 4)"
' with two subjects of its first year (100 and 50 hours), a class of that year, two modules of
' 50 hours in the first subject, two teachers in the first subject's shift, a lesson slot and
' two students enrolled in that shift, made through the DAL record classes.
Public Class TurmaDeCurso

    ''' <summary>
    ''' The school year of the course's start, the class, and the teachers' and enrolments' dates.
    ''' </summary>
    Public Const AnoLetivo As Integer = 2026
    Public ReadOnly Curso As New Curso()
    Public ReadOnly Turma As New Turma()
    Public ReadOnly Disciplinas As New List(Of DAL.Disciplina)
    Public ReadOnly Matrizes As New List(Of MatrizCurricular)
    Public ReadOnly Ofertas As New List(Of OfertaCurricular)
    Public ReadOnly Turnos As New List(Of OfertaTurno)
    Public ReadOnly Modulos As New List(Of ModuloCurricular)
    Public ReadOnly Distribuicoes As New List(Of DistribuicaoModulo)
    Public ReadOnly Professores As New List(Of Professor)
    Public ReadOnly ProfessoresTurno As New List(Of ProfessorTurno)
    Public ReadOnly Tempo As New AnoLectivoTempoLectivoTurma()
    Public ReadOnly Alunos As New List(Of DALIDENT.IdentAluno)
    Public ReadOnly Linhas As New List(Of LinhaMatricula)

    ''' <summary>
    ''' Each record is saved before the next one reads its key, so the order of these steps is
    ''' required.
    ''' </summary>
    Public Sub New()
        Curso.Nome = "Técnico de Informática (Nível 4)"
        Curso.Portaria = "Portaria n.º 916/2005"
        Curso.Fk_Escola = 1
        Curso.Fk_SistemaEnsino = 2
        Curso.AnoInicial = AnoLetivo
        Curso.Duracao = 3
        Curso.Save("teste")
        Turma.Fk_Ano = 14
        Turma.AnoLectivo = AnoLetivo
        Turma.Designacao = "A"
        Turma.NumeroOfertaCurso = 1
        Turma.Save("teste")
        ' Each tuple is a subject name and its hours. The abbreviation is its first three letters.
        For Each d In {("Matemática", 100.0), ("Inglês", 50.0)}
            Dim disciplina As New DAL.Disciplina() With {.NomeExtenso = d.Item1, .Sigla = d.Item1.Substring(0, 3)}
            disciplina.Save("teste")
            Disciplinas.Add(disciplina)
            ' Ordem is computed before the Add, so the two rows get 1 and 2.
            Dim matriz As New MatrizCurricular() With {.Fk_Curso = Curso.Pk_Curso, .Fk_Disciplina = disciplina.Pk_Disciplina, .Fk_ComponenteFormacao = 1, .Ordem = Matrizes.Count + 1, .CargaHorariaTotal = d.Item2}
            matriz.Save("teste")
            Matrizes.Add(matriz)
            Dim distribuicao As New DistribuicaoCurricular() With {.Fk_MatrizCurricular = matriz.Pk_MatrizCurricular, .Ano = 1, .Fk_Escola = 1}
            distribuicao.Save("teste")
            ' The offer links the subject's year-1 distribution to the class with the same hours
            ' as the matrix.
            Dim oferta As New OfertaCurricular() With {.Fk_DistribuicaoCurricular = distribuicao.Pk_DistribuicaoCurricular, .Fk_Turma = Turma.Pk_Turma, .Fk_Escola = 1, .CargaHoraria = d.Item2, .Ordem = Ofertas.Count + 1}
            oferta.Save("teste")
            Ofertas.Add(oferta)
            ' Each subject's offer gets one shift, numbered 0. Teachers and enrolments use the
            ' first one.
            Dim turno As New OfertaTurno() With {.Fk_OfertaCurricular = oferta.Pk_OfertaCurricular, .Numero = 0}
            turno.Save("teste")
            Turnos.Add(turno)
        Next
        For Each m In {"M1", "M2"}
            ' Numero is computed before the Add, giving 1 and 2.
            Dim modulo As New ModuloCurricular() With {.Numero = Modulos.Count + 1, .Codigo = m, .Designacao = "Módulo " & m, .CargaHoraria = 50, .Fk_Escola = 1}
            modulo.Save("teste")
            Modulos.Add(modulo)
            ' Both modules are tied to the first subject's matrix only.
            Call New ModuloDisciplina() With {.Fk_MatrizCurricular = Matrizes(0).Pk_MatrizCurricular, .Fk_ModuloCurricular = modulo.Pk_ModuloCurricular}.Save("teste")
            ' Modulos.Count is read after the Add, so Ordem and Numero equal the module's Numero:
            ' 1, then 2.
            Dim distribuicao As New DistribuicaoModulo() With {.Fk_OfertaCurricular = Ofertas(0).Pk_OfertaCurricular, .Fk_ModuloCurricular = modulo.Pk_ModuloCurricular, .Ordem = Modulos.Count, .Numero = Modulos.Count, .CargaHoraria = 50, .CargaHorariaTempos = 67}
            distribuicao.Save("teste")
            Distribuicoes.Add(distribuicao)
        Next
        For Each nome In {"Rui Manuel Sousa", "Teresa Maria Lopes"}
            ' Each teacher's tax number is 200000000 plus its index, so the two are distinct.
            Dim professor As New Professor() With {.Nome = nome, .NomeReduzido = "", .NumeroContribuinte = (200000000 + Professores.Count).ToString(), .Email = "p@escola.pt", .Apagado = False, .Fk_Escola = 1}
            professor.Save("teste")
            Professores.Add(professor)
            ' Both teachers go on the first subject's shift, active over the school year.
            Dim pt As New ProfessorTurno() With {.Fk_OfertaTurno = Turnos(0).Pk_OfertaTurno, .Fk_Professor = professor.Pk_Professor, .Activo = True, .Inicio = New Date(AnoLetivo, 9, 15), .Fim = New Date(AnoLetivo + 1, 6, 30)}
            pt.Save("teste")
            ProfessoresTurno.Add(pt)
        Next
        ' The slot is saved with no class or year keys.
        Tempo.Tempo = 1
        Tempo.HoraInicio = "08:30"
        Tempo.HoraTermo = "09:20"
        Tempo.Save("teste")
        For Each nome In {"Ana", "Bruno"}
            ' Process numbers are 100 and 101.
            Dim ident As New DALIDENT.IdentAluno() With {.Nome = nome, .Sexo = "F", .NumeroProcesso = 100 + Alunos.Count}
            ident.Save("teste")
            Alunos.Add(ident)
            ' Alunos.Count is read after the Add, so the order numbers are 1 and 2.
            Dim matricula As New Matricula() With {.Fk_Aluno = ident.Pk_IdentAluno, .NumeroOrdemTurma = Alunos.Count}
            matricula.Save("teste")
            ' Both students are enrolled only in the first subject's shift, with situation 1.
            Dim linha As New LinhaMatricula() With {.Fk_Matricula = matricula.Pk_Matricula, .Fk_OfertaTurno = Turnos(0).Pk_OfertaTurno, .Fk_SituacaoMatricula = 1, .DataSituacao = New Date(AnoLetivo, 9, 15)}
            linha.Save("teste")
            Linhas.Add(linha)
        Next
    End Sub

End Class
