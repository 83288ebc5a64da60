' Keeps ProfessorCargaHorarium records in a list and filters it in memory against the collection's
' where clauses.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the ProfessorCargaHorarium class.
    ''' </summary>
    <Serializable()> _
    Public Class ProfessorCargaHorariumCollection
        Inherits ActiveList(Of ProfessorCargaHorarium, ProfessorCargaHorariumCollection)

		Public Function Filter() as ProfessorCargaHorariumCollection

			' Counts down from the last index so removals never shift items still to be visited.
			Dim i as Integer = me.Count - 1

			Do While i >= 0

				Dim item as ProfessorCargaHorarium = Me.Item(i)
				For Each whereClause as Where In wheres
					Dim removeItem as Boolean = False
					' The property lookup by column name ignores case.
					Dim pi as System.Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
					If pi.CanRead Then
						Dim val as Object = pi.GetValue(item, Nothing)
						' Only equality is tested; other comparisons keep the item.
						Select Case whereClause.Comparison
							Case Comparison.Equals
								If Not val.Equals(whereClause.ParameterValue) Then
									removeItem = True
								End If
						End Select
					End If
					If removeItem Then
						' The first failing clause removes the item and skips its other clauses.
						me.Remove(item)
						Exit For
					End If
				Next
				i-= 1
			Loop
			' Returns this same, now filtered, instance.
			return me
		End Function

        
        Public Sub New()
        End Sub

    End Class
End Namespace
