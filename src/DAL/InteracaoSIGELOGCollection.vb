' Holds InteracaoSIGELOG records as a SubSonic ActiveList and narrows the list in memory by its
' where clauses.
Imports System
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DAL
    '''<summary>
    ''' Strongly-typed collection for the InteracaoSIGELOG class.
    '''</summary>
    <Serializable()> _
    Public Class InteracaoSIGELOGCollection
        Inherits SubSonic.ActiveList(Of InteracaoSIGELOG, InteracaoSIGELOGCollection)

        Public Sub New()

        End Sub

        Public Function Filter() As InteracaoSIGELOGCollection
            ' Walks from the end so that removing an item does not shift indexes still to be
            ' visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As InteracaoSIGELOG = Me(i)

                For Each whereClause As SubSonic.Where In wheres
                    Dim shouldRemove As Boolean = False
                    ' Each where column name must match, ignoring case, the name of a readable
                    ' public property of InteracaoSIGELOG. Otherwise propInfo is Nothing.
                    Dim propInfo As System.Reflection.PropertyInfo = item.GetType.GetProperty(whereClause.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)

                    If (propInfo.CanRead) Then
                        Dim propertyValue As Object = propInfo.GetValue(item, Nothing)

                        ' Only Equals comparisons are applied; clauses using any other comparison
                        ' never remove an item.
                        Select Case whereClause.Comparison
                            Case SubSonic.Comparison.Equals

                                ' Uses Object.Equals, so the types must match. For example, an
                                ' Integer property compared with a Long parameter of 5 is not
                                ' equal, and the item is removed.
                                If Not propertyValue.Equals(whereClause.ParameterValue) Then
                                    shouldRemove = True
                                End If

                        End Select
                    End If

                    If shouldRemove Then
                        Me.Remove(item)
                        ' One failing clause removes the item and skips its remaining clauses.
                        Exit For
                    End If
                Next
            Next

            ' Returns this same collection, changed in place.
            Return Me
        End Function

    End Class
End Namespace
