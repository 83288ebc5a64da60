' Holds one vaccine entry for a student: the vaccine key and name, the last-dose and next-dose
' values as display text, and whether the vaccine is mandatory. Besides the positional
' constructor, it can be built from a Global.BriteRix.DALDTOs.DTOAlunoVacinas and can produce one.
' Both directions pass the same six values through in the same order.
Namespace DALDTOs
Public Class DTOAlunoVacinas
    Private _PK_BoletimVacinas As Integer
    Private _FK_Vacina As Integer
    Private _Vacina As String
    Private _DataTexto As String
    ''' <summary>
    ''' Both dose dates are strings, so no date parsing or comparison happens here. An empty or
    ''' unparseable value is kept exactly as given.
    ''' </summary>
    Private _ProximaDoseTexto As String
    Private _Obrigatoria As Boolean
    Public Property PK_BoletimVacinas As Integer
        Get
            Return _PK_BoletimVacinas
        End Get
        Set(value As Integer)
            _PK_BoletimVacinas = value
        End Set
    End Property
    Public Property FK_Vacina As Integer
        Get
            Return _FK_Vacina
        End Get
        Set(value As Integer)
            _FK_Vacina = value
        End Set
    End Property
    Public Property Vacina As String
        Get
            Return _Vacina
        End Get
        Set(value As String)
            _Vacina = value
        End Set
    End Property
    Public Property DataTexto As String
        Get
            Return _DataTexto
        End Get
        Set(value As String)
            _DataTexto = value
        End Set
    End Property
    Public Property ProximaDoseTexto As String
        Get
            Return _ProximaDoseTexto
        End Get
        Set(value As String)
            _ProximaDoseTexto = value
        End Set
    End Property
    Public Property Obrigatoria As Boolean
        Get
            Return _Obrigatoria
        End Get
        Set(value As Boolean)
            _Obrigatoria = value
        End Set
    End Property

    ''' <summary>
    ''' UltimaDose is stored as DataTexto and ProximaDose as ProximaDoseTexto. The property names
    ''' differ from the parameter names.
    ''' </summary>
    Public Sub New(PKBoletimVacinas As Integer, FKVacina As Integer, NomeVacina As String, UltimaDose As String, ProximaDose As String, VacinaObrigatoria As Boolean)
        _PK_BoletimVacinas = PKBoletimVacinas
        _FK_Vacina = FKVacina
        _Vacina = NomeVacina
        _DataTexto = UltimaDose
        _ProximaDoseTexto = ProximaDose
        _Obrigatoria = VacinaObrigatoria
    End Sub

    ''' <summary>
    ''' Forwards all six values from the given object to the positional constructor, so the new
    ''' instance starts with identical values. A Nothing argument fails when its first property is
    ''' read.
    ''' </summary>
    Public Sub New(dto As Global.BriteRix.DALDTOs.DTOAlunoVacinas)
        Me.New(dto.PK_BoletimVacinas, dto.FK_Vacina, dto.Vacina, dto.DataTexto, dto.ProximaDoseTexto, dto.Obrigatoria)
    End Sub

    ''' <summary>
    ''' Builds a new Global.BriteRix.DALDTOs.DTOAlunoVacinas from the current property values using
    ''' the same positional order. It is the inverse of the constructor above.
    ''' </summary>
    Public Function ToDTOInovarServices() As Global.BriteRix.DALDTOs.DTOAlunoVacinas
        Return New Global.BriteRix.DALDTOs.DTOAlunoVacinas(PK_BoletimVacinas, FK_Vacina, Vacina, DataTexto, ProximaDoseTexto, Obrigatoria)
    End Function

End Class
End Namespace
