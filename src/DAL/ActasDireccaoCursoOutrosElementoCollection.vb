' Provides a typed list of ActasDireccaoCursoOutrosElemento records that can be narrowed in place
' by its where clauses. Filter reads each record's public properties by reflection and removes
' every record that fails an equality clause.
Imports System
Imports System.Collections.Generic
Imports SubSonic

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the ActasDireccaoCursoOutrosElemento class.
    ''' </summary>
    <Serializable()> _
    Public Class ActasDireccaoCursoOutrosElementoCollection
        Inherits ActiveList(Of ActasDireccaoCursoOutrosElemento, ActasDireccaoCursoOutrosElementoCollection)

        ''' <summary>
        ''' Same in-place filtering as the other collections: scans from the end, removes an item on
        ''' its first failing Equals clause, ignores other comparison types and returns this
        ''' instance.
        ''' </summary>
        Public Function Filter() As ActasDireccaoCursoOutrosElementoCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As ActasDireccaoCursoOutrosElemento = Me(i)
                For Each whereClause As Where In wheres

                    Dim removeItem As Boolean = False

                    Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim value As Object = pi.GetValue(item, Nothing)
                        Select Case whereClause.Comparison
                            Case Comparison.Equals
                                If Not Object.Equals(value, whereClause.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If

                    If removeItem Then
                        Me.Remove(item)
                        Exit For
                    End If

                Next
            Next

            Return Me
        End Function


    End Class
End Namespace
