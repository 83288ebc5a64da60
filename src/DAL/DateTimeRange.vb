' Holds a start and end date and decides whether two such ranges overlap. Reversed or zero-length
' ranges never overlap, and ranges that only touch at an endpoint do not count as overlapping.
Imports SubSonic
Imports System.Web

Namespace DAL

    Public Class DateTimeRange

        Private m_Start As Date
        Private m_End As Date

        Property Start() As Date
            Get
                Return m_Start
            End Get
            Set(ByVal value As Date)
                m_Start = value
            End Set
        End Property

        Property [End]() As Date
            Get
                Return m_End
            End Get
            Set(ByVal value As Date)
                m_End = value
            End Set
        End Property

        Public Function Intersects(ByVal test As DateTimeRange) As Boolean
            'Test for bogus start and end dates
            If Me.Start > Me.End OrElse test.Start > test.End Then
                Return False
            End If

            ' Zero-length ranges are rejected before the shared-endpoint check, so 3–3 never
            ' matches 3–7 despite the shared start.
            If Me.Start = Me.End OrElse test.Start = test.End Then
                Return False
            End If

            If Me.Start = test.Start OrElse Me.End = test.End Then
                Return True
            End If

            ' Whichever range starts earlier must end strictly inside or beyond the other to
            ' overlap.
            If Me.Start < test.Start Then
                ' Strict comparisons mean touching ranges miss: Me 1–5 with test 5–9 fails both
                ' tests and returns False, while 1–6 passes.
                If Me.End > test.Start AndAlso Me.End < test.End Then
                    Return True
                End If
                If Me.End > test.End Then
                    Return True
                End If
            Else
                If test.End > Me.Start AndAlso test.End < Me.End Then
                    Return True
                End If
                If test.End > Me.End Then
                    Return True
                End If
            End If
            Return False
        End Function

    End Class

End Namespace
