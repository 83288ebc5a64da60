Imports System.Linq
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Strings
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Modelo.Ficheiros

Imports InovarMais.ENTITIES
Imports System.Data.SqlClient
Imports UpdatesProfissional
Imports GalmelioMais.Core.Modelo.TipoDadosEnum

''' <summary>
''' An update step that derives from AtualizacaoHelper and implements IUpdateBD. Run hands the
''' school key to MotherRun. ChildRun overrides the base class and holds this update's database
''' changes. ChildRun never reads its pkEscola argument, so every school gets the same course,
''' subject and module keys.
''' </summary>
Friend Class Prof_2012680
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' The same text is passed as the last argument to every CriaNovoModuloCurricular and
    ''' InsereModuloComMatriz call, so all rows this update creates or links get one shared value.
    ''' Its number matches what Version returns, so the two must be changed together.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.680"

    ''' <summary>
    ''' Override of the base class. The returned string equals the number inside _LogVersao, and
    ''' nothing ties them together except keeping both literals in step by hand.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.680"
    End Function


    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' A fixed value built fresh on each read, so every call returns the same moment no
            ' matter when the update actually runs.
            Return New DateTime(2025, 12, 17, 15, 20, 0)
        End Get
    End Property

    ''' <summary>
    ''' pkEscola is passed unchanged to MotherRun, and this class does no checks of its own before
    ''' that call.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run


        MotherRun(pkEscola)


    End Sub

    ''' <summary>
    ''' Creates new modules for subjects 881 to 884 and links them to every plan of course 5329 that
    ''' already holds module 5184. Module 5184 itself is left in place.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Item1 is the module number passed to InsereModuloComMatriz and Item2 is the module key.
        ' Links are made in the order the tuples are added.
        Dim LModulos As New List(Of Tuple(Of Integer, Integer))

        '------------ Informática  ---------------------------------------

        Dim PkModulo1 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7306, 2019, _LogVersao)
        ' Each call gives the module number twice, once as an integer and once as text, plus the
        ' name "Módulo n". The fifth argument is the only other value that differs between calls:
        ' 7306 to 7312 in this block.
        Dim PkModulo2 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7307, 2019, _LogVersao)
        Dim PkModulo3 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7308, 2019, _LogVersao)
        Dim PkModulo4 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7309, 2019, _LogVersao)
        Dim PkModulo5 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7310, 2019, _LogVersao)
        Dim PkModulo6 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7311, 2019, _LogVersao)
        Dim PkModulo7 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7312, 2019, _LogVersao)

        ' A key of 0 is left out of the list, so that module is never linked.
        If PkModulo1 <> 0 Then LModulos.Add(Tuple.Create(1, PkModulo1))
        ' Tuple.Create keeps each module number next to its key, so AcrescentaModulos can pass the
        ' number to InsereModuloComMatriz without looking it up again.
        If PkModulo2 <> 0 Then LModulos.Add(Tuple.Create(2, PkModulo2))
        If PkModulo3 <> 0 Then LModulos.Add(Tuple.Create(3, PkModulo3))
        If PkModulo4 <> 0 Then LModulos.Add(Tuple.Create(4, PkModulo4))
        If PkModulo5 <> 0 Then LModulos.Add(Tuple.Create(5, PkModulo5))
        If PkModulo6 <> 0 Then LModulos.Add(Tuple.Create(6, PkModulo6))
        If PkModulo7 <> 0 Then LModulos.Add(Tuple.Create(7, PkModulo7))

        ' Example: with 2 matching plans, the 7 Informática modules give up to 14 links for
        ' subject 881.
        AcrescentaModulos(5329, 881, 5184, LModulos)

        ' The list must be cleared before reuse, or subject 882 would also get the Informática
        ' modules.
        LModulos.Clear()

        '------------ Vendas  ---------------------------------------

        PkModulo1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7313, 2019, _LogVersao)
        ' Vendas reuses the PkModulo1 to PkModulo7 variables from the Informática block. Their old
        ' keys were already copied into the list and linked before the Clear, so overwriting them
        ' here loses nothing.
        PkModulo2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7314, 2019, _LogVersao)
        PkModulo3 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7315, 2019, _LogVersao)
        PkModulo4 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7316, 2019, _LogVersao)
        PkModulo5 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7317, 2019, _LogVersao)
        PkModulo6 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7318, 2019, _LogVersao)
        PkModulo7 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7319, 2019, _LogVersao)
        ' Modules 8 to 18 are declared here because Vendas is the first block that needs them.
        ' Later blocks reuse these variables.
        Dim PKModulo8 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7320, 2019, _LogVersao)
        ' The fifth argument carries on from 7320 to 7330. Across all four blocks these values run
        ' without gaps from 7306 to 7354: 7 + 18 + 9 + 15 = 49 modules, one value each.
        Dim PKModulo9 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7321, 2019, _LogVersao)
        Dim PKModulo10 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 7322, 2019, _LogVersao)
        Dim PKModulo11 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 7323, 2019, _LogVersao)
        Dim PKModulo12 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 7324, 2019, _LogVersao)
        Dim PKModulo13 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(13, "13", "Módulo 13", 0, 7325, 2019, _LogVersao)
        Dim PKModulo14 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(14, "14", "Módulo 14", 0, 7326, 2019, _LogVersao)
        Dim PKModulo15 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(15, "15", "Módulo 15", 0, 7327, 2019, _LogVersao)
        Dim PKModulo16 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(16, "16", "Módulo 16", 0, 7328, 2019, _LogVersao)
        Dim PKModulo17 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(17, "17", "Módulo 17", 0, 7329, 2019, _LogVersao)
        Dim PKModulo18 As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(18, "18", "Módulo 18", 0, 7330, 2019, _LogVersao)

        ' All 18 Vendas keys go in, in module order 1 to 18. When every creation succeeds, each
        ' matching plan gets 18 links.
        If PkModulo1 <> 0 Then LModulos.Add(Tuple.Create(1, PkModulo1))
        If PkModulo2 <> 0 Then LModulos.Add(Tuple.Create(2, PkModulo2))
        If PkModulo3 <> 0 Then LModulos.Add(Tuple.Create(3, PkModulo3))
        If PkModulo4 <> 0 Then LModulos.Add(Tuple.Create(4, PkModulo4))
        If PkModulo5 <> 0 Then LModulos.Add(Tuple.Create(5, PkModulo5))
        If PkModulo6 <> 0 Then LModulos.Add(Tuple.Create(6, PkModulo6))
        If PkModulo7 <> 0 Then LModulos.Add(Tuple.Create(7, PkModulo7))
        If PKModulo8 <> 0 Then LModulos.Add(Tuple.Create(8, PKModulo8))
        If PKModulo9 <> 0 Then LModulos.Add(Tuple.Create(9, PKModulo9))
        If PKModulo10 <> 0 Then LModulos.Add(Tuple.Create(10, PKModulo10))
        If PKModulo11 <> 0 Then LModulos.Add(Tuple.Create(11, PKModulo11))
        If PKModulo12 <> 0 Then LModulos.Add(Tuple.Create(12, PKModulo12))
        If PKModulo13 <> 0 Then LModulos.Add(Tuple.Create(13, PKModulo13))
        If PKModulo14 <> 0 Then LModulos.Add(Tuple.Create(14, PKModulo14))
        If PKModulo15 <> 0 Then LModulos.Add(Tuple.Create(15, PKModulo15))
        If PKModulo16 <> 0 Then LModulos.Add(Tuple.Create(16, PKModulo16))
        If PKModulo17 <> 0 Then LModulos.Add(Tuple.Create(17, PKModulo17))
        If PKModulo18 <> 0 Then LModulos.Add(Tuple.Create(18, PKModulo18))

        ' Subject 882 gets the longest list in this update, up to 18 links per matching plan of
        ' course 5329.
        AcrescentaModulos(5329, 882, 5184, LModulos)

        ' Clearing here matters most, because the Vendas list is the longest. Without it, subject
        ' 883 would receive all 18 Vendas modules ahead of its own nine.
        LModulos.Clear()

        '------------ Redes  ---------------------------------------

        PkModulo1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7331, 2019, _LogVersao)
        ' Redes creates nine modules, with fifth arguments 7331 to 7339. Only the variables for
        ' modules 1 to 9 are overwritten.
        PkModulo2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7332, 2019, _LogVersao)
        PkModulo3 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7333, 2019, _LogVersao)
        PkModulo4 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7334, 2019, _LogVersao)
        PkModulo5 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7335, 2019, _LogVersao)
        PkModulo6 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7336, 2019, _LogVersao)
        PkModulo7 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7337, 2019, _LogVersao)
        ' PKModulo10 to PKModulo18 still hold the Vendas keys at this point. Only 1 to 9 are added
        ' below, so they do not reach subject 883.
        PKModulo8 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7338, 2019, _LogVersao)

        PKModulo9 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7339, 2019, _LogVersao)

        ' The Redes list stops at module 9, so it holds at most nine entries, whatever the
        ' higher-numbered variables contain.
        If PkModulo1 <> 0 Then LModulos.Add(Tuple.Create(1, PkModulo1))
        If PkModulo2 <> 0 Then LModulos.Add(Tuple.Create(2, PkModulo2))
        If PkModulo3 <> 0 Then LModulos.Add(Tuple.Create(3, PkModulo3))
        If PkModulo4 <> 0 Then LModulos.Add(Tuple.Create(4, PkModulo4))
        If PkModulo5 <> 0 Then LModulos.Add(Tuple.Create(5, PkModulo5))
        If PkModulo6 <> 0 Then LModulos.Add(Tuple.Create(6, PkModulo6))
        If PkModulo7 <> 0 Then LModulos.Add(Tuple.Create(7, PkModulo7))
        If PKModulo8 <> 0 Then LModulos.Add(Tuple.Create(8, PKModulo8))
        If PKModulo9 <> 0 Then LModulos.Add(Tuple.Create(9, PKModulo9))
        ' Example: with 2 matching plans, the 9 Redes modules make up to 18 InsereModuloComMatriz
        ' calls for subject 883.
        AcrescentaModulos(5329, 883, 5184, LModulos)

        ' Cleared again so the nine Redes entries do not carry over into subject 884.
        LModulos.Clear()
        '------------ Cibersegurança  ---------------------------------------
        PkModulo1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 7340, 2019, _LogVersao)
        ' Cibersegurança needs modules 1 to 9 and 13 to 18, which is 15 modules, with fifth
        ' arguments 7340 to 7354.
        PkModulo2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 7341, 2019, _LogVersao)
        PkModulo3 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 7342, 2019, _LogVersao)
        PkModulo4 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 7343, 2019, _LogVersao)
        PkModulo5 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 7344, 2019, _LogVersao)
        PkModulo6 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 7345, 2019, _LogVersao)
        PkModulo7 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 7346, 2019, _LogVersao)
        PKModulo8 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 7347, 2019, _LogVersao)
        PKModulo9 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 7348, 2019, _LogVersao)

        ' Cibersegurança has no modules 10 to 12, and PKModulo10 to PKModulo12 keep their Vendas
        ' keys. Adding those three to this list would link Vendas modules to subject 884.
        PKModulo13 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(13, "13", "Módulo 13", 0, 7349, 2019, _LogVersao)
        PKModulo14 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(14, "14", "Módulo 14", 0, 7350, 2019, _LogVersao)
        PKModulo15 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(15, "15", "Módulo 15", 0, 7351, 2019, _LogVersao)
        PKModulo16 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(16, "16", "Módulo 16", 0, 7352, 2019, _LogVersao)
        PKModulo17 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(17, "17", "Módulo 17", 0, 7353, 2019, _LogVersao)
        PKModulo18 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(18, "18", "Módulo 18", 0, 7354, 2019, _LogVersao)

        ' The module numbers jump from 9 to 13, and that gap is passed on as it is. Nothing here
        ' renumbers the modules, so the plans for subject 884 get numbers 1 to 9 and 13 to 18.
        If PkModulo1 <> 0 Then LModulos.Add(Tuple.Create(1, PkModulo1))
        If PkModulo2 <> 0 Then LModulos.Add(Tuple.Create(2, PkModulo2))
        If PkModulo3 <> 0 Then LModulos.Add(Tuple.Create(3, PkModulo3))
        If PkModulo4 <> 0 Then LModulos.Add(Tuple.Create(4, PkModulo4))
        If PkModulo5 <> 0 Then LModulos.Add(Tuple.Create(5, PkModulo5))
        If PkModulo6 <> 0 Then LModulos.Add(Tuple.Create(6, PkModulo6))
        If PkModulo7 <> 0 Then LModulos.Add(Tuple.Create(7, PkModulo7))
        If PKModulo8 <> 0 Then LModulos.Add(Tuple.Create(8, PKModulo8))
        If PKModulo9 <> 0 Then LModulos.Add(Tuple.Create(9, PKModulo9))
        If PKModulo13 <> 0 Then LModulos.Add(Tuple.Create(13, PKModulo13))
        If PKModulo14 <> 0 Then LModulos.Add(Tuple.Create(14, PKModulo14))
        If PKModulo15 <> 0 Then LModulos.Add(Tuple.Create(15, PKModulo15))
        If PKModulo16 <> 0 Then LModulos.Add(Tuple.Create(16, PKModulo16))
        If PKModulo17 <> 0 Then LModulos.Add(Tuple.Create(17, PKModulo17))
        If PKModulo18 <> 0 Then LModulos.Add(Tuple.Create(18, PKModulo18))

        ' This is the last call, and LModulos is not cleared afterward. Any block placed after
        ' this call would need a Clear first, as the earlier blocks have.
        AcrescentaModulos(5329, 884, 5184, LModulos)
    End Sub

    ''' <summary>
    ''' For each plan of course CodigoCurso and subject FKDisciplina that holds module
    ''' CodModuloAntigo, links every module in LModulos. The old module is kept.
    ''' </summary>
    Private Sub AcrescentaModulos(CodigoCurso As Integer, FKDisciplina As Integer, CodModuloAntigo As Integer, LModulos As List(Of Tuple(Of Integer, Integer)))
        ' Finds the plans (C_MatrizCurricular rows) for subject FKDisciplina in courses whose
        ' CodigoInternoCurso is in the IN list, and that already hold a module whose CodigoInterno
        ' equals CodModuloAntigo. The old module is matched on CodigoInterno, not on its primary
        ' key. GROUP BY returns each plan once, even if it holds the old module more than once.
        ' The three integers are written straight into the text, and the IN list holds a single
        ' value because CodigoCurso is one integer.
        Dim Query = "SELECT C_ModuloDisciplina.FK_MatrizCurricular " &
                               "FROM  C_ModuloDisciplina INNER JOIN " &
                               "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN " &
                               "C_MatrizCurricular ON C_ModuloDisciplina.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN " &
                               "C_Curso ON C_Curso.PK_Curso = C_MatrizCurricular.FK_Curso " &
                               "WHERE (C_ModuloCurricular.CodigoInterno = " & CodModuloAntigo & ") AND (C_MatrizCurricular.FK_Disciplina = " & FKDisciplina & ") AND (C_Curso.CodigoInternoCurso IN (" & CodigoCurso & "))" &
                               "GROUP BY C_ModuloDisciplina.FK_MatrizCurricular "

        Dim DtMatrizes = SQL.Q(BdItem.CydaNiaBd, Query, SQL.EmptyParam)
        ' Only the FK_MatrizCurricular column is kept, as a list of plan keys. Because of the
        ' GROUP BY, each key appears once, so one call never links the same module set to a plan
        ' twice.
        Dim Lmatrizes = DtMatrizes.ColumnAsList("FK_MatrizCurricular")
        ' The modules are created in ChildRun before this check, so they remain in the database
        ' even when no plan matches.
        If Lmatrizes.Count = 0 Then Exit Sub

        ' Declared outside the loops and overwritten for every tuple, so it only ever holds the
        ' key of the module currently being linked.
        Dim PKModulo As Integer

        ' Example: 3 plans and the 18 Vendas modules give 54 calls to InsereModuloComMatriz.
        For Each matriz In Lmatrizes
            ' The outer loop walks the plans and the inner loop walks the modules. Each plan
            ' receives all its modules in list order before the next plan starts.
            For Each mod1 In LModulos
                ' Item1 is the module number, passed as the second argument of
                ' InsereModuloComMatriz.
                Dim NumeroModulo = mod1.Item1
                ' Item2 is the module key, passed as the seventh argument. The arguments between
                ' them ("", "", 0 and 1) are the same for every link this update makes.
                PKModulo = mod1.Item2
                ' Keys of 0 are skipped here as well, so callers do not have to filter the list.
                If PKModulo <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(matriz, NumeroModulo, "", "", 0, 1, PKModulo, _LogVersao)
            Next
        Next

    End Sub


End Class
