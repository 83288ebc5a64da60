' Holds a list of CronogramaPAP records and can prune it in place against the list's where
' conditions.
Option Explicit On

Imports SubSonic

Namespace DAL
	
<Serializable()> _
Public Class CronogramaPAPCollection
		Inherits ActiveList(Of CronogramaPAP, CronogramaPAPCollection)
		
		
Public Sub New()
End Sub

''' <summary>
''' Walks from the last item down so that a removal does not shift indexes still to be visited, and
''' returns this same list, not a copy.
''' </summary>
Public Function Filter() As CronogramaPAPCollection
    For i As Integer = Count - 1 To 0 Step -1
        Dim item As CronogramaPAP = Me(i)
        For Each where As SubSonic.Where In wheres
            Dim comparand As Boolean = False
            ' Each condition's column name must match a readable public instance property of
            ' CronogramaPAP, compared without regard to case.
            Dim pInfo As System.Reflection.PropertyInfo = (CType(item, Object).[GetType]()).GetProperty(where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
            If pInfo.CanRead Then
                Dim val As Object = pInfo.GetValue(item, Nothing)
                ' Only Equals conditions are checked; any other comparison never removes an item.
                Select Case where.Comparison
                    Case SubSonic.Comparison.Equals
                        If Not Object.Equals(val, where.ParameterValue) Then
                            comparand = True
                        End If
                        Exit Select
                End Select
            End If
            If comparand Then
                Me.Remove(item)
                Exit For
            End If
        Next
    Next
    Return Me
End Function
		
	End Class
End Namespace
