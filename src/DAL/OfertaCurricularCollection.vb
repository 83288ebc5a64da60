' Holds loaded OfertaCurricular records and can narrow them in memory. Filter reads each Where
' condition's column as a public property, ignoring case, and removes an item as soon as one
' Equals condition fails. It returns the same collection.
Imports System
Imports System.Data
Imports System.Collections.Generic

Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web
Imports System.Reflection

Namespace DAL
''' <summary>
''' Strongly-typed collection for the OfertaCurricular class.
''' </summary>
<Serializable()> _
Public Class OfertaCurricularCollection
    Inherits ActiveList(Of OfertaCurricular, OfertaCurricularCollection)

#Region "Filtros/Constructor"
    Public Function Filter() As OfertaCurricularCollection
        ' The loop runs backward so removals do not shift the indexes still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As OfertaCurricular = Me(i)
            For Each [where] As Where In wheres
                Dim remove As Boolean = False

                Dim prop As PropertyInfo = item.GetType().GetProperty([where].ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)
                    ' Only Equals conditions are applied. Any other comparison never removes an
                    ' item.
                    Select Case [where].Comparison
                    Case Comparison.Equals
                        If Not val.Equals([where].ParameterValue) Then remove = True
                    End Select
                End If

                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
#End Region
End Class

End Namespace
