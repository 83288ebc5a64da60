' Defines only the list type for Configuracao records. Its Filter trims an already loaded list in
' memory, keeping a record only if it equals the value of every Equals criterion in the inherited
' wheres list.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
''' <summary>
''' Strongly-typed collection for the Configuracao class.
''' </summary>
<Serializable()> _
Public Class ConfiguracaoCollection
    Inherits ActiveList(Of Configuracao, ConfiguracaoCollection)
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    Public Function Filter() As ConfiguracaoCollection
        ' Runs from the last index down so that removals do not disturb the indexes still to
        ' visit. Properties are matched by name ignoring case, only Equals criteria remove a
        ' record, and the list itself is returned.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim record As Configuracao = Me(i)
            For Each w As SubSonic.Where In wheres
                Dim removeItem As Boolean = False
                Dim pi As System.Reflection.PropertyInfo = record.[GetType]().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim propValue As Object = pi.GetValue(record, Nothing)
                    Select Case w.Comparison
                        Case Comparison.Equals
                            If Not propValue.Equals(w.ParameterValue) Then
                                removeItem = True
                            End If
                        Case Else
                    End Select
                End If
                If removeItem Then
                    Me.Remove(record)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class


End Namespace
