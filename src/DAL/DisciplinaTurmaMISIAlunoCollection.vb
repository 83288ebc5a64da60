' Removes from this collection, in place, each item that fails any Equals condition in wheres,
' then returns the same instance. Each condition's column is read as a public instance property,
' found by case-insensitive name through reflection.
Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the DisciplinaTurmaMISIAluno class
''' </summary>
<System.Serializable()> _
Public Class DisciplinaTurmaMISIAlunoCollection
    Inherits ActiveList(Of DisciplinaTurmaMISIAluno, DisciplinaTurmaMISIAlunoCollection)
    Public Sub New()
    End Sub

    Public Function Filter() As DisciplinaTurmaMISIAlunoCollection
        ' Counting down from Count - 1 to 0 means a Remove never shifts an item that is still to
        ' be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As DisciplinaTurmaMISIAluno = Me(i)
            For Each wh As Where In wheres
                Dim match As Boolean = False
                Dim pi As Reflection.PropertyInfo = item.[GetType]().GetProperty(wh.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim colvalue As Object = pi.GetValue(item, Nothing)
                    Select Case wh.Comparison
                        Case Comparison.Equals
                            ' Object.Equals counts two Nothing values as equal and a single
                            ' Nothing as unequal, so an item with a null column is kept only when
                            ' the parameter is also Nothing.
                            If Not Object.Equals(colvalue, wh.ParameterValue) Then
                                match = True
                            End If
                    End Select
                End If
                If match Then
                    Me.Remove(item)
                    ' The item is already removed, so its remaining conditions are skipped.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function


End Class
End Namespace
