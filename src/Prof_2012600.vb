' Creates seven curricular modules for a psychology discipline and links each one to every
' curriculum matrix that already carries module code 1949 for discipline 631. ChildRun only calls
' TrataDisciplina_Psicologia. That method first collects the target matrix ids, then creates the
' seven modules once, then inserts the module-to-matrix links in a loop. The modules are created
' before the loop, so all matrices share the same seven module records rather than getting copies
' per matrix.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Friend Class Prof_2012600
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.600"

    Public Overrides Function Version() As String
        Version = "2012.600"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            CreatedOn = New Date(2022, 4, 19, 11, 0, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub


    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        Me.TrataDisciplina_Psicologia()

    End Sub

#Region "Disciplina Psicologia"
    Private Sub TrataDisciplina_Psicologia()

        ' The GROUP BY reduces the join to one row per matrix id, so a matrix with several rows
        ' for code 1949 is still visited only once below.
        Dim Str As String = "SELECT C_ModuloDisciplina.FK_MatrizCurricular "
        Str += "FROM  C_ModuloDisciplina INNER JOIN "
        Str += "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
        Str += "C_MatrizCurricular ON C_ModuloDisciplina.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "
        Str += "WHERE (C_ModuloCurricular.CodigoInterno = 1949) AND (C_MatrizCurricular.FK_Disciplina = 631) "
        Str += "GROUP BY C_ModuloDisciplina.FK_MatrizCurricular "

        Dim dt = SQL.Q([Shared].BdItem.SubSonicProvider, Str, SQL.EmptyParam)

        ' If no matrix matches, this list is empty: the seven modules are still created below, but
        ' nothing is linked to them.
        Dim listMatrizId As List(Of Integer) = dt.ColumnAsList("FK_MatrizCurricular")

        ' The number after each title (21, 24, 21, 33, 30, 33, 36) is repeated as the fifth
        ' argument of the matching InsereModuloComMatriz call, so the two lists must be edited
        ' together.
        Dim pkModulo_1 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Descobrindo a psicologia", 21, 6888, 2020, _LogVersao)
        Dim pkModulo_2 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "O desenvolvimento humano", 24, 6889, 2020, _LogVersao)
        Dim pkModulo_3 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Processos cognitivos, emocionais e motivacionais", 21, 6890, 2020, _LogVersao)
        Dim pkModulo_4 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Fatores e processos de aprendizagem", 33, 6891, 2020, _LogVersao)
        Dim pkModulo_5 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Processos relacionais e comportamento profissional", 30, 6892, 2020, _LogVersao)
        Dim pkModulo_6 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Da diferença dos comportamentos à diferenciação na intervenção", 33, 6893, 2020, _LogVersao)
        Dim pkModulo_7 = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Construção do futuro e gestão de carreira", 36, 6894, 2020, _LogVersao)

        For Each pkMatrizCurricularBase As Integer In listMatrizId
            ' A zero key skips only that module's link; the other modules are still linked to the
            ' same matrix.
            If pkModulo_1 <> 0 Then
                ' The second argument is the module's position, 1 to 7, matching the first
                ' argument given when the module was created.
                Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatrizCurricularBase, 1, "", "", 21, 1, pkModulo_1, _LogVersao)
            End If
            If pkModulo_2 <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatrizCurricularBase, 2, "", "", 24, 1, pkModulo_2, _LogVersao)
            End If
            If pkModulo_3 <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatrizCurricularBase, 3, "", "", 21, 1, pkModulo_3, _LogVersao)
            End If
            If pkModulo_4 <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatrizCurricularBase, 4, "", "", 33, 1, pkModulo_4, _LogVersao)
            End If
            If pkModulo_5 <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatrizCurricularBase, 5, "", "", 30, 1, pkModulo_5, _LogVersao)
            End If
            If pkModulo_6 <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatrizCurricularBase, 6, "", "", 33, 1, pkModulo_6, _LogVersao)
            End If
            If pkModulo_7 <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatrizCurricularBase, 7, "", "", 36, 1, pkModulo_7, _LogVersao)
            End If

        Next

    End Sub

#End Region


End Class
