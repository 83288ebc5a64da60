' A typed SubSonic list of CentroRecursosEducativosMISI records, with an in-memory Filter that
' removes items failing the list's equality where clauses.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the CentroRecursosEducativosMISI class.
    ''' </summary>
    <Serializable()> _
    Public Class CentroRecursosEducativosMISICollection
        Inherits ActiveList(Of CentroRecursosEducativosMISI, CentroRecursosEducativosMISICollection)

        ''' <summary>
        ''' Walks the list backwards so that a removal does not shift indexes still to be visited.
        ''' Each where clause names a property, matched by reflection without regard to case. An
        ''' item is removed as soon as one Equals clause fails to match, and clauses with any other
        ''' comparison never remove anything. Returns this same list.
        ''' </summary>
        Public Function Filter() As CentroRecursosEducativosMISICollection
            For i As Integer = Count - 1 To 0 Step -1
                Dim item As CentroRecursosEducativosMISI = Me(i)
                For Each whereItem As Where In wheres
                    Dim removeItem As Boolean = False
                    Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If prop.CanRead Then
                        Dim val As Object = prop.GetValue(item, Nothing)
                        Select Case whereItem.Comparison
                            Case Comparison.Equals
                                If Not System.Object.Equals(val, whereItem.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If
                    If removeItem Then
                        Remove(item)
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
    End Class
End Namespace
