Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports SubSonic

''' <summary>
''' Shared routines of the later update steps: the catalogue files of the UFCD areas and the
''' courses built on the base plan of a technical course (the sociocultural component, the given
''' scientific subjects, the technical placeholders and the FCT).
''' </summary>
Public Class Utils

    ''' <summary>Ministry codes of the technical placeholder subjects ("Disciplina Formação Técnica n").</summary>
    Private Shared ReadOnly CodigosDisciplinasTecnicasBase As Integer() = {-999991, -999992, -999993, -999994, -999995, -999996}

    ''' <summary>
    ''' The sociocultural component of the base plan, "key#order#hours#group#component" then the
    ''' modules: "c" marks internal codes, a bare number is a module key, "a-b" is a range.
    ''' </summary>
    Private Shared ReadOnly PlanoSociocultural As String() = {
        "578#1#320##13:c6086-6094",
        "399#2#220#21#13:89-97",
        "331#3#220#21#13:98-106,c6411-6417",
        "274#4#220#21#13:c5010-5018",
        "17#5#220#21#13:c5001-5009,c6396-6397",
        "401#6#220#21#13:c4325-4330",
        "333#7#220#21#13:c4331-4336,c6418-6423",
        "275#8#220#21#13:c4343-4348",
        "20#9#220#21#13:c4337-4342,c6398-6403",
        "63#10#220##13:107-112",
        "241#11#140##13:113-124,126-128,125,c6405-6408",
        "810#12#100##13:c2929-2934,c6437-6444"}

    Private Shared Function Modulos(ByVal Lista As String) As List(Of Integer)
        Dim r As New List(Of Integer)
        For Each parte In Lista.Split(","c)
            Dim porCodigo As Boolean = parte.StartsWith("c")
            Dim limites() As String = parte.TrimStart("c"c).Split("-"c)
            For n As Integer = CInt(limites(0)) To CInt(limites(limites.Length - 1))
                r.Add(If(porCodigo, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(n), n))
            Next
        Next
        Return r
    End Function

    ''' <summary>The course with this internal code, or 0.</summary>
    Private Shared Function DaPKCurso(ByVal NomeProvider As String, ByVal CodigoInternoCurso As Integer) As Integer
        Return Actualizacoes_Funcoes4.GetPKCursoPeloCodigoInterno(NomeProvider, CodigoInternoCurso)
    End Function

    ''' <summary>
    ''' Runs the catalogue file Ficheiro (an embedded resource holding the INSERT lines of one UFCD
    ''' area), with VersaoAtualizacao in place of the text "VersaoAtualizacao".
    ''' </summary>
    Public Shared Sub CreateAreaUFCD(ByVal Ficheiro As String, ByVal VersaoAtualizacao As String)
        Dim script As String = EmbeddedResourceLoader.LoadEmbeddedText(Ficheiro)
        Actualizacoes_Funcoes.ExecuteSQL(Cnn("SubSonicProvider"), script.Replace("VersaoAtualizacao", VersaoAtualizacao))
    End Sub

    ''' <summary>True when the UFCD catalogue already has units of the area.</summary>
    Public Shared Function ExisteUFCDNaArea(ByVal CodigoArea As String) As Boolean
        Return SQL.Q(BdItem.SubSonicProvider, "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = @CodigoArea)",
                     SQL.Parameter("CodigoArea", CodigoArea)).Rows.Count <> 0
    End Function

    ''' <summary>Creates the technical placeholder subjects that are missing.</summary>
    Public Shared Sub GaranteDisciplinasTecnicasBase(ByVal NomeProvider As String, ByVal LogVersao As String)
        For i As Integer = 0 To CodigosDisciplinasTecnicasBase.Length - 1
            Actualizacoes_Funcoes.CriaNovaDisciplina(NomeProvider, "Disciplina Formação Técnica " & (i + 1), "D.F.T. " & (i + 1), CodigosDisciplinasTecnicasBase(i), 0, LogVersao)
        Next
    End Sub

    ''' <summary>
    ''' Creates a technical course (10th year on, 3 years, vocational secondary) on the base plan,
    ''' unless a course with CodigoInternoCurso exists: sociocultural subjects 1 to 12, the
    ''' scientific subjects from 13 with their hours, the four technical placeholders 16 to 19 and
    ''' the FCT (323) at 20. The course is then marked official with its UFCD area and reference.
    ''' </summary>
    Public Shared Sub CriaNewCursoBase(ByVal NomeProvider As String, ByVal NomeCurso As String, ByVal CodigoInternoCurso As Integer, ByVal AreaFormacaoUFCD As Integer,
                                       ByVal CodigoReferenciaUFCD As String, ByVal CodigoReferenciaUFCDInt As Integer, ByVal CursoDoTipoUC As Boolean,
                                       ByVal DisciplinasCientificas As List(Of DiscCientifica), ByVal Portaria As String, ByVal LogVersao As String)
        If DaPKCurso(NomeProvider, CodigoInternoCurso) <> 0 Then Exit Sub
        GaranteDisciplinasTecnicasBase(NomeProvider, LogVersao)

        Dim plano As New List(Of String)
        Dim modulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        For Each linha In PlanoSociocultural
            Dim partes() As String = linha.Split(":"c)
            plano.Add(partes(0))
            modulosPorDisciplina.Add(CInt(partes(0).Split("#"c)(0)), Modulos(partes(1)))
        Next
        Dim ordem As Integer = 12
        For Each d In DisciplinasCientificas
            ordem += 1
            plano.Add(CInt(d.Disc) & "#" & ordem & "#" & d.Horas & "##6")
            modulosPorDisciplina.Add(CInt(d.Disc), New List(Of Integer))
        Next
        For i As Integer = 0 To 3
            Dim pk As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, CodigosDisciplinasTecnicasBase(i))
            plano.Add(pk & "#" & (16 + i) & "#0##14")
            modulosPorDisciplina.Add(pk, New List(Of Integer))
        Next
        plano.Add(CInt(Disciplina.FCT) & "#20#600##14")
        modulosPorDisciplina.Add(CInt(Disciplina.FCT), Modulos("c4871-4873"))

        Dim pkCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, 10, 3, 2, 5, plano, modulosPorDisciplina, CodigoReferenciaUFCDInt.ToString(), Portaria, LogVersao)
        SQL.X(Cnn(NomeProvider), "UPDATE C_Curso SET AreaFormacaoUFCD = @Area, CodigoReferenciaUFCD = @Referencia, CursoOficial = 1, CodigoInternoCurso = @CodigoInterno, CursoComUC = @UC WHERE (PK_Curso = @PKCurso)",
              SQL.Parameter("Area", AreaFormacaoUFCD.ToString()), SQL.Parameter("Referencia", CodigoReferenciaUFCD), SQL.Parameter("CodigoInterno", CodigoInternoCurso),
              SQL.Parameter("UC", CursoDoTipoUC), SQL.Parameter("PKCurso", pkCurso))
    End Sub

    ''' <summary>
    ''' Gives the UC courses (CursoComUC) the technical placeholder subjects they lack, in the
    ''' technical component with no hours. CodigoInternoCurso 0 takes every UC course; Ordem 0 puts
    ''' each new row after the course's last position.
    ''' </summary>
    Public Shared Sub GaranteNovasDisciplinasTecnicasCursosUC(ByVal NomeProvider As String, ByVal LogVersao As String, ByVal CodigoInternoCurso As Integer, ByVal Ordem As Integer)
        Dim cursos As DataTable = SQL.Q(Cnn(NomeProvider), "SELECT PK_Curso FROM C_Curso WHERE (CursoComUC = 1) AND (@CodigoInterno = 0 OR CodigoInternoCurso = @CodigoInterno)",
                                        SQL.Parameter("CodigoInterno", CodigoInternoCurso))
        For Each curso As DataRow In cursos.Rows
            For Each codigo In CodigosDisciplinasTecnicasBase
                Dim pkDisciplina As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, codigo)
                If pkDisciplina = 0 Then Continue For
                SQL.X(Cnn(NomeProvider), "INSERT INTO C_MatrizCurricular (FK_Curso, FK_Disciplina, Ordem, CargaHorariaTotal, FK_ComponenteFormacao, TemAvaliacaoExterna, FK_TipoAvaliacao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                      "SELECT @PKCurso, @Disciplina, CASE WHEN @Ordem = 0 THEN (SELECT ISNULL(MAX(Ordem), 0) + 1 FROM C_MatrizCurricular WHERE FK_Curso = @PKCurso) ELSE @Ordem END, 0, 14, 0, 2, GETDATE(), @LogVersao, GETDATE(), @LogVersao " &
                      "WHERE NOT EXISTS (SELECT 1 FROM C_MatrizCurricular WHERE FK_Curso = @PKCurso AND FK_Disciplina = @Disciplina)",
                      SQL.Parameter("PKCurso", CInt(curso(0))), SQL.Parameter("Disciplina", pkDisciplina), SQL.Parameter("Ordem", Ordem), SQL.Parameter("LogVersao", LogVersao))
            Next
        Next
    End Sub

    ''' <summary>
    ''' In the UC courses, a technical subject that stands twice in the plan keeps its first row;
    ''' the later rows and their module links are deleted.
    ''' </summary>
    Public Shared Sub RemoveDuplicatasDisciplinasTecnicasCursosUC(ByVal NomeProvider As String, ByVal LogVersao As String)
        Dim repetidas As String = "SELECT M.PK_MatrizCurricular FROM C_MatrizCurricular M INNER JOIN C_Curso C ON C.PK_Curso = M.FK_Curso " &
                                  "WHERE C.CursoComUC = 1 AND M.FK_ComponenteFormacao = 14 AND EXISTS (SELECT 1 FROM C_MatrizCurricular P " &
                                  "WHERE P.FK_Curso = M.FK_Curso AND P.FK_Disciplina = M.FK_Disciplina AND P.FK_ComponenteFormacao = 14 AND P.PK_MatrizCurricular < M.PK_MatrizCurricular)"
        For Each r As DataRow In SQL.Q(Cnn(NomeProvider), repetidas).Rows
            SQL.X(Cnn(NomeProvider), "DELETE FROM C_ModuloDisciplina WHERE FK_MatrizCurricular = @PK", SQL.Parameter("PK", CInt(r(0))))
            SQL.X(Cnn(NomeProvider), "DELETE FROM C_MatrizCurricular WHERE PK_MatrizCurricular = @PK", SQL.Parameter("PK", CInt(r(0))))
        Next
    End Sub

    ''' <summary>
    ''' Adds to the course with CodigoInternoCurso the scientific subjects it lacks, after its last
    ''' plan position, with their hours.
    ''' </summary>
    Public Shared Sub CompletaDisciplinasCientificasCursoBase(ByVal NomeProvider As String, ByVal CodigoInternoCurso As Integer, ByVal DisciplinasCientificas As List(Of DiscCientifica), ByVal LogVersao As String)
        Dim pkCurso As Integer = DaPKCurso(NomeProvider, CodigoInternoCurso)
        If pkCurso = 0 Then Exit Sub
        For Each d In DisciplinasCientificas
            SQL.X(Cnn(NomeProvider), "INSERT INTO C_MatrizCurricular (FK_Curso, FK_Disciplina, Ordem, CargaHorariaTotal, FK_ComponenteFormacao, TemAvaliacaoExterna, FK_TipoAvaliacao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                  "SELECT @PKCurso, @Disciplina, (SELECT ISNULL(MAX(Ordem), 0) + 1 FROM C_MatrizCurricular WHERE FK_Curso = @PKCurso), @Horas, 6, 0, 2, GETDATE(), @LogVersao, GETDATE(), @LogVersao " &
                  "WHERE NOT EXISTS (SELECT 1 FROM C_MatrizCurricular WHERE FK_Curso = @PKCurso AND FK_Disciplina = @Disciplina)",
                  SQL.Parameter("PKCurso", pkCurso), SQL.Parameter("Disciplina", CInt(d.Disc)), SQL.Parameter("Horas", CDbl(d.Horas)), SQL.Parameter("LogVersao", LogVersao))
        Next
    End Sub

End Class
