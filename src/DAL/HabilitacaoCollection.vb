' Holds a typed SubSonic list of Habilitacao records. Its Filter method removes, in place, any
' loaded item that fails one of the list's Equals conditions. It matches each condition's column
' name to a public instance property by reflection, ignoring case.
Option Explicit On
Option Strict On

Imports SubSonic

Namespace DAL
    <Serializable()> _
    Public Class HabilitacaoCollection
        Inherits ActiveList(Of Habilitacao, HabilitacaoCollection)

        Public Sub New()

        End Sub

        Public Function Filter() As HabilitacaoCollection
            ' The loop walks backwards so that removing an item does not shift the indexes still
            ' to be visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As Habilitacao = Me(i)
                For Each where As Where In wheres
                    Dim delete As Boolean = False
                    Dim prop = item.GetType().GetProperty(where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If prop.CanRead Then
                        Dim val As Object = prop.GetValue(item, Nothing)
                        ' Only Equals comparisons can remove an item. Every other comparison keeps
                        ' it.
                        Select Case where.Comparison
                            Case Comparison.Equals
                                ' Object.Equals compares the boxed values by type as well as
                                ' value, so an Integer 3 does not match a Long 3.
                                If Not Object.Equals(val, where.ParameterValue) Then
                                    delete = True
                                End If
                            Case Else
                        End Select
                    End If

                    If delete Then
                        Me.Remove(item)
                        ' Once an item is removed, its remaining conditions are skipped.
                        Exit For
                    End If
                Next
            Next

            ' The same instance is returned after filtering, so the call can be chained.
            Return Me
        End Function


    End Class
End Namespace
