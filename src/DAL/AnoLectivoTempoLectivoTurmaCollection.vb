' Narrows the already loaded list in memory to the rows whose property values equal every Equals
' criterion in wheres, and removes the rest from this same instance. Each criterion's column name
' is resolved to a property by reflection.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports SubSonic

Namespace DAL

''' <summary>
''' Collection class for the AnoLectivoTempoLectivoTurma class.
''' </summary>
<Serializable()> _
Public Class AnoLectivoTempoLectivoTurmaCollection
    Inherits ActiveList(Of AnoLectivoTempoLectivoTurma, AnoLectivoTempoLectivoTurmaCollection)
    Public Sub New()
		End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>AnoLectivoTempoLectivoTurmaCollection</returns>
    Public Function Filter() As AnoLectivoTempoLectivoTurmaCollection
       
         ' Walking from the last index down means removing the current row only shifts rows
         ' already checked, so no row is skipped.
         for i as Integer = Me.Count - 1 To 0 step - 1
            Dim item as AnoLectivoTempoLectivoTurma = Me(i)
            For Each test As Where In wheres
                Dim isMatch As Boolean = False

                ' The column name is matched to a public instance property regardless of case, so
                ' "Id" and "ID" resolve alike.
                Dim compareTo As PropertyInfo = item.GetType.GetProperty(test.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If compareTo.CanRead Then
                    Dim val As Object = compareTo.GetValue(item, Nothing)
                    Select Case test.Comparison
				        Case SubSonic.Comparison.Equals
							' isMatch marks a mismatch. With Id Equals 5, a row holding 7 is
							' flagged and removed, while a row holding 5 stays. Comparisons other
							' than Equals never flag a row.
							If Not Object.Equals(val, test.ParameterValue) Then
								isMatch = True
							End If
                    End Select

                    If isMatch Then
                        Me.Remove(item)
                        ' Once a row is removed, its remaining criteria are not tested.
                        Exit For
                    End If
                End If
            Next
         Next
	
         ' The same instance is returned, already filtered, so the call can be chained.
         Return Me

    End Function

End Class

End Namespace
