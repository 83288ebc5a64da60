' Filters TipoTransporte items already in memory against the collection's Where conditions,
' removing each item that fails one of them. Each condition's column is read as a public instance
' property found by case-insensitive name, and the same list is returned so calls can chain.
Imports System.Reflection

Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class TipoTransporteCollection
       Inherits ActiveList(Of TipoTransporte, TipoTransporteCollection)
       Public Sub New()
       End Sub
       Public Function Filter() As TipoTransporteCollection
             ' Walks backwards so a removal never shifts the indexes still to visit; with 3 items,
             ' removing index 2 leaves 0 and 1 in place.
             for i as Integer = Count-1 to 0 Step -1
               Dim item as TipoTransporte = Me(i)
               Dim remove As Boolean=False
               Dim pi As PropertyInfo
               
               For Each col As Where In wheres
               
                    remove=False
                    pi = item.GetType.GetProperty(col.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim colvalue As Object = pi.GetValue(item,Nothing)
                        ' Only Equals conditions can remove an item; any other comparison leaves
                        ' remove False.
                        Select Case col.Comparison
                            Case Comparison.Equals
                                If Not System.Object.Equals(colvalue, col.ParameterValue) Then
                                    remove=True
                                End If
                              
                        End Select
                    End If
                    If remove Then
                        Me.Remove(item)
                        ' One failed condition is enough, so the remaining conditions for this
                        ' item are skipped.
                        Exit For
                    End If
                Next
                
             Next
             Return Me
       End Function
 End Class
End Namespace
