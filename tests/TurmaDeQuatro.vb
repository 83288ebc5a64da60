Imports BriteRix.DAL

' Test data: a professional course with one subject (PSI, module M1), a class of the 2026 school year and
' four students (two girls, two boys) enrolled in it, each graded in M1, made through the DAL record classes.
Public Class TurmaDeQuatro

    ''' <summary>
    ''' The school year used for the course, the class and every date below.
    ''' </summary>
    Public Const AnoLetivo As Integer = 2026
    Public ReadOnly Turma As New Turma()
    Public ReadOnly OfertaCurricular As New OfertaCurricular()
    Public ReadOnly OfertaTurno As New OfertaTurno()
    Public ReadOnly Alunos As New List(Of DALIDENT.IdentAluno)
    Public ReadOnly Matriculas As New List(Of Matricula)
    Public ReadOnly Linhas As New List(Of LinhaMatricula)
    ''' <summary>
    ''' These records are built with fixed values and saved in the constructor. Their keys exist
    ''' only after that.
    ''' </summary>
    Public ReadOnly Disciplina As New DAL.Disciplina() With {.NomeExtenso = "Programação e Sistemas de Informação", .Sigla = "PSI", .Fk_Escola = 1}
    Public ReadOnly Componente As New ComponenteFormacao() With {.Designacao = "Técnica", .Abreviatura = "T", .Ordem = 3}
    Public ReadOnly Modulo As New ModuloCurricular() With {.Numero = 1, .Codigo = "M1", .Designacao = "Algoritmia", .CargaHoraria = 30, .Fk_Escola = 1}
    ''' <summary>
    ''' Its offer and module keys are filled in only once both are saved.
    ''' </summary>
    Public ReadOnly DistribuicaoModulo As New DistribuicaoModulo() With {.Ordem = 1, .Numero = 1, .CargaHoraria = 30}

    ''' <summary>
    ''' The steps follow the keys: course, subject, component and module first, then matrix,
    ''' distribution, class, offer, shift and module distribution.
    ''' </summary>
    Public Sub New()
        Dim curso As New Curso() With {.Nome = "Técnico de Informática", .Fk_Escola = 1, .AnoInicial = AnoLetivo, .Duracao = 3}
        curso.Save("teste")
        Disciplina.Save("teste")
        Componente.Save("teste")
        Modulo.Save("teste")
        Dim matriz As New MatrizCurricular() With {.Fk_Curso = curso.Pk_Curso, .Fk_Disciplina = Disciplina.Pk_Disciplina, .Fk_ComponenteFormacao = Componente.Pk_ComponenteFormacao, .Ordem = 1}
        matriz.Save("teste")
        Dim distribuicao As New DistribuicaoCurricular() With {.Fk_MatrizCurricular = matriz.Pk_MatrizCurricular, .Ano = 10, .Fk_Escola = 1}
        distribuicao.Save("teste")
        ' The class fields match TurmaDeCurso's, so the class is designated "A".
        Turma.Fk_Ano = 14
        Turma.AnoLectivo = AnoLetivo
        Turma.Designacao = "A"
        Turma.NumeroOfertaCurso = 1
        Turma.Save("teste")
        OfertaCurricular.Fk_DistribuicaoCurricular = distribuicao.Pk_DistribuicaoCurricular
        OfertaCurricular.Fk_Turma = Turma.Pk_Turma
        OfertaCurricular.Fk_Escola = 1
        OfertaCurricular.CargaHoraria = 100
        OfertaCurricular.Save("teste")
        OfertaTurno.Fk_OfertaCurricular = OfertaCurricular.Pk_OfertaCurricular
        OfertaTurno.Numero = 0
        OfertaTurno.Save("teste")
        DistribuicaoModulo.Fk_OfertaCurricular = OfertaCurricular.Pk_OfertaCurricular
        DistribuicaoModulo.Fk_ModuloCurricular = Modulo.Pk_ModuloCurricular
        DistribuicaoModulo.Save("teste")

        ' Process numbers run from 100 to 103, which are the Processo values that the export tests
        ' expect.
        For Each aluno In {("Ana", "F"), ("Bruno", "M"), ("Carla", "F"), ("Duarte", "M")}
            Dim ident As New DALIDENT.IdentAluno() With {.Nome = aluno.Item1, .Sexo = aluno.Item2, .NumeroProcesso = 100 + Alunos.Count}
            ident.Save("teste")
            Alunos.Add(ident)
            ' The order number is read after the Add: 1 to 4.
            Dim matricula As New Matricula() With {.Fk_Aluno = ident.Pk_IdentAluno, .NumeroOrdemTurma = Alunos.Count}
            matricula.Save("teste")
            Matriculas.Add(matricula)
            Dim linha As New LinhaMatricula() With {.Fk_Matricula = matricula.Pk_Matricula, .Fk_OfertaTurno = OfertaTurno.Pk_OfertaTurno, .Fk_SituacaoMatricula = 1, .DataSituacao = New Date(AnoLetivo, 9, 15)}
            linha.Save("teste")
            Linhas.Add(linha)
            ' Each student has one M1 grade of 10 plus its position, so 11 to 14.
            Call New LinhaMatriculaModulo() With {.Fk_LinhaMatricula = linha.Pk_LinhaMatricula, .Fk_DistribuicaoModulo = DistribuicaoModulo.Pk_DistribuicaoModulo,
                .Nota = 10 + Alunos.Count, .DataNota = New Date(AnoLetivo, 12, 15), .Fk_SituacaoModulo = 1}.Save("teste")
        Next
    End Sub

    ' One 08:30-09:20 lesson of the class on the day, with the teacher in its shift for the school year: the
    ' teacher gives the lesson itself when DaAula, otherwise through the shift.
    Public Function Aula(dia As Date, professor As DALIDENT.Professor, daAula As Boolean) As HorarioData
        ' The teacher is saved here, so callers pass a new, unsaved record.
        professor.Save("teste")
        ' The teacher is always placed on the class's shift for the school year, whatever daAula
        ' is.
        Call New ProfessorTurno With {.Fk_OfertaTurno = OfertaTurno.Pk_OfertaTurno, .Fk_Professor = professor.Pk_Professor, .Inicio = New Date(AnoLetivo, 9, 1), .Fim = New Date(AnoLetivo + 1, 6, 30)}.Save("teste")
        ' A new school-year row is added on each call.
        Dim ano As New AnoLectivo With {.Ano = AnoLetivo, .Fk_Escola = 1}
        ano.Save("teste")
        ' Slot 1 belongs to this class and matches the lesson's hours.
        Call New AnoLectivoTempoLectivoTurma With {.Fk_AnoLectivo = ano.Pk_AnoLectivo, .Fk_TurmaSeAplicavel = Turma.Pk_Turma, .Tempo = 1, .HoraInicio = "08:30", .HoraTermo = "09:20"}.Save("teste")
        Dim celula As New HorarioData With {.Data = dia, .TempoLectivo = 1, .Fk_Turma = Turma.Pk_Turma, .Fk_OfertaCurricular = OfertaCurricular.Pk_OfertaCurricular,
                                            .Fk_OfertaTurno = OfertaTurno.Pk_OfertaTurno, .HoraInicio = "08:30", .HoraTermo = "09:20"}
        celula.Save("teste")
        ' Only with daAula is the teacher tied to the lesson itself.
        If daAula Then Call New HorarioProfessore With {.Fk_HorarioDatas = celula.Pk_HorarioDatas, .Fk_Professor = professor.Pk_Professor}.Save("teste")
        Return celula
    End Function

    ' The SIGE3 server at url as the lessons' export finds it: its teachers' group and this class's students.
    Public Function ServidorSige3(url As String) As Sige3ws36.SIGE3WebServiceSoapClient
        ' OpenConnection returns the newer proxy, which the lessons' export takes as its server.
        Dim ws = New SIGE3WebServiceConn.Sige3Connection().OpenConnection(url)
        ws.SalvarGrupo(New Sige3ws36.WSUtilizadorGrupo With {.Nome = "Docentes", .Tipo = Sige3ws36.UtilizadorGrupoTipos.professor, .ExternalID = ""}, True)
        For Each aluno In Alunos
            ' ExternalID is the student's key as text, which is what the exports match on.
            ws.SalvarUtilzador2(New Sige3ws36.WSUtilizador With {.ExternalID = CStr(aluno.Pk_IdentAluno), .Nome = aluno.Nome})
        Next
        Return ws
    End Function

End Class
