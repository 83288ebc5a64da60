Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

''' <summary>
''' Database update for the 2020 school year. For six course codes it adds year modules for French,
''' German and Physical Education where none exist for 2020 yet.
''' </summary>
Class Prof_2012554
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Passed as the last argument of every insert, so each added row carries this update's name.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.554"

    ''' <summary>
    ''' Keep this in step with the text in _LogVersao. The two are written separately.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.554"
    End Function

    ''' <summary>
    ''' Fixed timestamp for this update. A new DateTime is built on every read, but it always holds
    ''' the same value.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2020, 09, 16, 12, 45, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' The base class MotherRun receives the school key. All queries below go to
        ' [Shared].BdItem.Inovar_Escola.
        Me.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Every code in this list, positive and negative alike, goes through each check on its
        ' own. A code that matches no course makes both queries return no rows, so nothing is
        ' inserted for it.
        Dim LCodC = (New Integer() {90124, 90125, 90126, -90124, -90125, -90126}).ToList


        ' Each check filters on its own FK_Disciplina value (331, 17, 333, 20, 241), and each one
        ' runs its own 2020 check before inserting.
        Check_FrancesContinuacao(LCodC)
        Check_AlemaoContinuacao(LCodC)
        Check_FrancesIniciacao(LCodC)
        Check_AlemaoIniciacao(LCodC)
        Check_EducacaoFisica(LCodC)

    End Sub

    Private Sub Check_FrancesContinuacao(ByVal LCodC As List(Of Integer))
        ' These IDs are looked up once, before the loop, and reused for every course code.
        Dim PKModulo7Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411)
        Dim PKModulo8Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412)
        Dim PKModulo9Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413)
        Dim PKModulo10Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414)
        Dim PKModulo11Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415)
        Dim PKModulo12Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416)
        Dim PKModulo13Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417)

        For Each CodC In LCodC
            Dim strSelect = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            strSelect &= "FROM C_MatrizCurricular INNER JOIN "
            strSelect &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            strSelect &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            strSelect &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            ' CodC is an Integer, so the concatenated SQL always holds a plain number. A negative
            ' code becomes "= -90124".
            strSelect &= "WHERE (C_Curso.CodigoInternoCurso = " & CodC & ") AND (C_ModuloCurricular.AnoLetivoDeInicio = 2020) AND (C_MatrizCurricular.FK_Disciplina = 331)"
            Dim dt = SQL.Q([Shared].BdItem.Inovar_Escola, strSelect, SQL.EmptyParam)

            ' Any single 2020 module for this subject in this course skips the whole course, even
            ' if only some years are present. This is also why a second run adds no duplicates.
            If dt.Rows.Count > 0 Then
                'lm ja existe
            Else
                strSelect = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
                strSelect &= "FROM C_MatrizCurricular INNER JOIN "
                strSelect &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
                strSelect &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
                strSelect &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
                ' Only matrices that already hold the module with CodigoInterno 98 for this
                ' subject get the new years. Matrices without it are left unchanged.
                strSelect &= "WHERE (C_Curso.CodigoInternoCurso = " & CodC & ") AND (C_ModuloCurricular.CodigoInterno = 98) AND (C_MatrizCurricular.FK_Disciplina = 331)"
                Dim dt2 = SQL.Q([Shared].BdItem.Inovar_Escola, strSelect, SQL.EmptyParam)
                Dim LPK = DataTables.ColumnAsList(dt2, "PK_MatrizCurricular")

                For Each PK In LPK
                    ' An Integer used as an If condition is true when nonzero. A zero module ID
                    ' skips only that year's insert, and any nonzero value, even a negative one,
                    ' counts as present.
                    If PKModulo7Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 2, "", "", 24, 1, PKModulo7Ano, _LogVersao)
                    ' The second argument goes up by one for each year, from 2 for year 7 to 8 for
                    ' year 13. All other arguments stay the same.
                    If PKModulo8Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 3, "", "", 24, 1, PKModulo8Ano, _LogVersao)
                    If PKModulo9Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 4, "", "", 24, 1, PKModulo9Ano, _LogVersao)
                    If PKModulo10Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 5, "", "", 24, 1, PKModulo10Ano, _LogVersao)
                    If PKModulo11Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 6, "", "", 24, 1, PKModulo11Ano, _LogVersao)
                    If PKModulo12Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 7, "", "", 24, 1, PKModulo12Ano, _LogVersao)
                    If PKModulo13Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 8, "", "", 24, 1, PKModulo13Ano, _LogVersao)
                Next PK

            End If
        Next CodC
    End Sub

    Private Sub Check_AlemaoContinuacao(ByVal LCodC As List(Of Integer))
        Dim PKModulo11Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6396)
        Dim PKModulo12Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6397)

        For Each CodC In LCodC
            Dim strSelect = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            strSelect &= "FROM C_MatrizCurricular INNER JOIN "
            strSelect &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            strSelect &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            strSelect &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            strSelect &= "WHERE (C_Curso.CodigoInternoCurso = " & CodC & ") AND (C_ModuloCurricular.AnoLetivoDeInicio = 2020) AND (C_MatrizCurricular.FK_Disciplina = 17)"
            Dim dt = SQL.Q([Shared].BdItem.Inovar_Escola, strSelect, SQL.EmptyParam)

            If dt.Rows.Count > 0 Then
                'lm ja existe
            Else
                strSelect = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
                strSelect &= "FROM C_MatrizCurricular INNER JOIN "
                strSelect &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
                strSelect &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
                strSelect &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
                ' The existing matrices are located through the module with CodigoInterno 5001,
                ' not through a 2020 module.
                strSelect &= "WHERE (C_Curso.CodigoInternoCurso = " & CodC & ") AND (C_ModuloCurricular.CodigoInterno = 5001) AND (C_MatrizCurricular.FK_Disciplina = 17)"
                Dim dt2 = SQL.Q([Shared].BdItem.Inovar_Escola, strSelect, SQL.EmptyParam)
                Dim LPK = DataTables.ColumnAsList(dt2, "PK_MatrizCurricular")

                For Each PK In LPK
                    ' Only years 11 and 12 are added here, as positions 5 and 6.
                    If PKModulo11Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 5, "", "", 24, 1, PKModulo11Ano, _LogVersao)
                    If PKModulo12Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 6, "", "", 24, 1, PKModulo12Ano, _LogVersao)
                Next
            End If
        Next CodC
    End Sub

    Private Sub Check_FrancesIniciacao(ByVal LCodC As List(Of Integer))
        Dim PKModulo1Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6418)
        Dim PKModulo2Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6419)
        Dim PKModulo3Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6420)
        Dim PKModulo4Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6421)
        Dim PKModulo5Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6422)
        Dim PKModulo6Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6423)

        For Each CodC In LCodC
            Dim strSelect = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            strSelect &= "FROM C_MatrizCurricular INNER JOIN "
            strSelect &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            strSelect &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            strSelect &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            strSelect &= "WHERE (C_Curso.CodigoInternoCurso = " & CodC & ") AND (C_ModuloCurricular.AnoLetivoDeInicio = 2020) AND (C_MatrizCurricular.FK_Disciplina = 333)"
            Dim dt = SQL.Q([Shared].BdItem.Inovar_Escola, strSelect, SQL.EmptyParam)

            If dt.Rows.Count > 0 Then
                'lm ja existe
            Else
                strSelect = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
                strSelect &= "FROM C_MatrizCurricular INNER JOIN "
                strSelect &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
                strSelect &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
                strSelect &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
                ' The matrices are located by CodigoInterno 4331. The new years 1 to 6 go into
                ' positions 1 to 6.
                strSelect &= "WHERE (C_Curso.CodigoInternoCurso = " & CodC & ") AND (C_ModuloCurricular.CodigoInterno = 4331) AND (C_MatrizCurricular.FK_Disciplina = 333)"
                Dim dt2 = SQL.Q([Shared].BdItem.Inovar_Escola, strSelect, SQL.EmptyParam)
                Dim LPK = DataTables.ColumnAsList(dt2, "PK_MatrizCurricular")

                For Each PK In LPK
                    If PKModulo1Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 1, "", "", 24, 1, PKModulo1Ano, _LogVersao)
                    If PKModulo2Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 2, "", "", 24, 1, PKModulo2Ano, _LogVersao)
                    If PKModulo3Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 3, "", "", 24, 1, PKModulo3Ano, _LogVersao)
                    If PKModulo4Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 4, "", "", 24, 1, PKModulo4Ano, _LogVersao)
                    If PKModulo5Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 5, "", "", 24, 1, PKModulo5Ano, _LogVersao)
                    If PKModulo6Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 6, "", "", 24, 1, PKModulo6Ano, _LogVersao)
                Next PK

            End If
        Next CodC
    End Sub

    Private Sub Check_AlemaoIniciacao(ByVal LCodC As List(Of Integer))
        Dim PKModulo1Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6398)
        Dim PKModulo2Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6399)
        Dim PKModulo3Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6400)
        Dim PKModulo4Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6401)
        Dim PKModulo5Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6402)
        Dim PKModulo6Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6403)

        For Each CodC In LCodC
            Dim strSelect = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            strSelect &= "FROM C_MatrizCurricular INNER JOIN "
            strSelect &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            strSelect &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            strSelect &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            strSelect &= "WHERE (C_Curso.CodigoInternoCurso = " & CodC & ") AND (C_ModuloCurricular.AnoLetivoDeInicio = 2020) AND (C_MatrizCurricular.FK_Disciplina = 20)"
            Dim dt = SQL.Q([Shared].BdItem.Inovar_Escola, strSelect, SQL.EmptyParam)

            If dt.Rows.Count > 0 Then
                'lm ja existe
            Else
                strSelect = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
                strSelect &= "FROM C_MatrizCurricular INNER JOIN "
                strSelect &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
                strSelect &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
                strSelect &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
                ' The matrices are located by CodigoInterno 4337, with the same position rule as
                ' French initiation.
                strSelect &= "WHERE (C_Curso.CodigoInternoCurso = " & CodC & ") AND (C_ModuloCurricular.CodigoInterno = 4337) AND (C_MatrizCurricular.FK_Disciplina = 20)"
                Dim dt2 = SQL.Q([Shared].BdItem.Inovar_Escola, strSelect, SQL.EmptyParam)
                Dim LPK = DataTables.ColumnAsList(dt2, "PK_MatrizCurricular")

                For Each PK In LPK
                    ' This subject passes 36 as the fifth argument, where the other language
                    ' checks pass 24.
                    If PKModulo1Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 1, "", "", 36, 1, PKModulo1Ano, _LogVersao)
                    If PKModulo2Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 2, "", "", 36, 1, PKModulo2Ano, _LogVersao)
                    If PKModulo3Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 3, "", "", 36, 1, PKModulo3Ano, _LogVersao)
                    If PKModulo4Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 4, "", "", 36, 1, PKModulo4Ano, _LogVersao)
                    If PKModulo5Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 5, "", "", 36, 1, PKModulo5Ano, _LogVersao)
                    If PKModulo6Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 6, "", "", 36, 1, PKModulo6Ano, _LogVersao)
                Next PK
            End If
        Next CodC
    End Sub

    Private Sub Check_EducacaoFisica(ByVal LCodC As List(Of Integer))
        Dim PKModulo12Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405)
        Dim PKModulo13Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406)
        Dim PKModulo14Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407)
        Dim PKModulo15Ano = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408)

        For Each CodC In LCodC
            Dim strSelect = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            strSelect &= "FROM C_MatrizCurricular INNER JOIN "
            strSelect &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            strSelect &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            strSelect &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            strSelect &= "WHERE (C_Curso.CodigoInternoCurso = " & CodC & ") AND (C_ModuloCurricular.AnoLetivoDeInicio = 2020) AND (C_MatrizCurricular.FK_Disciplina = 241)"
            Dim dt = SQL.Q([Shared].BdItem.Inovar_Escola, strSelect, SQL.EmptyParam)

            If dt.Rows.Count > 0 Then
                'lm ja existe
            Else
                strSelect = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
                strSelect &= "FROM C_MatrizCurricular INNER JOIN "
                strSelect &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
                strSelect &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
                strSelect &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
                ' The matrices are located by CodigoInterno 113.
                strSelect &= "WHERE (C_Curso.CodigoInternoCurso = " & CodC & ") AND (C_ModuloCurricular.CodigoInterno = 113) AND (C_MatrizCurricular.FK_Disciplina = 241)"
                Dim dt2 = SQL.Q([Shared].BdItem.Inovar_Escola, strSelect, SQL.EmptyParam)
                Dim LPK = DataTables.ColumnAsList(dt2, "PK_MatrizCurricular")

                For Each PK In LPK
                    ' Here the second argument is the year in the variable name plus one: 12 gives
                    ' 13, and so on up to 15 giving 16. Unlike the language checks, the fifth
                    ' argument here is 0.
                    If PKModulo12Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 13, "", "", 0, 1, PKModulo12Ano, _LogVersao)
                    If PKModulo13Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 14, "", "", 0, 1, PKModulo13Ano, _LogVersao)
                    If PKModulo14Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 15, "", "", 0, 1, PKModulo14Ano, _LogVersao)
                    If PKModulo15Ano Then actualizacoes_funcoes2.InsereModuloComMatriz(PK, 16, "", "", 0, 1, PKModulo15Ano, _LogVersao)
                Next PK
            End If
        Next CodC
    End Sub

End Class
