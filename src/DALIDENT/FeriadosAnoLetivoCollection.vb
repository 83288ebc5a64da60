' Holds a list of FeriadosAnoLetivo records and can prune it in memory against the list's stored
' Where conditions, matching each condition's column name to a record property through
' case-insensitive reflection.
Imports SubSonic

Namespace DALIDENT

''' <summary>
''' Strongly-typed collection for the FeriadosAnoLetivo class.
''' </summary>
<Serializable()> _
Public Class FeriadosAnoLetivoCollection
    Inherits ActiveList(Of FeriadosAnoLetivo, FeriadosAnoLetivoCollection)

    Public Sub New()
    End Sub

    Public Function Filter() As FeriadosAnoLetivoCollection

        ' Walks backwards so that removing an item does not shift items still to be visited. An
        ' item is dropped on its first failing Equals condition; conditions naming unknown
        ' properties, or using other comparisons, never remove anything.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As FeriadosAnoLetivo = Me(i)

            For Each Where As Where In Me.wheres
                Dim remove As Boolean = False

                Dim p As Reflection.PropertyInfo = item.GetType().GetProperty(Where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If p IsNot Nothing AndAlso p.CanRead Then

                    Dim value As Object = p.GetValue(item, Nothing)
                    Select Case Where.Comparison
                        Case Comparison.Equals
                            If Not Object.Equals(value, Where.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If

                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next

        Return Me

    End Function

End Class

End Namespace
