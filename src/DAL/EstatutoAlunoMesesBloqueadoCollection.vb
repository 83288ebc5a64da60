' Strongly typed SubSonic list of EstatutoAlunoMesesBloqueado records. Its in-memory Filter
' removes loaded items that fail the list's Where conditions.
Imports SubSonic

Namespace DAL

'''<summary>
''' Strongly-typed collection for the EstatutoAlunoMesesBloqueado class.
'''</summary>
<Serializable()> _
Public Class EstatutoAlunoMesesBloqueadoCollection
    Inherits ActiveList(Of EstatutoAlunoMesesBloqueado, EstatutoAlunoMesesBloqueadoCollection)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>EstatutoAlunoMesesBloqueadoCollection</returns>
    Public Function Filter() As EstatutoAlunoMesesBloqueadoCollection
        ' Walks backwards so removing item i does not shift the indexes still to be visited. Only
        ' an Equals condition can remove an item, and Exit For stops checking once it is gone.
        ' Property lookup ignores case, so "FK_" column names match "Fk_" properties.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EstatutoAlunoMesesBloqueado = Me(i)

            For Each condition As Where In Me.wheres
                Dim shouldRemove As Boolean = False

                Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(condition.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)

                If pi.CanRead Then
                    Dim value As Object = pi.GetValue(item, Nothing)
                    Select Case condition.Comparison

                        Case Comparison.Equals
                            If Not Object.Equals(value, condition.ParameterValue) Then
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
