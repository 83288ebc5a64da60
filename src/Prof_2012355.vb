' Creates the same three indexes as Prof_2012354, each guarded by a name check in sysindexes.
' Whichever of the two updates runs second finds the indexes already there and leaves them as they
' are.
Imports GalmelioMais.Core

Class Prof_2012355
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' No data is changed here; only indexes are created.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        Dim sqlText As String = ""

        ' Each index statement has its own Try, so if one fails the next is still attempted.
        Try
            'Descrição: Otimizar Query 
            '####################################################################
            sqlText = "IF NOT EXISTS (SELECT name FROM sysindexes "
            sqlText &= "WHERE name = 'idx_query_horarioDatas_FK_Turma') "
            sqlText &= "CREATE NONCLUSTERED INDEX idx_query_horarioDatas_FK_Turma "
            sqlText &= "ON H_HorarioDatas (FK_Turma) "
            sqlText &= "INCLUDE ([PK_HorarioDatas],[Data],[TempoLectivo],[FK_OfertaTurno],[FK_Sala],[CreatedOn],[CreatedBy],[ModifiedOn],[ModifiedBy],[FK_OfertaCurricular],[FK_DoProfessor_UNUSED])"

            SQL.X(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlText, SQL.EmptyParam)
        Catch ex As Exception
            ' The exception is discarded, so a failed index stops neither this update nor any
            ' later one.
            Dim err As String = ""
        End Try

        Try
            'Descrição: Otimizar Query 
            '####################################################################
            sqlText = "IF NOT EXISTS (SELECT name FROM sysindexes "
            sqlText &= "WHERE name = 'idx_query_horarioDatas_FK_OfertaTurno_Data') "
            sqlText &= "CREATE NONCLUSTERED INDEX idx_query_horarioDatas_FK_OfertaTurno_Data "
            sqlText &= "ON H_HorarioDatas (FK_OfertaTurno,Data) "
            sqlText &= "INCLUDE([PK_HorarioDatas], [TempoLectivo], [FK_Sala], [FK_OfertaCurricular]) "

            SQL.X(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlText, SQL.EmptyParam)
        Catch ex As Exception
            Dim err As String = ""
        End Try

        Try
            'Descrição: Otimizar Query 
            '####################################################################
            sqlText = "IF NOT EXISTS (SELECT name FROM sysindexes "
            sqlText &= "WHERE name = 'idx_query_horarioProfessores_FK_HorarioDatas') "
            sqlText &= "CREATE NONCLUSTERED INDEX idx_query_horarioProfessores_FK_HorarioDatas "
            sqlText &= "ON H_HorarioProfessores (FK_HorarioDatas) "
            sqlText &= "INCLUDE ([FK_Professor]) "

            SQL.X(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlText, SQL.EmptyParam)
        Catch ex As Exception
            Dim err As String = ""
        End Try
    End Sub

    ''' <summary>
    ''' This update's identifier string, returned to the shared update machinery.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.355"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 1, 12, 15, 0, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
