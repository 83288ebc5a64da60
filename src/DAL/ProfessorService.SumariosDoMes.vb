' Supplies the data for monthly summary reports. One method lists the professors who registered
' summaries in a school year as DT or DC director, or as FCT or PAP orientador. Four counting
' methods each return how many summaries of one type a professor registered for one turma in a
' given year and month. The list is built in four passes in a fixed order, DT, DC, FCT and then
' PAP, and each later pass excludes the IDs gathered before it. Each counting method runs one
' parameterised SQL COUNT and falls back to 0 when no row comes back.
Option Strict Off

Imports BriteRix.DALDTOs
Imports SubSonic
Imports GalmelioMais
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL

    Partial Public Class ProfessorService


        ''' <summary>
        ''' Returns one DTOProfessores per distinct professor found by the four queries below,
        ''' sorted by name. The order of the passes matters, because each NotIn filter is built from
        ''' the IDs that the earlier loops have already added.
        ''' </summary>
        Public Function DaListaProfessores_DT_DC_FCT_PAP(ByVal IDEscola As Int32, ByVal AnoLectivo As Int32) As List(Of DTOProfessores)


            Dim Lista As List(Of DTOProfessores) = New List(Of DTOProfessores)
            ' Holds the IDs already placed in Dt. Both the Contains checks and the NotIn filters
            ' read it, so it is what keeps each professor to a single entry.
            Dim ListaIDsProfessores As New List(Of Integer)


            'criar datatable 
            Dim Dt As New DataTable


            ' Two columns are enough, because only the ID and the name reach the returned DTOs and
            ' Nome is the sort key.
            Dt.Columns.Add("ID", GetType(Int32))
            Dt.Columns.Add("Nome", GetType(String))

            Dt.AcceptChanges()
            ' Loads the full professor collection once, so that names are looked up in memory
            ' instead of being read from the database for each row.
            Dim listadeprofessores = New BriteRix.DALIDENT.ProfessorCollection().Load.GetList


            ' Grouping by professor, turma and type gives one row per directed turma. A professor
            ' who directs two turmas therefore comes back twice, and the Contains check in the
            ' loop drops the second row.
            Dim Dtable As DataTable = New SubSonic.Select(aggregates:={
                New Aggregate(Turma.Fk_ProfessorDirectorTurmaColumn, "IDProfessor", AggregateFunction.GroupBy),
                New Aggregate(Turma.Pk_TurmaColumn, AggregateFunction.GroupBy),
                New Aggregate(SumarioDTurmaDCurso.TipoSumarioColumn, AggregateFunction.GroupBy)}) _
                  .From(Turma.Schema) _
                  .InnerJoin(SumarioDTurmaDCurso.Fk_ProfessorColumn, Turma.Fk_ProfessorDirectorTurmaColumn) _
                  .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                  .And(SumarioDTurmaDCurso.Columns.TipoSumario).IsEqualTo("DT") _
                  .ExecuteDataSet.Tables(0)

            For Each Data As DataRow In Dtable.Rows

                ' Reads the grouped professor ID, passing 0 as the fallback value.
                Dim IDProfessor As Int32 = DataRows.Try(Data, "IDProfessor", 0)
                If ListaIDsProfessores.Contains(IDProfessor) Then Continue For
                ' A professor missing from the loaded collection keeps an empty name. With the
                ' ascending sort on Nome, such entries come first in the result.
                Dim DadosProf As BriteRix.DALIDENT.Professor = listadeprofessores.Find(Function(ii) ii.Pk_Professor = IDProfessor)
                Dim nome As String = ""
                If (DadosProf IsNot Nothing) Then nome = DadosProf.Nome

                Dt.Rows.Add(IDProfessor, nome)


                Dt.AcceptChanges()
                ListaIDsProfessores.Add(IDProfessor)
            Next

            ' Runs the same grouping for DC summaries, joined on the course director, and excludes
            ' professors already taken from the DT pass. When the DT pass found nobody, the list
            ' {0} is used instead, so the NOT IN clause always has at least one element.
            Dtable = New SubSonic.Select(aggregates:={
                New Aggregate(Turma.Fk_ProfessorDirectorCursoColumn, "IDProfessor", AggregateFunction.GroupBy),
                New Aggregate(Turma.Fk_ProfessorDirectorCursoColumn, AggregateFunction.GroupBy),
                New Aggregate(Turma.Pk_TurmaColumn, AggregateFunction.GroupBy),
                New Aggregate(SumarioDTurmaDCurso.TipoSumarioColumn, AggregateFunction.GroupBy)}) _
                  .From(Turma.Schema) _
                  .InnerJoin(SumarioDTurmaDCurso.Fk_ProfessorColumn, Turma.Fk_ProfessorDirectorCursoColumn) _
                  .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                  .And(SumarioDTurmaDCurso.Columns.TipoSumario).IsEqualTo("DC") _
                  .And(Turma.Fk_ProfessorDirectorCursoColumn).NotIn(If(ListaIDsProfessores.Count = 0, New List(Of Integer) From {0}, ListaIDsProfessores)) _
                  .ExecuteDataSet.Tables(0)

            For Each Data As DataRow In Dtable.Rows

                Dim IDProfessor As Int32 = DataRows.Try(Data, "IDProfessor", 0)
                ' This check is still needed, because a course director of several turmas returns
                ' one row per turma.
                If ListaIDsProfessores.Contains(IDProfessor) Then Continue For
                Dim DadosProf As BriteRix.DALIDENT.Professor = listadeprofessores.Find(Function(ii) ii.Pk_Professor = IDProfessor)
                Dim nome As String = ""
                If (DadosProf IsNot Nothing) Then nome = DadosProf.Nome

                Dt.Rows.Add(IDProfessor, nome)

                Dt.AcceptChanges()
                ListaIDsProfessores.Add(IDProfessor)
            Next

            ' For FCT, rows are grouped by orientador, AnoLectivo and TipoSumario. The WHERE
            ' clause fixes the last two, so each orientador comes back only once, and for that
            ' reason the loop has no Contains check. The NotIn list holds the IDs from both the DT
            ' and the DC passes.
            Dtable = New SubSonic.Select(aggregates:={
                New Aggregate(MatriculaAlunoFCTEstagio.Fk_ProfessorOrientadorColumn, "IDProfessor", AggregateFunction.GroupBy),
                New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy),
                New Aggregate(SumarioOrientadorAluno.TipoSumarioColumn, AggregateFunction.GroupBy)}) _
                  .From(MatriculaAlunoFCT.Schema) _
                  .InnerJoin(Turma.Pk_TurmaColumn, MatriculaAlunoFCT.Fk_TurmaColumn) _
                  .InnerJoin(SumarioOrientadorAluno.Fk_MatriculaAlunoFCTColumn, MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn) _
                  .InnerJoin(MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn, MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn) _
                  .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                  .And(SumarioOrientadorAluno.Columns.TipoSumario).IsEqualTo("FCT") _
                  .And(MatriculaAlunoFCTEstagio.Columns.Fk_ProfessorOrientador).NotIn(If(ListaIDsProfessores.Count = 0, New List(Of Integer) From {0}, ListaIDsProfessores)) _
                  .ExecuteDataSet.Tables(0)

            For Each Data As DataRow In Dtable.Rows

                Dim IDProfessor As Int32 = DataRows.Try(Data, "IDProfessor", 0)
                Dim DadosProf As BriteRix.DALIDENT.Professor = listadeprofessores.Find(Function(ii) ii.Pk_Professor = IDProfessor)
                Dim nome As String = ""
                If (DadosProf IsNot Nothing) Then nome = DadosProf.Nome

                Dt.Rows.Add(IDProfessor, nome)

                Dt.AcceptChanges()
                ListaIDsProfessores.Add(IDProfessor)
            Next

            ' For PAP the NotIn list is built after the FCT loop has run, so it also excludes the
            ' FCT orientadores. As with FCT, the fixed AnoLectivo and type leave one row per
            ' orientador.
            Dtable = New SubSonic.Select(aggregates:={
                New Aggregate(MatriculaAlunoPAP.Fk_ProfessorOrientadorColumn, "IDProfessor", AggregateFunction.GroupBy),
                New Aggregate(MatriculaAlunoPAP.Fk_ProfessorOrientadorColumn, AggregateFunction.GroupBy),
                New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy),
                New Aggregate(SumarioOrientadorAluno.TipoSumarioColumn, AggregateFunction.GroupBy)}) _
                  .From(MatriculaAlunoPAP.Schema) _
                  .InnerJoin(Turma.Pk_TurmaColumn, MatriculaAlunoPAP.Fk_TurmaColumn) _
                  .InnerJoin(SumarioOrientadorAluno.Fk_MatriculaAlunoFCTColumn, MatriculaAlunoPAP.Pk_MatriculaAlunoPAPColumn) _
                  .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                  .And(SumarioOrientadorAluno.Columns.TipoSumario).IsEqualTo("PAP") _
                  .And(MatriculaAlunoPAP.Columns.Fk_ProfessorOrientador).NotIn(If(ListaIDsProfessores.Count = 0, New List(Of Integer) From {0}, ListaIDsProfessores)) _
                  .ExecuteDataSet.Tables(0)

            For Each Data As DataRow In Dtable.Rows

                Dim IDProfessor As Int32 = DataRows.Try(Data, "IDProfessor", 0)
                Dim DadosProf As BriteRix.DALIDENT.Professor = listadeprofessores.Find(Function(ii) ii.Pk_Professor = IDProfessor)
                Dim nome As String = ""
                If (DadosProf IsNot Nothing) Then nome = DadosProf.Nome

                Dt.Rows.Add(IDProfessor, nome)

                Dt.AcceptChanges()
                ListaIDsProfessores.Add(IDProfessor)
            Next


            ' The DefaultView sorts the rows without changing the order in which they were added
            ' to Dt.
            Dim Dv As DataView = Dt.DefaultView

            Dv.Sort = "Nome"

            For Each Data As DataRowView In Dv

                ' Only the name and the ID come from the table. Every other constructor argument
                ' is passed as the same constant for every entry.
                Lista.Add(New DTOProfessores(Data("Nome"), "", "", "", 0, Data("ID"), "", "0", "", "", False))

            Next
            Return Lista
        End Function

        ''' <summary>
        ''' Counts the DT summaries that IDProfessor registered in month Mes of year Ano. Because of
        ''' the join condition, they are counted only if that professor is the class director of
        ''' turma IDTurma. Otherwise the join yields no rows and the result is 0.
        ''' </summary>
        Public Function DaTotalSumariosDoMesDirectorTurma(ByVal Ano As Integer, ByVal Mes As Integer, ByVal IDTurma As Integer, ByVal IDProfessor As Integer) As Integer

            Dim tabela As New DataTable

            Dim query As String = "SELECT COUNT(" & SumarioDTurmaDCurso.Columns.Pk_SumarioDTurmaDCurso & ") AS Total "
            ' The join pairs each summary with the turmas its author directs. The Pk_Turma filter
            ' then keeps a single turma, so each summary is counted at most once.
            query &= "FROM " & Tables.SumarioDTurmaDCurso & " INNER JOIN " & Tables.Turma & " ON " & Tables.SumarioDTurmaDCurso & "." & SumarioDTurmaDCurso.Columns.Fk_Professor & " = " & Tables.Turma & "." & Turma.Columns.Fk_ProfessorDirectorTurma & " "
            ' Only table and column names from the schema are concatenated into the text, while
            ' all four values are sent as parameters. For example, Mes = 3 matches every summary
            ' whose DataSumario falls in March of year Ano, whatever the day.
            query &= "WHERE (YEAR(" & SumarioDTurmaDCurso.Columns.DataSumario & ") = @Ano) AND (MONTH(" & SumarioDTurmaDCurso.Columns.DataSumario & ") = @Mes) AND (" & SumarioDTurmaDCurso.Columns.Fk_Professor & " = @IDProfessor) AND (" & SumarioDTurmaDCurso.Columns.TipoSumario & " = 'DT') AND (" & Turma.Columns.Pk_Turma & " = @IDTurma) "
            tabela = Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, query, Core.SQL.Parameter("Ano", Ano), Core.SQL.Parameter("Mes", Mes), Core.SQL.Parameter("IDProfessor", IDProfessor), Core.SQL.Parameter("IDTurma", IDTurma))


            ' A COUNT query returns one row even when nothing matches, so the value is normally
            ' read from that row. Option Strict Off is what lets Rows.Count be tested as a Boolean
            ' and the Object cell be returned as an Integer.
            If tabela.Rows.Count Then Return tabela.Rows(0)(0)

            Return 0

        End Function

        ''' <summary>
        ''' Same counting as the DT method, but the join uses the course director column and only DC
        ''' summaries are counted.
        ''' </summary>
        Public Function DaTotalSumariosDoMesDirectorCurso(ByVal Ano As Integer, ByVal Mes As Integer, ByVal IDTurma As Integer, ByVal IDProfessor As Integer) As Integer

            Dim tabela As New DataTable

            Dim query As String = "SELECT COUNT(" & SumarioDTurmaDCurso.Columns.Pk_SumarioDTurmaDCurso & ") AS Total "
            query &= "FROM " & Tables.SumarioDTurmaDCurso & " INNER JOIN " & Tables.Turma & " ON " & Tables.SumarioDTurmaDCurso & "." & SumarioDTurmaDCurso.Columns.Fk_Professor & " = " & Tables.Turma & "." & Turma.Columns.Fk_ProfessorDirectorCurso & " "
            query &= "WHERE (YEAR(" & SumarioDTurmaDCurso.Columns.DataSumario & ") = @Ano) AND (MONTH(" & SumarioDTurmaDCurso.Columns.DataSumario & ") = @Mes) AND (" & SumarioDTurmaDCurso.Columns.Fk_Professor & " = @IDProfessor) AND (" & SumarioDTurmaDCurso.Columns.TipoSumario & " = 'DC') AND (" & Turma.Columns.Pk_Turma & " = @IDTurma) "
            tabela = Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, query, Core.SQL.Parameter("Ano", Ano), Core.SQL.Parameter("Mes", Mes), Core.SQL.Parameter("IDProfessor", IDProfessor), Core.SQL.Parameter("IDTurma", IDTurma))


            If tabela.Rows.Count Then Return tabela.Rows(0)(0)

            Return 0

        End Function

        Public Function DaTotalSumariosDoMesFCT(ByVal Ano As Integer, ByVal Mes As Integer, ByVal IDTurma As Integer, ByVal IDProfessor As Integer) As Integer

            Dim tabela As New DataTable

            ' DISTINCT is needed because the join to MatriculaAlunoFCTEstagio can repeat a summary
            ' once per estagio row. For example, a matricula with two estagio rows that both have
            ' orientador IDProfessor gives two joined rows for one summary, and the result is
            ' still 1.
            Dim query As String = "SELECT COUNT(DISTINCT " & SumarioOrientadorAluno.Columns.Pk_SumarioOrientadorAluno & ") AS Total "
            query &= "FROM " & Tables.SumarioOrientadorAluno & " INNER JOIN " & Tables.MatriculaAlunoFCT & " ON " & Tables.SumarioOrientadorAluno & "." & SumarioOrientadorAluno.Columns.Fk_MatriculaAlunoFCT & " = " & Tables.MatriculaAlunoFCT & "." & MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT & " "
            ' The orientador is taken from the estagio rows, not from the matricula itself, so a
            ' summary counts for whichever professor is orientador on any of its estagios.
            query &= " INNER JOIN " & Tables.MatriculaAlunoFCTEstagio & " ON " & MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn.QualifiedName & " = " & MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn.QualifiedName & " "
            query &= "WHERE (YEAR(" & SumarioOrientadorAluno.Columns.DataSumario & ") = @Ano) AND (MONTH(" & SumarioOrientadorAluno.Columns.DataSumario & ") = @Mes) AND (" & MatriculaAlunoFCTEstagio.Columns.Fk_ProfessorOrientador & " = @IDProfessor) AND (" & SumarioOrientadorAluno.Columns.TipoSumario & " = 'FCT') AND (" & MatriculaAlunoFCT.Columns.Fk_Turma & " = @IDTurma) "
            tabela = Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, query, Core.SQL.Parameter("Ano", Ano), Core.SQL.Parameter("Mes", Mes), Core.SQL.Parameter("IDProfessor", IDProfessor), Core.SQL.Parameter("IDTurma", IDTurma))

            If tabela.Rows.Count Then Return tabela.Rows(0)(0)

            Return 0

        End Function

        Public Function DaTotalSumariosDoMesPAP(ByVal Ano As Integer, ByVal Mes As Integer, ByVal IDTurma As Integer, ByVal IDProfessor As Integer) As Integer
            Dim tabela As New DataTable

            ' A plain COUNT is enough here. The join is on the MatriculaAlunoPAP primary key, so
            ' each summary matches at most one row.
            Dim query As String = "SELECT COUNT(" & SumarioOrientadorAluno.Columns.Pk_SumarioOrientadorAluno & ") AS Total "
            query &= "FROM " & Tables.SumarioOrientadorAluno & " INNER JOIN " & Tables.MatriculaAlunoPAP & " ON " & Tables.SumarioOrientadorAluno & "." & SumarioOrientadorAluno.Columns.Fk_MatriculaAlunoFCT & " = " & Tables.MatriculaAlunoPAP & "." & MatriculaAlunoPAP.Columns.Pk_MatriculaAlunoPAP & " "
            ' The turma and the orientador both come from the PAP matricula joined to the summary.
            query &= "WHERE (YEAR(" & SumarioOrientadorAluno.Columns.DataSumario & ") = @Ano) AND (MONTH(" & SumarioOrientadorAluno.Columns.DataSumario & ") = @Mes) AND (" & MatriculaAlunoPAP.Columns.Fk_ProfessorOrientador & " = @IDProfessor) AND (" & SumarioOrientadorAluno.Columns.TipoSumario & " = 'PAP') AND (" & MatriculaAlunoPAP.Columns.Fk_Turma & " = @IDTurma) "
            tabela = Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, query, Core.SQL.Parameter("Ano", Ano), Core.SQL.Parameter("Mes", Mes), Core.SQL.Parameter("IDProfessor", IDProfessor), Core.SQL.Parameter("IDTurma", IDTurma))


            If tabela.Rows.Count Then Return tabela.Rows(0)(0)

            Return 0
        End Function


        ''' <summary>
        ''' Loads the professor by primary key through the Professor constructor and returns its
        ''' Nome.
        ''' </summary>
        Public Function GetNomeProfessor(ByVal PKProf As Integer) As String

            Dim daProf As New BriteRix.DALIDENT.Professor(PKProf)

            Return daProf.Nome
        End Function


    End Class

End Namespace
