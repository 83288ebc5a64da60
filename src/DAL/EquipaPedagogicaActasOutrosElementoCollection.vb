' Holds a strongly typed list of EquipaPedagogicaActasOutrosElemento records that can prune itself
' in memory against its Equals conditions, walking backwards and stopping at the first failed
' condition for each item.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web

Namespace DAL
''' <summary>
''' Strongly-typed collection for the EquipaPedagogicaActasOutrosElemento class.
''' </summary>
<Serializable()> _
Public Class EquipaPedagogicaActasOutrosElementoCollection
    Inherits ActiveList(Of EquipaPedagogicaActasOutrosElemento, EquipaPedagogicaActasOutrosElementoCollection)
    Public Sub New()

    End Sub

    Public Function Filter() As EquipaPedagogicaActasOutrosElementoCollection
        ' Edits and returns this same list, keeping only the items that pass every Equals
        ' condition.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EquipaPedagogicaActasOutrosElemento = Me(i)
            For Each where As Where In wheres

                Dim remove As Boolean = False
                Dim p As System.Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)

                If p.CanRead Then
                    Dim value As Object = p.GetValue(item, Nothing)
                    Select Case where.Comparison
                        Case Comparison.Equals
                            ' Object.Equals accepts a null property value: null matches only a
                            ' null parameter, and against anything else the item is removed, so
                            ' Equals is never called on Nothing.
                            If Not Object.Equals(value, where.ParameterValue) Then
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
