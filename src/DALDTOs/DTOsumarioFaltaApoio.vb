' Holds one absence record attached to a support summary; lists of these are what
' DTOSumarioApoioIndividual.ListaFaltas carries. The single constructor fills all ten properties.
Namespace DALDTOs
Public Class DTOSumarioFaltaApoio
    ''' <summary>
    ''' Properties with no access modifier are Public by default, the same as the two marked Public
    ''' below.
    ''' </summary>
    Property PK_SumarioFaltaApoio As Integer
    Property FK_Aluno As Integer
    Property NomeAluno As String
    Property FK_TipoFalta As Integer
    Property FK_Disciplina As Integer
    Property FK_TempoLectivo As Integer
    Property DataFalta As Date
    Property FK_SumarioApoio As Integer
    ''' <summary>
    ''' The enrolment state is kept twice, as a key and as text, and nothing here keeps the two
    ''' consistent.
    ''' </summary>
    Public Property FK_SituacaoDaMatricula As Integer
    Public Property SituacaoDaMatricula As String
    Public Sub New(PKSumarioFaltaApoio As Integer, FKAluno As Integer, NomeAluno As String, FKTipoFalta As Integer, FKDisciplina As Integer, FKTempoLectivo As Integer, DataFalta As Date, FKSumarioApoio As Integer, fkSituacaoDaMatricula As Integer, situacaoDaMatricula As String)
        PK_SumarioFaltaApoio = PKSumarioFaltaApoio
        Me.FK_Aluno = FKAluno
        Me.NomeAluno = NomeAluno
        Me.FK_TipoFalta = FKTipoFalta
        Me.FK_Disciplina = FKDisciplina
        Me.FK_TempoLectivo = FKTempoLectivo
        Me.DataFalta = DataFalta
        Me.FK_SumarioApoio = FKSumarioApoio
        Me.FK_SituacaoDaMatricula = fkSituacaoDaMatricula
        Me.SituacaoDaMatricula = situacaoDaMatricula
    End Sub
End Class
End Namespace
