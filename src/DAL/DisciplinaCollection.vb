' Defines the list class for Disciplina records, whose Filter narrows an already loaded list in
' memory to the items that match its own Where conditions.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' Controller class for Disciplina
    ''' </summary>
    <Serializable()> _
    Public Class DisciplinaCollection
        Inherits ActiveList(Of Disciplina, DisciplinaCollection)
        ''' <summary>
        ''' Inclusao do metodo Filter para filtrar a lista de acordo com os dados passados na class WHERE
        ''' </summary>
        Public Function Filter() As DisciplinaCollection
            ' Walks backward so that removing an item only shifts positions already visited. Each
            ' Where's ColumnName finds a property regardless of case, and only Equals conditions
            ' can remove an item.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As Disciplina = Me(i)
                For Each w As Where In Me.Wheres
                    Dim remove As Boolean = False
                    Dim prop As System.Reflection.PropertyInfo = item.GetType.GetProperty(w.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                    If prop.CanRead Then
                        Dim val As Object = prop.GetValue(item, Nothing)
                        Select Case w.Comparison
                            Case SubSonic.Comparison.Equals
                                ' The shared Object.Equals accepts Nothing on either side, so a
                                ' property value of Nothing equals a ParameterValue of Nothing.
                                ' Otherwise the boxed types must match, so Integer 5 does not
                                ' equal Long 5.
                                If Not Object.Equals(val, w.ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If

                    If remove Then
                        Me.Remove(item)
                        ' An item is removed on its first failed condition, and its remaining
                        ' conditions are skipped.
                        Exit For
                    End If

                Next

            Next

            ' The list is changed in place and the same instance is returned, so callers can chain
            ' calls.
            Return Me
        End Function

    End Class


End Namespace
