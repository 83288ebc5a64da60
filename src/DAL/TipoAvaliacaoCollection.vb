Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports SubSonic

Namespace DAL
    #Region "TipoAvaliacaoCollection"
    ''' <summary>
    ''' Typed list of TipoAvaliacao records, filtered in memory after loading.
    ''' </summary>
    <Serializable()> _
    Public Class TipoAvaliacaoCollection
        Inherits ActiveList(Of TipoAvaliacao, TipoAvaliacaoCollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Filters the existing list by the parameters set in the Where property (Expression objects)
        ''' </summary>
        ''' <returns></returns>
        Public Function Filter() As TipoAvaliacaoCollection
            ' Iterates from the end so that removing an item does not shift the positions of items
            ' not yet visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim rec As TipoAvaliacao = Me(i)

                For Each whereItem As Where In Me.wheres
                    Dim shouldDelete As Boolean = False
                    ' Each condition's ColumnName is resolved as a property name on the record, so
                    ' it must match a property of TipoAvaliacao, ignoring case.
                    Dim left As System.Reflection.PropertyInfo = rec.GetType().GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                    If left.CanRead Then
                        Dim val As Object = left.GetValue(rec, Nothing)
                        Select Case whereItem.Comparison
                            ' Only equality is evaluated, and records are never removed by other
                            ' comparisons. The boxed value and ParameterValue must have the same
                            ' runtime type; an Integer 5 does not equal a Long 5.
                            Case Comparison.Equals
                                If Not val.Equals(whereItem.ParameterValue) Then
                                    shouldDelete = True
                                End If
                                Exit Select
                        End Select
                    End If
                    ' One failed condition is enough to remove the record, so the remaining
                    ' conditions are skipped.
                    If shouldDelete Then
                        Me.Remove(rec)
                        Exit For
                    End If
                Next
            Next
            ' The list is modified in place, and the same instance is returned for chaining.
            Return Me
        End Function
    End Class
    #End Region
End Namespace
