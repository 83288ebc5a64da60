' Holds loaded CalendarioEpocaRecuperacao records and prunes them in memory, keeping only items
' that satisfy every Equals condition stored on the list.
Imports SubSonic

Namespace DAL
#Region " COLLECTIONS "
<Serializable> _
Public Class CalendarioEpocaRecuperacaoCollection
    Inherits ActiveList(Of CalendarioEpocaRecuperacao, CalendarioEpocaRecuperacaoCollection)

    Public Function Filter() As CalendarioEpocaRecuperacaoCollection
        ' Iterates backwards so removals do not shift the items still to be checked.
        For i As Integer = (Me.Count - 1) To 0 Step -1
            Dim item As CalendarioEpocaRecuperacao = Me(i)
            For Each Where As Where In Me.wheres
                Dim remove As Boolean = False
                ' The column name is used as the property name as it stands, matched without
                ' regard to case and without any remapping.
                Dim prop As Reflection.PropertyInfo = item.GetType().GetProperty(Where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)
                    Select Case Where.Comparison
                        Case SubSonic.Comparison.Equals
                            If Not Object.Equals(val, Where.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
#End Region
End Namespace
