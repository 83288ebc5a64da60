' Holds a list of ModuloCurricular records and narrows it in memory by testing the list's Where
' conditions against each record's properties through reflection.
#Region "Imports"
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports SubSonic
Imports System.Data.Common

#End Region

Namespace DAL
    <Serializable()> _
    Public Class ModuloCurricularCollection
        Inherits ActiveList(Of ModuloCurricular, ModuloCurricularCollection)
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Removes, in place, each item whose property fails an Equals condition; other comparison
        ''' kinds are ignored. Returns this same list.
        ''' </summary>
        Public Function Filter() As ModuloCurricularCollection
            ' Walks backward so removing an item does not shift the items still to be visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As ModuloCurricular = Me(i)
                For Each wh As Where In wheres
                    Dim removeItem As Boolean = False
                    Dim propInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(wh.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If propInfo.CanRead Then
                        Dim val As Object = propInfo.GetValue(item, Nothing)
                        Select Case wh.Comparison
                            Case Comparison.Equals
                                If Not val.Equals(wh.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If
                    If removeItem Then
                        Me.Remove(item)
                        ' One failed condition is enough to remove the item, so its remaining
                        ' conditions are skipped.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
    End Class
End Namespace
