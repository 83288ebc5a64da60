' Typed list of EmailEnviadoAnexo records whose Filter applies the list's stored where clauses in
' memory, dropping items whose property values fail them.
Option Strict Off
Option Explicit On


Imports System
Imports System.Data
Imports System.Data.Common
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DALIMAGENS
''' <summary>
''' Strongly-typed collection for the EmailEnviadoAnexo class.
''' </summary>
<Serializable()> _
Public Class EmailEnviadoAnexoCollection
    Inherits ActiveList(Of EmailEnviadoAnexo, EmailEnviadoAnexoCollection)

    Public Function Filter() As EmailEnviadoAnexoCollection


        ' Walks backwards so removing the item at i never shifts items not yet visited.
        For i As Integer = Me.Count - 1 To 0 Step -1

            Dim item As EmailEnviadoAnexo = Me(i)


            For Each whereClause As SubSonic.Where In Me.wheres

                Dim remove As Boolean = False

                ' ColumnName must name a public property of EmailEnviadoAnexo, matched
                ' ignoring case.
                Dim prop As Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)


                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)

                    ' Only Equals comparisons can remove an item; any other comparison keeps it.
                    Select Case whereClause.Comparison

                        Case SubSonic.Comparison.Equals

                            ' Object.Equals compares boxed values by type too, so an Integer 5
                            ' against a Long 5 counts as a mismatch and removes the item.
                            If Not Object.Equals(val, whereClause.ParameterValue) Then
                                remove = True
                            End If

                    End Select

                End If

                If remove Then
                    Me.Remove(item)
                    ' The item is gone after its first failing clause, so the remaining clauses
                    ' are skipped.
                    Exit For
                End If

            Next

        Next

        Return Me

    End Function

End Class
End Namespace
