' Provides a list type for OrgaoGestao records whose Filter prunes items already loaded in memory
' against the list's equality conditions. Items are visited from the end backwards, and each is
' removed as soon as one Equals condition does not match.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Web
Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the OrgaoGestao class.
''' </summary>
<Serializable> _
Public Class OrgaoGestaoCollection
    Inherits ActiveList(Of OrgaoGestao, OrgaoGestaoCollection)


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters the data in the collection.
    ''' </summary>
    ''' <returns>OrgaoGestaoCollection.</returns>
    Public Function Filter() As OrgaoGestaoCollection
        ' Backwards iteration keeps the indexes of unvisited items stable while items are removed.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As OrgaoGestao = Me(i)
            For Each [where] As Where In Me.wheres
                Dim remove As Boolean = False
                ' Property lookup ignores case, so a column name in any casing finds the matching
                ' public property.
                Dim val = item.GetType().GetProperty([where].ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If (val.CanRead) Then
                    Dim origVal = val.GetValue(item, Nothing)
                    Select Case [where].Comparison
                        Case Comparison.Equals
                            ' Equality uses the property value's own Equals, so types must match
                            ' too: an Integer 3 against a Long 3 does not match and removes the
                            ' item.
                            If (Not origVal.Equals([where].ParameterValue)) Then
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
