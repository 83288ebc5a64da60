''' <summary>
''' Registers six technical courses as the update step with version 2012.690. Run forwards the
''' school key to the inherited MotherRun, and the ChildRun override calls one private builder per
''' course in sequence. Each builder creates its discipline list and hands it to
''' Utils.CriaNewCursoBase, together with the name, codes, the legal reference and _LogVersao.
''' </summary>
Friend Class Prof_2012690
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Passed as the last argument of each Utils.CriaNewCursoBase call here; keep its number equal
    ''' to the result of Version.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.690"

    Public Overrides Function Version() As String
        Return "2012.690"
    End Function

    ''' <summary>
    ''' Fixed timestamp for IUpdateBD.CreatedOn, rebuilt on each read with Unspecified kind.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 06, 23, 9, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' Delegates to the inherited MotherRun with the school key and does nothing else.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Internal codes run from 90192 to 90197 in call order, and each area argument is the first
    ''' three digits of its reference code.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' This suffix starts with a space and the builders' interpolation adds another, so each
        ' stored name has two spaces before the parenthesised text.
        Dim vigenciaCurricular As String = " (A Partir De 2025/2026)"

        Dim portaria As String = "Portaria nº 235-A/2018 de 23 de Agosto"

        CriaNovoCursoTecnicoDesenhoProjetoDesignIndustrial("Técnico/a de Desenho e Projeto/Design Industrial", vigenciaCurricular, 90192, 521, "521RA121", 521121, True, portaria)

        CriaNovoCursoTecnicoTermalismo("Técnico/a de Termalismo", vigenciaCurricular, 90193, 729, "729RA141", 729141, True, portaria)

        ' This course and the equine one share area 621 but have distinct reference codes,
        ' "621RA204" and "621RA138", which give the integers 621204 and 621138.
        CriaNovoCursoTecnicoProducaoAgropecuaria("Técnico/a de Produção Agropecuária", vigenciaCurricular, 90194, 621, "621RA204", 621204, True, portaria)

        CriaNovoCursoTecnicoGestaoEquina("Técnico/a de Gestão Equina", vigenciaCurricular, 90195, 621, "621RA138", 621138, True, portaria)

        CriaNovoCursoTecnicoProducaoConteudosInterativos("Técnico/a de Produção de Conteúdos Interativos", vigenciaCurricular, 90196, 213, "213RA171", 213171, True, portaria)

        ' The integer form keeps the zeros after the area: "811RA002" becomes 811002.
        CriaNovoCursoTecnicoAlojamentoHoteleiro("Técnico/a de Alojamento Hoteleiro", vigenciaCurricular, 90197, 811, "811RA002", 811002, True, portaria)

    End Sub

#Region "Criar cursos"

    ''' <summary>
    ''' Matematica 300 plus FisicaEQuimica 200; every list in this class totals 500.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesenhoProjetoDesignIndustrial(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    Private Sub CriaNovoCursoTecnicoTermalismo(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200),
            New DiscCientifica(Disciplina.Biologia, 100)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' Same list as the equine management builder, but as a separate copy, so the two can differ
    ''' after an edit.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoProducaoAgropecuaria(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.Quimica, 150),
            New DiscCientifica(Disciplina.Biologia, 150)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    Private Sub CriaNovoCursoTecnicoGestaoEquina(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.Quimica, 150),
            New DiscCientifica(Disciplina.Biologia, 150)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' The only builder across these updates that uses the Fisica discipline value rather than
    ''' FisicaEQuimica.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoProducaoConteudosInterativos(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.Fisica, 100)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' Pairs Economia 200 with Matematica 200 and Psicologia 100.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAlojamentoHoteleiro(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.Economia, 200),
            New DiscCientifica(Disciplina.Psicologia, 100)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

#End Region

End Class
