' Holds a list of EquipaPedagSinteseIntercalar records and narrows it in memory. Filter removes
' every item that fails one of the list's stored where clauses, reading property values by
' reflection.
Imports SubSonic

Namespace DAL
''' <summary>
''' Controlled collection class for EquipaPedagSinteseIntercalar instances.
''' </summary>
<Serializable()> _
Public Class EquipaPedagSinteseIntercalarCollection
    Inherits ActiveList(Of EquipaPedagSinteseIntercalar, EquipaPedagSinteseIntercalarCollection)

#Region "Constructors"
    Public Sub New()
    End Sub
#End Region

#Region "Public Methods"
#Region "Relational Methods"

    ''' <summary>
    ''' Filters the specified list.
    ''' </summary>
    ''' <returns>EquipaPedagSinteseIntercalarCollection.</returns>
    Public Function Filter() As EquipaPedagSinteseIntercalarCollection
        Dim i As Integer
        ' Walks from the last index down, so removing an item does not shift the positions still
        ' to be visited.
        For i = Me.Count - 1 To 0 Step -1
            Dim item As EquipaPedagSinteseIntercalar = Me(i)
            For Each whereClause As Where In Me.wheres
                Dim iValue As Boolean = False
                ' The property is looked up by the clause's column name ignoring case, so names
                ' that differ only in capitalization still match.
                Dim val As Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If val.CanRead Then
                    Dim itemValue As Object = val.GetValue(item, Nothing)
                    ' Only Equals is tested, so clauses with any other comparison never remove an
                    ' item.
                    Select Case whereClause.Comparison
                        Case Comparison.Equals
                            If Not Object.Equals(itemValue, whereClause.ParameterValue) Then
                                iValue = True
                            End If
                    End Select
                End If
                If iValue Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next

        ' Returns the same list after changing it in place.
        Return Me
    End Function

#End Region

#End Region

End Class
End Namespace
