' Re-points qualification modules whose negated key leads to a UFCD from another area or reference
' than their course. The new target is the UFCD with the same name under the course's own area and
' reference. Run delegates to the inherited MotherRun, and ChildRun issues the single UPDATE. Any
' exception from that UPDATE is written to D_Log instead of being thrown.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.[Shared]

Friend Class Prof_2012495
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Written as both Tipo and CreatedBy of the D_Log row when the update fails.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.495"

#Region "Propriedades"

    Public Overrides Function Version() As String
        Return "2012.495"
    End Function

    ''' <summary>
    ''' Fixed creation timestamp required by IUpdateBD; it is the same on every run.
    ''' </summary>
    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2019, 2, 13, 12, 11, 10)
        End Get
    End Property

#End Region

#Region "Executar"

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run

        Me.MotherRun(pkEscola)

    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        CorrigeColunasHistoricoHabilitacao()
    End Sub

    ''' <summary>
    ''' A row changes only when every inner join matches, so a module with no UFCD named by its
    ''' NomeModulo under the course's area and reference keeps its old value. The change is limited
    ''' to Habilitacao rows with a null Fk_Matricula and disciplines of component 14.
    ''' </summary>
    Private Sub CorrigeColunasHistoricoHabilitacao()
        Try
            ' A negative Fk_ModuloCurricular holds a negated UFCD key. For example, a module at
            ' -37 joins UFCD 37, and if the course's matching UFCD has key 52 it becomes -52, so
            ' the value stays in the same negated form.
            Dim query As String = "" +
                "UPDATE HM" +
                " SET HM." & DAL.HabilitacaoModulo.Columns.Fk_ModuloCurricular & " = (-1 *  UFCD_C." & DAL.Cursos_Ufcd_Profissional.Columns.Pk_Curso_Ufcd_Profissional & ")" +
                " FROM " & DAL.Tables.Habilitacao & " AS H" +
                " INNER JOIN " & DAL.Tables.HabilitacaoDisciplina & " AS HD ON HD." & DAL.HabilitacaoDisciplina.Columns.Fk_Habilitacao & " = H." & DAL.Habilitacao.Columns.Pk_Habilitacao & "" +
                " INNER JOIN " & DAL.Tables.HabilitacaoModulo & " AS HM ON HM." & DAL.HabilitacaoModulo.Columns.Fk_HabilitacaoDisciplina & " = HD." & DAL.HabilitacaoDisciplina.Columns.Pk_HabilitacaoDisciplina & "" +
                " INNER JOIN " & DAL.Tables.Curso & " AS C ON C." & DAL.Curso.Columns.Pk_Curso & " = H." & DAL.Habilitacao.Columns.Fk_Curso & "" +
                " INNER JOIN " & DAL.Tables.Cursos_Ufcd_Profissional & " AS UFCD_H ON UFCD_H." & DAL.Cursos_Ufcd_Profissional.Columns.Pk_Curso_Ufcd_Profissional & " = (-1 * HM." & DAL.HabilitacaoModulo.Columns.Fk_ModuloCurricular & ")" +
                " INNER JOIN " & DAL.Tables.Cursos_Ufcd_Profissional & " AS UFCD_C ON UFCD_C." & DAL.Cursos_Ufcd_Profissional.Columns.CodigoArea & " = C." & DAL.Curso.Columns.AreaFormacaoUFCD & " AND UFCD_C." & DAL.Cursos_Ufcd_Profissional.Columns.CodigoReferencia & " = C." & DAL.Curso.Columns.CodigoReferenciaUFCD & " AND UFCD_C." & DAL.Cursos_Ufcd_Profissional.Columns.Ufcd & " = HM." & DAL.HabilitacaoModulo.Columns.NomeModulo & "" +
                " WHERE H." & DAL.Habilitacao.Columns.Fk_Matricula & " IS NULL" +
                " AND HD." & DAL.HabilitacaoDisciplina.Columns.Fk_ComponenteFormacao & " = 14" +
                " AND HM." & DAL.HabilitacaoModulo.Columns.Fk_ModuloCurricular & " < 0" +
                " AND (UFCD_H." & DAL.Cursos_Ufcd_Profissional.Columns.CodigoArea & " <> C." & DAL.Curso.Columns.AreaFormacaoUFCD & " OR UFCD_H." & DAL.Cursos_Ufcd_Profissional.Columns.CodigoReferencia & " <> C." & DAL.Curso.Columns.CodigoReferenciaUFCD & ")"

            SQL.X(BdItem.Principal, query, SQL.EmptyParam)

        Catch ex As Exception
            ' The exception text goes through EscapeToSql before it is placed in the quoted
            ' literal; an error from this insert is not caught.
            Dim queryLog As String = "INSERT INTO D_Log (Tipo, Descricao, CreatedOn, CreatedBy) VALUES ('" & Me._LogVersao & "', '" & ex.ToString.EscapeToSql() & "', GETDATE(), '" & Me._LogVersao & "')"
            SQL.X(BdItem.Principal, queryLog, SQL.EmptyParam)
        End Try
    End Sub

#End Region

End Class
