''' <summary>
''' Registers twelve more technical courses as the update step with version 2012.689. Run hands the
''' school key to the inherited MotherRun, and the ChildRun override calls one private builder per
''' course in a fixed order. Each builder creates its own discipline list and passes it to
''' Utils.CriaNewCursoBase, together with the name, codes, the shared legal reference and
''' _LogVersao. Several builders hold identical lists as separate copies, so a change in one does
''' not reach the others. Version and _LogVersao carry the same number, so keep them in step.
''' </summary>
Friend Class Prof_2012689
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Passed as the last argument of every Utils.CriaNewCursoBase call here, so each created
    ''' course carries this update's label.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.689"

    ''' <summary>
    ''' Version key of this step; its digits are the same as those in _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.689"
    End Function

    ''' <summary>
    ''' Hard-coded creation timestamp required by IUpdateBD; each read returns a new DateTime of
    ''' Unspecified kind.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 06, 22, 15, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD entry point; it only delegates to the inherited MotherRun with the school key.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Creates the twelve courses in sequence. Internal codes run from 90179 to 90190 with no gaps,
    ''' and each area argument repeats the first three digits of the reference code, for example 542
    ''' with "542RA156".
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' This suffix has no leading space, so the builders' interpolation gives the course name,
        ' exactly one space, and then the parenthesised text.
        Dim vigenciaCurricular As String = "(A Partir De 2025/2026)"

        ' Legal reference shared, unchanged, by all twelve courses.
        Dim portaria As String = "Portaria nº 235-A/2018 de 23 de Agosto"

        ' Argument order follows the builders' parameters: name, suffix, internal code, area,
        ' reference code as text, reference code as an integer, UC flag and legal reference.
        CriaNovoCursoCabeleireiro("Cabeleireiro/a", vigenciaCurricular, 90179, 815, "815RA147", 815147, True, portaria)

        CriaNovoCursoEsteticista("Esteticista", vigenciaCurricular, 90180, 815, "815RA148", 815148, True, portaria)

        CriaNovoCursoTecnicoCuidadorAnimaisCompanhia("Técnico/a Cuidador/a de Animais de Companhia", vigenciaCurricular, 90181, 819, "819RA150", 819150, True, portaria)

        CriaNovoCursoModistadeAtelier("Modista de Atelier", vigenciaCurricular, 90182, 542, "542RA156", 542156, True, portaria)

        ' A zero after "RA" stays in the integer form: "543RA087" becomes 543087. All six digits
        ' remain because the area comes first.
        CriaNovoCursoTecnicoMarcenariaCarpintaria("Técnico/a de Marcenaria e Carpintaria", vigenciaCurricular, 90183, 543, "543RA087", 543087, True, portaria)

        CriaNovoCursoTecnicoDesenhoProjetoMoldes("Técnico/a de Desenho e Projeto de Moldes", vigenciaCurricular, 90184, 521, "521RA120", 521120, True, portaria)

        CriaNovoCursoTecnicoProjetoModelacaoDigital("Técnico/a de Projeto e Modelação Digital da Construção Civil", vigenciaCurricular, 90185, 582, "582RA164", 582164, True, portaria)

        CriaNovoCursoTecnicoVendasMarketing("Técnico/a de Vendas e Marketing", vigenciaCurricular, 90186, 341, "341RA109", 341109, True, portaria)

        CriaNovoCursoTecnicoDesignModa("Técnico/a de Design de Moda", vigenciaCurricular, 90187, 542, "542RA134", 542134, True, portaria)

        CriaNovoCursoTecnicoSistemasTermicosEnergias("Técnico/a de Sistemas Térmicos de Energias Renováveis", vigenciaCurricular, 90188, 522, "522RA126", 522126, True, portaria)

        CriaNovoCursoTecnicoProtecaoCivil("Técnico/a de Proteção Civil", vigenciaCurricular, 90189, 861, "861RA169", 861169, True, portaria)

        CriaNovoCursoTecnicoDesenhoDigital3D("Técnico/a de Desenho Digital 3D", vigenciaCurricular, 90190, 213, "213RA090", 213090, True, portaria)

    End Sub

#Region "Criar cursos"

    ''' <summary>
    ''' The list is Biologia 150, FisicaEQuimica 150 and Matematica 200; in every list of this class
    ''' the numbers total 500.
    ''' </summary>
    Private Sub CriaNovoCursoCabeleireiro(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Biologia, 150),
            New DiscCientifica(Disciplina.FisicaEQuimica, 150),
            New DiscCientifica(Disciplina.Matematica, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' Differs from the hairdresser list only in using Quimica where that list uses FisicaEQuimica.
    ''' </summary>
    Private Sub CriaNovoCursoEsteticista(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Biologia, 150),
            New DiscCientifica(Disciplina.Quimica, 150),
            New DiscCientifica(Disciplina.Matematica, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' Uses the combined PsicologiaSociologia discipline at 200, next to Matematica 200 and
    ''' Biologia 100.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoCuidadorAnimaisCompanhia(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.PsicologiaSociologia, 200),
            New DiscCientifica(Disciplina.Biologia, 100)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' The same 200, 200, 100 list as the fashion design and 3D drawing builders, with each kept as
    ''' a separate copy.
    ''' </summary>
    Private Sub CriaNovoCursoModistadeAtelier(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
            New DiscCientifica(Disciplina.Matematica, 100)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' FisicaEQuimica 100 with GeometriaDescritiva and Matematica at 200 each; the mould design
    ''' builder holds an identical copy.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoMarcenariaCarpintaria(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.FisicaEQuimica, 100),
            New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
            New DiscCientifica(Disciplina.Matematica, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' Identical to the carpentry builder's list but declared separately, so the two can be changed
    ''' independently.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesenhoProjetoMoldes(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.FisicaEQuimica, 100),
            New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
            New DiscCientifica(Disciplina.Matematica, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' A two-discipline list of 300 + 200, duplicated in the thermal systems builder.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoProjetoModelacaoDigital(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' The only builder in this class that pairs Matematica 300 with Economia 200.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoVendasMarketing(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.Economia, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    Private Sub CriaNovoCursoTecnicoDesignModa(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
            New DiscCientifica(Disciplina.Matematica, 100)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' Same 300 + 200 list as the construction modelling builder; edit both if the two courses are
    ''' to stay alike.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoSistemasTermicosEnergias(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 300),
            New DiscCientifica(Disciplina.FisicaEQuimica, 200)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    ''' <summary>
    ''' Uses BiologiaEGeologia, which is a different discipline value from the Biologia used in
    ''' other builders here.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoProtecaoCivil(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Matematica, 200),
            New DiscCientifica(Disciplina.FisicaEQuimica, 150),
            New DiscCientifica(Disciplina.BiologiaEGeologia, 150)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

    Private Sub CriaNovoCursoTecnicoDesenhoDigital3D(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        Dim disciplinasCientificas As New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.GeometriaDescritiva, 200),
            New DiscCientifica(Disciplina.Matematica, 100)}

        ' Last course of this update; its list matches the Modista and fashion design builders,
        ' and the course name is nomeCurso, one space, then the suffix.
        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, disciplinasCientificas, portaria, _LogVersao)

    End Sub

#End Region

End Class
