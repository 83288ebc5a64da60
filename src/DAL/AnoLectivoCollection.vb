' Holds a typed list of AnoLectivo records whose Filter removes, in place, each item whose
' property named by an Equals condition in the inherited wheres differs from that condition's
' value. Conditions with other comparisons are ignored.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DAL
	''' <summary>
	''' Strongly-typed collection for the AnoLectivo class.
	''' </summary>
	<Serializable()> _
	Public Class AnoLectivoCollection
    	Inherits ActiveList(Of AnoLectivo, AnoLectivoCollection)
		Public Sub New()

		End Sub
        
        Public Function Filter() As AnoLectivoCollection
            ' Iterates from the end so that removing the current item leaves the indexes still to
            ' be visited unchanged.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As AnoLectivo = Me(i)
                
                For Each Where As Where In wheres
                    Dim remove As Boolean = False
                    Dim p As PropertyInfo = item.GetType().GetProperty(Where.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    
                    If p.CanRead Then
                        Dim val As Object = p.GetValue(item, Nothing)
                        Select Case Where.Comparison
                            Case SubSonic.Comparison.Equals
                                ' Compares boxed values, so the parameter must have the property's
                                ' exact type to count as equal.
                                If (Not val.Equals(Where.ParameterValue)) Then
                                    remove = True
                                End If
                            Case Else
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
