' Holds twelve numbered integer slots, Tempo1 to Tempo12, each paired with an integer key,
' PK_Tempo1 to PK_Tempo12, of the same number. The pairing exists only through the shared number
' in the names: no array, indexer or link keeps a value and its key together. The constructor
' takes all twenty-four integers, the twelve values first and the twelve keys after them, and sets
' every field. Callers then read or overwrite each slot and key separately through its own
' property.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DALConstLogTypes
Imports InovarDAL

Namespace DALDTOs

    Public Class DTOFaltasAlunoDisciplinaDia

        ''' <summary>
        ''' Slot values. Because the constructor sets all of them, whatever a caller passes for an
        ''' unused slot is stored as is; the class has no separate empty marker.
        ''' </summary>
        Private _Tempo1 As Integer
        Private _Tempo2 As Integer
        Private _Tempo3 As Integer
        Private _Tempo4 As Integer
        Private _Tempo5 As Integer
        Private _Tempo6 As Integer
        Private _Tempo7 As Integer
        Private _Tempo8 As Integer
        Private _Tempo9 As Integer
        Private _Tempo10 As Integer
        Private _Tempo11 As Integer
        ''' <summary>
        ''' Tempo12 is the last slot. No field records how many slots are in use, so a caller that
        ''' needs that count must work it out from the values.
        ''' </summary>
        Private _Tempo12 As Integer

        ''' <summary>
        ''' PK_TempoN belongs to TempoN only by its number. Changing one without the other can leave
        ''' a slot whose value and key disagree.
        ''' </summary>
        Private _PK_Tempo1 As Integer
        Private _PK_Tempo2 As Integer
        Private _PK_Tempo3 As Integer
        Private _PK_Tempo4 As Integer
        Private _PK_Tempo5 As Integer
        Private _PK_Tempo6 As Integer
        Private _PK_Tempo7 As Integer
        Private _PK_Tempo8 As Integer
        Private _PK_Tempo9 As Integer
        Private _PK_Tempo10 As Integer
        Private _PK_Tempo11 As Integer
        ''' <summary>
        ''' The last key matches Tempo12. A thirteenth slot would need a new value field, key field,
        ''' two properties, two constructor parameters and two assignments.
        ''' </summary>
        Private _PK_Tempo12 As Integer
        ''' <summary>
        ''' Each slot has its own property rather than an index, so code that walks the slots must
        ''' name all twelve in turn.
        ''' </summary>
        Property Tempo1() As Integer
            Get
                Return _Tempo1
            End Get
            Set(ByVal Value As Integer)
                _Tempo1 = Value
            End Set
        End Property
        Property Tempo2() As Integer
            Get
                Return _Tempo2
            End Get
            Set(ByVal Value As Integer)
                _Tempo2 = Value
            End Set
        End Property
        Property Tempo3() As Integer
            Get
                Return _Tempo3
            End Get
            Set(ByVal Value As Integer)
                _Tempo3 = Value
            End Set
        End Property
        Property Tempo4() As Integer
            Get
                Return _Tempo4
            End Get
            Set(ByVal Value As Integer)
                _Tempo4 = Value
            End Set
        End Property
        Property Tempo5() As Integer
            Get
                Return _Tempo5
            End Get
            Set(ByVal Value As Integer)
                _Tempo5 = Value
            End Set
        End Property
        Property Tempo6() As Integer
            Get
                Return _Tempo6
            End Get
            Set(ByVal Value As Integer)
                _Tempo6 = Value
            End Set
        End Property
        Property Tempo7() As Integer
            Get
                Return _Tempo7
            End Get
            Set(ByVal Value As Integer)
                _Tempo7 = Value
            End Set
        End Property
        Property Tempo8() As Integer
            Get
                Return _Tempo8
            End Get
            Set(ByVal Value As Integer)
                _Tempo8 = Value
            End Set
        End Property
        Property Tempo9() As Integer
            Get
                Return _Tempo9
            End Get
            Set(ByVal Value As Integer)
                _Tempo9 = Value
            End Set
        End Property
        Property Tempo10() As Integer
            Get
                Return _Tempo10
            End Get
            Set(ByVal Value As Integer)
                _Tempo10 = Value
            End Set
        End Property
        Property Tempo11() As Integer
            Get
                Return _Tempo11
            End Get
            Set(ByVal Value As Integer)
                _Tempo11 = Value
            End Set
        End Property
        Property Tempo12() As Integer
            Get
                Return _Tempo12
            End Get
            Set(ByVal Value As Integer)
                _Tempo12 = Value
            End Set
        End Property
        ''' <summary>
        ''' The key properties mirror the value properties one for one; setting TempoN leaves
        ''' PK_TempoN unchanged.
        ''' </summary>
        Property PK_Tempo1() As Integer
            Get
                Return _PK_Tempo1
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo1 = Value
            End Set
        End Property
        Property PK_Tempo2() As Integer
            Get
                Return _PK_Tempo2
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo2 = Value
            End Set
        End Property
        Property PK_Tempo3() As Integer
            Get
                Return _PK_Tempo3
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo3 = Value
            End Set
        End Property
        Property PK_Tempo4() As Integer
            Get
                Return _PK_Tempo4
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo4 = Value
            End Set
        End Property
        Property PK_Tempo5() As Integer
            Get
                Return _PK_Tempo5
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo5 = Value
            End Set
        End Property
        Property PK_Tempo6() As Integer
            Get
                Return _PK_Tempo6
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo6 = Value
            End Set
        End Property
        Property PK_Tempo7() As Integer
            Get
                Return _PK_Tempo7
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo7 = Value
            End Set
        End Property
        Property PK_Tempo8() As Integer
            Get
                Return _PK_Tempo8
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo8 = Value
            End Set
        End Property
        Property PK_Tempo9() As Integer
            Get
                Return _PK_Tempo9
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo9 = Value
            End Set
        End Property
        Property PK_Tempo10() As Integer
            Get
                Return _PK_Tempo10
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo10 = Value
            End Set
        End Property
        Property PK_Tempo11() As Integer
            Get
                Return _PK_Tempo11
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo11 = Value
            End Set
        End Property
        Property PK_Tempo12() As Integer
            Get
                Return _PK_Tempo12
            End Get
            Set(ByVal Value As Integer)
                _PK_Tempo12 = Value
            End Set
        End Property

        ''' <summary>
        ''' The values and keys are not interleaved. The value and key of slot 3 arrive as the 3rd
        ''' and the 15th arguments. All twenty-four are Integer, so an argument in the wrong place
        ''' is not caught when compiling.
        ''' </summary>
        Public Sub New(ByVal T1 As Integer, _
                       ByVal T2 As Integer, _
                       ByVal T3 As Integer, _
                       ByVal T4 As Integer, _
                       ByVal T5 As Integer, _
                       ByVal T6 As Integer, _
                       ByVal T7 As Integer, _
                       ByVal T8 As Integer, _
                       ByVal T9 As Integer, _
                       ByVal T10 As Integer, _
                       ByVal T11 As Integer, _
                       ByVal T12 As Integer, _
                       ByVal PKT1 As Integer, _
                       ByVal PKT2 As Integer, _
                       ByVal PKT3 As Integer, _
                       ByVal PKT4 As Integer, _
                       ByVal PKT5 As Integer, _
                       ByVal PKT6 As Integer, _
                       ByVal PKT7 As Integer, _
                       ByVal PKT8 As Integer, _
                       ByVal PKT9 As Integer, _
                       ByVal PKT10 As Integer, _
                       ByVal PKT11 As Integer, _
                       ByVal PKT12 As Integer)
            _Tempo1 = T1
            _Tempo2 = T2
            _Tempo3 = T3
            _Tempo4 = T4
            _Tempo5 = T5
            _Tempo6 = T6
            _Tempo7 = T7
            _Tempo8 = T8
            _Tempo9 = T9
            _Tempo10 = T10
            _Tempo11 = T11
            _Tempo12 = T12
            ' Keys are assigned after all values. The fixed offset of twelve between the T and PKT
            ' parameters is what pairs slot N with key N.
            _PK_Tempo1 = PKT1
            _PK_Tempo2 = PKT2
            _PK_Tempo3 = PKT3
            _PK_Tempo4 = PKT4
            _PK_Tempo5 = PKT5
            _PK_Tempo6 = PKT6
            _PK_Tempo7 = PKT7
            _PK_Tempo8 = PKT8
            _PK_Tempo9 = PKT9
            _PK_Tempo10 = PKT10
            _PK_Tempo11 = PKT11
            _PK_Tempo12 = PKT12
        End Sub
    End Class

End Namespace
