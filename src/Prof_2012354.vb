' Runs a schema and data update. Three nonclustered indexes on H_HorarioDatas and
' H_HorarioProfessores are created first, then missing schedule-to-professor links are filled in,
' then five module texts are corrected. RetificaHorarios only adds H_HorarioProfessores rows for
' schedule dates that have none yet, using professor turn periods to pick who teaches each date.
' ChildRun holds the order of the steps, and Run passes the school key on to MotherRun.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports BriteRix.DAL

Class Prof_2012354
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' The indexes are created before RetificaHorarios because its joins filter H_HorarioDatas by
    ''' FK_OfertaTurno and Data and H_HorarioProfessores by FK_HorarioDatas, which are the indexed
    ''' columns.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaIndexes()

        RetificaHorarios()

        ' Each module id is looked up from its internal code (1226, 1227, 1324, 1325, 1326) before
        ' its text is set. If RetificaHorarios throws, none of these five calls run, since nothing
        ' above catches its errors.
        Actualizacoes_Funcoes2.CorrigeTextoModulo("Introdução à Programação Orientada a Objetos", Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1226), True, 0)
        Actualizacoes_Funcoes2.CorrigeTextoModulo("Introdução à Linguagem de Programação Orientada a Objetos", Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1227), True, 0)
        Actualizacoes_Funcoes2.CorrigeTextoModulo("Introdução à Programação Orientada a Objectos", Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1324), True, 0)
        Actualizacoes_Funcoes2.CorrigeTextoModulo("Programação Orientada a Objectos", Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1325), True, 0)
        Actualizacoes_Funcoes2.CorrigeTextoModulo("Programação Orientada a Objectos Avançada", Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1326), True, 0)
    End Sub

    ''' <summary>
    ''' Each statement sits in its own Try, so if one index fails the next is still attempted and no
    ''' error leaves this method.
    ''' </summary>
    Private Sub CriaIndexes()
        Dim sqlText As String = ""

        Try
            'Descrição: Otimizar Query 
            '####################################################################
            sqlText = "IF NOT EXISTS (SELECT name FROM sysindexes "
            ' The existence check looks only at the index name in sysindexes, so running this
            ' again skips an index that already exists, whatever its columns are.
            sqlText &= "WHERE name = 'idx_query_horarioDatas_FK_Turma') "
            sqlText &= "CREATE NONCLUSTERED INDEX idx_query_horarioDatas_FK_Turma "
            sqlText &= "ON H_HorarioDatas (FK_Turma) "
            sqlText &= "INCLUDE ([PK_HorarioDatas],[Data],[TempoLectivo],[FK_OfertaTurno],[FK_Sala],[CreatedOn],[CreatedBy],[ModifiedOn],[ModifiedBy],[FK_OfertaCurricular],[FK_DoProfessor_UNUSED])"

            SQL.X(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sqlText, SQL.EmptyParam)
        Catch ex As Exception
            ' The exception is discarded, and the update carries on without that index.
            Dim err As String = ""
        End Try

        Try
            'Descrição: Otimizar Query 
            '####################################################################
            sqlText = "IF NOT EXISTS (SELECT name FROM sysindexes "
            sqlText &= "WHERE name = 'idx_query_horarioDatas_FK_OfertaTurno_Data') "
            sqlText &= "CREATE NONCLUSTERED INDEX idx_query_horarioDatas_FK_OfertaTurno_Data "
            ' This key covers joins on FK_OfertaTurno that also filter Data by range, and the
            ' included columns let such queries avoid reading the base table.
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
    ''' Runs two INSERT...SELECT passes into H_HorarioProfessores. Each pass fills only schedule
    ''' dates that have no professor row yet, which the LEFT JOIN with the IS NULL test detects.
    ''' Neither pass is wrapped in Try, so an SQL error reaches the caller.
    ''' </summary>
    Private Sub RetificaHorarios()
        ' The SELECT feeds these four columns by position, so its output aliases, including
        ' CretadedBy, have no effect on where the values land.
        Dim sqlText As String = "INSERT INTO " & HorarioProfessore.Schema.TableName & " (" & _
                    HorarioProfessore.Columns.Fk_HorarioDatas & ", " & _
                    HorarioProfessore.Columns.Fk_Professor & ", " & _
                    HorarioProfessore.Columns.CreatedOn & ", " & _
                    HorarioProfessore.Columns.CreatedBy & ")" & vbCrLf

        ' Doubling single quotes in By() keeps the user text a valid SQL literal, so O'Neil
        ' becomes O''Neil. DISTINCT collapses repeats of the same date and professor pair that the
        ' joins produce.
        sqlText &= DB.Select("DISTINCT " & HorarioData.Columns.Pk_HorarioDatas, _
                         ProfessorTurno.Fk_ProfessorColumn.QualifiedName & " FK_Professor", _
                         "'" & Now.ToSqlDateTime & "' CreatedOn", _
                         "'" & By().Replace("'", "''") & "' CretadedBy") _
                            .From(HorarioData.Schema) _
                            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, HorarioData.Fk_OfertaTurnoColumn) _
                            .InnerJoin(ProfessorTurno.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                            .LeftOuterJoin(HorarioProfessore.Fk_HorarioDatasColumn, HorarioData.Pk_HorarioDatasColumn) _
                    .BuildSqlStatement

        ' The WHERE clause is added as raw text after BuildSqlStatement, so it assumes the built
        ' statement ends without a WHERE of its own. For example, a turn whose professor period
        ' runs from day 10 to day 20 links that professor to the day 15 schedule row but not to
        ' day 22.
        sqlText &= "WHERE " & HorarioProfessore.Columns.Pk_HorarioProfessores & " IS NULL " & vbCrLf & _
                " AND " & HorarioData.Columns.Data & " BETWEEN " & ProfessorTurno.Columns.Inicio & " AND " & ProfessorTurno.Columns.Fim

        ' Because the IS NULL test sees the table as it was before this statement, a date with no
        ' professor that matches two professors' turns gets both rows.
        SQL.X(GalmelioMais.Core.[Shared].BdItem.Principal, sqlText, SQL.EmptyParam)

        ' This query lists the offering, professor and period combinations that occur on more than
        ' one turn of the same OfertaCurricular. A professor with the same period on turns A and B
        ' counts 2 and is kept, while a professor on a single turn counts 1 and is dropped.
        Dim sqlTurnos As String = "SELECT " & OfertaCurricular.Columns.Pk_OfertaCurricular & " PK_OfertaCurricular, " & _
                                         ProfessorTurno.Columns.Fk_Professor & " FK_Professor, " & _
                                         ProfessorTurno.Columns.Inicio & " Inicio, " & _
                                         ProfessorTurno.Columns.Fim & " Fim, " & _
                                         ProfessorTurno.Columns.Activo & " Activo" & vbCrLf & _
                                  "FROM " & Tables.OfertaCurricular & " OC " & vbCrLf & _
                                        "    INNER JOIN " & Tables.OfertaTurno & " OT ON OT.FK_OfertaCurricular = OC.PK_OfertaCurricular " & vbCrLf & _
                                        "    INNER JOIN " & Tables.ProfessorTurno & " PT ON PT.FK_OfertaTurno = OT.PK_OfertaTurno " & vbCrLf & _
                                  "GROUP BY " & OfertaCurricular.Columns.Pk_OfertaCurricular & ", " & ProfessorTurno.Columns.Fk_Professor & ", " & ProfessorTurno.Columns.Inicio & ", " & ProfessorTurno.Columns.Fim & ", " & ProfessorTurno.Columns.Activo & vbCrLf & _
                                  "HAVING COUNT(" & ProfessorTurno.Columns.Fk_Professor & ") > 1"

        sqlText = "INSERT INTO " & HorarioProfessore.Schema.TableName & " (" & _
                                                                HorarioProfessore.Columns.Fk_HorarioDatas & ", " & _
                                                                HorarioProfessore.Columns.Fk_Professor & ", " & _
                                                                HorarioProfessore.Columns.CreatedOn & ", " & _
                                                                HorarioProfessore.Columns.CreatedBy & ")"

        ' The second pass handles schedule rows with FK_OfertaTurno = 0, matching them through
        ' FK_OfertaCurricular to the repeated professor periods from sqlTurnos. The Data BETWEEN
        ' test restricts each match to the professor's period.
        sqlText &= "SELECT DISTINCT H." & HorarioData.Columns.Pk_HorarioDatas & ", PT.FK_Professor, " & _
                                "'" & Now.ToSqlDateTime & "' CreatedOn, " & _
                                "'" & By().Replace("'", "''") & "' CretadedBy " & vbCrLf & _
                                "FROM " & Tables.HorarioData & " AS H " & vbCrLf & _
                                "    INNER JOIN (" & sqlTurnos & ") AS PT ON PT.PK_OfertaCurricular = H." & HorarioData.Columns.Fk_OfertaCurricular & vbCrLf & _
                                "    LEFT JOIN " & Tables.HorarioProfessore & " HP ON HP.FK_HorarioDatas = H." & HorarioData.Columns.Pk_HorarioDatas & vbCrLf & _
                                "WHERE HP.PK_HorarioProfessores IS NULL" & vbCrLf & _
                                "    AND H." & HorarioData.Columns.Fk_OfertaTurno & " = 0" & vbCrLf & _
                                "    AND H." & HorarioData.Columns.Data & " BETWEEN PT.Inicio AND PT.Fim"

        ' This runs after the first insert, so rows added there already count as existing for the
        ' HP.PK_HorarioProfessores IS NULL test.
        SQL.X(GalmelioMais.Core.[Shared].BdItem.Principal, sqlText, SQL.EmptyParam)
    End Sub

    Public Overrides Function Version() As String
        Return "2012.354"
    End Function

    ''' <summary>
    ''' The timestamp is a fixed constant, not the moment the update runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 1, 4, 15, 10, 0)
        End Get
    End Property

    ''' <summary>
    ''' Run only forwards the school key to MotherRun, which this class does not define.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
