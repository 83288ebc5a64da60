' Gives an in-memory filter to a list of TipoFaltum records loaded through SubSonic. Filter visits
' items from last to first and, for each item, checks each condition in wheres against the
' property whose name matches the column, ignoring case. The first Equals condition an item fails
' removes it from this list, and the same list is then returned.
#Region "1. using statements"

Imports System
Imports System.Collections.Generic
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Xml.Serialization
Imports System.Web
Imports System.Web.HttpContext

#End Region


Namespace DAL
#Region "2. Namespaces"
	'<summary>
	' Strongly-typed collection for the TipoFalta class.
	'</summary>
    <Serializable()> _
	Public Class TipoFaltumCollection
        Inherits ActiveList(Of TipoFaltum, TipoFaltumCollection)
        Public Function Filter() As TipoFaltumCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As TipoFaltum = Me(i)
                For Each test As SubSonic.Where In wheres

                    Dim remove As Boolean = False
                    Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(test.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    ' Only readable properties are compared; any comparison other than Equals
                    ' keeps the item.
                    If prop.CanRead Then
                        Dim val As Object = prop.GetValue(item, Nothing)
                        Select Case test.Comparison
                            Case SubSonic.Comparison.Equals
                                If Not val.Equals(test.ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If
                    ' Stops checking this item's other conditions once it has been removed.
                    If remove Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
        
	End Class

#End Region
End Namespace
