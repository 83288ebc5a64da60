Namespace DALDTOs
''' <summary>
''' Class totals by level for official reporting. Total_Final is stored as passed, not computed:
''' counts of 10, 5 and 2 give 17 only if the caller passes 17, because nothing here checks the sum.
''' </summary>
Public Class DTOTotalTurmasMISI

    Private _PK_TotalTurmas As Integer
    ''' <summary>
    ''' Properties without an access modifier are Public in a Visual Basic class, so every value
    ''' here can be read and replaced after construction.
    ''' </summary>
    Property PK_TotalTurmas() As Integer
        Get
            Return _PK_TotalTurmas
        End Get
        Set(ByVal value As Integer)
            _PK_TotalTurmas = value
        End Set
    End Property

    ''' <summary>
    ''' Each level count is an independent field, so changing one after construction leaves
    ''' Total_Final holding its old value.
    ''' </summary>
    Private _Ensino_Basico As Integer
    Property Ensino_Basico() As Integer
        Get
            Return _Ensino_Basico
        End Get
        Set(ByVal value As Integer)
            _Ensino_Basico = value
        End Set
    End Property

    Private _Ensino_Secundario As Integer
    Property Ensino_Secundario() As Integer
        Get
            Return _Ensino_Secundario
        End Get
        Set(ByVal value As Integer)
            _Ensino_Secundario = value
        End Set
    End Property

    Private _Ensino_Recorrente As Integer
    Property Ensino_Recorrente() As Integer
        Get
            Return _Ensino_Recorrente
        End Get
        Set(ByVal value As Integer)
            _Ensino_Recorrente = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any Integer, including zero or negative values, with no bounds check.
    ''' </summary>
    Private _Total_Final As Integer
    Property Total_Final() As Integer
        Get
            Return _Total_Final
        End Get
        Set(ByVal value As Integer)
            _Total_Final = value
        End Set
    End Property

    ''' <summary>
    ''' Declaring this constructor means the class has no parameterless one, so callers must supply
    ''' all five values at once. The body writes the backing fields directly and skips the property
    ''' setters.
    ''' </summary>
    Public Sub New(PKTotalTurmas As Integer, EnsinoBasico As Integer, EnsinoSecundario As Integer, EnsinoRecorrente As Integer, TotalFinal As Integer)
        _PK_TotalTurmas = PKTotalTurmas
	    _Ensino_Basico = EnsinoBasico
	    _Ensino_Secundario = EnsinoSecundario
	    _Ensino_Recorrente = EnsinoRecorrente
	    _Total_Final = TotalFinal
    End Sub

End Class
End Namespace
