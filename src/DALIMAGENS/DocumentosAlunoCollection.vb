' Gives DocumentosAluno a typed SubSonic list whose Filter removes, in place, each loaded item
' whose property value does not equal a Where condition's value.
Imports System
Imports System.Data
Imports System.Reflection
Imports SubSonic
Imports SubSonic.Utilities

Namespace DALIMAGENS

	''' <summary>
	''' Strongly-typed collection for the DocumentosAluno class.
	''' </summary>
	<Serializable()> _
	Public Class DocumentosAlunoCollection
		Inherits ActiveList(Of DocumentosAluno, DocumentosAlunoCollection)		
		''' <summary>
		''' The loop walks backwards so removals don't shift unvisited items; only Equals conditions
		''' remove anything, and the property match ignores case.
		''' </summary>
		Public Function Filter() As DocumentosAlunoCollection
			For i as Integer = Me.Count - 1 To 0 Step -1
				Dim item as DocumentosAluno = Me(i)
				For Each Where As Where In wheres
					Dim remove as Boolean = False
					Dim p As PropertyInfo = item.GetType.GetProperty(where.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)

					If p.CanRead Then						
						Dim value As Object = p.GetValue(item, Nothing)
						Select Case Where.Comparison
							Case Comparison.Equals
								If Object.Equals(value, Where.ParameterValue) = False Then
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
