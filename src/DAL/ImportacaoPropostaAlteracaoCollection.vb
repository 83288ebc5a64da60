' Holds a list of ImportacaoPropostaAlteracao rows and filters it in memory. Filter checks each
' item against the inherited wheres conditions by reading item properties through reflection. It
' removes items that fail a condition and returns the same collection rather than a copy.
Imports SubSonic

Namespace DAL
    <Serializable> _
    Public Class ImportacaoPropostaAlteracaoCollection
        Inherits ActiveList(Of ImportacaoPropostaAlteracao, ImportacaoPropostaAlteracaoCollection)

        Public Sub New()
        End Sub

        Public Function Filter() As ImportacaoPropostaAlteracaoCollection
            ' Walks from the end so that removing an item does not shift the items still to be
            ' visited.
            For i As Integer = Count - 1 To 0 Step -1
                Dim item As ImportacaoPropostaAlteracao = Me(i)
                For Each colvalue As Where In wheres
                    Dim remove As Boolean = False
                    ' Looks up each condition's ColumnName as a public property name of the item.
                    ' The lookup ignores case.
                    Dim _prop As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(colvalue.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If _prop.CanRead Then
                        Dim propVal As Object = _prop.GetValue(item, Nothing)
                        ' Only Equals conditions can remove an item; conditions with any other
                        ' comparison leave it in place.
                        Select Case colvalue.Comparison
                            Case Comparison.Equals
                                If Not Object.Equals(propVal, colvalue.ParameterValue) Then
                                    remove = True
                                End If
                                Exit Select
                        End Select
                    End If
                    ' One failing condition is enough to remove the item, and Exit For skips its
                    ' remaining conditions.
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
