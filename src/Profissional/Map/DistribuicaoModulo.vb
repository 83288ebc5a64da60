' Read-only lookup of module distribution ids for one school year. The constructor loads them all
' into memory, and GetFor rebuilds the same comma-joined key from output ids. Nothing is written
' back to the database.
Imports GalmelioMais.Core.Extensions.Data.DataRows
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core

Namespace Profissional.Map
Public Class DistribuicaoModulo

    Const qDistribuicoes As String = "select FK_Turma, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Codigo, PK_DistribuicaoModulo " &
                    "from C_DistribuicaoCurricular " &
                    "join M_OfertaCurricular on PK_DistribuicaoCurricular = FK_DistribuicaoCurricular " &
                    "join C_MatrizCurricular on FK_MatrizCurricular = PK_MatrizCurricular " &
                    "join M_DistribuicaoModulo on PK_OfertaCurricular = FK_OfertaCurricular " &
                    "join C_ModuloCurricular on FK_ModuloCurricular = PK_ModuloCurricular " &
                    "join M_Turma on FK_Turma = PK_Turma " &
                    "where AnoLectivo = @anoLectivo "


    Dim distribuicoes As New Dictionary(Of String, Integer)

    Public Sub New(anoLectivo As Integer)
        Dim dt = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, qDistribuicoes, SQL.Parameter("anoLectivo", anoLectivo))

        For Each dr As DataRow In dt.Rows
            Dim fkTurma = dr.Try(Of String)("Fk_Turma")
            Dim fkDisciplina = dr.Try(Of String)("Fk_Disciplina")
            ' A null group becomes 0, so callers pass 0 for rows without an option group.
            Dim fkGrupo = dr.Try(Of Integer)("Fk_GrupoOpcaoDisciplinar", 0)
            Dim modulo = dr.Try(Of String)("Codigo")
            Dim pk = dr.Try(Of Integer)("PK_DistribuicaoModulo", 0)
            Dim key As String = fkTurma & "," & fkDisciplina & "," & fkGrupo & "," & modulo
            ' When two rows build the same key, the last one read wins.
            distribuicoes(key) = pk
        Next

    End Sub

    Public Function GetFor(turmaOut As Integer, disciplinaOut As Integer, grupoOut As Integer, modulo As String) As Integer
        ' Key order is turma, disciplina, grupo, codigo: 5, 12, 0 and "M1" give "5,12,0,M1".
        Dim key As String = turmaOut & "," & disciplinaOut & "," & grupoOut & "," & modulo
        If distribuicoes.ContainsKey(key) Then
            Return distribuicoes(key)
        Else
            ' Nothing in an Integer function returns 0, the same value as a missing pk.
            Return Nothing
        End If
    End Function

End Class
End Namespace
