' Strongly typed SubSonic list of Ident_Vacina. Filter prunes the items already in the list
' against the list's Where conditions, in memory, without querying the database again.
Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports System.Linq
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Data
Imports System.Reflection

Namespace DALMiretec
''' <summary>
''' Strongly-typed collection for the Ident_Vacina class.
''' </summary>
<Serializable()> _
Public Class Ident_VacinaCollection
    Inherits ActiveList(Of Ident_Vacina, Ident_VacinaCollection)
	
	Public Function Filter() As Ident_VacinaCollection
        ' Walks backwards so that removing an item does not shift the indexes still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step - 1
            Dim item As Ident_Vacina = Me(i)
            For Each condition As Where In wheres
                Dim remove As Boolean = False
                ' Finds the property whose name matches the condition's column name, ignoring
                ' case.
                Dim prop As PropertyInfo = item.GetType.GetProperty(condition.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)
                    ' Only Equals comparisons can remove an item; conditions with any other
                    ' comparison leave it in place.
                    Select Case condition.Comparison
                        Case SubSonic.Comparison.Equals
							If Not System.Object.Equals(val, condition.ParameterValue) Then
								remove = True
							End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    ' Once removed, the item's remaining conditions are skipped.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class

End Namespace
