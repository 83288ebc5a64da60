' Declares only the list type for UtilizadorEmPerfil records, a SubSonic ActiveList whose Filter
' prunes items already loaded into memory against the list's where clauses.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Namespace DAL
	''' <summary>
	''' Strongly-typed collection for the UtilizadorEmPerfil class.
	''' </summary>
	<Serializable()> _
	Public Class UtilizadorEmPerfilCollection
        Inherits ActiveList(Of UtilizadorEmPerfil, UtilizadorEmPerfilCollection)
		Public Sub New()
		End Sub
	  
       ''' <summary>
       ''' Keeps an item only if, for every Equals clause, the property named by the clause (matched
       ''' ignoring case) equals the clause value by that value's own Equals. Clauses with other
       ''' comparisons never remove anything.
       ''' </summary>
       Public Overloads Function Filter() As UtilizadorEmPerfilCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As UtilizadorEmPerfil = Me(i)
                For Each [where] As SubSonic.Where In Me.wheres
                    Dim remove As Boolean = False
                    Dim p As System.Reflection.PropertyInfo = item.[GetType]().GetProperty([where].ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If p.CanRead Then
                        Dim v As Object = p.GetValue(item, Nothing)
                        Select Case [where].Comparison
                            Case SubSonic.Comparison.Equals
                                If Not v.Equals([where].ParameterValue) Then
                                    remove = True
                                End If
                                Exit Select
                        End Select
                    End If
                    If remove Then
                        ' Because iteration runs from the end, this removal leaves the unvisited
                        ' lower indexes unchanged, and Exit For then skips the item's remaining
                        ' clauses.
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
    End Class

End Namespace
