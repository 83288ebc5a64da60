Imports SubSonic
Namespace DAL

    ''' <summary>
    ''' Strongly-typed collection for the PlanificacaoCursoHora class.
    ''' </summary>
    <Serializable()> _
    Public Class PlanificacaoCursoHoraCollection
        Inherits ActiveList(Of PlanificacaoCursoHora, PlanificacaoCursoHoraCollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Removes, in place, every item that fails an Equals condition in wheres, then returns
        ''' this same collection. Conditions with any other comparison never remove an item.
        ''' </summary>
        Public Function Filter() As PlanificacaoCursoHoraCollection
            ' Walks backwards so removing the current item does not shift the items still to be
            ' checked.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As PlanificacaoCursoHora = Me(i)
                For Each w As SubSonic.Where In wheres
                    Dim remove As Boolean = False
                    ' w.ColumnName is matched against a property name of the item, ignoring case, so
                    ' a database column name that differs from it only in case matches too.
                    Dim p As Reflection.PropertyInfo = item.[GetType]().GetProperty(w.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If p IsNot Nothing AndAlso p.CanRead Then
                        Dim value As Object = p.GetValue(item, Nothing)
                        Select Case w.Comparison
                            Case SubSonic.Comparison.Equals
                                If Object.Equals(value, w.ParameterValue) = False Then
                                    remove = True
                                End If
                                Exit Select
                        End Select
                    End If
                    If remove Then
                        Me.Remove(item)
                        ' One failed condition is enough, and the remaining conditions are skipped
                        ' for this item.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
    End Class

End Namespace
