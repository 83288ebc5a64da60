' Read-only lookup of turn offer ids for one school year, loaded by the constructor into a
' dictionary keyed "turma,disciplina,componente,numero". GetFor picks a path by tipo and turno: an
' exact key, a prefix scan, or GetForSemTipo, which ignores the third slot. Results come back as a
' list, which is empty when nothing matches.
Imports GalmelioMais.Core.Extensions.Data.DataRows
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core

Namespace Profissional.Map
Public Class OfertaTurno

    Const qOferta As String = "select distinct FK_Turma, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Numero, PK_OfertaTurno , FK_ComponenteFormacao " &
                    "from C_DistribuicaoCurricular " &
                    "join M_OfertaCurricular on PK_DistribuicaoCurricular = FK_DistribuicaoCurricular " &
                    "join C_MatrizCurricular on FK_MatrizCurricular = PK_MatrizCurricular " &
                    "join M_Turma on FK_Turma = PK_Turma " &
                    "join M_OfertaTurno on PK_OfertaCurricular = FK_OfertaCurricular " &
                    "where AnoLectivo = @anoLectivo"


    Dim ofertas As New Dictionary(Of String, Integer)

    Public Sub New(anoLectivo As Integer)
        Dim dt = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, qOferta, SQL.Parameter("anoLectivo", anoLectivo))

        For Each dr As DataRow In dt.Rows
            Dim fkTurma = dr.Try(Of String)("Fk_Turma")
            Dim fkDisciplina = dr.Try(Of String)("Fk_Disciplina")
            Dim fkGrupo = dr.Try(Of Integer)("Fk_GrupoOpcaoDisciplinar", 0)
            Dim numero = dr.Try(Of String)("Numero")
            Dim pkTurno = dr.Try(Of Integer)("PK_OfertaTurno", 0)
            Dim fkComponente = dr.Try(Of Integer)("FK_ComponenteFormacao", 0)
            ' The third slot holds FK_ComponenteFormacao, and GetFor compares tipo against it.
            Dim key As String = fkTurma & "," & fkDisciplina & "," & fkComponente & "," & numero

            ofertas(key) = pkTurno
        Next

    End Sub

    Public Function GetFor(turmaOut As Integer, disciplinaOut As Integer, grupoOut As Integer, turno As Integer, tipo As Integer) As List(Of Integer)


        Dim found As New List(Of Integer)

        ' tipo 0 matches any componente.
        If tipo = 0 Then
            Return GetForSemTipo(turmaOut, disciplinaOut, turno)
        End If


        ' A positive turno names one numero, so at most one id is returned.
        If turno > 0 Then
            Dim key As String = turmaOut.ToString() + "," + disciplinaOut.ToString() + "," + tipo.ToString() + "," + turno.ToString()

            If Not ofertas.ContainsKey(key) Then Return found

            found.Add(ofertas(key))
        Else
            ' The trailing comma keeps tipo 2 from matching 21: turma 5, disciplina 12 and tipo 2
            ' give "5,12,2,", which finds "5,12,2,1" and "5,12,2,2".
            Dim keyCalc = turmaOut.ToString() + "," + disciplinaOut.ToString() + "," + tipo.ToString() + ","

            For Each keyCandidate In ofertas.Keys
                If keyCandidate.StartsWith(keyCalc) Then
                    found.Add(ofertas(keyCandidate))
                End If
            Next
        End If
        Return found

    End Function

    Private Function GetForSemTipo(turmaOut As Integer, disciplinaOut As Integer, turno As Integer) As List(Of Integer)
        Dim found As New List(Of Integer)

        Dim keyCalc = turmaOut.ToString() + "," + disciplinaOut.ToString() + ","

        ' turno 0 returns every componente and numero for the pair.
        If turno = 0 Then
            For Each keyCandidate In ofertas.Keys
                If keyCandidate.StartsWith(keyCalc) Then
                    found.Add(ofertas(keyCandidate))
                End If
            Next
            Return found
        Else
            For Each keyCandidate In ofertas.Keys
                ' Returns the first key in dictionary order with this numero, even when several
                ' componentes have it; "5,12,3,2" ends with ",2" but "5,12,3,12" does not.
                If keyCandidate.StartsWith(keyCalc) AndAlso keyCandidate.EndsWith("," + turno.ToString()) Then
                    found.Add(ofertas(keyCandidate))
                    Return found
                End If
            Next

        End If

        Return found
    End Function

End Class
End Namespace
