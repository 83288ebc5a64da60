' Creates one course record, the one named by nomeCurso, together with its thirteen disciplines
' and their modules, as a single versioned update step, and does nothing when a course with the
' same name, starting year, duration, system and level already exists. Run passes the school key
' to the inherited MotherRun, and ChildRun calls the private builder with a fixed provider name.
' The builder checks C_Curso, then fills a list of '#'-separated discipline strings and a
' dictionary from discipline key to module IDs, and hands both to CriaNovoCurso. Module IDs are
' looked up by internal code only after the calls that create those modules, and the final UPDATE
' needs the key that CriaNovoCurso returns, so the order of the steps matters throughout.
Imports System.Collections.Generic
Imports SubSonic
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core
Imports InovarServices.GestorSingleton

''' <summary>
''' Connects to the update framework in two ways: through the IUpdateBD members Run and CreatedOn,
''' and through the AtualizacaoHelper overrides ChildRun and Version. The digits 2012387 appear in
''' the class name, the version string and the tags passed to the creation helpers, so a copy of
''' this class for a new step must change all of them together.
''' </summary>
Friend Class Prof_2012387
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Runs the course builder against the provider named "SubSonicProvider". The builder uses that
    ''' one name to get the connection string for its own queries and as the first argument of
    ''' CriaNovoCurso, so every read and write here goes through the same provider.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        CriaNovoCursoCursoBasicoMusica("SubSonicProvider")
    End Sub
    ''' <summary>
    ''' Version label for this step: the class-name digits with a dot after the first four, matching
    ''' the "V_2012387" tag passed to CriaNovoCurso.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.387"
    End Function
    ''' <summary>
    ''' Fixed timestamp reported through IUpdateBD; it is built from constants, so every read on
    ''' every instance returns the same value.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 8, 1, 16, 10, 0)
        End Get
    End Property
    ''' <summary>
    ''' Entry point required by IUpdateBD; it hands the school key straight to the inherited
    ''' MotherRun and does no other work here.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub


    ''' <summary>
    ''' Builds the course only when no matching C_Curso row exists. It collects discipline strings
    ''' in ListaDisciplinas and module ID lists in ListaDisciplinasModulos, keyed by discipline,
    ''' then passes both to CriaNovoCurso and sets extra columns on the row it creates. When the
    ''' lookup finds a row, the method returns without creating disciplines, modules or the course.
    ''' </summary>
    Private Sub CriaNovoCursoCursoBasicoMusica(NomeProvider As String)
        ' Holds one string per discipline with five '#'-separated fields: the discipline key, a
        ' position that runs 1, 2 and then 4 to 14 in order of addition, a number, a field that is
        ' empty except for 21 in the second entry, and a final number. For example,
        ' "578#1#360##13" splits into 578, 1, 360, empty and 13.
        Dim ListaDisciplinas As New List(Of String)
        ' Scratch list that is reassigned to a fresh List before each discipline. The dictionary
        ' keeps a reference to whichever list was added, so refilling one shared list would leave
        ' every key pointing at the same final contents.
        Dim ListaModulosDisciplinas As New List(Of Integer)
        ' Maps each discipline key, the first field of its ListaDisciplinas string, to its nine
        ' module IDs. Dictionary.Add throws on a key that is already present, so every discipline
        ' key added here must be distinct.
        Dim ListaDisciplinasModulos As New Dictionary(Of Integer, List(Of Integer))
        ' Holds the key returned by the most recent CriaNovaDisciplina call. Each created
        ' discipline reads it twice, once for its string and once for its dictionary key, before
        ' the next call overwrites it.
        Dim ID_Disciplina As Integer = 0

        ' These five values filter the existence query and are also passed unchanged to
        ' CriaNovoCurso, so the check and the insert stay consistent as long as both use these
        ' variables.
        Dim nomeCurso As String = "Básico de Música (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 7
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 4
        Dim PK_Curso As Integer
        Dim SQL As String = ""
        SQL = "SELECT PK_Curso "
        SQL += "FROM C_Curso "
        ' The name is placed between single quotes in the SQL text. It contains no quote now, but
        ' a new name with an apostrophe would need it doubled for the statement to stay valid. The
        ' four numbers are Integers, so concatenation yields plain digits, e.g. "AnoInicial = 7".
        SQL += "WHERE (Nome = '" & nomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        ' GROUP BY collapses duplicate keys. Only the row count is used below, so a match of one
        ' row has the same effect as several.
        SQL += "GROUP BY PK_Curso"
        ' Q receives the provider's default connection string and no parameters; the returned
        ' DataTable is read only for its Rows.Count.
        Dim dt As DataTable = Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, EmptyParam)
        ' Zero rows means no such course exists. All data creation is inside this branch, so a
        ' later run that finds the course row skips every creation call.
        If dt.Rows.Count = 0 Then
            ' Discipline 578 uses existing modules only. No modules are created for it, and its
            ' nine IDs are fetched by internal codes 6086 to 6094.
            ListaDisciplinas.Add("578#1#360##13")
            ListaModulosDisciplinas = New List(Of Integer)
            ' DaIDModuloPeloCodigoInterno turns an internal module code into a module ID. List.Add
            ' appends, so the list keeps the order of the calls, with 6086 first.
            ListaModulosDisciplinas.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
            ListaModulosDisciplinas.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
            ListaModulosDisciplinas.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
            ListaModulosDisciplinas.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
            ListaModulosDisciplinas.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
            ListaModulosDisciplinas.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
            ListaModulosDisciplinas.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
            ListaModulosDisciplinas.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
            ListaModulosDisciplinas.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
            ' Stored under the same key 578 that opens its discipline string, which is how each
            ' string is matched to its modules.
            ListaDisciplinasModulos.Add(578, ListaModulosDisciplinas)

            ' Each following discipline uses one pattern: create nine modules numbered 1 to 9 with
            ' consecutive internal codes, then look those codes up to get their IDs. The codes
            ' continue without gaps across blocks of nine: 6098-6106 here, then blocks starting at
            ' 6107, 6116, 6125 and so on, up to 6197-6205. That is 108 codes across twelve blocks.
            ListaDisciplinas.Add("398#2#300#21#13")
            ListaModulosDisciplinas = New List(Of Integer)
            ' The arguments are the module number, its text form, the display name, a zero, the
            ' internal code and the "Prof_2012387" tag. The With block below looks up these same
            ' codes, so these creation calls must come first.
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6098, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6099, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6100, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6101, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6102, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6103, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6104, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6105, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6106, "Prof_2012387")
            ' Each lookup code matches one created just above, in the same order, so position i in
            ' the list holds the module named Módulo i.
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6098))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6099))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6100))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6101))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6102))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6103))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6104))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6105))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6106))
            End With
            ' 398 is both the first field of "398#2#300#21#13" and this dictionary key; the two
            ' must stay equal.
            ListaDisciplinasModulos.Add(398, ListaModulosDisciplinas)

            ' Unlike fixed keys such as 578 or 398, this discipline is created here and its key
            ' comes back from CriaNovaDisciplina. The string is therefore built by concatenation:
            ' if the call returned 950, the entry would be "950#4#360##13".
            ID_Disciplina = Actualizacoes_Funcoes.CriaNovaDisciplina("Ciências Físicas e Naturais", "C.F.N.", "")
            ListaDisciplinas.Add(ID_Disciplina & "#4#360##13")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6107, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6108, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6109, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6110, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6111, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6112, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6113, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6114, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6115, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6107))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6108))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6109))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6110))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6111))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6112))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6113))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6114))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6115))
            End With
            ' Keyed by the returned ID, which must not equal any other key in the dictionary,
            ' including fixed ones such as 578, or Add throws.
            ListaDisciplinasModulos.Add(ID_Disciplina, ListaModulosDisciplinas)

            ' Same pattern as the block above, with codes 6116 to 6124. ID_Disciplina is
            ' overwritten here, after the previous value has been used for both its string and its
            ' dictionary entry.
            ID_Disciplina = Actualizacoes_Funcoes.CriaNovaDisciplina("Ciências Humanas e Sociais", "C.H.S.", "")
            ListaDisciplinas.Add(ID_Disciplina & "#5#480##13")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6116, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6117, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6118, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6119, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6120, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6121, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6122, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6123, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6124, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6116))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6117))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6118))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6119))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6120))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6121))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6122))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6123))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6124))
            End With
            ListaDisciplinasModulos.Add(ID_Disciplina, ListaModulosDisciplinas)

            ' Existing discipline 461 with new modules 6125 to 6133. Its last field is 6, the only
            ' entry whose last field is neither 13 nor 14.
            ListaDisciplinas.Add("461#6#300##6")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6125, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6126, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6127, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6128, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6129, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6130, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6131, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6132, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6133, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6125))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6126))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6127))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6128))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6129))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6130))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6131))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6132))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6133))
            End With
            ListaDisciplinasModulos.Add(461, ListaModulosDisciplinas)

            ' From this entry on, every discipline string ends in 14; the earlier ones end in 13
            ' or 6.
            ListaDisciplinas.Add("324#7#440##14")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6134, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6135, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6136, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6137, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6138, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6139, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6140, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6141, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6142, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6134))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6135))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6136))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6137))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6138))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6139))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6140))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6141))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6142))
            End With
            ListaDisciplinasModulos.Add(324, ListaModulosDisciplinas)

            ' Existing discipline 909 with codes 6143 to 6151. Its third field, 40, is the
            ' smallest in the list.
            ListaDisciplinas.Add("909#8#40##14")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6143, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6144, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6145, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6146, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6147, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6148, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6149, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6150, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6151, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6143))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6144))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6145))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6146))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6147))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6148))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6149))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6150))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6151))
            End With
            ListaDisciplinasModulos.Add(909, ListaModulosDisciplinas)

            ' Created discipline at position 9, with codes 6152 to 6160.
            ID_Disciplina = Actualizacoes_Funcoes.CriaNovaDisciplina("Técnica Instrumental", "T.I.", "")
            ListaDisciplinas.Add(ID_Disciplina & "#9#120##14")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6152, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6153, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6154, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6155, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6156, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6157, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6158, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6159, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6160, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6152))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6153))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6154))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6155))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6156))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6157))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6158))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6159))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6160))
            End With
            ListaDisciplinasModulos.Add(ID_Disciplina, ListaModulosDisciplinas)

            ' Created discipline at position 10, with codes 6161 to 6169.
            ID_Disciplina = Actualizacoes_Funcoes.CriaNovaDisciplina("Instrumento Principal", "I.P.", "")
            ListaDisciplinas.Add(ID_Disciplina & "#10#160##14")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6161, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6162, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6163, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6164, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6165, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6166, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6167, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6168, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6169, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6161))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6162))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6163))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6164))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6165))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6166))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6167))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6168))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6169))
            End With
            ListaDisciplinasModulos.Add(ID_Disciplina, ListaModulosDisciplinas)

            ' Existing discipline 910 with codes 6170 to 6178. The literal 910 here must match the
            ' one in the dictionary Add below.
            ListaDisciplinas.Add("910#11#240##14")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6170, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6171, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6172, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6173, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6174, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6175, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6176, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6177, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6178, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6170))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6171))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6172))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6173))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6174))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6175))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6176))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6177))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6178))
            End With
            ListaDisciplinasModulos.Add(910, ListaModulosDisciplinas)

            ' Created discipline with codes 6179 to 6187. Its third field, 600, is the largest in
            ' the list.
            ID_Disciplina = Actualizacoes_Funcoes.CriaNovaDisciplina("Prática Individual e de Naipe", "P.I.N", "")
            ListaDisciplinas.Add(ID_Disciplina & "#12#600##14")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6179, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6180, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6181, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6182, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6183, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6184, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6185, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6186, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6187, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6179))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6180))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6181))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6182))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6183))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6184))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6185))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6186))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6187))
            End With
            ListaDisciplinasModulos.Add(ID_Disciplina, ListaModulosDisciplinas)

            ' Last created discipline, with codes 6188 to 6196. In total, six disciplines come
            ' from CriaNovaDisciplina and seven use fixed keys.
            ID_Disciplina = Actualizacoes_Funcoes.CriaNovaDisciplina("Instrumento de Tecla", "Inst. T.", "")
            ListaDisciplinas.Add(ID_Disciplina & "#13#120##14")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6188, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6189, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6190, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6191, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6192, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6193, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6194, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6195, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6196, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6188))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6189))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6190))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6191))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6192))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6193))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6194))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6195))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6196))
            End With
            ListaDisciplinasModulos.Add(ID_Disciplina, ListaModulosDisciplinas)

            ' Final entry: existing discipline 150 at position 14, with codes 6197 to 6205. After
            ' it, ListaDisciplinas holds 13 strings and the dictionary holds 13 keys.
            ListaDisciplinas.Add("150#14#240##14")
            ListaModulosDisciplinas = New List(Of Integer)
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 6197, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 6198, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 6199, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 6200, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 6201, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 6202, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 6203, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 6204, "Prof_2012387")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 6205, "Prof_2012387")
            With ListaModulosDisciplinas
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6197))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6198))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6199))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6200))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6201))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6202))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6203))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6204))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6205))
            End With
            ListaDisciplinasModulos.Add(150, ListaModulosDisciplinas)


            ' Creates the course from the two collections. It passes the same name, year,
            ' duration, system and level used in the lookup, plus the constants 1, -1001, an empty
            ' string and the "V_2012387" tag. The returned key is the only link to the new row.
            PK_Curso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, nomeCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, ListaDisciplinas, ListaDisciplinasModulos, -1001, "", "V_2012387")
            ' Must run after CriaNovoCurso because it needs the returned key. It clears the two
            ' UFCD text columns and sets CursoOficial to 1 and CodigoInternoCurso to 5360 on that
            ' row alone. PK_Curso is an Integer, so the WHERE clause holds plain digits.
            SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '', CodigoReferenciaUFCD = '', CursoOficial = 1, CodigoInternoCurso = 5360 WHERE (PK_Curso = " & PK_Curso & ")"
            ' X executes the statement on the same provider connection string as the lookup, again
            ' with no parameters.
            X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, EmptyParam)
        End If

    End Sub


End Class
