Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the SituacaoMatricula class.
    ''' </summary>
    <Serializable()>
    Public Class SituacaoMatriculaCollection
        Inherits ActiveList(Of SituacaoMatricula, SituacaoMatriculaCollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Filters items already loaded, in memory, from last to first so removals do not skip any.
        ''' An item is removed as soon as one Equals test fails; other comparison types never remove
        ''' it. ColumnName must be a property name, in any case.
        ''' </summary>
        Public Function Filter() As SituacaoMatriculaCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As SituacaoMatricula = Me(i)
                For Each whereTest As Where In wheres
                    Dim compare As Boolean = False
                    Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereTest.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If prop.CanRead Then
                        Dim val = prop.GetValue(item, Nothing)

                        Select Case whereTest.Comparison
                            Case Comparison.Equals
                                If Not [val].Equals(whereTest.ParameterValue) Then
                                    compare = True
                                End If
                        End Select
                    End If
                    If compare Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
    End Class
End Namespace
