Imports System
Imports System.Collections.Generic
Imports SubSonic

Namespace DALMiretec
''' <summary>
''' Collection class for the Ident_Boletim table.
''' </summary>
<Serializable()> _
Public Class Ident_BoletimCollection
    Inherits ActiveList(Of Ident_Boletim, Ident_BoletimCollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>Ident_BoletimCollection</returns>
    Public Function Filter() As Ident_BoletimCollection
        ' Walks backwards so that removing an item does not shift the items still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As Ident_Boletim = Me(i)
            ' Every condition must hold; an item is dropped as soon as one fails.
            For Each whereClause As Where In Me.wheres
                Dim remove As Boolean = False
                ' The column name must match a public property name, ignoring case.
                Dim prop As Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)
                    ' Only Equals conditions are applied; items facing any other comparison are
                    ' kept.
                    Select Case whereClause.Comparison

                        Case Comparison.Equals
                            ' Boxed Equals also compares types, so an Integer value never equals a
                            ' Long parameter with the same number.
                            If Not val.Equals(whereClause.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    ' The item is gone, so its remaining conditions are not checked.
                    Exit For
                End If
            Next
        Next
        ' Filtering happens in place; the returned collection is this same instance, now reduced.
        Return Me
    End Function

End Class
End Namespace
