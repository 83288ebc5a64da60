Imports BriteRix.DALIDENT
Imports GalmelioMais.Core.Extensions.Data

Namespace Impressao

    Public Class P113

        ''' <summary>
        ''' Holds the per-motive table built in GetOcurrenciasDisciplinar, with columns Tipificacao
        ''' and NumOcorrenciasNaSala; the column types are String, so each count is stored as text.
        ''' </summary>
        Private _processosDisciplinares As DataTable
        Public Property ProcessosDisciplinares As DataTable
            Get
                Return Me._processosDisciplinares
            End Get
            Set(ByVal value As DataTable)
                Me._processosDisciplinares = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the per-penalty table built in GetPenasOcurrenciasDisciplinar, with the same two
        ''' columns as ProcessosDisciplinares.
        ''' </summary>
        Private _pemasDisciplinares As DataTable
        Public Property PemasDisciplinares As DataTable
            Get
                Return Me._pemasDisciplinares
            End Get
            Set(ByVal value As DataTable)
                Me._pemasDisciplinares = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the process number and name of each student found in the class's disciplinary
        ''' records; it is assigned as a side step of GetOcurrenciasDisciplinar, not by its own call
        ''' here.
        ''' </summary>
        Private _alunosEnvolvidos As DataTable
        Public Property AlunosEnvolvidos As DataTable
            Get
                Return Me._alunosEnvolvidos
            End Get
            Set(ByVal value As DataTable)
                Me._alunosEnvolvidos = value
            End Set
        End Property

        ''' <summary>
        ''' The first call also fills AlunosEnvolvidos, so after construction all three properties
        ''' have been assigned from queries on the given class id.
        ''' </summary>
        Public Sub New(ByVal idTurma As Integer)
            Me.GetOcurrenciasDisciplinar(idTurma)
            Me.GetPenasOcurrenciasDisciplinar(idTurma)
        End Sub

        Private Sub GetOcurrenciasDisciplinar(ByVal idTurma As Integer)
            Dim data As New DataTable
            data.Columns.Add("Tipificacao", GetType(String))
            data.Columns.Add("NumOcorrenciasNaSala", GetType(String))
            data.AcceptChanges()

            Dim result As New Dictionary(Of String, Integer)

            ' The Distinct keyword covers the whole (student, motive description) pair, so a
            ' student with several records of one motive yields a single row for it.
            Dim registos As DataTable = DALIDENT.DB.Select( _
                "Distinct " + RegistoDisciplinar.Fk_AlunoColumn.QualifiedName, _
                MotivoDisciplinar.DescricaoColumn.QualifiedName _
            ).From(RegistoDisciplinar.Schema).InnerJoin( _
                MotivoDisciplinar.Pk_MotivoDisciplinarColumn, _
                RegistoDisciplinar.Fk_MotivoDisciplinarColumn _
            ).Where(RegistoDisciplinar.Columns.Fk_Turma) _
                .IsEqualTo(idTurma) _
                .ExecuteDataSet.Tables(0)

            Dim motivos As List(Of String) = DataTables.Distinct(Of String)(registos, MotivoDisciplinar.Columns.Descricao)
            Dim alunos As List(Of Integer) = DataTables.Distinct(Of Integer)(registos, RegistoDisciplinar.Columns.Fk_Aluno)

            For Each motivo As String In motivos
                ' This counts rows, which are distinct students per motive: if student 5 has two
                ' "Atraso" records and student 7 has one, the rows are (5, Atraso) and (7,
                ' Atraso), and the count is 2. Single quotes are doubled so that a description
                ' such as O'Neil becomes 'O''Neil' inside the filter expression.
                Dim count As Integer = registos.Select(MotivoDisciplinar.Columns.Descricao + " = '" + Replace(motivo, "'", "''") + "'").Count
                result(motivo) = count
            Next

            For Each kvp As KeyValuePair(Of String, Integer) In result
                data.Rows.Add(kvp.Key, kvp.Value)
            Next

            Me.ProcessosDisciplinares = data
            ' The ids come from the same query result, so the student list covers the same
            ' students whose records were counted above.
            Me.GetAlunosEnvolvidos(alunos)

        End Sub

        Private Sub GetPenasOcurrenciasDisciplinar(ByVal idTurma As Integer)
            Dim data As New DataTable
            data.Columns.Add("Tipificacao", GetType(String))
            data.Columns.Add("NumOcorrenciasNaSala", GetType(String))
            data.AcceptChanges()

            Dim result As New Dictionary(Of String, Integer)

            ' Both joins are inner joins, so a record missing either its motive or its penalty
            ' link is left out. Each result row is a distinct (student, penalty description) pair.
            Dim registos As DataTable = DALIDENT.DB.Select( _
                     "Distinct " + RegistoDisciplinar.Fk_AlunoColumn.QualifiedName, _
                     PenaDisciplinar.DescricaoColumn.QualifiedName _
                 ).From(RegistoDisciplinar.Schema).InnerJoin( _
                     MotivoDisciplinar.Pk_MotivoDisciplinarColumn, _
                     RegistoDisciplinar.Fk_MotivoDisciplinarColumn _
                 ).InnerJoin( _
                    PenaDisciplinar.Pk_PenaDisciplinarColumn, _
                    RegistoDisciplinar.Fk_PenaDisciplinarColumn _
                 ).Where(RegistoDisciplinar.Columns.Fk_Turma) _
                     .IsEqualTo(idTurma) _
                     .ExecuteDataSet.Tables(0)

            Dim penas As List(Of String) = DataTables.Distinct(Of String)(registos, PenaDisciplinar.Columns.Descricao)

            For Each pena As String In penas
                ' This uses the same per-student counting and quote doubling as the motive count,
                ' here keyed by penalty description.
                Dim count As Integer = registos.Select(PenaDisciplinar.Columns.Descricao + " = '" + Replace(pena, "'", "''") + "'").Count
                result(pena) = count
            Next

            For Each kvp As KeyValuePair(Of String, Integer) In result
                data.Rows.Add(kvp.Key, kvp.Value)
            Next

            Me.PemasDisciplinares = data

        End Sub

        Private Sub GetAlunosEnvolvidos(ByVal idsAlunos As IEnumerable(Of Integer))
            ' The process number is aliased as NumProcesso, and the rows are limited by an IN
            ' filter over the ids passed in.
            Me.AlunosEnvolvidos = DB.Select( _
                IdentAluno.Columns.NumeroProcesso + " NumProcesso", _
                IdentAluno.Columns.Nome _
            ).From(IdentAluno.Schema) _
            .Where(IdentAluno.Columns.Pk_IdentAluno).In(idsAlunos) _
            .ExecuteDataSet.Tables(0)
        End Sub
    End Class

End Namespace
