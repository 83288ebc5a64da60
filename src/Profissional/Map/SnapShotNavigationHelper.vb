' Rolls every BdMapBase map for a year back to the snapshot named data: each constructor loads the
' current state, then LoadSnapshot replaces and saves it.
Imports BriteRix.Profissional

Namespace Profissional.Map
Public Class SnapShotNavigationHelper
    
    ''' <summary>
    ''' The True flag makes any call a compile error; the body is empty.
    ''' </summary>
    <Obsolete("Usar UpdateToSnapShot", True)>
    Public Shared Sub UpadteToSnapShot(data As String, anoLetivo As Integer)
    
    End Sub

    Public Shared Sub UpdateToSnapShot(data As String, anoLetivo As Integer)
        ' Professor is not scoped by year, so its snapshot is read from "Professores#" plus data,
        ' whatever anoLetivo is.
        Dim mapProfessor = New Professor
        Dim mapTurma = New Turma(anoLetivo)
        Dim mapGrupo = New Grupo(anoLetivo)
        Dim mapTurno = New Turno(anoLetivo)
        Dim mapDisciplina = New Disciplina(anoLetivo)
        Dim mapSala = New Sala(anoLetivo)
        Dim mapTipoDisciplina = New TipoDisciplina(anoLetivo)

        mapProfessor.LoadSnapshot(data)
        mapTurma.LoadSnapshot(data)
        mapGrupo.LoadSnapshot(data)
        mapTurno.LoadSnapshot(data)
        mapDisciplina.LoadSnapshot(data)
        mapSala.LoadSnapshot(data)
        mapTipoDisciplina.LoadSnapshot(data)

    End Sub

End Class
End Namespace
