' Holds a list of LogotiposRelatoriosProfissional records and can narrow an already loaded list in
' memory by applying its where conditions to each item's property values.
Option Explicit On
Option Strict On

Imports SubSonic

Namespace DALIMAGENS
    ''' <summary>
    ''' A strongly-typed collection of LogotiposRelatoriosProfissional instances.
    ''' </summary>
    <Serializable()> _
    Public Class LogotiposRelatoriosProfissionalCollection
        Inherits ActiveList(Of LogotiposRelatoriosProfissional, LogotiposRelatoriosProfissionalCollection)
        Public Sub New()
        End Sub

        Public Function Filter() As LogotiposRelatoriosProfissionalCollection
            ' Walks from the end so that removing an item does not shift the indexes still to be
            ' visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As LogotiposRelatoriosProfissional = Me(i)
                For Each wh As Where In wheres
                    Dim removeItem As Boolean = False
                    ' Finds the property whose name matches the condition's column, ignoring case,
                    ' so FK_Escola resolves to Fk_Escola.
                    Dim propInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(wh.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If propInfo.CanRead Then
                        Dim val As Object = propInfo.GetValue(item, Nothing)
                        ' Only Equals conditions are applied; a condition with any other
                        ' comparison never removes an item.
                        Select Case wh.Comparison
                            Case Comparison.Equals
                                If Not val.Equals(wh.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If
                    ' One failed condition is enough: the item is removed and its remaining
                    ' conditions are skipped.
                    If removeItem Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Returns the same instance, now shortened, and not a copy.
            Return Me
        End Function

    End Class
End Namespace
