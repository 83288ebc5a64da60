' Gives NomeAnoEscolar a list type whose Filter removes, in place, loaded items that fail the
' equality conditions in wheres. Items are walked from the last index down, so a removal never
' shifts an item still to be checked.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports SubSonic

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the NomeAnoEscolar class.
    ''' </summary>
    <Serializable()> _
    Public Class NomeAnoEscolarCollection
        Inherits ActiveList(Of NomeAnoEscolar, NomeAnoEscolarCollection)
        Public Sub New()
        End Sub

#Region " -- Methods -- "

        Public Function Filter() As NomeAnoEscolarCollection
            Dim c As Integer = Me.Count - 1

            Dim iCount As Integer = c
            While iCount >= 0

                Dim oItem As NomeAnoEscolar = Me(iCount)
                For Each iWhere As Where In wheres
                    Dim del As Boolean = False
                    ' The property lookup also accepts Static members and ignores case.
                    Dim prop As Reflection.PropertyInfo = oItem.GetType.GetProperty(iWhere.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.IgnoreCase)

                    If prop.CanRead Then
                        Dim value = prop.GetValue(oItem, Nothing)
                        Select Case iWhere.Comparison
                            Case Comparison.Equals
                                ' Compares with the property value's own Equals method, and only
                                ' Comparison.Equals conditions can remove an item.
                                If Not value.Equals(iWhere.ParameterValue) Then del = True
                        End Select
                    End If
                    If del Then
                        Me.Remove(oItem)
                        Exit For
                    End If
                Next

                iCount -= 1
            End While
            Return Me
        End Function
#End Region

    End Class
    ' End Collection Class

End Namespace
