' For every course whose CodigoInternoCurso is 5349 or -5349, it gets a matrix ID from
' DaIDMatrizPeloCursoDisciplina using the course key, 877 and 15. When the ID is nonzero, it runs
' nine paired calls: CriaNovoModuloCurricular with a module number from 2 to 10, its designation
' and a code from 6879 to 6887, then InsereModuloComMatriz with the matrix ID, that number and the
' key the first call returned. The modules and arguments match those in Prof_2012595, applied here
' to a different course and with no step after the loop.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions.Data

Class Prof_2012596
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.596"

#Region "IUpdateBD"

    Public Overrides Function Version() As String
        Return "2012.596"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2021, 12, 17, 16, 35, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

#End Region

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        Dim s As String
        ' Matching both the positive and the negative code covers a course stored under either
        ' sign. With no match, the loop body does not run.
        s = "SELECT PK_Curso FROM C_Curso WHERE (CodigoInternoCurso in (5349,-5349))"
        Dim dt = SQL.Q(BdItem.SubSonicProvider, s, SQL.EmptyParam)

        Dim temAlteracao = False

        For Each dr As DataRow In dt.Rows

            ' Each matched row gets its own matrix ID, so two rows, one per sign, mean two full
            ' passes.
            Dim FK_MatrizCurricularDisciplina = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina("SubSonicProvider", dr.Try("PK_Curso", 0), 877, 15)

            ' A zero ID skips this course entirely; none of the nine calls run for it.
            If (FK_MatrizCurricularDisciplina = 0) Then
                Continue For
            End If

            Dim pkModuloCurricular = 0

            ' Each call takes the module number twice, as an integer and as text, with 0, its code
            ' and 2021. Number 2 pairs with 6879, and each later block adds one to both, ending at
            ' 10 and 6887.
            pkModuloCurricular = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "O fenómeno físico do som - comportamento e propriedades", 0, 6879, 2021, _LogVersao)
            ' Only a nonzero key is linked; a zero result skips just this module.
            If pkModuloCurricular <> 0 Then
                ' The module number is repeated as the second argument. The two empty strings, 0
                ' and 1 are the same in all nine calls.
                Actualizacoes_Funcoes2.InsereModuloComMatriz(FK_MatrizCurricularDisciplina, 2, "", "", 0, 1, pkModuloCurricular, _LogVersao)
            End If

            pkModuloCurricular = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Acústica Organológica - fontes sonoras e vibrações", 0, 6880, 2021, _LogVersao)
            If pkModuloCurricular <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(FK_MatrizCurricularDisciplina, 3, "", "", 0, 1, pkModuloCurricular, _LogVersao)
            End If

            pkModuloCurricular = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "A qualidade do som - escalas e temperamentos", 0, 6881, 2021, _LogVersao)
            If pkModuloCurricular <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(FK_MatrizCurricularDisciplina, 4, "", "", 0, 1, pkModuloCurricular, _LogVersao)
            End If

            pkModuloCurricular = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "A receção e a perceção sonora - comportamento do ouvido humano", 0, 6882, 2021, _LogVersao)
            If pkModuloCurricular <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(FK_MatrizCurricularDisciplina, 5, "", "", 0, 1, pkModuloCurricular, _LogVersao)
            End If

            pkModuloCurricular = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "A receção e a perceção sonora - acústica de salas e geometria do espaço", 0, 6883, 2021, _LogVersao)
            If pkModuloCurricular <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(FK_MatrizCurricularDisciplina, 6, "", "", 0, 1, pkModuloCurricular, _LogVersao)
            End If

            pkModuloCurricular = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Áudio - conceitos fundamentais e tecnologia", 0, 6884, 2021, _LogVersao)
            If pkModuloCurricular <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(FK_MatrizCurricularDisciplina, 7, "", "", 0, 1, pkModuloCurricular, _LogVersao)
            End If

            pkModuloCurricular = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Instrumentos eletrónicos e síntese sonora", 0, 6885, 2021, _LogVersao)
            If pkModuloCurricular <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(FK_MatrizCurricularDisciplina, 8, "", "", 0, 1, pkModuloCurricular, _LogVersao)
            End If

            pkModuloCurricular = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Reprodução e edição musical", 0, 6886, 2021, _LogVersao)
            If pkModuloCurricular <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(FK_MatrizCurricularDisciplina, 9, "", "", 0, 1, pkModuloCurricular, _LogVersao)
            End If

            pkModuloCurricular = Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Perceção analítica do fenómeno sonoro", 0, 6887, 2021, _LogVersao)
            If pkModuloCurricular <> 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(FK_MatrizCurricularDisciplina, 10, "", "", 0, 1, pkModuloCurricular, _LogVersao)
            End If

            temAlteracao = True

        Next


    End Sub

End Class
