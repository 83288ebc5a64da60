' Adds twelve curricular modules to one discipline of the courses whose internal code is 5328 or
' 5329. Run hands control to the inherited MotherRun. ChildRun holds this update's own work. It
' reads the matching courses and finds the matrix row of discipline 877 for each one. For each row
' found, it creates modules numbered 1 to 12 and attaches each module to that row in the same
' order. Every creation and insertion receives _LogVersao as its last argument.
Imports GalmelioMais.Core.Extensions.Data

Friend Class Prof_2012609
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Passed unchanged as the last argument of every module creation and matrix insertion below,
    ''' and its number matches the one Version returns.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.609"

    Public Overrides Function Version() As String
        Return "2012.609"
    End Function

    ''' <summary>
    ''' A fixed constant timestamp, independent of when the update runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2022, 9, 7, 12, 25, 0)
        End Get
    End Property

    ''' <summary>
    ''' The shared entry point defined by IUpdateBD; the work specific to this update is in the
    ''' ChildRun override.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        'Disciplina Projeto Artístico
        Dim SQL = "SELECT PK_Curso FROM C_Curso WHERE (CodigoInternoCurso in (5328, 5329))"
        ' Each returned row carries only PK_Curso, so the loop runs zero, one or more times
        ' depending on how many courses have one of the two codes.
        Dim dt = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.Principal, SQL)
        Dim sucesso = False
        For Each r As DataRow In dt.Rows
            Dim idCurso = r.Try("PK_Curso", 0)
            ' The call takes the provider name, the course, discipline 877 and 15, and a result of
            ' 0 is treated as no matrix row: that course gets no modules and the loop moves on.
            Dim idMatrizDisciplina = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", idCurso, 877, 15)
            If idMatrizDisciplina = 0 Then Continue For

            ' Each module gets its sequence number as integer and text (1 and "1"), its own
            ' internal code (6895 up to 6906), 0 and 2020, and the same number is reused as its
            ' position in the matrix. The creations sit inside the course loop, so a second
            ' matching course repeats them with the same internal codes.
            Dim idModulo = CriaNovoModuloCurricular(1, "1", "Grandezas físicas necessárias para o estudo do som", 0, 6895, 2020, _LogVersao)
            ' A module id of 0 means nothing came back from the creation, so the matrix link is
            ' skipped rather than pointing at module 0.
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 1, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(2, "2", "O fenómeno físico do som - comportamento e propriedades", 0, 6896, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 2, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(3, "3", "Acústica Organológica - fontes sonoras e vibrações", 0, 6897, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 3, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(4, "4", "A qualidade do som - escalas e temperamentos", 0, 6898, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 4, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(5, "5", "A receção e a perceção sonora - comportamento do ouvido humano", 0, 6899, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 5, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(6, "6", "A receção e a perceção sonora - acústica de salas e geometria do espaço", 0, 6900, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 6, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(7, "7", "Áudio - conceitos fundamentais e tecnologia", 0, 6901, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 7, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(8, "8", "Instrumentos eletrónicos e síntese sonora", 0, 6902, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 8, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(9, "9", "Reprodução e edição musical", 0, 6903, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 9, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(10, "10", "Perceção analítica do fenómeno sonoro", 0, 6904, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 10, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(11, "11", "A audição estruturada", 0, 6905, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 11, "", "", 0, 1, idModulo, _LogVersao)
            End If

            idModulo = CriaNovoModuloCurricular(12, "12", "Organizar auditivamente o discurso musical", 0, 6906, 2020, _LogVersao)
            If idModulo <> 0 Then
                InsereModuloComMatriz(idMatrizDisciplina, 12, "", "", 0, 1, idModulo, _LogVersao)
            End If

            sucesso = True
        Next
    End Sub

End Class
