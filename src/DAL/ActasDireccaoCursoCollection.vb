Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web

Namespace DAL

#Region "ACTAS DIRECCAO DE CURSO"
''' <summary>
''' A typed list of ActasDireccaoCurso records, with an in-memory Filter over the loaded items.
''' </summary>
<Serializable()> _
Public Class ActasDireccaoCursoCollection
    Inherits ActiveList(Of ActasDireccaoCurso, ActasDireccaoCursoCollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters in place using the same rules as the other collection. It walks backwards, evaluates
    ''' only Comparison.Equals, and removes an item on its first failed condition. ColumnName must
    ''' be a property name, in any case.
    ''' </summary>
    Public Function Filter() As ActasDireccaoCursoCollection
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As ActasDireccaoCurso = Me(i)
            For Each whereTest As Where In wheres
                Dim shouldDelete As Boolean = False
                Dim propInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereTest.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If propInfo.CanRead Then
                    Dim testValue As Object = propInfo.GetValue(item, Nothing)
                    Select Case whereTest.Comparison
                        Case Comparison.Equals
                            If Not testValue.Equals(whereTest.ParameterValue) Then
                                shouldDelete = True
                            End If
                    End Select
                End If

                If shouldDelete Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class
#End Region

End Namespace
