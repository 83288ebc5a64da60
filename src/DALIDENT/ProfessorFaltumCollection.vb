' Declares the list type for ProfessorFaltum records and an in-memory Filter for it. Filter walks
' the list from the last item to the first and removes each record whose property, named by an
' Equals condition in wheres, differs from that condition's value. It then returns the same list
' instance.
Imports System
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities
Imports SubSonic.DataService

Namespace DALIDENT
    ''' <summary>
    ''' Strongly-typed collection for the ProfessorFaltum class.
    ''' </summary>
    <Serializable()> _
    Partial Public Class ProfessorFaltumCollection
        Inherits ActiveList(Of ProfessorFaltum, ProfessorFaltumCollection)

        Public Function Filter() As ProfessorFaltumCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As ProfessorFaltum = Me(i)
                For Each Where As Where In wheres
                    Dim remove As Boolean = False
                    ' The column name is used as a property name and matched without regard to
                    ' case. An item is dropped on its first failed Equals condition.
                    Dim prop As Reflection.PropertyInfo = item.GetType().GetProperty(Where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If prop.CanRead Then
                        Dim val As Object = prop.GetValue(item, Nothing)
                        Select Case Where.Comparison
                            Case Comparison.Equals
                                If Not Object.Equals(val, Where.ParameterValue) Then
                                    remove = True
                                End If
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


    End Class

End Namespace
