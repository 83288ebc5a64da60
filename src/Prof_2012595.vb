' For every course whose CodigoInternoCurso is 6003 or -6003, it gets a matrix ID from
' DaIDMatrizPeloCursoDisciplina using the course key, 877 and 15. When that ID is nonzero, it runs
' nine paired calls: CriaNovoModuloCurricular for modules numbered 2 to 10, then
' InsereModuloComMatriz with the matrix ID and the key each first call returned. If at least one
' course got that far, a follow-up step sets AnoLetivoDeTermo to 2020 on eight existing modules
' picked by code and designation. Prof_2012596 repeats the same nine modules for another course
' but has no follow-up step.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions.Data

Class Prof_2012595
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.595"

#Region "IUpdateBD"

    Public Overrides Function Version() As String
        Return "2012.595"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2021, 12, 9, 15, 30, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

#End Region

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        Dim s As String
        s = "SELECT PK_Curso FROM C_Curso WHERE (CodigoInternoCurso in (6003,-6003))"
        Dim dt = SQL.Q(BdItem.SubSonicProvider, s, SQL.EmptyParam)

        ' Turns True once any course yields a nonzero matrix ID. It alone gates the
        ' AnoLetivoDeTermo update below, so with no matching course, or only zero IDs, that update
        ' is skipped.
        Dim temAlteracao = False

        For Each dr As DataRow In dt.Rows

            Dim FK_MatrizCurricularDisciplina = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina("SubSonicProvider", dr.Try("PK_Curso", 0), 877, 15)

            ' A zero ID skips the whole course: none of its nine modules are processed and it does
            ' not set temAlteracao.
            If (FK_MatrizCurricularDisciplina = 0) Then
                Continue For
            End If

            Dim pkModuloCurricular = 0

            ' The nine blocks differ only in number, text and code. Numbers 2 to 10 pair with
            ' codes 6879 to 6887, so number 5 goes with 6882, and the same number is passed again
            ' as InsereModuloComMatriz's second argument.
            pkModuloCurricular = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "O fenómeno físico do som - comportamento e propriedades", 0, 6879, 2021, _LogVersao)
            ' A zero key skips linking only this module; the blocks after it still run.
            If pkModuloCurricular <> 0 Then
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

            ' Reached after all nine blocks, whatever each block returned.
            temAlteracao = True

        Next

        If temAlteracao = True Then

            ' Each entry packs a designation and a numeric code as 'designation##code'.
            Dim lista As New List(Of String)
            lista.Add("Elementos estruturais da música - Os fundamentos da harmonia tonal##6812")
            lista.Add("Elementos estruturais da música - Melodia e a escrita a quatro vozes##6813")
            lista.Add("Processos Cromáticos - A periferia do centro tonal##6814")
            lista.Add("Modelos formais - O barroco musical##6815")
            lista.Add("Modelos formais - O classicismo##6816")
            lista.Add("Processos cromáticos - Afastamento do centro tonal##6817")
            lista.Add("Prática analítica - Em torno da diversidade tonal##6818")
            lista.Add("Materiais e processos não-tonais - Diversidades e individualismos no séc. XX e na atualidade##6819")

            For Each item As String In lista
                ' Splitting on '##' yields two parts. For 'Modelos formais - O classicismo##6816',
                ' index 0 is 'Modelos formais - O classicismo' and index 1 is '6816'.
                Dim itemSeparado = Split(item, "##")
                ' itemTipoDescricao holds the code from index 1, converted implicitly from text to
                ' Integer, so that part must be digits or the assignment throws.
                Dim itemTipoDescricao As Integer = itemSeparado(1)
                Dim itemCodigoInterno = itemSeparado(0)
                ' Both conditions must hold. For example, only the row with CodigoInterno = 6816
                ' and Designacao 'Modelos formais - O classicismo' gets AnoLetivoDeTermo 2020.
                s = "UPDATE C_ModuloCurricular SET AnoLetivoDeTermo = 2020 WHERE (CodigoInterno = " & itemTipoDescricao & ") AND (Designacao = '" & itemCodigoInterno & "')"
                SQL.X(BdItem.SubSonicProvider, s, SQL.EmptyParam)
            Next

        End If

    End Sub

End Class
