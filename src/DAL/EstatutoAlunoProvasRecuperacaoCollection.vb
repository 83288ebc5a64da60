' Adds an in-memory filter to the SubSonic list of EstatutoAlunoProvasRecuperacao records,
' applying the list's where conditions to records already loaded rather than to a database query.
Imports System
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web

Namespace DAL
''' <summary>
''' Strongly-typed collection for the EstatutoAlunoProvasRecuperacao class.
''' </summary>
<Serializable()> _
Public Class EstatutoAlunoProvasRecuperacaoCollection
    Inherits ActiveList(Of EstatutoAlunoProvasRecuperacao, EstatutoAlunoProvasRecuperacaoCollection)
    Public Function Filter() As EstatutoAlunoProvasRecuperacaoCollection
        ' Walks from the last item to the first so that removing one does not shift the indexes
        ' still to visit.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EstatutoAlunoProvasRecuperacao = Me(i)
            For Each Where As Where In Me.wheres
                Dim removeItem As Boolean = False
                Dim itemType As System.Type = item.[GetType]()
                ' The where's column name is matched to a public instance property ignoring case.
                Dim itemInfo As Reflection.PropertyInfo = itemType.GetProperty(Where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If itemInfo.CanRead Then
                    Dim val As Object = itemInfo.GetValue(item, Nothing)

                    ' Only Equals is evaluated; any other comparison leaves removeItem False and
                    ' keeps the item, so with A = 1 and B > 5 an item where A is 1 survives
                    ' whatever B holds.
                    Select Case [Where].Comparison
                        Case Comparison.Equals
                            If Not (val.Equals(Where.ParameterValue)) Then
                                removeItem = True
                            End If
                    End Select
                End If

                If removeItem Then
                    Me.Remove(item)
                    ' Exit For stops checking the remaining conditions once the item is removed.
                    Exit For
                End If
            Next
        Next

        Return Me
    End Function


End Class

End Namespace
