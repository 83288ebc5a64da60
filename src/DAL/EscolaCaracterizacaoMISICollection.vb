' Gives EscolaCaracterizacaoMISI records a SubSonic list type whose Filter method drops, in place,
' each loaded item whose property value fails an Equals condition from the list's wheres. It walks
' backward, finds properties by case-insensitive name, and stops checking an item once it is
' removed.
Imports System
Imports System.Data
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Reflection

Namespace DAL

''' <summary>
''' Strongly-typed collection for the EscolaCaracterizacaoMISI class.
''' </summary>
<Serializable()> _
Public Class EscolaCaracterizacaoMISICollection
    Inherits ActiveList(Of EscolaCaracterizacaoMISI, EscolaCaracterizacaoMISICollection)

    Public Function Filter() As EscolaCaracterizacaoMISICollection

        For index As Integer = Me.Count - 1 To 0 Step -1

            Dim item As EscolaCaracterizacaoMISI = Me(index)
            For Each col As SubSonic.Where In Me.wheres
                Dim remove As Boolean = False
                Dim pi As System.Reflection.PropertyInfo = item.GetType.GetProperty(col.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If (pi.CanRead) Then
                    Dim colvalue As Object = pi.GetValue(item, Nothing)
                    Select Case col.Comparison
                        Case SubSonic.Comparison.Equals
                            ' The comparison uses the property value's own Equals, so a boxed
                            ' Integer 3 matches only a parameter that is also an Integer 3.
                            If (Not colvalue.Equals(col.ParameterValue)) Then remove = True
                    End Select
                End If
                If (remove) Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class

End Namespace
