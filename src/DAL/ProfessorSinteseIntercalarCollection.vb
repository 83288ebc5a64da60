Imports System
Imports System.Data
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Reflection
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
''' <summary>
''' Controller class for the P_ProfessorSinteseIntercalar table.
''' Contains extended functionalities for entity objects of type "ProfessorSinteseIntercalar"
''' </summary>
<System.Serializable()> _
Public Class ProfessorSinteseIntercalarCollection
    Inherits ActiveList(Of [ProfessorSinteseIntercalar], ProfessorSinteseIntercalarCollection)

    ''' <summary>
    ''' Removes the items that do not match the where conditions
    ''' </summary>
    Public Function Filter() As ProfessorSinteseIntercalarCollection
        ' Walks backwards so removing an item doesn't shift positions still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ProfessorSinteseIntercalar = Me(i)
            For Each condition As Where In wheres
                Dim shouldRemove As Boolean = False
                ' ColumnName must name a public property of ProfessorSinteseIntercalar, matched
                ' ignoring case.
                Dim pi As reflection.PropertyInfo = item.GetType().GetProperty(condition.ColumnName, reflection.BindingFlags.Public Or reflection.BindingFlags.Instance Or reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case condition.Comparison
                        Case Comparison.Equals
                            ' The parameter must have the property's type: an Integer 3 against a
                            ' Long 3 counts as unequal.
                            If Not Object.Equals(val, condition.ParameterValue) Then
                                shouldRemove = True
                            End If
                    End Select
                End If
                If shouldRemove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
End Namespace
