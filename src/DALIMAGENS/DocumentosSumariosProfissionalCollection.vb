' Strongly-typed list of DocumentosSumariosProfissional records. Its Filter method removes items
' in memory according to the where clauses collected on the list. Each clause is matched to a
' public property by name, ignoring case.
Imports SubSonic
Imports SubSonic.Utilities

Namespace DALIMAGENS
'''<summary>
''' Strongly-typed collection for the DocumentosSumariosProfissional class.
'''</summary>
<Serializable()> _
Public Class DocumentosSumariosProfissionalCollection
    Inherits ActiveList(Of DocumentosSumariosProfissional, DocumentosSumariosProfissionalCollection)
    Public Sub New()
        MyBase.New()
    End Sub

    Public Function Filter() As DocumentosSumariosProfissionalCollection
        ' Walks from the last index down to 0 so that removing an item never shifts the items
        ' still to be visited.
        For index As Integer = Me.Count - 1 To 0 Step -1
            Dim item As DocumentosSumariosProfissional = Me(index)
            For Each where As Where In wheres
                Dim remove As Boolean = False

                ' Case-insensitive lookup lets a database-style column name such as "PK_X" match a
                ' property named "Pk_X".
                Dim prop = item.GetType().GetProperty(where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If prop.CanRead Then
                    Dim propValue As Object = prop.GetValue(item, Nothing)
                    'use the operator to determine whether we're Really filtering here...
                    Select Case where.Comparison
                        ' Only equality clauses can remove an item; any other comparison leaves
                        ' the item in place. Equals on boxed values also compares types, so a
                        ' parameter of a different numeric type never matches.
                        Case Comparison.Equals
                            ' An item whose value differs from the parameter is removed.
                            If Not propValue.Equals(where.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If

                If remove Then
                    Me.Remove(item)
                    ' Once an item has been removed, its remaining clauses are not checked.
                    Exit For
                End If
            Next
        Next
        ' Returns this same list, now filtered, so calls can be chained.
        Return Me
    End Function

End Class
End Namespace
