' Bundles a student key and number with two names, an in-memory System.Drawing.Image and a
' separate image key. The constructor fills all six, and each has a read/write property. The class
' holds the image reference without loading, copying or releasing it.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DALConstLogTypes
Imports InovarDAL
Imports System.Drawing

Namespace DALDTOs
    Public Class DTOFotosAlunos

        Private _PK_Aluno As Integer
        Private _Processo As Integer
        ''' <summary>
        ''' Nome receives the argument passed as NomeReduzido, and NomeAluno receives the one passed
        ''' as NomeCompleto.
        ''' </summary>
        Private _Nome As String
        Private _NomeAluno As String
        ''' <summary>
        ''' The Image is stored by reference as given, and Nothing is accepted. This class never
        ''' disposes it, so its lifetime stays with whoever created it.
        ''' </summary>
        Private _Foto As Image
        ''' <summary>
        ''' Kept apart from the Image object. Nothing checks that the two match, or that the key is
        ''' non-zero when Foto is Nothing.
        ''' </summary>
        Private _PK_Imagem As Integer
        Property PK_Aluno() As Integer
            Get
                Return _PK_Aluno
            End Get
            Set(ByVal Value As Integer)
                _PK_Aluno = Value
            End Set
        End Property
        Property Processo() As Integer
            Get
                Return _Processo
            End Get
            Set(ByVal Value As Integer)
                _Processo = Value
            End Set
        End Property
        Property Nome() As String
            Get
                Return _Nome
            End Get
            Set(ByVal Value As String)
                _Nome = Value
            End Set
        End Property
        Property NomeAluno() As String
            Get
                Return _NomeAluno
            End Get
            Set(ByVal Value As String)
                _NomeAluno = Value
            End Set
        End Property
        Property Foto() As Image
            Get
                Return _Foto
            End Get
            Set(ByVal Value As Image)
                _Foto = Value
            End Set
        End Property
        Property PK_Imagem() As Integer
            Get
                Return _PK_Imagem
            End Get
            Set(ByVal Value As Integer)
                _PK_Imagem = Value
            End Set
        End Property
        Public Sub New(ByVal PKAluno As Integer, _
                       ByVal NumeroProcesso As Integer, _
                       ByVal NomeReduzido As String, _
                       ByVal NomeCompleto As String, _
                       ByVal FotoAluno As System.Drawing.Image, _
                       ByVal PKImagem As Integer)
            _PK_Aluno = PKAluno
            _Processo = NumeroProcesso
            _Nome = NomeReduzido
            _NomeAluno = NomeCompleto
            _Foto = FotoAluno
            _PK_Imagem = PKImagem
        End Sub
    End Class
End Namespace
