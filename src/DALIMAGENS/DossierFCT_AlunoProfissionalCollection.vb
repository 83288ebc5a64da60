' Holds a list of DossierFCT_AlunoProfissional entities and can narrow an already loaded list in
' memory, using the Where conditions held in the inherited wheres list.
Imports SubSonic

Namespace DALIMAGENS
    ''' <summary>
    ''' Strongly-typed collection for the DossierFCT_AlunoProfissional class.
    ''' </summary>
    <Serializable()> _
    Public Class DossierFCT_AlunoProfissionalCollection
        Inherits ActiveList(Of DossierFCT_AlunoProfissional, DossierFCT_AlunoProfissionalCollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Works only on the loaded items, not on the database. It walks from the last index to the
        ''' first so that removing item i never shifts an item still to be visited; with 3 items it
        ''' checks 2, then 1, then 0.
        ''' </summary>
        Public Function Filter() As DossierFCT_AlunoProfissionalCollection
            For i As Int32 = Me.Count - 1 To 0 Step -1
                Dim item As DossierFCT_AlunoProfissional = Me(i)
                For Each w As SubSonic.Where In wheres
                    Dim removeItem As Boolean = False
                    ' The Where column name is matched to a public instance property while
                    ' ignoring case, so a database name such as "FK_Sumario" still finds a
                    ' property spelled Fk_Sumario.
                    Dim col As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If col.CanRead Then
                        Dim val As Object = col.GetValue(item, Nothing)
                        ' Only Equals conditions can remove an item; any other comparison keeps
                        ' it. Object.Equals also requires matching types, so a boxed Int64 5 does
                        ' not equal an Int32 5.
                        Select Case w.Comparison
                            Case SubSonic.Comparison.Equals
                                If Not Object.Equals(val, w.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If
                    ' One failed condition is enough: the item is removed and its remaining
                    ' conditions are skipped.
                    If removeItem Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Returns the same collection, now reduced, so calls can be chained.
            Return Me
        End Function
    End Class
End Namespace
