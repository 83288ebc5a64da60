''' <summary>
''' Registers eight new technical courses as the database update step with version 2012.684. Run
''' passes the school key to the inherited MotherRun, and ChildRun, the override, calls one private
''' builder per course in a fixed sequence. Each builder assembles a list of scientific disciplines
''' with a number for each and hands it to Utils.CriaNewCursoBase, together with the course name,
''' the codes, the shared legal reference and _LogVersao. Two builders forward to a shared one, so
''' those two courses get the same discipline list. Version and _LogVersao carry the same number, so
''' keep them in step.
''' </summary>
Friend Class Prof_2012684
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Passed as the final argument of every Utils.CriaNewCursoBase call in this class, so each
    ''' course created here carries this label; its number part equals what Version returns.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.684"

    ''' <summary>
    ''' Version key of this update step; it matches the digits inside _LogVersao, so "2012.684"
    ''' pairs with "Atualizacao 2012.684".
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.684"
    End Function

    ''' <summary>
    ''' Hard-coded creation timestamp required by IUpdateBD; a new DateTime is built on every read,
    ''' and its Kind is Unspecified because no kind is passed.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 05, 14, 10, 30, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD entry point; it only forwards the school key to the inherited MotherRun, so any
    ''' setup around ChildRun is decided by the base class.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Creates the eight courses one after another. codigoInternoNovoCurso runs from 90148 to 90155
    ''' without gaps, and in each call the area argument equals the first three digits of the
    ''' reference code.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' Suffix for every course name. Each builder's interpolation puts one space before it, and
        ' this text starts with its own space, so the stored name is the course name, two spaces,
        ' then the parenthesised text.
        Dim vigenciaCurricular As String = " (A Partir De 2025/2026)"

        ' Legal reference passed unchanged to all eight courses.
        Dim portaria As String = "Portaria n° 235-A/2018 de 23 de Agosto"

        ' Arguments in order: display name, suffix, internal code, training area, reference code
        ' as text, the same code as an integer, the UC flag and the legal reference. The integer
        ' is the area digits followed by the digits after "RA", so "813RA146" gives 813146.
        CriaNovoCursoTecnicoDesporto("Técnico/a de Desporto", vigenciaCurricular, 90148, 813, "813RA146", 813146, True, portaria)

        CriaNovoCursoTecnicoMecatronicaAutomovel("Técnico/a de Mecatrónica Automóvel", vigenciaCurricular, 90149, 525, "525RA130", 525130, True, portaria)

        CriaNovoCursoTecnicoDesignDeComunicacaoGrafica("Técnico/a de Design de Comunicação Gráfica", vigenciaCurricular, 90150, 213, "213RA091", 213091, True, portaria)

        CriaNovoCursoTecnicoMassagemEsteticaBemEstar("Técnico/a de Massagem de Estética e Bem-Estar", vigenciaCurricular, 90151, 815, "815RA149", 815149, True, portaria)

        CriaNovoCursoTecnicoAnimacaoTuristica("Técnico/a de Animação Turística", vigenciaCurricular, 90152, 812, "812RA177", 812177, True, portaria)

        CriaNovoCursoTecnicoAcaoEducativa("Técnico/a de Ação Educativa", vigenciaCurricular, 90153, 761, "761RA165", 761165, True, portaria)

        CriaNovoCursoTecnicoEletronicaComunicacoes("Técnico/a de Eletrónica e Comunicações", vigenciaCurricular, 90154, 523, "523RA129", 523129, True, portaria)

        CriaNovoCursoTecnicoDesenvolvimentoSoftware("Técnico/a de Desenvolvimento de Software", vigenciaCurricular, 90155, 481, "481RA116", 481116, True, portaria)

    End Sub

#Region "Criar cursos"

    ''' <summary>
    ''' Every builder follows one pattern: a discipline list with a number for each entry, then a
    ''' single Utils.CriaNewCursoBase call. In every list in this class the numbers add up to 500;
    ''' here that is 200 + 200 + 100.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesporto(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.EstudoMovimento, 200),
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.Psicologia, 100)}

        ' The name and suffix are joined into the stored course name, and the course is tagged
        ' with _LogVersao; "SubSonicProvider" is the provider name given for every course in this
        ' class.
        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' Same 300 + 200 list as the shared builder at the end of this region, but kept as its own
    ''' copy, so a change to one leaves the other as it is.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoMecatronicaAutomovel(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    Private Sub CriaNovoCursoTecnicoDesignDeComunicacaoGrafica(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
            New DiscCientifica(Disciplina.Matematica, 100)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    Private Sub CriaNovoCursoTecnicoMassagemEsteticaBemEstar(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Biologia, 150),
            New DiscCientifica(Disciplina.Quimica, 150),
            New DiscCientifica(Disciplina.Matematica, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    Private Sub CriaNovoCursoTecnicoAnimacaoTuristica(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.Geografia, 200),
            New DiscCientifica(Disciplina.Matematica, 100)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    Private Sub CriaNovoCursoTecnicoAcaoEducativa(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Psicologia, 200),
            New DiscCientifica(Disciplina.Sociologia, 200),
            New DiscCientifica(Disciplina.Matematica, 100)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' Holds no list of its own; it forwards every argument to
    ''' CriaNovoCursoTecnicoEletrComunivDevSoftware, so its disciplines are whatever that builder
    ''' defines.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoEletronicaComunicacoes(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)
        CriaNovoCursoTecnicoEletrComunivDevSoftware(nomeCurso, vigenciaCurricular, codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, portaria)
    End Sub

    ''' <summary>
    ''' Also forwards to the shared builder, so editing that builder's list changes this course and
    ''' the electronics course together.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesenvolvimentoSoftware(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)
        CriaNovoCursoTecnicoEletrComunivDevSoftware(nomeCurso, vigenciaCurricular, codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, portaria)
    End Sub

    ''' <summary>
    ''' Common builder for the two forwarding methods above; a course that needs a different list
    ''' needs its own builder, because a change here affects both.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoEletrComunivDevSoftware(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

#End Region

End Class
