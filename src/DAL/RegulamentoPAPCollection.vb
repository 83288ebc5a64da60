' Holds RegulamentoPAP records as a SubSonic list, and Filter prunes that list in place.
Imports System.Data.Common
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web

Namespace DAL
    ''' <summary>
    ''' Collection of RegulamentoPAP
    ''' </summary>
    <Serializable()> _
    Public Class RegulamentoPAPCollection
        Inherits ActiveList(Of RegulamentoPAP, RegulamentoPAPCollection)

        ''' <summary>
        '''Filter the collection based on the inline filter
        ''' </summary>
        ''' <returns></returns>
        Public Function Filter() As RegulamentoPAPCollection

            ' Runs from the last index down, so a removal does not shift the items still to be
            ' checked.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As RegulamentoPAP = Me(i)
                ' An item survives only if its property equals ParameterValue for every Equals
                ' condition; any other comparison is ignored.
                For Each where As Where In wheres
                    Dim remove As Boolean = False
                    Dim propInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If propInfo.CanRead Then
                        Dim val = propInfo.GetValue(item, Nothing)
                        Select Case where.Comparison
                            Case Comparison.Equals
                                ' val.Equals compares boxed values, so ParameterValue must have
                                ' the property's exact type.
                                If Not val.Equals(where.ParameterValue) Then
                                    remove = True
                                End If
                        End Select

                    End If
                    If remove Then
                        Me.Remove(item)
                        ' Stops checking conditions once the item has been removed.
                        Exit For
                    End If
                Next
            Next
            ' Returns this same, now pruned, list.
            Return Me
        End Function

    End Class
End Namespace
