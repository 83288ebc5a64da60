' Holds a list of Turma records and narrows it in memory against the Where clauses kept by the
' ActiveList base, removing items in place and returning the same list.
Imports System.Collections.Generic
Imports SubSonic

Namespace DAL
    <Serializable()> _
    Public Class TurmaCollection
        Inherits ActiveList(Of Turma, TurmaCollection)

        Public Sub New()
        End Sub

        Public Function Filter() As TurmaCollection

            ' Walks backwards so that removing an item never shifts one not yet visited.
            For index As Integer = Me.Count - 1 To 0 Step -1
                Dim Turma As Turma = Me(index)
                For Each Where As Where In wheres
                    Dim removeItem As Boolean = False

                    ' Properties are matched to the clause column name case-insensitively. Only
                    ' Equals clauses remove items, and boxed Equals treats Integer 5 and Long 5 as
                    ' unequal.
                    Dim pi As System.Reflection.PropertyInfo = Turma.GetType().GetProperty(Where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim value As Object = pi.GetValue(Turma, Nothing)
                        Select Case Where.Comparison
                            Case Comparison.Equals
                                If Not value.Equals(Where.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If

                    If removeItem Then
                        Me.Remove(Turma)
                        Exit For
                    End If
                Next
            Next

            Return Me

        End Function


    End Class

End Namespace
