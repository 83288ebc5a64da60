' Holds a list of ExportacaoMISI records and narrows it in memory against the where conditions
' kept by the base ActiveList. It does not query the database again.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports SubSonic

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the ExportacaoMISI class.
    ''' </summary>
    <Serializable()> _
    Public Class ExportacaoMISICollection
        Inherits ActiveList(Of ExportacaoMISI, ExportacaoMISICollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Filters an existing collection based on the set criteria. This is an in-memory filter
        ''' </summary>
        ''' <returns>ExportacaoMISICollection</returns>
        Public Function Filter() As ExportacaoMISICollection
            ' Walks backward so that removing an item does not shift the indexes still to be
            ' visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As ExportacaoMISI = Me(i)
                For Each wh As Where In wheres
                    Dim isMatch As Boolean = False
                    ' Each condition's column name is matched to a public instance property of the
                    ' item, ignoring case.
                    Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(wh.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If prop.CanRead Then
                        Dim colValue As Object = prop.GetValue(item, Nothing)
                        ' Only Equals conditions are checked. Any other comparison leaves isMatch
                        ' False, so it never causes a removal.
                        Select Case wh.Comparison
                            Case Comparison.Equals
                                If Not Object.Equals(colValue, wh.ParameterValue) Then
                                    isMatch = True
                                End If
                        End Select
                    End If
                    ' One failed condition is enough: the item is removed and its remaining
                    ' conditions are skipped.
                    If isMatch Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function

    End Class
End Namespace
