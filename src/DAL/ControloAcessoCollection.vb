' Holds a strongly typed list of ControloAcesso records, with Filter trimming the loaded items in
' memory against the list's where clauses.
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

  ''' <summary>
  ''' Strongly-typed collection for the ControloAcesso class.
  ''' </summary>
  <Serializable()> _
  Public Class ControloAcessoCollection
    Inherits ActiveList(Of ControloAcesso, ControloAcessoCollection)

    Public Sub New()
    End Sub

    Public Function Filter() As ControloAcessoCollection
      ' Walking from the end lets items be removed without shifting positions that have not been
      ' visited yet.
      For i As Integer = Me.Count - 1 To 0 Step -1
        Dim item As ControloAcesso = Me(i)
        For Each Where As Where In Me.wheres
          Dim remove As Boolean = False
          ' The Where column name must match a property name, ignoring case.
          Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(Where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)

          If pi.CanRead Then
            Dim propertyValue As Object = pi.GetValue(item, Nothing)
            ' Only Comparison.Equals can remove an item. Under any other comparison the item is
            ' kept.
            Select Case Where.Comparison
              Case Comparison.Equals
                ' Object.Equals needs matching boxed types. For example, Integer 5 against Long 5
                ' is unequal, so that item is removed.
                If Not Object.Equals(propertyValue, Where.ParameterValue) Then
                  remove = True
                End If
              Case Else
            End Select
          End If
          If remove Then
            Me.Remove(item)
            ' Once the item is removed, the remaining clauses are skipped so it is not removed
            ' twice.
            Exit For
          End If
        Next
      Next
      Return Me
    End Function

  End Class

End Namespace
