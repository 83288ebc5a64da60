' Each class is one numbered database update with the same shape: Version returns its number,
' CreatedOn a fixed timestamp, Run forwards the school key to the inherited MotherRun, and
' ChildRun holds the update's own change. Prof_2012671 links three modules to every curriculum
' matrix of two courses that contain the Geografia discipline. The others build and extend
' M_LinhaMatricModuloHistorico and the NotaObs column of M_LinhaMatriculaModulo through the
' inherited CriaTabela, CriaCampo and AlterarTamanhoCampoNaTabela helpers. No ChildRun body reads
' pkEscola.
Imports InovarDal.Actualizacoes
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Class Prof_2012671
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Tag passed as the last argument of every InsereModuloComMatriz call below.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.671"

    Public Overrides Function Version() As String
        Return "2012.671"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2025, 9, 1, 16, 30, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' The discipline must match both the name and the code, and GROUP BY returns each matching
        ' key only once.
        Dim sql = "SELECT PK_Disciplina FROM C_Disciplina WHERE (NomeExtenso = 'Geografia') AND (Cod_MISI = 44303) GROUP BY PK_Disciplina"
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q([Shared].BdItem.CydaNia, sql, GalmelioMais.Core.SQL.EmptyParam)
        ' With no such discipline the update ends here and inserts nothing.
        If dt.Rows.Count = 0 Then Exit Sub
        ' Only the first row is used, so if several keys match, the others are ignored.
        Dim prKDisciplinaGeografia As Integer = dt.Rows(0).Try("PK_Disciplina", 0)
        ' Both the code and its negation are searched, each in its own pass of the loop below.
        Dim lstCods As List(Of Integer) = {90059, -90059}.ToList
        ' A module whose ID comes back as 0 is skipped by the checks inside the loop, so one
        ' missing module does not stop the other two from being inserted.
        Dim prkMod1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6952)
        Dim prkMod2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6953)
        Dim prkMod3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6954)
        'INSERIR OS MÓDULOS NAS MATRIZES QUE TÊM GEOGRAFIA
        For Each prCodInternoCurso In lstCods
            sql = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            sql &= "FROM C_MatrizCurricular INNER JOIN "
            sql &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            ' The two integers are written straight into the text; for example, code -90059 and
            ' discipline key 12 give the filter (C_Curso.CodigoInternoCurso = -90059) AND
            ' (C_MatrizCurricular.FK_Disciplina = 12).
            sql &= "WHERE (C_Curso.CodigoInternoCurso = " & prCodInternoCurso & ") AND (C_MatrizCurricular.FK_Disciplina = " & prKDisciplinaGeografia & ")"
            dt = GalmelioMais.Core.SQL.Q([Shared].BdItem.CydaNia, sql, GalmelioMais.Core.SQL.EmptyParam)
            ' An empty result gives an empty list, so a course with no Geografia matrix adds
            ' nothing.
            Dim prKMatrizCurricularIEsimo = GalmelioMais.Core.Extensions.Data.DataTables.ColumnAsList(dt, "PK_MatrizCurricular")
            For Each prKMatriz As Integer In prKMatrizCurricularIEsimo
                ' The three inserts differ only in the second argument (1, 4, 12) and the module
                ' ID, and the remaining arguments are the same for every matrix.
                If prkMod1 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(prKMatriz, 1, "", "", 33, 1, prkMod1, _LogVersao)
                If prkMod2 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(prKMatriz, 4, "", "", 33, 1, prkMod2, _LogVersao)
                If prkMod3 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(prKMatriz, 12, "", "", 33, 1, prkMod3, _LogVersao)
            Next
        Next
    End Sub
End Class

'''<inheritdoc/>
Class Prof_2012672
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.672"

    Public Overrides Function Version() As String
        Return "2012.672"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2025, 9, 2, 9, 0, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim Columns As New Dictionary(Of String, String)
        Columns("FK_LinhaMatriculaModulo") = "INT NULL"
        Columns("Nota") = "FLOAT NULL"
        Columns("DataNota") = "DATETIME NULL"
        Columns("NotaTipoProposta") = "BIT NULL"
        Const sistema As String = "SubSonicProvider"
        ' Creates the history table with four nullable columns, and later updates in this file add
        ' more columns to it.
        CriaTabela(sistema, "M_LinhaMatricModuloHistorico", Columns, "")
    End Sub
End Class

'''<inheritdoc/>
Class Prof_2012673
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.673"

    Public Overrides Function Version() As String
        Return "2012.673"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2025, 9, 3, 9, 10, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim sistema = "SubSonicProvider"
        ' Both flags are nullable bits added with default 0 to the table that Prof_2012672
        ' creates.
        CriaCampo(sistema, "CriteriosDeAvaliacao", "M_LinhaMatricModuloHistorico", "BIT NULL", "0")
        CriaCampo(sistema, "EpocaRecuperacao", "M_LinhaMatricModuloHistorico", "BIT NULL", "0")
    End Sub
End Class

'''<inheritdoc/>
Class Prof_2012676
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.676"
    Public Overrides Function Version() As String
        Return "2012.676"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2025, 10, 21, 12, 20, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)

        Const NomeSistema = "SubSonicProvider"
        ' Sets NotaObs, which Prof_2012675 adds as VARCHAR(500), to VARCHAR(1000) in both tables,
        ' so the two columns stay the same size.
        AlterarTamanhoCampoNaTabela(NomeSistema, "M_LinhaMatriculaModulo", "NotaObs", "VARCHAR(1000)")
        AlterarTamanhoCampoNaTabela(NomeSistema, "M_LinhaMatricModuloHistorico", "NotaObs", "VARCHAR(1000)")
    End Sub
End Class

'''<inheritdoc/>
Class Prof_2012675
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.675"
    Public Overrides Function Version() As String
        Return "2012.675"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2025, 10, 3, 11, 0, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' The same column is added to both the live table and the history table, so both carry the
        ' same definition.
        Const sistema = "SubsonicProvider"
        ' Adiciona a coluna como VARCHAR(500) e permite NULL
        CriaCampo(sistema, "NotaObs", "M_LinhaMatriculaModulo", "VARCHAR(500) NULL", "''")
        CriaCampo(sistema, "NotaObs", "M_LinhaMatricModuloHistorico", "VARCHAR(500) NULL", "''")
    End Sub
End Class

Class Prof_2012674
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.674"

    Public Overrides Function Version() As String
        Return "2012.674"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2025, 9, 4, 17, 35, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Const sistema = "SubSonicProvider"
        ' Nullable integer column with default 0, added only to the history table.
        CriaCampo(sistema, "FK_DocenteLancouNota", "M_LinhaMatricModuloHistorico", "INT NULL", "0")
    End Sub
End Class
