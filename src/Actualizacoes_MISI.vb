Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' The MISI (ministry information system) fills that CriaTabela and CriaCampo run right after they
''' add a MISI table or column: they match the school's subjects, courses and professions with the
''' MISI lists already loaded (Actualizacoes_Excel loads them from the MISI sheets).
''' </summary>
Public Class Actualizacoes_MISI

    ''' <summary>
    ''' Each subject whose full name is the name of exactly one MISI subject gets that subject's
    ''' code (C_Disciplina.Cod_MISI); the others keep 0.
    ''' </summary>
    Public Shared Sub ColocaCodigosDisciplinasMISI(ByVal NomeProvider As String)
        SQL.X(Cnn(NomeProvider), "UPDATE C_Disciplina SET Cod_MISI = (SELECT MIN(M.CodDisc) FROM D_DisciplinasMISI M WHERE M.Disciplina = C_Disciplina.NomeExtenso) " &
              "WHERE (ISNULL(Cod_MISI, 0) = 0) AND ((SELECT COUNT(*) FROM D_DisciplinasMISI M WHERE M.Disciplina = C_Disciplina.NomeExtenso) = 1)", SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Each course whose name, without the " (A Partir De ...)" that follows it, is the name of
    ''' exactly one MISI course (CEF, EFA, vocational) gets that course's code (C_Curso.Cod_ME).
    ''' </summary>
    Public Shared Sub ColocaCodigosCursos(ByVal NomeProvider As String)
        Dim cnnP As String = Cnn(NomeProvider)
        Dim misi As DataTable = SQL.Q(cnnP, "SELECT CodigoMISI, Descricao FROM D_CursosCEF_EFA_Prof_MEMISI WHERE (Descricao IS NOT NULL)", SQL.EmptyParam)
        Dim cursos As DataTable = SQL.Q(cnnP, "SELECT PK_Curso, Nome FROM C_Curso WHERE (ISNULL(Cod_ME, 0) = 0)", SQL.EmptyParam)
        For Each c As DataRow In cursos.Rows
            Dim nome As String = CStr(c("Nome"))
            If nome.Contains(" (") Then nome = nome.Substring(0, nome.IndexOf(" ("))
            Dim achados = misi.AsEnumerable().Where(Function(m) String.Equals(CStr(m("Descricao")).Trim(), nome.Trim(), StringComparison.OrdinalIgnoreCase)).ToList()
            If achados.Count <> 1 OrElse IsDBNull(achados(0)("CodigoMISI")) Then Continue For
            SQL.X(cnnP, "UPDATE C_Curso SET Cod_ME = @Codigo WHERE (PK_Curso = @PK)", SQL.Parameter("Codigo", achados(0)("CodigoMISI")), SQL.Parameter("PK", c("PK_Curso")))
        Next
    End Sub

    ''' <summary>Loads the MISI list of CEF, EFA and vocational courses from its sheet.</summary>
    Public Shared Sub PreencheTabelaCursosCEF_EFA_Prof(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean)
        Actualizacoes_Excel.ColocaCursosCEF_EFA_Prof_MISI(NomeProvider, VersaoWeb, "")
    End Sub

    ''' <summary>
    ''' A profession code that stands twice in D_ProfissaoMISI keeps its first row: each later row is
    ''' recorded in D_Profissao_MISI_Apagada with the row that replaces it, the students' parents
    ''' (identification database) that named it are pointed at the kept row, and it is deleted.
    ''' </summary>
    Public Shared Sub RectificaProfissoesDuplicadas(ByVal NomeProvider As String)
        Dim cnnP As String = Cnn(NomeProvider)
        Dim cnnI As String = Cnn("SubSonicProviderIdentificacao")
        Dim dt As DataTable = SQL.Q(cnnP, "SELECT P.PK_ProfissaoMISI, P.CodProf, P.Profissao, P.Classe_id, P.IDDordazoN, P.IDDordazoT, " &
                                    "(SELECT MIN(V.PK_ProfissaoMISI) FROM D_ProfissaoMISI V WHERE V.CodProf = P.CodProf) AS Valido FROM D_ProfissaoMISI P " &
                                    "WHERE P.PK_ProfissaoMISI > (SELECT MIN(V.PK_ProfissaoMISI) FROM D_ProfissaoMISI V WHERE V.CodProf = P.CodProf)", SQL.EmptyParam)
        For Each r As DataRow In dt.Rows
            SQL.X(cnnP, "INSERT INTO D_Profissao_MISI_Apagada (FK_ProfissaoMISI, FK_ProfissaoMISIValido, CodProf, Profissao, Classe_id, IDDordazoN, IDDordazoT) VALUES (@PK, @Valido, @CodProf, @Profissao, @Classe, @DordazoN, @DordazoT)",
                  SQL.Parameter("PK", r("PK_ProfissaoMISI")), SQL.Parameter("Valido", r("Valido")), SQL.Parameter("CodProf", r("CodProf")), SQL.Parameter("Profissao", r("Profissao")),
                  SQL.Parameter("Classe", r("Classe_id")), SQL.Parameter("DordazoN", r("IDDordazoN")), SQL.Parameter("DordazoT", r("IDDordazoT")))
            For Each campo In {"Codigo_Prof_Pai", "Codigo_Prof_Mae"}
                SQL.X(cnnI, "UPDATE I_IdentAluno SET " & campo & " = @Valido WHERE (" & campo & " = @PK)", SQL.Parameter("Valido", r("Valido")), SQL.Parameter("PK", r("PK_ProfissaoMISI")))
            Next
            SQL.X(cnnP, "DELETE FROM D_ProfissaoMISI WHERE (PK_ProfissaoMISI = @PK)", SQL.Parameter("PK", r("PK_ProfissaoMISI")))
        Next
    End Sub

    ' The school typologies and the ENES course codes are given nowhere (no sheet or script holds
    ' them), so their new tables stay empty.
    Public Shared Sub PreencheTabelaTipologiaEcola(ByVal NomeProvider As String)
    End Sub

    Public Shared Sub ColocaRegistosCursosENES(ByVal NomeProvider As String)
    End Sub

End Class
