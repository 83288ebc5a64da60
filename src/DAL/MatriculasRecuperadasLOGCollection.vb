' Filters an already loaded SubSonic ActiveList of MatriculasRecuperadasLOG rows in memory: Filter
' reads each row's property, found by reflection from a stored condition's column name, and drops
' rows whose value fails an equality check.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic

Imports SubSonic
Imports SubSonic.Utilities
Imports System.Reflection

Namespace DAL
    <Serializable()> _
    Public Class MatriculasRecuperadasLOGCollection
        Inherits ActiveList(Of MatriculasRecuperadasLOG, MatriculasRecuperadasLOGCollection)
        Public Sub New()
        End Sub

        Public Function Filter() As MatriculasRecuperadasLOGCollection
            ' Walking from the last index down means removals never shift rows still to be
            ' visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim entry As MatriculasRecuperadasLOG = Me(i)
                For Each condition As Where In Me.wheres
                    Dim shouldRemove As Boolean = False
                    ' The case-insensitive lookup lets column names match properties regardless of
                    ' casing.
                    Dim pi As PropertyInfo = entry.GetType().GetProperty(condition.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim val As Object = pi.GetValue(entry, Nothing)
                        ' Only Equals conditions can remove a row; other comparison kinds keep it.
                        Select Case condition.Comparison
                            Case Comparison.Equals
                                If Not val.Equals(condition.ParameterValue) Then
                                    shouldRemove = True
                                End If
                        End Select
                    End If
                    If shouldRemove Then
                        Me.Remove(entry)
                        ' Leaving the condition loop after removal ensures a row is removed at
                        ' most once.
                        Exit For
                    End If
                Next
            Next
            ' Returns this same trimmed instance, so calls can be chained.
            Return Me
        End Function


    End Class
End Namespace
