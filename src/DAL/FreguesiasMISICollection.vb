' Holds a list of FreguesiasMISI records loaded through SubSonic, and Filter removes, in place,
' each item whose property value is not equal to a Where entry's value, testing only the Equals
' comparison.
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class FreguesiasMISICollection
    Inherits ActiveList(Of FreguesiasMISI, FreguesiasMISICollection)
	Public Sub New()
	End Sub
    Public Function Filter() As FreguesiasMISICollection
	For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As FreguesiasMISI = Me(i)
            For Each w As Where In wheres
                Dim isMatch As Boolean = False
                Dim p As Reflection.PropertyInfo = item.GetType.GetProperty(w.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If p.CanRead Then
                    Dim y As Object = p.GetValue(item, Nothing)
                    Select Case w.Comparison
                        Case Comparison.Equals
                            ' The shared Object.Equals accepts Nothing on either side: a property
                            ' that is Nothing stays only when the parameter is also Nothing.
                            If Not Object.Equals(y, w.ParameterValue) Then isMatch = True
                    End Select
                End If
                If isMatch Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
End Class
End Namespace
