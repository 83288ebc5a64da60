' Typed list of ModuloConcluido records built on SubSonic's ActiveList. Its Filter method prunes
' the items already loaded, in memory, against the list's Where criteria.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic
Imports System.Reflection

Imports SubSonic


Namespace DAL
	''' <summary>
	''' Strongly-typed collection for the ModuloConcluido class.
	''' </summary>
    <Serializable()> _
	Public Class ModuloConcluidoCollection
        Inherits ActiveList(Of ModuloConcluido, ModuloConcluidoCollection)
		Public Sub New()
		End Sub
		
		''' <summary>
	    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
	    ''' </summary>
	    ''' <returns>ModuloConcluidoCollection</returns>
	    Public Function Filter() As ModuloConcluidoCollection
            ' Walks backwards so that removing item i does not shift items still to be visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As ModuloConcluido = Me(i)
                
                ' An item is dropped as soon as one criterion fails, so criteria combine as AND.
                ' Only Equals comparisons are checked; other comparisons never drop an item.
                For Each w As Where In wheres
				    Dim shouldDelete as Boolean = False
				    
				    ' ColumnName is matched against a property name, ignoring case.
				    Dim prop As PropertyInfo = item.GetType().GetProperty(w.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If prop.CanRead Then
                        Dim val As Object = prop.GetValue(item, Nothing)
                        Select Case w.Comparison
                            Case Comparison.Equals
                                ' Object.Equals needs matching types for boxed numbers: a boxed
                                ' Integer 5 against a boxed Long 5 does not match.
                                If Not Object.Equals(val, w.ParameterValue) Then
                                    shouldDelete = True
                                End If
                        End Select
                    End If
                    
                    If shouldDelete Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Returns this same instance after pruning.
            Return Me
        End Function
        
		
	End Class
	
End Namespace
