' Adds an in-memory filter to a SubSonic list of ProtocoloEmpresa records. It drops the items that
' fail the list's stored Where conditions and returns the same list.
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class ProtocoloEmpresaCollection
    Inherits ActiveList(Of ProtocoloEmpresa, ProtocoloEmpresaCollection)
    Public Function Filter() As ProtocoloEmpresaCollection
        ' Walks backwards so removing item i never shifts the indexes still to be visited; with
        ' three items it checks 2, 1, then 0.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ProtocoloEmpresa = Me(i)
            For Each wh As Where In wheres
                Dim remove As Boolean = False
                ' The property lookup ignores case, so a column name in a Where can differ in case
                ' from the property name.
                Dim pi As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(wh.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim value As Object = pi.GetValue(item, Nothing)
                    ' Only Equals comparisons can remove an item; any other comparison keeps it.
                    Select Case wh.Comparison
                        Case Comparison.Equals
                            If Not value.Equals(wh.ParameterValue) Then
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
End Namespace
