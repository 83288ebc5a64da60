' Holds one student line: three integer keys, a name, two numbers, five separate integer values
' for different kinds of absence, and a Boolean flag. The constructor takes all twelve values in
' field order. Each one can then be read or changed through its own property. The flag is the
' exception: it is an auto-property with a leading underscore rather than a private field behind a
' plain property. The class computes nothing from the absence values and does not relate the three
' keys to each other.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DALConstLogTypes
Imports InovarDAL

Namespace DALDTOs

    Public Class DTOFaltasAlunoParaSumario

        ''' <summary>
        ''' Three keys: the absence line, the line it belongs to, and the student. Nothing here
        ''' checks that they refer to related rows.
        ''' </summary>
        Private _PK_LinhaMatriculaFalta As Integer
        Private _FK_LinhaMatricula As Integer
        Private _FK_Aluno As Integer
        Private _Nome_Aluno As String
        ''' <summary>
        ''' The field is _NumeroProcesso but its property is Numero_Processo, so searching for one
        ''' spelling will not find the other.
        ''' </summary>
        Private _NumeroProcesso As Integer
        Private _Numero_Ordem As Integer
        ''' <summary>
        ''' The five absence values are independent Integers, and nothing requires only one to be
        ''' non-zero. A row can hold, for example, 1 in Falta_Injustificada and 1 in
        ''' Falta_Pontualidade together.
        ''' </summary>
        Private _Falta_Injustificada As Integer
        Private _Falta_Justificada As Integer
        Private _Falta_Material As Integer
        Private _Falta_Disciplinar As Integer
        Private _Falta_Pontualidade As Integer
        ''' <summary>
        ''' Public auto-property with a leading underscore and no plain-named property, so callers
        ''' read the flag as _FaltaRecuperada.
        ''' </summary>
        Property _FaltaRecuperada As Boolean
        Property PK_LinhaMatriculaFalta() As Integer
            Get
                Return _PK_LinhaMatriculaFalta
            End Get
            Set(ByVal Value As Integer)
                _PK_LinhaMatriculaFalta = Value
            End Set
        End Property
        Property FK_LinhaMatricula() As Integer
            Get
                Return _FK_LinhaMatricula
            End Get
            Set(ByVal Value As Integer)
                _FK_LinhaMatricula = Value
            End Set
        End Property
        Property FK_Aluno() As Integer
            Get
                Return _FK_Aluno
            End Get
            Set(ByVal Value As Integer)
                _FK_Aluno = Value
            End Set
        End Property
        Property Nome_Aluno() As String
            Get
                Return _Nome_Aluno
            End Get
            Set(ByVal Value As String)
                _Nome_Aluno = Value
            End Set
        End Property
        Property Numero_Processo() As Integer
            Get
                Return _NumeroProcesso
            End Get
            Set(ByVal Value As Integer)
                _NumeroProcesso = Value
            End Set
        End Property
        Property Numero_Ordem() As Integer
            Get
                Return _Numero_Ordem
            End Get
            Set(ByVal Value As Integer)
                _Numero_Ordem = Value
            End Set
        End Property
        Property Falta_Injustificada() As Integer
            Get
                Return _Falta_Injustificada
            End Get
            Set(ByVal Value As Integer)
                _Falta_Injustificada = Value
            End Set
        End Property

        Property Falta_Justificada() As Integer
            Get
                Return _Falta_Justificada
            End Get
            Set(ByVal Value As Integer)
                _Falta_Justificada = Value
            End Set
        End Property
        Property Falta_Material() As Integer
            Get
                Return _Falta_Material
            End Get
            Set(ByVal Value As Integer)
                _Falta_Material = Value
            End Set
        End Property
        Property Falta_Disciplinar() As Integer
            Get
                Return _Falta_Disciplinar
            End Get
            Set(ByVal Value As Integer)
                _Falta_Disciplinar = Value
            End Set
        End Property
        Property Falta_Pontualidade() As Integer
            Get
                Return _Falta_Pontualidade
            End Get
            Set(ByVal Value As Integer)
                _Falta_Pontualidade = Value
            End Set
        End Property

        ''' <summary>
        ''' The five absence Integers are adjacent, so swapping two of them compiles without error.
        ''' The Boolean comes last.
        ''' </summary>
        Public Sub New(ByVal PKLinhaMatriculaFalta As Integer, _
                       ByVal FKLinhaMatricula As Integer, _
                       ByVal FKAluno As Integer, _
                       ByVal NomeAluno As String, _
                       ByVal NumeroProcesso As Integer, _
                       ByVal NumeroOrdem As Integer, _
                       ByVal FaltaInjustificada As Integer, _
                       ByVal FaltaJustificada As Integer, _
                       ByVal FaltaMaterial As Integer, _
                       ByVal FaltaDisciplinar As Integer, _
                       ByVal FaltaPontualidade As Integer, _
                       ByVal FaltaRecuperada As Boolean)
            _PK_LinhaMatriculaFalta = PKLinhaMatriculaFalta
            _FK_LinhaMatricula = FKLinhaMatricula
            _FK_Aluno = FKAluno
            _Nome_Aluno = NomeAluno
            _NumeroProcesso = NumeroProcesso
            _Numero_Ordem = NumeroOrdem
            _Falta_Injustificada = FaltaInjustificada
            _Falta_Justificada = FaltaJustificada
            _Falta_Material = FaltaMaterial
            _Falta_Disciplinar = FaltaDisciplinar
            _Falta_Pontualidade = FaltaPontualidade
            _FaltaRecuperada = FaltaRecuperada


        End Sub

    End Class

End Namespace
