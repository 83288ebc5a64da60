' Typed SubSonic list of Pessoal records, with an in-memory Filter that drops items failing the
' collection's where clauses. Filter walks the items from last to first, so removing one does not
' shift the indexes still to be visited. It looks up each clause's column as a property by
' reflection, ignoring case. It returns the same instance, now shortened.
Imports System
Imports System.Data
Imports System.Collections.Generic
Imports SubSonic
Imports SubSonic.Utilities

Namespace DALGESTREC
''' <summary>
''' Strongly-typed collection for the Pessoal class.
''' </summary>
<Serializable()> _
Public Class PessoalCollection
    Inherits ActiveList(Of Pessoal, PessoalCollection)
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>PessoalCollection</returns>
    Public Function Filter() As PessoalCollection
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As Pessoal = Me(i)
            For Each whereClause As Where In Me.wheres
                Dim remove As Boolean = False
                Dim propInfo As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(whereClause.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If propInfo.CanRead Then
                    Dim val As Object = propInfo.GetValue(item, Nothing)
                    ' Only Equals clauses are evaluated; a clause with any other comparison keeps
                    ' the item.
                    Select Case whereClause.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Object.Equals also compares the runtime types. For example, an
                            ' Integer value of 5 against a Long parameter of 5 counts as a
                            ' mismatch and removes the item.
                            If Not Object.Equals(val, whereClause.ParameterValue) Then
                                remove = True
                            End If
                            Exit Select
                    End Select
                End If
                If remove Then
                    ' One failed clause is enough, so Exit For skips the remaining clauses once
                    ' the item has been removed.
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
End Namespace
