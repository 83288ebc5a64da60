' Filters the loaded list in place, dropping each row whose reflected property value differs from
' any Equals criterion in wheres. The same, now smaller, list is returned.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports SubSonic

Namespace DAL

''' <summary>
''' Collection class for the ApagouFaltaAluno class.
''' </summary>
<Serializable()> _
Public Class ApagouFaltaAlunoCollection
    Inherits ActiveList(Of ApagouFaltaAluno, ApagouFaltaAlunoCollection)
    Public Sub New()
		End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>ApagouFaltaAlunoCollection</returns>
    Public Function Filter() As ApagouFaltaAlunoCollection
       
         ' Iterating backwards keeps indices of unvisited rows stable while rows are removed.
         for i as Integer = Me.Count - 1 To 0 step - 1
            Dim item as ApagouFaltaAluno = Me(i)
            For Each test As Where In wheres
                Dim isMatch As Boolean = False

                ' Property lookup ignores case and considers only public instance members.
                Dim compareTo As PropertyInfo = item.GetType.GetProperty(test.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If compareTo.CanRead Then
                    Dim val As Object = compareTo.GetValue(item, Nothing)
                    Select Case test.Comparison
				        Case SubSonic.Comparison.Equals
							' For a criterion Id Equals 3, a row with Id 3 survives and a row with
							' Id 4 is removed. Other comparison kinds leave rows untouched.
							If Not Object.Equals(val, test.ParameterValue) Then
								isMatch = True
							End If
                    End Select

                    If isMatch Then
                        Me.Remove(item)
                        ' Leaves the criteria loop so a removed row is not tested again.
                        Exit For
                    End If
                End If
            Next
         Next
	
         ' Returns this list itself, not a copy.
         Return Me

    End Function

End Class

End Namespace
