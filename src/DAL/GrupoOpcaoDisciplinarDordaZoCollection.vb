' Adds an in-memory filter to the SubSonic list of GrupoOpcaoDisciplinarDordaZo records, removing
' items that fail the Equals conditions collected in wheres.
#Region "Importações"

Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Reflection
Imports System.Collections.Generic


#End Region


Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the GrupoOpcaoDisciplinarDordaZo class.
    ''' </summary>
    <Serializable()> _
    Public Class GrupoOpcaoDisciplinarDordaZoCollection
        Inherits ActiveList(Of GrupoOpcaoDisciplinarDordaZo, GrupoOpcaoDisciplinarDordaZoCollection)

#Region "Custom Filters"

        ''' <summary>
        ''' Filters an existing collection based on the set criteria. This is an in-memory filter
        ''' </summary>
        ''' <returns>GrupoOpcaoDisciplinarDordaZoCollection</returns>
        Function Filter() As GrupoOpcaoDisciplinarDordaZoCollection
            ' Walks backwards so that removals do not shift indexes still to be visited; the same
            ' list instance is returned at the end.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As GrupoOpcaoDisciplinarDordaZo = Me(i)
                For Each test As SubSonic.Where In wheres
                    Dim removeItem As Boolean = False
                    ' The property lookup ignores case, so a condition's column name must match a
                    ' public property of the record apart from letter case.
                    Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(test.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim val As Object = pi.GetValue(item, Nothing)
                        Select Case test.Comparison
                            Case SubSonic.Comparison.Equals
                                ' Only Equals conditions are tested. val.Equals compares by
                                ' runtime type, so Integer 3 and Long 3 do not match and the item
                                ' is removed.
                                If Not val.Equals(test.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If
                    If removeItem Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function

#End Region

    End Class

End Namespace
