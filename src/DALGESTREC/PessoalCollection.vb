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
        ' Walks backwards so removing an item does not shift the indexes still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim pn As Pessoal = Me(i)
            For Each whereClause As Where In Me.wheres
                Dim found As Boolean = False
                Dim propInfo As System.Reflection.PropertyInfo = pn.[GetType]().GetProperty(whereClause.ColumnName)
                If propInfo.CanRead Then
                    Dim val As Object = propInfo.GetValue(pn, Nothing)
                    ' Only Equals is applied; wheres with any other comparison never remove an
                    ' item.
                    Select Case whereClause.Comparison
                        Case SubSonic.Comparison.Equals
                            ' An item is removed as soon as one Equals condition fails; later
                            ' conditions are not checked.
                            If Not Object.Equals(val, whereClause.ParameterValue) Then
                                found = True
                            End If
                            Exit Select
                    End Select
                End If
                If found Then
                    Me.Remove(pn)
                    Exit For
                End If
            Next
        Next
        ' Filters in place and returns the same collection.
        Return Me
    End Function

End Class
End Namespace
