' Registers a second new course through the same update pattern. Run gives the school key to the
' inherited MotherRun, and ChildRun supplies the course's name, validity text, internal code,
' area, reference codes and legal reference. CriaNovoCursoInterpreteAtorAtriz adds the list of
' scientific subjects. Creation itself is left to Utils.CriaNewCursoBase, which also receives this
' update's log label.
Imports System.Data.SqlClient
Imports UpdatesProfissional

Class Prof_2012715
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.715"

    Public Overrides Function Version() As String
        Return "2012.715"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 9, 16, 10, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"
        CriaNovoCursoInterpreteAtorAtriz("Intérprete/Ator/Atriz", vigenciaCurricular, 90224, 212, "212RA210", 212376, True, portaria)
    End Sub

    Private Sub CriaNovoCursoInterpreteAtorAtriz(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)

        ' Dramaturgia, HistoriaCulturaArtes and Psicologia give 100 + 200 + 200 = 500 scientific
        ' hours.
        Dim ListaDiscCientificas As List(Of DiscCientifica) = New List(Of DiscCientifica) From {
            New DiscCientifica(Disciplina.Dramaturgia, 100),
            New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200),
            New DiscCientifica(Disciplina.Psicologia, 200)
        }

        ' The course is named from nomeCurso followed by vigenciaCurricular, and _LogVersao is
        ' passed last.
        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, ListaDiscCientificas, portaria, _LogVersao)
    End Sub

End Class
