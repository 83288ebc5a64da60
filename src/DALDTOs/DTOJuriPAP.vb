' Records one jury member's mark for a student's PAP enrolment: its own key, the key of the PAP
' enrolment it belongs to, the juror's name and the mark as a Double. Every value comes through
' the single four-argument constructor. The plain properties can change any of them later and
' apply no range check to the mark.
Namespace DALDTOs
    Public Class DTOJuriPAP

        Private _PK_MatriculaAlunoPAPJuri As Integer
        Private _FK_MatriculaAlunoPAP As Integer
        Private _NomeJuri As String
        Private _Nota_Juri As Double

        Public Property PK_MatriculaAlunoPAPJuri() As Integer
            Get
                Return _PK_MatriculaAlunoPAPJuri
            End Get
            Set(ByVal Value As Integer)
                _PK_MatriculaAlunoPAPJuri = Value
            End Set
        End Property

        Public Property FK_MatriculaAlunoPAP() As Integer
            Get
                Return _FK_MatriculaAlunoPAP
            End Get
            Set(ByVal Value As Integer)
                _FK_MatriculaAlunoPAP = Value
            End Set
        End Property

        Public Property NomeJuri() As String
            Get
                Return _NomeJuri
            End Get
            Set(ByVal Value As String)
                _NomeJuri = Value
            End Set
        End Property

        Public Property Nota_Juri() As Double
            Get
                Return _Nota_Juri
            End Get
            Set(ByVal Value As Double)
                _Nota_Juri = Value
            End Set
        End Property

        ''' <summary>
        ''' The Juri parameter is stored as NomeJuri. Because there is no empty constructor, every
        ''' instance needs all four values up front.
        ''' </summary>
        Public Sub New(ByVal PKMatriculaAlunoPAPJuri As Integer, ByVal FKMatriculaAlunoPAP As Integer, ByVal Juri As String, ByVal NotaJuri As Double)
            _PK_MatriculaAlunoPAPJuri = PKMatriculaAlunoPAPJuri
            _FK_MatriculaAlunoPAP = FKMatriculaAlunoPAP
            _NomeJuri = Juri
            _Nota_Juri = NotaJuri
        End Sub

    End Class

End Namespace
