' Holds ModuloCurricularDordaZo records loaded through SubSonic's ActiveList and trims them in
' memory against the where clauses stored on the list. Filter walks the items from last to first
' and finds each clause's column as a public instance property by case-insensitive name through
' reflection. It drops an item on the first Equals clause its value fails, and any other
' comparison kind leaves the item in place.
Imports System
Imports System.Data
Imports SubSonic

Namespace DAL
''' <summary>
''' A strongly-typed collection of ModuloCurricularDordaZo instances.
''' </summary>
<Serializable()> _
Public Class ModuloCurricularDordaZoCollection
    Inherits ActiveList(Of ModuloCurricularDordaZo, ModuloCurricularDordaZoCollection)

#Region "Collection Filters"
    Public Function Filter() As ModuloCurricularDordaZoCollection
        ' Walking backward keeps the indexes of items not yet visited valid after Remove shrinks
        ' the list.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ModuloCurricularDordaZo = Me(i)
            For Each where As SubSonic.Where In Me.wheres
                Dim remove As Boolean = False
                Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)

                If pi.CanRead Then
                    Dim value As Object = pi.GetValue(item, Nothing)
                    Select Case where.Comparison
                        Case SubSonic.Comparison.Equals
                            If Not value.Equals(where.ParameterValue) Then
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

#End Region

End Class

End Namespace
