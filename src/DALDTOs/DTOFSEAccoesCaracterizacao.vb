' Describes one row keyed by a curricular-offer integer: a subject name, two independent flags,
' one text value and ten Double figures grouped as five Normal/Desd pairs. Every field is private
' and exposed through a matching read/write property. The single constructor takes all fifteen
' values in field order, so an instance never starts half-filled. The class only stores values: it
' computes no totals and checks no relation between the figures, so any derived number is left to
' whoever reads them.
Namespace DALDTOs
    Public Class DTOFSEAccoesCaracterizacao
        ''' <summary>
        ''' The only identifier in the class. Nothing here rejects or merges two rows that carry the
        ''' same key.
        ''' </summary>
        Private _FK_OfertaCurricular As Integer
        Private _Nome_Disciplina As String
        ''' <summary>
        ''' The two LE_ flags are separate Booleans, and nothing stops both being True, or both
        ''' False, on the same row.
        ''' </summary>
        Private _LE_FormacaoGeral As Boolean
        Private _LE_FormacaoTecnica As Boolean
        ''' <summary>
        ''' Text, while the other figures are Double, so any number it holds is neither parsed nor
        ''' added up here.
        ''' </summary>
        Private _Valor_TP As String
        ''' <summary>
        ''' From here the fields come in Normal/Desd pairs for the same measure. They are never
        ''' combined, so a total such as 10 + 2 = 12 must be summed by the caller.
        ''' </summary>
        Private _Aprovado_Normal As Double
        Private _Aprovado_Desd As Double
        Private _Profissional_Normal As Double
        Private _Profissional_Desd As Double
        ''' <summary>
        ''' SetDez and JanJul are kept apart, and nothing checks that they add up to Realizado or
        ''' Aprovado.
        ''' </summary>
        Private _SetDez_Normal As Double
        Private _SetDez_Desd As Double
        Private _JanJul_Normal As Double
        Private _JanJul_Desd As Double
        Private _Realizado_Normal As Double
        Private _Realizado_Desd As Double

        Property FK_OfertaCurricular() As Integer
            Get
                Return _FK_OfertaCurricular
            End Get
            Set(ByVal Value As Integer)
                _FK_OfertaCurricular = Value
            End Set
        End Property
        Property Nome_Disciplina() As String
            Get
                Return _Nome_Disciplina
            End Get
            Set(ByVal Value As String)
                _Nome_Disciplina = Value
            End Set
        End Property
        Property LE_FormacaoGeral() As Boolean
            Get
                Return _LE_FormacaoGeral
            End Get
            Set(ByVal Value As Boolean)
                _LE_FormacaoGeral = Value
            End Set
        End Property
        Property LE_FormacaoTecnica() As Boolean
            Get
                Return _LE_FormacaoTecnica
            End Get
            Set(ByVal Value As Boolean)
                _LE_FormacaoTecnica = Value
            End Set
        End Property
        Property Valor_TP() As String
            Get
                Return _Valor_TP
            End Get
            Set(ByVal Value As String)
                _Valor_TP = Value
            End Set
        End Property
        Property Aprovado_Normal() As Double
            Get
                Return _Aprovado_Normal
            End Get
            Set(ByVal Value As Double)
                _Aprovado_Normal = Value
            End Set
        End Property
        Property Aprovado_Desd() As Double
            Get
                Return _Aprovado_Desd
            End Get
            Set(ByVal Value As Double)
                _Aprovado_Desd = Value
            End Set
        End Property
        Property Profissional_Normal() As Double
            Get
                Return _Profissional_Normal
            End Get
            Set(ByVal Value As Double)
                _Profissional_Normal = Value
            End Set
        End Property
        Property Profissional_Desd() As Double
            Get
                Return _Profissional_Desd
            End Get
            Set(ByVal Value As Double)
                _Profissional_Desd = Value
            End Set
        End Property
        Property SetDez_Normal() As Double
            Get
                Return _SetDez_Normal
            End Get
            Set(ByVal Value As Double)
                _SetDez_Normal = Value
            End Set
        End Property
        Property SetDez_Desd() As Double
            Get
                Return _SetDez_Desd
            End Get
            Set(ByVal Value As Double)
                _SetDez_Desd = Value
            End Set
        End Property
        Property JanJul_Normal() As Double
            Get
                Return _JanJul_Normal
            End Get
            Set(ByVal Value As Double)
                _JanJul_Normal = Value
            End Set
        End Property
        Property JanJul_Desd() As Double
            Get
                Return _JanJul_Desd
            End Get
            Set(ByVal Value As Double)
                _JanJul_Desd = Value
            End Set
        End Property
        Property Realizado_Normal() As Double
            Get
                Return _Realizado_Normal
            End Get
            Set(ByVal Value As Double)
                _Realizado_Normal = Value
            End Set
        End Property
        Property Realizado_Desd() As Double
            Get
                Return _Realizado_Desd
            End Get
            Set(ByVal Value As Double)
                _Realizado_Desd = Value
            End Set
        End Property
        ''' <summary>
        ''' The parameters follow field order exactly. Ten of them are consecutive Doubles, so
        ''' swapping, for example, SetDezDesd and JanJulNormal gives wrong figures rather than a
        ''' compile error.
        ''' </summary>
        Sub New(ByVal FKOfertaCurricular As Integer, ByVal NomeDisciplina As String, _
                ByVal LEFormacaoGeral As Boolean, ByVal LEFormacaoTecnica As Boolean, _
                ByVal ValorTP As String, ByVal AprovadoNormal As Double, _
                ByVal AprovadoDesd As Double, ByVal ProfissionalNormal As Double, _
                ByVal ProfissionalDesd As Double, ByVal SetDezNormal As Double, _
                ByVal SetDezDesd As Double, ByVal JanJulNormal As Double, _
                ByVal JanJulDesd As Double, ByVal RealizadoNormal As Double, _
                ByVal RealizadoDesd As Double)
            _FK_OfertaCurricular = FKOfertaCurricular
            _Nome_Disciplina = NomeDisciplina
            _LE_FormacaoGeral = LEFormacaoGeral
            _LE_FormacaoTecnica = LEFormacaoTecnica
            _Valor_TP = ValorTP
            _Aprovado_Normal = AprovadoNormal
            _Aprovado_Desd = AprovadoDesd
            _Profissional_Normal = ProfissionalNormal
            _Profissional_Desd = ProfissionalDesd
            _SetDez_Normal = SetDezNormal
            _SetDez_Desd = SetDezDesd
            _JanJul_Normal = JanJulNormal
            _JanJul_Desd = JanJulDesd
            _Realizado_Normal = RealizadoNormal
            _Realizado_Desd = RealizadoDesd
        End Sub
    End Class
End Namespace
