''' <summary>
''' Adds one course to the database, with its subjects and their curricular modules, unless a course
''' with the same name, initial year, duration, system and level is already there. Run hands the
''' school key to MotherRun in AtualizacaoHelper, and the ChildRun override calls the private
''' builder with a provider name and the internal course code 6005. The builder runs the existence
''' query, then creates modules subject by subject. For each subject it adds one '#'-separated entry
''' to a list and stores that subject's module keys in a dictionary under the same subject key. Both
''' collections go to CriaNovoCurso, and a final UPDATE sets the codes and the official flag on the
''' returned course key, while _LogVersao, the only instance state, is passed to every create call.
''' </summary>
Class Prof_2012657
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' _LogVersao is passed to every create call so that the created rows can be traced to this
    ''' update. Its number matches Version(), so the two should change together.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.657"

    ''' <summary>
    ''' Must stay in step with the number in _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        ' The text is a literal returned unchanged on every call. It is not read from _LogVersao,
        ' which holds the same number after the word Atualizacao.
        Return "2012.657"
    End Function

    ''' <summary>
    ''' The property has only a getter, and each read builds a new Date from constant parts, so any
    ''' two reads compare equal.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' CreatedOn is a fixed value. It does not depend on when the update runs.
            Return New Date(2024, 12, 3, 9, 25, 0)
        End Get
    End Property

    ''' <summary>
    ''' Run does nothing besides this call. The school key reaches MotherRun unchanged, and any
    ''' exception from it passes straight to the caller of Run, since nothing here catches it.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' Run delegates to MotherRun from AtualizacaoHelper, and the work itself is in ChildRun.
        MotherRun(pkEscola)
    End Sub
    ''' <summary>
    ''' ChildRun takes pkEscola only to match the override.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' pkEscola is not used here, so every school gets the same course. With the
        ' AreaFormacaoUFCD and CodigoReferenciaUFCD arguments at 0, the final update writes 0 to
        ' both columns.
        CriaNovoCursoEducFormJovensAreaMusica("SubSonicProvider", 6005, 0, 0)
    End Sub
    ''' <summary>
    ''' Creates the course with its subjects and twelve curricular modules per subject, then marks
    ''' it official. The SubSonic provider named by NomeProvider supplies the connection string and
    ''' is passed on to the helper calls. The two code arguments are stored as given, and 0 is
    ''' allowed.
    ''' </summary>
    Private Sub CriaNovoCursoEducFormJovensAreaMusica(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' Each entry is five '#'-separated fields. The first is the subject key and must equal
        ' that subject's key in ModulosUFCD. The second is its position. An empty fourth field
        ' shows as "##".
        Dim DisciplinasModulos As New List(Of String)
        ' One variable is reused for every subject. It is pointed at a new list before each
        ' subject after the first, so at any moment it refers to the list of the subject being
        ' built.
        Dim UFCDsModulo As New List(Of Integer)
        ' This maps each subject key to its module keys in creation order. It is passed to
        ' CriaNovoCurso together with DisciplinasModulos.
        Dim ModulosUFCD As New Dictionary(Of Integer, List(Of Integer))

        ' codigoExameFinal is never read in this method.
        Dim codigoExameFinal As Integer = 0

        '***** Dados do novo Curso *****
        Dim NomeCurso As String = "Educação e Formação de Jovens na Área da Música (A Partir De 2024/2025)"
        ' These four values feed both the existence query and CriaNovoCurso, so they must stay the
        ' same in both places.
        Dim AnoInicialCurso As Integer = 10
        ' DuracaoCurso = 3 goes into the query as Duracao = 3 and into CriaNovoCurso as the
        ' duration argument. The builder reads it nowhere else.
        Dim DuracaoCurso As Integer = 3
        ' A stored course with the same name but a different FK_SistemaEnsino value does not match
        ' the query, so the method would go on and create a new course next to it.
        Dim FKSistemaEnsino As Integer = 2
        ' FK_NivelEnsino must likewise be 5 for a stored course to count as this one. These two
        ' foreign-key values are also the sixth and seventh arguments of CriaNovoCurso.
        Dim FKNivelEnsino As Integer = 5

        '***** Dados dos Instrumentos Individuais *****
        Dim FKDisciplinaInstrumentoIndividualAcordeao As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        ' These three lookups run before the existence check, so they also run when the course is
        ' already there and the method returns early.
        Dim FKDisciplinaInstrumentoIndividualGaita As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        ' None of the three results is checked, so whatever each lookup returns is added as is to
        ' the list stored under key 323 near the end. These are the only three modules in this
        ' method that are looked up instead of created.
        Dim FKDisciplinaInstrumentoIndividualViolaCampanha As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        '***** Verificação se o Curso já Existe, se sim return *****
        Dim SQL As String = ""
        ' The course counts as present only when all five values match: name, initial year,
        ' duration, system and level. Changing any one of them makes a rerun create a second
        ' course.
        SQL = "SELECT PK_Curso "
        ' C_Curso is also the table the final UPDATE writes to, so the row this query looks for is
        ' the same kind of row the method ends up completing.
        SQL &= "FROM C_Curso "
        ' NomeCurso is spliced directly into the quoted literal. It must not contain a single
        ' quote, or the query text breaks.
        SQL &= "WHERE (Nome = '" & NomeCurso & "')"
        ' Integers are concatenated without quotes, so with the values above this clause reads AND
        ' (AnoInicial = 10).
        SQL &= " AND (AnoInicial = " & AnoInicialCurso & ")"
        ' With DuracaoCurso at 3, this becomes AND (Duracao = 3).
        SQL &= " AND (Duracao = " & DuracaoCurso & ")"
        ' With the value above, this becomes AND (FK_SistemaEnsino = 2).
        SQL &= " AND (FK_SistemaEnsino = " & FKSistemaEnsino & ")"
        ' The trailing space keeps the next fragment apart, so the finished text ends with AND
        ' (FK_NivelEnsino = 5) GROUP BY PK_Curso.
        SQL &= " AND (FK_NivelEnsino = " & FKNivelEnsino & ") "
        ' GROUP BY only removes repeated keys. Any row at all means the course exists.
        SQL &= "GROUP BY PK_Curso"

        ' Q returns a table, and only its row count is read.
        Dim resultadoCurso = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
        ' Verificar se retornou mais do que 0 registos (já existe curso)
        If resultadoCurso.Rows.Count <> 0 Then
            ' This is the only guard against repeats. Because it runs before any subject or module
            ' is created, a second run of an already applied update adds nothing.
            Exit Sub
        End If

        '***************************************************
        '************* 12º ANO Grupo 1 Musica **************
        '***************************************************

        '******* Musica *******
        DisciplinasModulos.Add("578#1#330##13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6980, 2023, _LogVersao)
        ' The fifth argument advances by one per module and by twelve per subject. Música uses
        ' 6980 to 6991, so Português starts at 6992 (6980 + 12) and Matemática at 7016 (6992 +
        ' 24).
        Dim pkModulo2M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6981, 2023, _LogVersao)
        ' Within a block the first three arguments move together: the module number, the same
        ' number as text, and the label Módulo n. The fourth argument is 0 and the sixth is 2023
        ' in every module call in this method.
        Dim pkModulo3M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6982, 2023, _LogVersao)
        ' The calls run one after another, and each returned key is held in its own variable.
        ' Nothing is added to the list until all twelve calls of this subject have returned.
        Dim pkModulo4M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6983, 2023, _LogVersao)
        Dim pkModulo5M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6984, 2023, _LogVersao)
        Dim pkModulo6M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6985, 2023, _LogVersao)
        Dim pkModulo7M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6986, 2023, _LogVersao)
        Dim pkModulo8M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6987, 2023, _LogVersao)
        Dim pkModulo9M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6988, 2023, _LogVersao)
        Dim pkModulo10M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 6989, 2023, _LogVersao)
        Dim pkModulo11M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 6990, 2023, _LogVersao)
        ' This is the last of the twelve Música calls: 6980 + 11 = 6991, the highest code in
        ' Música's block.
        Dim pkModulo12M1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 6991, 2023, _LogVersao)

        ' The list keeps creation order, so its first element is the key returned for "Módulo 1"
        ' and its twelfth is the key for "Módulo 12".
        With UFCDsModulo
            ' The With block adds to the list that UFCDsModulo refers to at this point. For Música
            ' that is the list created with the variable, so no reassignment is needed first.
            .Add(pkModulo1M1)
            .Add(pkModulo2M1)
            .Add(pkModulo3M1)
            .Add(pkModulo4M1)
            .Add(pkModulo5M1)
            .Add(pkModulo6M1)
            .Add(pkModulo7M1)
            .Add(pkModulo8M1)
            .Add(pkModulo9M1)
            .Add(pkModulo10M1)
            .Add(pkModulo11M1)
            ' After this Add the list holds twelve keys, ordered Módulo 1 to Módulo 12, and it is
            ' stored under 578 on the next step.
            .Add(pkModulo12M1)
        End With
        ' This key must equal the first '#' field of the matching DisciplinasModulos entry, "578".
        ' Dictionary.Add throws ArgumentException on a key already present. The keys looked up or
        ' created at run time must therefore never collide with the literal keys 578, 399, 331,
        ' 274, 17, 401, 333, 275, 20, 369, 345, 461, 98, 241 or 323.
        ModulosUFCD.Add(578, UFCDsModulo)

        '********** FIM **********
        '******* Portugues *******
        DisciplinasModulos.Add("399#2#220#21#13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6992, 2023, _LogVersao)
        ' Português runs from 6992 to 7003, twelve codes directly after Música's 6991 with no gap.
        Dim pkModulo2M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6993, 2023, _LogVersao)
        Dim pkModulo3M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6994, 2023, _LogVersao)
        Dim pkModulo4M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6995, 2023, _LogVersao)
        Dim pkModulo5M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6996, 2023, _LogVersao)
        Dim pkModulo6M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6997, 2023, _LogVersao)
        Dim pkModulo7M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6998, 2023, _LogVersao)
        Dim pkModulo8M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6999, 2023, _LogVersao)
        Dim pkModulo9M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7000, 2023, _LogVersao)
        Dim pkModulo10M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7001, 2023, _LogVersao)
        Dim pkModulo11M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7002, 2023, _LogVersao)
        ' 7003 = 6992 + 11 is the last Português code.
        Dim pkModulo12M2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7003, 2023, _LogVersao)

        ' A fresh list is needed before each subject. The dictionary keeps a reference to the list
        ' it was given, so refilling the previous list would change Música's modules and give it
        ' twenty-four of them.
        UFCDsModulo = New List(Of Integer)
        ' There are twelve Adds, one for each variable from pkModulo1M2 to pkModulo12M2. Adding a
        ' variable from another block here would attach that module to Português instead of its
        ' own subject.
        With UFCDsModulo
            .Add(pkModulo1M2)
            .Add(pkModulo2M2)
            .Add(pkModulo3M2)
            .Add(pkModulo4M2)
            .Add(pkModulo5M2)
            .Add(pkModulo6M2)
            .Add(pkModulo7M2)
            .Add(pkModulo8M2)
            .Add(pkModulo9M2)
            .Add(pkModulo10M2)
            .Add(pkModulo11M2)
            .Add(pkModulo12M2)
        End With
        ' Key 399 matches the entry "399#2#220#21#13" added at the top of this block, which puts
        ' Português at position 2.
        ModulosUFCD.Add(399, UFCDsModulo)

        '********** FIM **********
        '******* Ingles *******
        DisciplinasModulos.Add("331#3#165#21#13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7004, 2023, _LogVersao)
        ' Inglês codes run 7004 to 7015, one past Português's last code 7003.
        Dim pkModulo2Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7005, 2023, _LogVersao)
        Dim pkModulo3Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7006, 2023, _LogVersao)
        Dim pkModulo4Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7007, 2023, _LogVersao)
        Dim pkModulo5Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7008, 2023, _LogVersao)
        Dim pkModulo6Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7009, 2023, _LogVersao)
        Dim pkModulo7Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7010, 2023, _LogVersao)
        Dim pkModulo8Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7011, 2023, _LogVersao)
        Dim pkModulo9Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7012, 2023, _LogVersao)
        Dim pkModulo10Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7013, 2023, _LogVersao)
        Dim pkModulo11Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7014, 2023, _LogVersao)
        ' 7015 = 7004 + 11 closes the Inglês range.
        Dim pkModulo12Ing = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7015, 2023, _LogVersao)

        ' Without this new list, the Inglês keys would be appended to the list already stored
        ' under 399, giving Português twenty-four modules.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1Ing)
            .Add(pkModulo2Ing)
            .Add(pkModulo3Ing)
            .Add(pkModulo4Ing)
            .Add(pkModulo5Ing)
            .Add(pkModulo6Ing)
            .Add(pkModulo7Ing)
            .Add(pkModulo8Ing)
            .Add(pkModulo9Ing)
            .Add(pkModulo10Ing)
            .Add(pkModulo11Ing)
            .Add(pkModulo12Ing)
        End With
        ' Key 331 ties these twelve keys to the entry "331#3#165#21#13" at position 3.
        ModulosUFCD.Add(331, UFCDsModulo)
        '********** FIM **********
        '******* Matematica *******
        DisciplinasModulos.Add("274#4#165#21#13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7016, 2023, _LogVersao)
        ' Matemática codes run 7016 to 7027. The start equals 6980 + 3 × 12, three full blocks
        ' after Música's first code.
        Dim pkModulo2Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7017, 2023, _LogVersao)
        Dim pkModulo3Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7018, 2023, _LogVersao)
        Dim pkModulo4Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7019, 2023, _LogVersao)
        Dim pkModulo5Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7020, 2023, _LogVersao)
        Dim pkModulo6Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7021, 2023, _LogVersao)
        Dim pkModulo7Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7022, 2023, _LogVersao)
        Dim pkModulo8Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7023, 2023, _LogVersao)
        Dim pkModulo9Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7024, 2023, _LogVersao)
        Dim pkModulo10Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7025, 2023, _LogVersao)
        Dim pkModulo11Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7026, 2023, _LogVersao)
        Dim pkModulo12Mat = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7027, 2023, _LogVersao)

        ' A fresh list for Matemática leaves the twelve Inglês keys under 331 untouched.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1Mat)
            .Add(pkModulo2Mat)
            .Add(pkModulo3Mat)
            .Add(pkModulo4Mat)
            .Add(pkModulo5Mat)
            .Add(pkModulo6Mat)
            .Add(pkModulo7Mat)
            .Add(pkModulo8Mat)
            .Add(pkModulo9Mat)
            .Add(pkModulo10Mat)
            .Add(pkModulo11Mat)
            .Add(pkModulo12Mat)
        End With
        ' The Matemática entry "274#4#165#21#13" differs from the Inglês entry only in its key and
        ' position. The third, fourth and fifth fields are the same.
        ModulosUFCD.Add(274, UFCDsModulo)
        '********** FIM **********
        '******* TIC *******
        DisciplinasModulos.Add("17#5#165#21#13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7028, 2023, _LogVersao)
        ' TIC codes start at 7028 = 7016 + 12 and end at 7039.
        Dim pkModulo2TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7029, 2023, _LogVersao)
        Dim pkModulo3TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7030, 2023, _LogVersao)
        Dim pkModulo4TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7031, 2023, _LogVersao)
        Dim pkModulo5TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7032, 2023, _LogVersao)
        Dim pkModulo6TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7033, 2023, _LogVersao)
        Dim pkModulo7TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7034, 2023, _LogVersao)
        Dim pkModulo8TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7035, 2023, _LogVersao)
        Dim pkModulo9TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7036, 2023, _LogVersao)
        Dim pkModulo10TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7037, 2023, _LogVersao)
        Dim pkModulo11TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7038, 2023, _LogVersao)
        Dim pkModulo12TIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7039, 2023, _LogVersao)

        ' A fresh list for TIC keeps the list already stored under 274 at twelve keys.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1TIC)
            .Add(pkModulo2TIC)
            .Add(pkModulo3TIC)
            .Add(pkModulo4TIC)
            .Add(pkModulo5TIC)
            .Add(pkModulo6TIC)
            .Add(pkModulo7TIC)
            .Add(pkModulo8TIC)
            .Add(pkModulo9TIC)
            .Add(pkModulo10TIC)
            .Add(pkModulo11TIC)
            .Add(pkModulo12TIC)
        End With
        ' Key 17 is far smaller than the keys before it. The dictionary imposes no order and only
        ' needs each key to be new.
        ModulosUFCD.Add(17, UFCDsModulo)
        '********** FIM **********
        '******* Cult *******
        DisciplinasModulos.Add("401#6#220#21#13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7040, 2023, _LogVersao)
        ' Cult codes run 7040 to 7051, which is 7028 + 12 through 7040 + 11.
        Dim pkModulo2Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7041, 2023, _LogVersao)
        Dim pkModulo3Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7042, 2023, _LogVersao)
        Dim pkModulo4Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7043, 2023, _LogVersao)
        Dim pkModulo5Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7044, 2023, _LogVersao)
        Dim pkModulo6Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7045, 2023, _LogVersao)
        Dim pkModulo7Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7046, 2023, _LogVersao)
        Dim pkModulo8Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7047, 2023, _LogVersao)
        Dim pkModulo9Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7048, 2023, _LogVersao)
        Dim pkModulo10Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7049, 2023, _LogVersao)
        Dim pkModulo11Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7050, 2023, _LogVersao)
        Dim pkModulo12Cult = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7051, 2023, _LogVersao)

        ' A new list for Cult keeps TIC's keys under 17 unchanged.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1Cult)
            .Add(pkModulo2Cult)
            .Add(pkModulo3Cult)
            .Add(pkModulo4Cult)
            .Add(pkModulo5Cult)
            .Add(pkModulo6Cult)
            .Add(pkModulo7Cult)
            .Add(pkModulo8Cult)
            .Add(pkModulo9Cult)
            .Add(pkModulo10Cult)
            .Add(pkModulo11Cult)
            .Add(pkModulo12Cult)
        End With
        ' Key 401 ties this list to "401#6#220#21#13". Its third field, 220, is the same as
        ' Português's.
        ModulosUFCD.Add(401, UFCDsModulo)
        '********** FIM **********
        '******* EST *******
        DisciplinasModulos.Add("333#7#165#21#13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7052, 2023, _LogVersao)
        ' EST codes run 7052 to 7063, the seventh block of twelve: 6980 + 6 × 12 = 7052.
        Dim pkModulo2EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7053, 2023, _LogVersao)
        Dim pkModulo3EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7054, 2023, _LogVersao)
        Dim pkModulo4EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7055, 2023, _LogVersao)
        Dim pkModulo5EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7056, 2023, _LogVersao)
        Dim pkModulo6EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7057, 2023, _LogVersao)
        Dim pkModulo7EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7058, 2023, _LogVersao)
        Dim pkModulo8EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7059, 2023, _LogVersao)
        Dim pkModulo9EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7060, 2023, _LogVersao)
        Dim pkModulo10EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7061, 2023, _LogVersao)
        Dim pkModulo11EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7062, 2023, _LogVersao)
        Dim pkModulo12EST = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7063, 2023, _LogVersao)

        ' A new list for EST keeps Cult's twelve keys under 401 unchanged.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1EST)
            .Add(pkModulo2EST)
            .Add(pkModulo3EST)
            .Add(pkModulo4EST)
            .Add(pkModulo5EST)
            .Add(pkModulo6EST)
            .Add(pkModulo7EST)
            .Add(pkModulo8EST)
            .Add(pkModulo9EST)
            .Add(pkModulo10EST)
            .Add(pkModulo11EST)
            .Add(pkModulo12EST)
        End With
        ' Key 333 and the entry "333#7#165#21#13" place EST at position 7.
        ModulosUFCD.Add(333, UFCDsModulo)
        '********** FIM **********
        '******* UTIC *******
        DisciplinasModulos.Add("275#8#165#21#13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7064, 2023, _LogVersao)
        ' UTIC codes run 7064 to 7075, starting twelve past EST's first code.
        Dim pkModulo2UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7065, 2023, _LogVersao)
        Dim pkModulo3UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7066, 2023, _LogVersao)
        Dim pkModulo4UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7067, 2023, _LogVersao)
        Dim pkModulo5UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7068, 2023, _LogVersao)
        Dim pkModulo6UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7069, 2023, _LogVersao)
        Dim pkModulo7UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7070, 2023, _LogVersao)
        Dim pkModulo8UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7071, 2023, _LogVersao)
        Dim pkModulo9UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7072, 2023, _LogVersao)
        Dim pkModulo10UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7073, 2023, _LogVersao)
        Dim pkModulo11UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7074, 2023, _LogVersao)
        Dim pkModulo12UTIC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7075, 2023, _LogVersao)

        ' A new list for UTIC, so the keys stored under 333 stay at twelve.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1UTIC)
            .Add(pkModulo2UTIC)
            .Add(pkModulo3UTIC)
            .Add(pkModulo4UTIC)
            .Add(pkModulo5UTIC)
            .Add(pkModulo6UTIC)
            .Add(pkModulo7UTIC)
            .Add(pkModulo8UTIC)
            .Add(pkModulo9UTIC)
            .Add(pkModulo10UTIC)
            .Add(pkModulo11UTIC)
            .Add(pkModulo12UTIC)
        End With
        ' Key 275 links these keys to the entry "275#8#165#21#13" at position 8.
        ModulosUFCD.Add(275, UFCDsModulo)
        '********** FIM **********
        '******* TD *******
        DisciplinasModulos.Add("20#9#165#21#13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7076, 2023, _LogVersao)
        ' TD codes run 7076 to 7087.
        Dim pkModulo2TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7077, 2023, _LogVersao)
        Dim pkModulo3TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7078, 2023, _LogVersao)
        Dim pkModulo4TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7079, 2023, _LogVersao)
        Dim pkModulo5TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7080, 2023, _LogVersao)
        Dim pkModulo6TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7081, 2023, _LogVersao)
        Dim pkModulo7TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7082, 2023, _LogVersao)
        Dim pkModulo8TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7083, 2023, _LogVersao)
        Dim pkModulo9TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7084, 2023, _LogVersao)
        Dim pkModulo10TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7085, 2023, _LogVersao)
        Dim pkModulo11TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7086, 2023, _LogVersao)
        Dim pkModulo12TD = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7087, 2023, _LogVersao)

        ' A new list for TD, so UTIC's list under 275 is left as it is.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1TD)
            .Add(pkModulo2TD)
            .Add(pkModulo3TD)
            .Add(pkModulo4TD)
            .Add(pkModulo5TD)
            .Add(pkModulo6TD)
            .Add(pkModulo7TD)
            .Add(pkModulo8TD)
            .Add(pkModulo9TD)
            .Add(pkModulo10TD)
            .Add(pkModulo11TD)
            .Add(pkModulo12TD)
        End With
        ' TD is the last of the eight subjects, Português to TD, whose entries carry 21 in the
        ' fourth field.
        ModulosUFCD.Add(20, UFCDsModulo)
        '********** FIM **********
        '******* EV *******
        DisciplinasModulos.Add("369#10#165##13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7088, 2023, _LogVersao)
        ' EV codes run 7088 to 7099.
        Dim pkModulo2EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7089, 2023, _LogVersao)
        Dim pkModulo3EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7090, 2023, _LogVersao)
        Dim pkModulo4EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7091, 2023, _LogVersao)
        Dim pkModulo5EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7092, 2023, _LogVersao)
        Dim pkModulo6EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7093, 2023, _LogVersao)
        Dim pkModulo7EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7094, 2023, _LogVersao)
        Dim pkModulo8EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7095, 2023, _LogVersao)
        Dim pkModulo9EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7096, 2023, _LogVersao)
        Dim pkModulo10EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7097, 2023, _LogVersao)
        Dim pkModulo11EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7098, 2023, _LogVersao)
        Dim pkModulo12EV = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7099, 2023, _LogVersao)

        ' A new list for EV keeps TD's keys under 20 unchanged.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1EV)
            .Add(pkModulo2EV)
            .Add(pkModulo3EV)
            .Add(pkModulo4EV)
            .Add(pkModulo5EV)
            .Add(pkModulo6EV)
            .Add(pkModulo7EV)
            .Add(pkModulo8EV)
            .Add(pkModulo9EV)
            .Add(pkModulo10EV)
            .Add(pkModulo11EV)
            .Add(pkModulo12EV)
        End With
        ' The entry "369#10#165##13" has an empty fourth field. Música's entry and every entry
        ' after this one have the same empty field.
        ModulosUFCD.Add(369, UFCDsModulo)
        '********** FIM **********
        '******* CMEP *******
        DisciplinasModulos.Add("345#11#165##13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7100, 2023, _LogVersao)
        ' CMEP codes run 7100 to 7111, the last block before the first subject whose key is found
        ' at run time.
        Dim pkModulo2CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7101, 2023, _LogVersao)
        Dim pkModulo3CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7102, 2023, _LogVersao)
        Dim pkModulo4CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7103, 2023, _LogVersao)
        Dim pkModulo5CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7104, 2023, _LogVersao)
        Dim pkModulo6CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7105, 2023, _LogVersao)
        Dim pkModulo7CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7106, 2023, _LogVersao)
        Dim pkModulo8CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7107, 2023, _LogVersao)
        Dim pkModulo9CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7108, 2023, _LogVersao)
        Dim pkModulo10CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7109, 2023, _LogVersao)
        Dim pkModulo11CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7110, 2023, _LogVersao)
        Dim pkModulo12CMEP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7111, 2023, _LogVersao)

        ' A new list for CMEP keeps EV's twelve keys under 369.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1CMEP)
            .Add(pkModulo2CMEP)
            .Add(pkModulo3CMEP)
            .Add(pkModulo4CMEP)
            .Add(pkModulo5CMEP)
            .Add(pkModulo6CMEP)
            .Add(pkModulo7CMEP)
            .Add(pkModulo8CMEP)
            .Add(pkModulo9CMEP)
            .Add(pkModulo10CMEP)
            .Add(pkModulo11CMEP)
            .Add(pkModulo12CMEP)
        End With
        ' 345 is the eleventh literal key. All eleven blocks so far run unconditionally, so by
        ' here both collections hold eleven items.
        ModulosUFCD.Add(345, UFCDsModulo)
        '********** FIM **********
        '******* MatemáticaP *******
        Dim pkMP = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoInterno(NomeProvider, 2)
        ' The key comes from the internal code 2, so the subject's id depends on the target
        ' database. When the lookup gives 0, this subject, its twelve modules and its dictionary
        ' entry are all skipped together. That keeps DisciplinasModulos and ModulosUFCD in step.
        If pkMP <> 0 Then
            ' The key comes first so that it lines up with ModulosUFCD.Add(pkMP, ...) below. The
            ' position 12 stays fixed whether or not the subject is present.
            DisciplinasModulos.Add(pkMP & "#12#82##13")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7112, 2023, _LogVersao)
            ' The codes 7112 to 7123 belong to this subject alone. When pkMP is 0 they are never
            ' passed, and CMEC still starts at 7124, so no other subject shifts to take them.
            Dim pkModulo2MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7113, 2023, _LogVersao)
            Dim pkModulo3MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7114, 2023, _LogVersao)
            Dim pkModulo4MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7115, 2023, _LogVersao)
            Dim pkModulo5MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7116, 2023, _LogVersao)
            Dim pkModulo6MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7117, 2023, _LogVersao)
            Dim pkModulo7MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7118, 2023, _LogVersao)
            Dim pkModulo8MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7119, 2023, _LogVersao)
            Dim pkModulo9MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7120, 2023, _LogVersao)
            Dim pkModulo10MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7121, 2023, _LogVersao)
            Dim pkModulo11MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7122, 2023, _LogVersao)
            Dim pkModulo12MP = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7123, 2023, _LogVersao)

            ' This list is built only inside the If. When pkMP is 0, UFCDsModulo still refers to
            ' CMEP's list until CMEC replaces it.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1MP)
                .Add(pkModulo2MP)
                .Add(pkModulo3MP)
                .Add(pkModulo4MP)
                .Add(pkModulo5MP)
                .Add(pkModulo6MP)
                .Add(pkModulo7MP)
                .Add(pkModulo8MP)
                .Add(pkModulo9MP)
                .Add(pkModulo10MP)
                .Add(pkModulo11MP)
                ' These are twelve keys for this conditional subject, the same count as for the
                ' unconditional ones.
                .Add(pkModulo12MP)
            End With
            ' The key is computed at run time. If it equals a literal key added earlier, such as
            ' 578, this Add throws.
            ModulosUFCD.Add(pkMP, UFCDsModulo)
        End If
        '********** FIM **********
        '******** CMEC *******
        DisciplinasModulos.Add("461#13#330##13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7124, 2023, _LogVersao)
        ' CMEC codes run 7124 to 7135 whether or not the subject above was created.
        Dim pkModulo2CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7125, 2023, _LogVersao)
        Dim pkModulo3CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7126, 2023, _LogVersao)
        Dim pkModulo4CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7127, 2023, _LogVersao)
        Dim pkModulo5CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7128, 2023, _LogVersao)
        Dim pkModulo6CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7129, 2023, _LogVersao)
        Dim pkModulo7CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7130, 2023, _LogVersao)
        Dim pkModulo8CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7131, 2023, _LogVersao)
        Dim pkModulo9CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7132, 2023, _LogVersao)
        Dim pkModulo10CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7133, 2023, _LogVersao)
        Dim pkModulo11CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7134, 2023, _LogVersao)
        Dim pkModulo12CMEC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7135, 2023, _LogVersao)

        ' A new list for CMEC is needed here in both branches above. If pkMP was 0, the variable
        ' would otherwise still point at CMEP's stored list.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1CMEC)
            .Add(pkModulo2CMEC)
            .Add(pkModulo3CMEC)
            .Add(pkModulo4CMEC)
            .Add(pkModulo5CMEC)
            .Add(pkModulo6CMEC)
            .Add(pkModulo7CMEC)
            .Add(pkModulo8CMEC)
            .Add(pkModulo9CMEC)
            .Add(pkModulo10CMEC)
            .Add(pkModulo11CMEC)
            .Add(pkModulo12CMEC)
        End With
        ' Key 461 matches "461#13#330##13". Its third field, 330, is the same as Música's.
        ModulosUFCD.Add(461, UFCDsModulo)
        '********** FIM **********
        '******* Physics *******
        DisciplinasModulos.Add("98#14#165##13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7136, 2023, _LogVersao)
        ' Physics codes run 7136 to 7147.
        Dim pkModulo2Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7137, 2023, _LogVersao)
        Dim pkModulo3Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7138, 2023, _LogVersao)
        Dim pkModulo4Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7139, 2023, _LogVersao)
        Dim pkModulo5Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7140, 2023, _LogVersao)
        Dim pkModulo6Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7141, 2023, _LogVersao)
        Dim pkModulo7Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7142, 2023, _LogVersao)
        Dim pkModulo8Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7143, 2023, _LogVersao)
        Dim pkModulo9Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7144, 2023, _LogVersao)
        Dim pkModulo10Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7145, 2023, _LogVersao)
        Dim pkModulo11Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7146, 2023, _LogVersao)
        Dim pkModulo12Physics = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7147, 2023, _LogVersao)

        ' A new list for Physics keeps CMEC's keys under 461 unchanged.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1Physics)
            .Add(pkModulo2Physics)
            .Add(pkModulo3Physics)
            .Add(pkModulo4Physics)
            .Add(pkModulo5Physics)
            .Add(pkModulo6Physics)
            .Add(pkModulo7Physics)
            .Add(pkModulo8Physics)
            .Add(pkModulo9Physics)
            .Add(pkModulo10Physics)
            .Add(pkModulo11Physics)
            .Add(pkModulo12Physics)
        End With
        ' Key 98 places Physics at position 14. It is the last literal key before the run of
        ' subjects created by CriaNovaDisciplina.
        ModulosUFCD.Add(98, UFCDsModulo)
        '********** FIM **********
        '******* Fisico-Quimica *******
        Dim pkFisQuim = Actualizacoes_Funcoes.CriaNovaDisciplina("Fisico-Quimica", "F.Q.", _LogVersao)
        ' CriaNovaDisciplina is called even though the block below depends on a non-zero result. A
        ' 0 drops the subject and its modules, but the course is still created without them.
        If pkFisQuim <> 0 Then
            ' The entry and the dictionary key both use pkFisQuim. They must use the same value or
            ' the subject loses its modules.
            DisciplinasModulos.Add(pkFisQuim & "#15#193##13")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7148, 2023, _LogVersao)
            ' Fisico-Quimica codes run 7148 to 7159. Like the other conditional blocks, they are
            ' skipped as a whole when the key is 0.
            Dim pkModulo2FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7149, 2023, _LogVersao)
            Dim pkModulo3FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7150, 2023, _LogVersao)
            Dim pkModulo4FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7151, 2023, _LogVersao)
            Dim pkModulo5FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7152, 2023, _LogVersao)
            Dim pkModulo6FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7153, 2023, _LogVersao)
            Dim pkModulo7FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7154, 2023, _LogVersao)
            Dim pkModulo8FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7155, 2023, _LogVersao)
            Dim pkModulo9FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7156, 2023, _LogVersao)
            Dim pkModulo10FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7157, 2023, _LogVersao)
            Dim pkModulo11FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7158, 2023, _LogVersao)
            Dim pkModulo12FQ = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7159, 2023, _LogVersao)

            ' A new list for Fisico-Quimica, filled only when the key test has passed.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1FQ)
                .Add(pkModulo2FQ)
                .Add(pkModulo3FQ)
                .Add(pkModulo4FQ)
                .Add(pkModulo5FQ)
                .Add(pkModulo6FQ)
                .Add(pkModulo7FQ)
                .Add(pkModulo8FQ)
                .Add(pkModulo9FQ)
                .Add(pkModulo10FQ)
                .Add(pkModulo11FQ)
                .Add(pkModulo12FQ)
            End With
            ' If CriaNovaDisciplina returns a key equal to a literal key already stored, such as
            ' 578 or 98, this Add throws after the twelve modules above have been created.
            ModulosUFCD.Add(pkFisQuim, UFCDsModulo)
        End If
        '********** FIM **********
        '******* P *******
        DisciplinasModulos.Add("241#16#165##13")
        '******* 1 *******
        '       Modulo1
        Dim pkModulo1P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7160, 2023, _LogVersao)
        ' P codes run 7160 to 7171. This block has no If, because its key 241 is a literal.
        Dim pkModulo2P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7161, 2023, _LogVersao)
        Dim pkModulo3P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7162, 2023, _LogVersao)
        Dim pkModulo4P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7163, 2023, _LogVersao)
        Dim pkModulo5P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7164, 2023, _LogVersao)
        Dim pkModulo6P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7165, 2023, _LogVersao)
        Dim pkModulo7P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7166, 2023, _LogVersao)
        Dim pkModulo8P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7167, 2023, _LogVersao)
        Dim pkModulo9P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7168, 2023, _LogVersao)
        Dim pkModulo10P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7169, 2023, _LogVersao)
        Dim pkModulo11P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7170, 2023, _LogVersao)
        Dim pkModulo12P = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7171, 2023, _LogVersao)

        ' A new list for P. If the Fisico-Quimica block ran, the variable still points at the list
        ' stored under pkFisQuim.
        UFCDsModulo = New List(Of Integer)
        With UFCDsModulo
            .Add(pkModulo1P)
            .Add(pkModulo2P)
            .Add(pkModulo3P)
            .Add(pkModulo4P)
            .Add(pkModulo5P)
            .Add(pkModulo6P)
            .Add(pkModulo7P)
            .Add(pkModulo8P)
            .Add(pkModulo9P)
            .Add(pkModulo10P)
            .Add(pkModulo11P)
            .Add(pkModulo12P)
        End With
        ' Key 241 belongs to the entry at position 16, whose third field is 165 like most of the
        ' earlier subjects.
        ModulosUFCD.Add(241, UFCDsModulo)
        '********** FIM **********
        '******** TM *******
        Dim pkTM = Actualizacoes_Funcoes.CriaNovaDisciplina("Tecnologias da Música", "T.M.", _LogVersao)
        ' Skipping this block on a 0 key leaves position 17 unused. The later entries keep their
        ' literal positions from 18 on, so nothing is renumbered.
        If pkTM <> 0 Then
            ' The last field is 6 here, where the general subjects above use 13. The third field
            ' is 16.
            DisciplinasModulos.Add(pkTM & "#17#16##6")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7172, 2023, _LogVersao)
            ' T.M. codes run 7172 to 7183.
            Dim pkModulo2TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7173, 2023, _LogVersao)
            Dim pkModulo3TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7174, 2023, _LogVersao)
            Dim pkModulo4TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7175, 2023, _LogVersao)
            Dim pkModulo5TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7176, 2023, _LogVersao)
            Dim pkModulo6TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7177, 2023, _LogVersao)
            Dim pkModulo7TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7178, 2023, _LogVersao)
            Dim pkModulo8TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7179, 2023, _LogVersao)
            Dim pkModulo9TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7180, 2023, _LogVersao)
            Dim pkModulo10TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7181, 2023, _LogVersao)
            Dim pkModulo11TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7182, 2023, _LogVersao)
            Dim pkModulo12TM = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7183, 2023, _LogVersao)

            ' A new list for T.M. keeps P's twelve keys under 241 unchanged.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1TM)
                .Add(pkModulo2TM)
                .Add(pkModulo3TM)
                .Add(pkModulo4TM)
                .Add(pkModulo5TM)
                .Add(pkModulo6TM)
                .Add(pkModulo7TM)
                .Add(pkModulo8TM)
                .Add(pkModulo9TM)
                .Add(pkModulo10TM)
                .Add(pkModulo11TM)
                .Add(pkModulo12TM)
            End With
            ' pkTM is used both in the entry string and here, so the entry and its modules share
            ' one key for this subject.
            ModulosUFCD.Add(pkTM, UFCDsModulo)
        End If
        '********** FIM **********
        '******* FMA *******
        Dim pkFMA = Actualizacoes_Funcoes.CriaNovaDisciplina("Formação Musical e Auditiva", "F.M.A.", _LogVersao)
        ' This is the same 0 test as for the other created subjects. A 0 leaves both collections
        ' without an F.M.A. item.
        If pkFMA <> 0 Then
            ' Like T.M., this subject uses 6 as the last field. It sits at position 18.
            DisciplinasModulos.Add(pkFMA & "#18#187##6")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7184, 2023, _LogVersao)
            ' F.M.A. codes run 7184 to 7195.
            Dim pkModulo2FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7185, 2023, _LogVersao)
            Dim pkModulo3FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7186, 2023, _LogVersao)
            Dim pkModulo4FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7187, 2023, _LogVersao)
            Dim pkModulo5FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7188, 2023, _LogVersao)
            Dim pkModulo6FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7189, 2023, _LogVersao)
            Dim pkModulo7FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7190, 2023, _LogVersao)
            Dim pkModulo8FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7191, 2023, _LogVersao)
            Dim pkModulo9FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7192, 2023, _LogVersao)
            Dim pkModulo10FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7193, 2023, _LogVersao)
            Dim pkModulo11FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7194, 2023, _LogVersao)
            Dim pkModulo12FMA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7195, 2023, _LogVersao)

            ' A new list for F.M.A., so any list already stored under pkTM keeps its twelve keys.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1FMA)
                .Add(pkModulo2FMA)
                .Add(pkModulo3FMA)
                .Add(pkModulo4FMA)
                .Add(pkModulo5FMA)
                .Add(pkModulo6FMA)
                .Add(pkModulo7FMA)
                .Add(pkModulo8FMA)
                .Add(pkModulo9FMA)
                .Add(pkModulo10FMA)
                .Add(pkModulo11FMA)
                .Add(pkModulo12FMA)
            End With
            ' After this Add, T.M. and F.M.A. are the two subjects so far whose entry ends in 6.
            ' I.C. follows with the same last field.
            ModulosUFCD.Add(pkFMA, UFCDsModulo)
        End If
        '********** FIM **********
        '******** INTC *******
        Dim pkINTC = Actualizacoes_Funcoes.CriaNovaDisciplina("Introdução à Composição", "I.C.", _LogVersao)
        ' If I.C.'s key is 0, both collections lose this item and position 19 is left unused.
        If pkINTC <> 0 Then
            ' Like T.M. and F.M.A., this subject uses 6 as the last field. It sits at position 19.
            DisciplinasModulos.Add(pkINTC & "#19#17##6")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7196, 2023, _LogVersao)
            ' I.C. codes run 7196 to 7207.
            Dim pkModulo2INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7197, 2023, _LogVersao)
            Dim pkModulo3INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7198, 2023, _LogVersao)
            Dim pkModulo4INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7199, 2023, _LogVersao)
            Dim pkModulo5INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7200, 2023, _LogVersao)
            Dim pkModulo6INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7201, 2023, _LogVersao)
            Dim pkModulo7INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7202, 2023, _LogVersao)
            Dim pkModulo8INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7203, 2023, _LogVersao)
            Dim pkModulo9INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7204, 2023, _LogVersao)
            Dim pkModulo10INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7205, 2023, _LogVersao)
            Dim pkModulo11INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7206, 2023, _LogVersao)
            Dim pkModulo12INTC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7207, 2023, _LogVersao)

            ' A new list for I.C. The previous list may belong to F.M.A., T.M. or Fisico-Quimica,
            ' depending on which keys were non-zero, or else to P.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1INTC)
                .Add(pkModulo2INTC)
                .Add(pkModulo3INTC)
                .Add(pkModulo4INTC)
                .Add(pkModulo5INTC)
                .Add(pkModulo6INTC)
                .Add(pkModulo7INTC)
                .Add(pkModulo8INTC)
                .Add(pkModulo9INTC)
                .Add(pkModulo10INTC)
                .Add(pkModulo11INTC)
                .Add(pkModulo12INTC)
            End With
            ' The key pkINTC is the same value as the first field of the "#19#17##6" entry built
            ' above.
            ModulosUFCD.Add(pkINTC, UFCDsModulo)
        End If
        '********** FIM **********
        '******** II *******
        Dim pkII = Actualizacoes_Funcoes.CriaNovaDisciplina("Instrumento Individual", "I.I.", _LogVersao)
        ' Instrumento Individual's block runs only for a non-zero key, like every subject in this
        ' method whose key comes from a call.
        If pkII <> 0 Then
            ' From here on the subjects use 14 as the last field.
            DisciplinasModulos.Add(pkII & "#20#208##14")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7208, 2023, _LogVersao)
            ' I.I. codes run 7208 to 7219.
            Dim pkModulo2II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7209, 2023, _LogVersao)
            Dim pkModulo3II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7210, 2023, _LogVersao)
            Dim pkModulo4II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7211, 2023, _LogVersao)
            Dim pkModulo5II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7212, 2023, _LogVersao)
            Dim pkModulo6II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7213, 2023, _LogVersao)
            Dim pkModulo7II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7214, 2023, _LogVersao)
            Dim pkModulo8II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7215, 2023, _LogVersao)
            Dim pkModulo9II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7216, 2023, _LogVersao)
            Dim pkModulo10II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7217, 2023, _LogVersao)
            Dim pkModulo11II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7218, 2023, _LogVersao)
            Dim pkModulo12II = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7219, 2023, _LogVersao)

            ' A new list for I.I., so the keys of whichever subject was stored last stay as they
            ' are.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1II)
                .Add(pkModulo2II)
                .Add(pkModulo3II)
                .Add(pkModulo4II)
                .Add(pkModulo5II)
                .Add(pkModulo6II)
                .Add(pkModulo7II)
                .Add(pkModulo8II)
                .Add(pkModulo9II)
                .Add(pkModulo10II)
                .Add(pkModulo11II)
                .Add(pkModulo12II)
            End With
            ' This entry sits at position 20 with third field 208.
            ModulosUFCD.Add(pkII, UFCDsModulo)
        End If
        '********** FIM **********
        '******* PC *******
        Dim pkPC = Actualizacoes_Funcoes.CriaNovaDisciplina("Prática de Conjunto", "P.C.", _LogVersao)
        ' A 0 key for P.C. drops position 21 from the course.
        If pkPC <> 0 Then
            ' Entry for P.C. at position 21, with third field 297 and last field 14.
            DisciplinasModulos.Add(pkPC & "#21#297##14")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7220, 2023, _LogVersao)
            ' P.C. codes run 7220 to 7231.
            Dim pkModulo2PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7221, 2023, _LogVersao)
            Dim pkModulo3PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7222, 2023, _LogVersao)
            Dim pkModulo4PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7223, 2023, _LogVersao)
            Dim pkModulo5PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7224, 2023, _LogVersao)
            Dim pkModulo6PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7225, 2023, _LogVersao)
            Dim pkModulo7PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7226, 2023, _LogVersao)
            Dim pkModulo8PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7227, 2023, _LogVersao)
            Dim pkModulo9PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7228, 2023, _LogVersao)
            Dim pkModulo10PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7229, 2023, _LogVersao)
            Dim pkModulo11PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7230, 2023, _LogVersao)
            Dim pkModulo12PC = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7231, 2023, _LogVersao)

            ' A new list for P.C.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1PC)
                .Add(pkModulo2PC)
                .Add(pkModulo3PC)
                .Add(pkModulo4PC)
                .Add(pkModulo5PC)
                .Add(pkModulo6PC)
                .Add(pkModulo7PC)
                .Add(pkModulo8PC)
                .Add(pkModulo9PC)
                .Add(pkModulo10PC)
                .Add(pkModulo11PC)
                .Add(pkModulo12PC)
            End With
            ' The key pkPC matches the first field of the entry added at the top of this If.
            ModulosUFCD.Add(pkPC, UFCDsModulo)
        End If
        '********** FIM **********
        '******* PIN *******
        Dim pkPIN = Actualizacoes_Funcoes.CriaNovaDisciplina("Prática Individual e de Naipe", "P.I.N.", _LogVersao)
        ' Test for P.I.N. When it fails, position 22 is left unused.
        If pkPIN <> 0 Then
            ' This subject and P.I.N. II below use the same field values apart from their
            ' position, 22 and 23.
            DisciplinasModulos.Add(pkPIN & "#22#165##14")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7232, 2023, _LogVersao)
            ' P.I.N. codes run 7232 to 7243.
            Dim pkModulo2PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7233, 2023, _LogVersao)
            Dim pkModulo3PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7234, 2023, _LogVersao)
            Dim pkModulo4PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7235, 2023, _LogVersao)
            Dim pkModulo5PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7236, 2023, _LogVersao)
            Dim pkModulo6PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7237, 2023, _LogVersao)
            Dim pkModulo7PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7238, 2023, _LogVersao)
            Dim pkModulo8PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7239, 2023, _LogVersao)
            Dim pkModulo9PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7240, 2023, _LogVersao)
            Dim pkModulo10PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7241, 2023, _LogVersao)
            Dim pkModulo11PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7242, 2023, _LogVersao)
            Dim pkModulo12PIN = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7243, 2023, _LogVersao)

            ' A new list for P.I.N. keeps P.C.'s list, if any, at twelve keys.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1PIN)
                .Add(pkModulo2PIN)
                .Add(pkModulo3PIN)
                .Add(pkModulo4PIN)
                .Add(pkModulo5PIN)
                .Add(pkModulo6PIN)
                .Add(pkModulo7PIN)
                .Add(pkModulo8PIN)
                .Add(pkModulo9PIN)
                .Add(pkModulo10PIN)
                .Add(pkModulo11PIN)
                .Add(pkModulo12PIN)
            End With
            ' P.I.N. and P.I.N. II come from separate CriaNovaDisciplina calls with different
            ' names and short names. Their keys must differ, or the Add for P.I.N. II throws.
            ModulosUFCD.Add(pkPIN, UFCDsModulo)
        End If
        '********** FIM **********
        '******* PIN2 *******
        Dim pkPIN2 = Actualizacoes_Funcoes.CriaNovaDisciplina("Prática Individual e de Naipe II", "P.I.N. II", _LogVersao)
        ' Test for P.I.N. II. When it fails, position 23 is left unused.
        If pkPIN2 <> 0 Then
            ' The key is concatenated as text with no padding, so an integer key k gives the entry
            ' "k#23#165##14".
            DisciplinasModulos.Add(pkPIN2 & "#23#165##14")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7244, 2023, _LogVersao)
            ' P.I.N. II codes run 7244 to 7255.
            Dim pkModulo2PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7245, 2023, _LogVersao)
            Dim pkModulo3PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7246, 2023, _LogVersao)
            Dim pkModulo4PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7247, 2023, _LogVersao)
            Dim pkModulo5PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7248, 2023, _LogVersao)
            Dim pkModulo6PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7249, 2023, _LogVersao)
            Dim pkModulo7PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7250, 2023, _LogVersao)
            Dim pkModulo8PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7251, 2023, _LogVersao)
            Dim pkModulo9PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7252, 2023, _LogVersao)
            Dim pkModulo10PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7253, 2023, _LogVersao)
            Dim pkModulo11PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7254, 2023, _LogVersao)
            Dim pkModulo12PIN2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7255, 2023, _LogVersao)

            ' A new list for P.I.N. II.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1PIN2)
                .Add(pkModulo2PIN2)
                .Add(pkModulo3PIN2)
                .Add(pkModulo4PIN2)
                .Add(pkModulo5PIN2)
                .Add(pkModulo6PIN2)
                .Add(pkModulo7PIN2)
                .Add(pkModulo8PIN2)
                .Add(pkModulo9PIN2)
                .Add(pkModulo10PIN2)
                .Add(pkModulo11PIN2)
                .Add(pkModulo12PIN2)
            End With
            ' pkPIN2 must also differ from every literal key and from each created key added
            ' above.
            ModulosUFCD.Add(pkPIN2, UFCDsModulo)
        End If
        '********** FIM **********
        '******* PPA *******
        Dim pkPPA = Actualizacoes_Funcoes.CriaNovaDisciplina("PPA", "PPA", _LogVersao)
        ' Test for PPA. If it fails, positions 24 and 25 are both absent from the list.
        If pkPPA <> 0 Then
            ' The position jumps from 23 to 25. Position 24 appears nowhere in this list.
            DisciplinasModulos.Add(pkPPA & "#25#70##14")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7256, 2023, _LogVersao)
            ' PPA codes run 7256 to 7267. This is the last block before Fisico, which creates no
            ' modules and uses no codes.
            Dim pkModulo2PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7257, 2023, _LogVersao)
            Dim pkModulo3PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7258, 2023, _LogVersao)
            Dim pkModulo4PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7259, 2023, _LogVersao)
            Dim pkModulo5PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7260, 2023, _LogVersao)
            Dim pkModulo6PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7261, 2023, _LogVersao)
            Dim pkModulo7PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7262, 2023, _LogVersao)
            Dim pkModulo8PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7263, 2023, _LogVersao)
            Dim pkModulo9PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7264, 2023, _LogVersao)
            Dim pkModulo10PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7265, 2023, _LogVersao)
            Dim pkModulo11PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7266, 2023, _LogVersao)
            Dim pkModulo12PPA = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7267, 2023, _LogVersao)

            ' A new list for PPA.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1PPA)
                .Add(pkModulo2PPA)
                .Add(pkModulo3PPA)
                .Add(pkModulo4PPA)
                .Add(pkModulo5PPA)
                .Add(pkModulo6PPA)
                .Add(pkModulo7PPA)
                .Add(pkModulo8PPA)
                .Add(pkModulo9PPA)
                .Add(pkModulo10PPA)
                .Add(pkModulo11PPA)
                .Add(pkModulo12PPA)
            End With
            ' The key pkPPA belongs to the entry at position 25, whose third field is 70.
            ModulosUFCD.Add(pkPPA, UFCDsModulo)
        End If
        '********** FIM **********
        '******* Fisico *******
        DisciplinasModulos.Add("323#26#600##14")
        ' This subject gets no new modules. Its list holds the three instrument keys looked up at
        ' the top, so it has three entries, not twelve.
        UFCDsModulo = New List(Of Integer)
        ' These three keys were resolved before the existence query, so this list is filled
        ' without any create call.
        With UFCDsModulo
            ' The first key comes from internal code 4871.
            .Add(FKDisciplinaInstrumentoIndividualAcordeao)
            ' The second key comes from internal code 4872.
            .Add(FKDisciplinaInstrumentoIndividualGaita)
            ' The third key comes from internal code 4873, so the list order follows the codes
            ' 4871, 4872 and 4873.
            .Add(FKDisciplinaInstrumentoIndividualViolaCampanha)
        End With
        ' The key 323 is a literal here, so it must not equal any key produced at run time above,
        ' or Add throws.
        ModulosUFCD.Add(323, UFCDsModulo)
        '********** FIM **********

        '******* Ed. Física *******
        Dim pkEF = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoInterno(NomeProvider, 1)
        ' pkEF comes from the same lookup as pkMP but with internal code 1. A 0 result skips
        ' position 27.
        If pkEF <> 0 Then
            ' The key is computed at run time, so it must not equal a literal key already added,
            ' or the dictionary Add below throws.
            DisciplinasModulos.Add(pkEF & "#27#1##14")
            '******* 1 *******
            '       Modulo1
            Dim pkModulo1EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7268, 2023, _LogVersao)
            ' Ed. Física codes run 7268 to 7279, continuing from PPA's 7267 because Fisico used
            ' none.
            Dim pkModulo2EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7269, 2023, _LogVersao)
            Dim pkModulo3EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7270, 2023, _LogVersao)
            Dim pkModulo4EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7271, 2023, _LogVersao)
            Dim pkModulo5EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7272, 2023, _LogVersao)
            Dim pkModulo6EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7273, 2023, _LogVersao)
            Dim pkModulo7EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7274, 2023, _LogVersao)
            Dim pkModulo8EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7275, 2023, _LogVersao)
            Dim pkModulo9EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7276, 2023, _LogVersao)
            Dim pkModulo10EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7277, 2023, _LogVersao)
            Dim pkModulo11EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7278, 2023, _LogVersao)
            Dim pkModulo12EF = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7279, 2023, _LogVersao)

            ' A fresh list matters most here, because the previous list holds Fisico's three
            ' instrument keys. Refilling that list would give key 323 fifteen keys.
            UFCDsModulo = New List(Of Integer)
            With UFCDsModulo
                .Add(pkModulo1EF)
                .Add(pkModulo2EF)
                .Add(pkModulo3EF)
                .Add(pkModulo4EF)
                .Add(pkModulo5EF)
                .Add(pkModulo6EF)
                .Add(pkModulo7EF)
                .Add(pkModulo8EF)
                .Add(pkModulo9EF)
                .Add(pkModulo10EF)
                .Add(pkModulo11EF)
                .Add(pkModulo12EF)
            End With
            ' After this Add both collections hold the same number of items, between 15 and 26,
            ' because every entry string was added together with its dictionary key. The existence
            ' check looks only for the course, so if any step throws before CriaNovoCurso, a later
            ' run passes the check and makes every create call again.
            ModulosUFCD.Add(pkEF, UFCDsModulo)
        End If
        '********** FIM **********

        'Cria novo curso
        Dim pkCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicialCurso, DuracaoCurso, FKSistemaEnsino, FKNivelEnsino, DisciplinasModulos, ModulosUFCD, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)
        ' This runs only after CriaNovoCurso and targets the key it returned. Official status, the
        ' internal code (6005 from ChildRun) and both codes are written in a separate update.
        ' AreaFormacaoUFCD and CodigoReferenciaUFCD are quoted, but CodigoInternoCurso is written
        ' unquoted. With the ChildRun arguments both codes are 0.
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCurso & ")"
        ' If the key returned above matches no row, this update changes nothing and raises no
        ' error, so the course is left without these values.
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
    End Sub

End Class
