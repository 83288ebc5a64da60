' Carries one record of eleven values as plain get/set properties over private fields, filled by
' position through a single constructor and read back unchanged. Nothing validates or converts a
' value on the way in or out, so the object holds whatever the caller passed, including Nothing
' for the String members. The class declares only this parameterized constructor, so every
' instance must be built with all eleven arguments.
Namespace DALDTOs
Public Class DTOEstatutoAlunoProvaRecup

#Region "Propriedades"

  Private _PK_EstatutoAlunoProvaRecuperacao As Integer
  Public Property PK_EstatutoAlunoProvaRecuperacao() As Integer
    Get
      Return _PK_EstatutoAlunoProvaRecuperacao
    End Get
    Set(value As Integer)
      _PK_EstatutoAlunoProvaRecuperacao = value
    End Set
  End Property

  Private _FK_Matricula As Integer
  Public Property FK_Matricula() As Integer
    Get
      Return _FK_Matricula
    End Get
    Set(value As Integer)
      _FK_Matricula = value
    End Set
  End Property

  Private _FK_Turma As Integer
  Public Property FK_Turma() As Integer
    Get
      Return _FK_Turma
    End Get
    Set(value As Integer)
      _FK_Turma = value
    End Set
  End Property

  ''' <summary>
  ''' Kept as text rather than a Date: no parsing or format check happens here, so the string comes
  ''' back exactly as it was stored.
  ''' </summary>
  Private _Data_Medida As String
  Public Property Data_Medida() As String
    Get
      Return _Data_Medida
    End Get
    Set(value As String)
      _Data_Medida = value
    End Set
  End Property


  Private _FK_MatrizCurricular As Integer
  Public Property FK_MatrizCurricular() As Integer
    Get
      Return _FK_MatrizCurricular
    End Get
    Set(value As Integer)
      _FK_MatrizCurricular = value
    End Set
  End Property

  Private _FK_Disciplina As Integer
  Public Property FK_Disciplina() As Integer
    Get
      Return _FK_Disciplina
    End Get
    Set(value As Integer)
      _FK_Disciplina = value
    End Set
  End Property

  Private _Nome_Disciplina As String
  Public Property Nome_Disciplina() As String
    Get
      Return _Nome_Disciplina
    End Get
    Set(value As String)
      _Nome_Disciplina = value
    End Set
  End Property


  Private _Descricao_Modalidade As String
  Public Property Descricao_Modalidade() As String
    Get
      Return _Descricao_Modalidade
    End Get
    Set(value As String)
      _Descricao_Modalidade = value
    End Set
  End Property


  Private _Descricao_Avaliacao As String
  Public Property Descricao_Avaliacao() As String
    Get
      Return _Descricao_Avaliacao
    End Get
    Set(value As String)
      _Descricao_Avaliacao = value
    End Set
  End Property

  ''' <summary>
  ''' These two counters are separate Integer values; the class never sums or compares them, so any
  ''' total must be computed by the caller.
  ''' </summary>
  Private _Faltas_Justificadas As Integer
  Public Property Faltas_Justificadas() As Integer
    Get
      Return _Faltas_Justificadas
    End Get
    Set(value As Integer)
      _Faltas_Justificadas = value
    End Set
  End Property

  Private _Faltas_Injustificadas As Integer
  Public Property Faltas_Injustificadas() As Integer
    Get
      Return _Faltas_Injustificadas
    End Get
    Set(value As Integer)
      _Faltas_Injustificadas = value
    End Set
  End Property

#End Region

#Region "Construtor"

  ''' <summary>
  ''' Arguments map by position in declaration order, and several Integer parameters sit side by
  ''' side (the key and two foreign keys, then two more foreign keys), so a swapped pair compiles
  ''' silently and lands in the wrong properties.
  ''' </summary>
  Sub New(PKEstatutoAlunoProvaRecuperacao As Integer,
          FKMatricula As Integer,
          FKTurma As Integer,
          DataMedida As String,
          FKMatrizCurricular As Integer,
          FKDisciplina As Integer,
          NomeDisciplina As String,
          DescricaoModalidade As String,
          DescricaoAvaliacao As String,
          FaltasJustificadas As Integer,
          FaltasInjustificadas As Integer)
    ' Writes the backing fields directly; the setters only assign as well, so the result is the
    ' same as going through the properties.
    _PK_EstatutoAlunoProvaRecuperacao = PKEstatutoAlunoProvaRecuperacao
    _FK_Matricula = FKMatricula
    _FK_Turma = FKTurma
    _Data_Medida = DataMedida
    _FK_MatrizCurricular = FKMatrizCurricular
    _FK_Disciplina = FKDisciplina
    _Nome_Disciplina = NomeDisciplina
    _Descricao_Modalidade = DescricaoModalidade
    _Descricao_Avaliacao = DescricaoAvaliacao
    _Faltas_Justificadas = FaltasJustificadas
    _Faltas_Injustificadas = FaltasInjustificadas
  End Sub

#End Region

End Class
End Namespace
