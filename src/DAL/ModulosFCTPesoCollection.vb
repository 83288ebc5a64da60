' Supplies a typed collection of ModulosFCTPeso records whose Filter method prunes items in place
' against the collection's where conditions. Walking backwards from the last index, it reads each
' condition's property by name, ignoring case. It removes an item as soon as one Equals condition
' does not match, while other comparisons never remove anything, and then returns the same
' collection.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Linq


Namespace DAL
''' <summary>
''' Strongly-typed collection for the ModulosFCTPeso class.
''' </summary>
<Serializable()> _
Public Class ModulosFCTPesoCollection
    Inherits ActiveList(Of ModulosFCTPeso, ModulosFCTPesoCollection)
    Public Sub New()
    End Sub
    
Public Function Filter() As ModulosFCTPesoCollection
    dim i as integer
    For i = Me.Count - 1 To 0 Step -1
        Dim u As ModulosFCTPeso = Me(i)

        For Each w As SubSonic.Where in Me.wheres
            dim match as boolean = false
            Dim property1 As System.Reflection.PropertyInfo = u.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
            If property1.CanRead Then
                Dim value As Object = property1.GetValue(u, Nothing)
                select case w.Comparison
                
                    Case SubSonic.Comparison.Equals
                        ' Object.Equals also compares types, so an Integer 4 does not equal a Long
                        ' 4.
                        If Not Object.Equals(value, w.ParameterValue) Then match = true
                
                End Select
            End If
            
            If match Then
                Me.Remove(u)
                Exit For
            End If
        Next
    Next
    Return Me
End Function
    
End Class
End Namespace
