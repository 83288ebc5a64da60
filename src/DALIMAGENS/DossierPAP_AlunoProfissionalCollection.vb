' Adds in-memory filtering to a typed SubSonic list of DossierPAP_AlunoProfissional records,
' removing items that fail the Where conditions recorded on the list.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DALIMAGENS
''' <summary>
''' Strongly-typed collection for the DossierPAP_AlunoProfissional class.
''' </summary>
<Serializable()> _
Public Class DossierPAP_AlunoProfissionalCollection
    Inherits ActiveList(Of DossierPAP_AlunoProfissional, DossierPAP_AlunoProfissionalCollection)
    
    ''' <summary>
    ''' Tests each item against every recorded Where by reading, through reflection, the property
    ''' named by the condition's column, matched case-insensitively. Only Equals comparisons can
    ''' remove an item. The same list is returned, reduced.
    ''' </summary>
    Public Function Filter() As DossierPAP_AlunoProfissionalCollection
        ' Walking backwards keeps the indexes of unvisited items valid when Remove shortens the
        ' list.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As DossierPAP_AlunoProfissional = Me(i)
            For Each wh As Where In Me.wheres
        
                Dim bRemove As Boolean = False
                Dim pInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(wh.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pInfo.CanRead Then
                    Dim val As Object = pInfo.GetValue(item, Nothing)
                    Select Case wh.Comparison
                    
                        Case Comparison.Equals
                            If Not Object.Equals(val, wh.ParameterValue) Then
                                bRemove = True
                            End If
                    End Select
                End If
                If bRemove Then
                    Me.Remove(item)
                    ' An item already removed needs no further conditions checked.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function
    
End Class
End Namespace
