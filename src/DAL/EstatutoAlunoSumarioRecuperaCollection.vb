' Typed SubSonic list of EstatutoAlunoSumarioRecupera records that can be narrowed in memory.
' Filter applies the list's where conditions to items already loaded, removes failing ones in
' place, and returns the same list.
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class EstatutoAlunoSumarioRecuperaCollection
    Inherits ActiveList(Of EstatutoAlunoSumarioRecupera, EstatutoAlunoSumarioRecuperaCollection)


#Region "Constructor"

    Public Sub New()
        ' empty constructor
    End Sub


#End Region

#Region "Public Functions"

    Public Function Filter() As EstatutoAlunoSumarioRecuperaCollection
        ' Counts down from the last index, so a removal never shifts an item that has not been
        ' visited yet.
        Dim i As Integer = Me.Count - 1
        Dim item As EstatutoAlunoSumarioRecupera
        Do While i >= 0
            item = Me(i)
            For Each whereItem As Where In wheres
                Dim _remove As Boolean = False
                ' Using reflection for the Getter
                Dim propInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                ' The property is matched by column name, ignoring case. Only Equals conditions
                ' can remove an item.
                If propInfo.CanRead Then
                    Dim value As Object = propInfo.GetValue(item, Nothing)
                    Select Case whereItem.Comparison
                        Case Comparison.Equals
                            ' Object.Equals also compares the boxed types, so an Integer 5 does
                            ' not match a Long 5.
                            If Not Object.Equals(value, whereItem.ParameterValue) Then
                                _remove = True
                            End If
                        Case Else
                            Exit Select
                    End Select
                End If
                If _remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
            i -= 1
        Loop
        Return Me
    End Function

#End Region
End Class
End Namespace
