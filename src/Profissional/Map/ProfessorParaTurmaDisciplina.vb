' Read-only lookup of the teacher assigned to a class, discipline, option group and turn number
' for one school year. The constructor loads it once from active ProfessorTurno rows. GetFor
' builds the same four-part key and returns 0 when nothing matches.
Imports GalmelioMais.Core.Extensions.Data.DataRows
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core

Namespace Profissional.Map
Public Class ProfessorParaTurmaDisciplina

    Const qProfs As String = "select distinct FK_Professor, PK_Turma, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Numero " &
        "from M_ProfessorTurno " &
        "join M_OfertaTurno on FK_OfertaTurno = PK_OfertaTurno " &
        "join M_OfertaCurricular on FK_OfertaCurricular = PK_OfertaCurricular " &
        "join m_turma on FK_Turma = PK_Turma " &
        "join C_DistribuicaoCurricular on FK_DistribuicaoCurricular = PK_DistribuicaoCurricular " &
        "join C_MatrizCurricular on FK_MatrizCurricular = PK_MatrizCurricular " &
        "where Activo > 0 and AnoLectivo = @anoLectivo"

    Dim profs As New Dictionary(Of String, Integer)

    Public Sub New(anoLectivo As Integer)
        Dim dt = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, qProfs, SQL.Parameter("anoLectivo", anoLectivo))

        For Each dr As DataRow In dt.Rows
            Dim pkTurma = dr.Try(Of String)("Pk_Turma")
            Dim fkDisciplina = dr.Try(Of String)("Fk_Disciplina")
            Dim fkGrupo = dr.Try(Of Integer)("FK_GrupoOpcaoDisciplinar", 0)
            ' A null Numero is stored as 1 and a null group as 0, which matches GetFor turning
            ' turno 0 into 1.
            Dim numero = dr.Try(Of Integer)("Numero", 1)
            Dim fkProfessor = dr.Try(Of Integer)("FK_Professor", 0)
            Dim key As String = pkTurma + "," + fkDisciplina + "," + fkGrupo.ToString + "," + numero.ToString()
            ' If two teachers build the same key, the last row read wins, so one professor is kept
            ' per key.
            profs(key) = fkProfessor
        Next

    End Sub

    Public Function GetFor(turmaOut As Integer, disciplinaOut As Integer, grupoOut As Integer, turno As Integer) As Integer
        If turno = 0 Then turno = 1 'Deixar de haver numero na identificação do prof.
        ' turma 7, disciplina 3, grupo 0 and turno 0 give "7,3,0,1".
        Dim key As String = turmaOut.ToString() + "," + disciplinaOut.ToString() + "," + grupoOut.ToString() + "," + turno.ToString()
        If Not profs.ContainsKey(key) Then Return 0
        Return profs(key)
    End Function


End Class
End Namespace
