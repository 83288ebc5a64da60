''' <summary>
''' Declares how incoming timetable names are paired with integer keys before an import: the
''' Associar subs map input strings to integer identifiers, RefrescarAssociacoes and
''' ExecutarImportacao act on those pairings, and the Get methods look up data per turma.
''' </summary>
Public Interface IHorario

#Region "Properties"
    ReadOnly Property AnoLectivo() As Integer
    ReadOnly Property Salas() As List(Of TuploSala)
    ReadOnly Property Professores() As List(Of TuploProfessor)
    ReadOnly Property Turmas() As List(Of TuploTurma)
#End Region

#Region "Functions"
    Function GetDisciplinasPara(ByVal turma As String) As List(Of TuploTurmaDisciplinaTurno)
    Function GetGrupoPara(ByVal turma As String, ByVal disciplina As String) As Integer
    Function GetTurnoPara(ByVal turma As String, ByVal disciplina As String) As Integer
#End Region

#Region "Subs"
    Sub AssociarProfessor(ByVal professorInOuNif As String, ByVal professorOut As Integer)
    Sub AssociarTurma(ByVal turmaIn As String, ByVal turmaOut As Integer)
    Sub AssociarSala(ByVal salaIn As String, ByVal salaOut As Integer)
    ''' <summary>
    ''' Takes the turma as well as the disciplina, as GetGrupoPara and GetTurnoPara do when they
    ''' look up grupo and turno.
    ''' </summary>
    Sub AssociarDisciplina(ByVal turmaIn As String, ByVal disciplinaIn As String, ByVal disciplinaOut As Integer, ByVal grupo As Integer, ByVal turno As Integer, ByVal tipo As Integer)
    Sub AssociarTipoDisciplina(ByVal turmaIn As String, ByVal disciplinaIn As String, ByVal tipo As Integer)

    Sub RefrescarAssociacoes()

    Sub ExecutarImportacao(ByVal data As String)
#End Region

End Interface
