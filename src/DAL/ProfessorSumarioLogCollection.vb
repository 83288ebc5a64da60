' Narrows the list in place, keeping only ProfessorSumarioLog items whose properties satisfy every
' Equals condition held in wheres.
Imports SubSonic

Namespace DAL
    <Serializable()> _
    Public Class ProfessorSumarioLogCollection
        Inherits ActiveList(Of ProfessorSumarioLog, ProfessorSumarioLogCollection)

        Public Sub New()
        End Sub

#Region "Filter"
        Public Function Filter() As ProfessorSumarioLogCollection
            ' Walks backward so removing item i never shifts indices still to visit.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As ProfessorSumarioLog = Me(i)

                For Each col As SubSonic.Where In wheres
                    Dim remove As Boolean = False

                    ' Column names match public instance properties ignoring case, so "id" finds
                    ' Id.
                    Dim p As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(col.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If p.CanRead Then
                        Dim itemValue As Object = p.GetValue(item, Nothing)
                        ' Only Equals conditions can remove an item; other comparisons keep it.
                        Select Case col.Comparison
                            Case Comparison.Equals
                                If Not Object.Equals(itemValue, col.ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If

                    If remove Then
                        Me.Remove(item)
                        ' One failed condition suffices, so remaining conditions for this item are
                        ' skipped.
                        Exit For
                    End If
                Next
            Next
            ' Returns this same reduced collection, not a copy.
            Return Me
        End Function
#End Region

    End Class
End Namespace
