Imports SubSonic

Namespace DALIMAGENS

    ''' <summary>
    ''' FicheiroAtasDTProfissionalCollection Class, strongly typed collection.
    ''' </summary>
    <Serializable()> _
    Public Class FicheiroAtasDTProfissionalCollection
        Inherits ActiveList(Of FicheiroAtasDTProfissional, FicheiroAtasDTProfissionalCollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Filters an existing collection based on the set criteria. This is an in-memory filter
        ''' </summary>
        ''' <returns>FicheiroAtasDTProfissionalCollection</returns>
        Public Function Filter() As FicheiroAtasDTProfissionalCollection
            ' Walks backwards so removing an item does not shift the indexes still to be visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim obj As FicheiroAtasDTProfissional = Me(i)
                ' Every criterion must hold. The first failing one removes the item and skips the
                ' rest.
                For Each Where As Where In wheres
                    Dim remove As Boolean = False
                    Dim t As Type = obj.GetType

                    ' ColumnName is looked up as a public property name of the record, ignoring case.
                    Dim p As Reflection.PropertyInfo = t.GetProperty(Where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If p IsNot Nothing AndAlso p.CanRead Then
                        Dim colvalue As Object = p.GetValue(obj, Nothing)
                        Select Case Where.Comparison
                            Case Comparison.Equals
                                ' Object.Equals needs matching types, e.g. Integer 5 and Long 5
                                ' compare unequal, so the item is removed.
                                If Not Object.Equals(colvalue, Where.ParameterValue) Then remove = True
                            ' Other comparisons never remove an item.
                            Case Else
                                'Unsupported yet (IsGreaterThan, etc.)
                        End Select
                    End If

                    If remove Then
                        Me.Remove(obj)
                        Exit For
                    End If
                Next
            Next
            ' The collection is filtered in place and the same instance is returned.
            Return Me
        End Function

    End Class

End Namespace
