' Holds NotificacaoProfessor records through SubSonic's ActiveList and prunes them in memory
' against the collection's stored where conditions. Filter reads each condition's property by
' reflection and drops items that fail an Equals comparison. Other comparison kinds keep items.
Imports System.Data.Common

Imports SubSonic


Namespace DALIDENT

    ''' <summary>
    ''' Controlled collection class for NotificacaoProfessor
    ''' </summary>
    <Serializable()> _
    Public Class NotificacaoProfessorCollection
        Inherits ActiveList(Of NotificacaoProfessor, NotificacaoProfessorCollection)

#Region ".ctors and Default Settings"
        Public Sub New()
            MyBase.New()

        End Sub

#End Region

#Region "OOP Helpers"
        Public Overloads Function Filter() As NotificacaoProfessorCollection
            ' Walks backwards so removing an item never shifts indexes still to be visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As NotificacaoProfessor = Me(i)
                For Each w As Where In Me.wheres
                    Dim shouldRemove As Boolean = False
                    ' The lookup ignores letter case, so a column name need only match a public
                    ' instance property up to case.
                    Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim val As Object = pi.GetValue(item, Nothing)
                        Select Case w.Comparison
                            Case Comparison.Equals
                                If Not Object.Equals(val, w.ParameterValue) Then
                                    shouldRemove = True
                                End If
                        End Select
                    End If

                    If shouldRemove Then
                        Me.Remove(item)
                        ' One failed condition is enough to remove an item, so its remaining
                        ' conditions are skipped.
                        Exit For
                    End If
                Next
            Next

            ' Returns this same instance, now reduced, rather than a new collection.
            Return Me
        End Function

#End Region

    End Class
End Namespace
