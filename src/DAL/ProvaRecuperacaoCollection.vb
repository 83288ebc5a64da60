' Holds a list of ProvaRecuperacao records and can prune it in memory against its where
' conditions, changing and returning the same list.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DAL
	<Serializable()> _
	Public Class ProvaRecuperacaoCollection
        Inherits ActiveList(Of ProvaRecuperacao, ProvaRecuperacaoCollection)
		Public Sub New
		End Sub
		#Region ".Filter"
		Public Function Filter() As ProvaRecuperacaoCollection
			' Runs from the last index down, so removing an item does not shift the items still to
			' be checked.
			For i As Integer = Me.Count - 1 to 0 Step -1
				Dim item As ProvaRecuperacao = Me(i)
                    For Each Where As SubSonic.Where In wheres
                        Dim remove As Boolean = False
                        ' The property lookup ignores case. Only Equals conditions remove items,
                        ' and Object.Equals needs the boxed types to match, so Integer 2 does not
                        ' equal Long 2.
                        Dim p As Reflection.PropertyInfo = item.GetType().GetProperty(Where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                        If p.CanRead Then
                            Dim propValue As Object = p.GetValue(item, Nothing)
                            Select Case Where.Comparison
                                Case SubSonic.Comparison.Equals
                                    Dim val As Object = Where.ParameterValue
                                    If Not Object.Equals(propValue, val) Then remove = True
                                Case Else
                            End Select
                            If remove Then
                                Me.Remove(item)
                                ' Stops checking conditions once the item is gone.
                                Exit For
                            End If
                        End If
                    Next
                Next
			Return Me
		End Function
		#End Region
	End Class
End Namespace
