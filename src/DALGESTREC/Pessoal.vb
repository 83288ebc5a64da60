' Builds Pessoal records with SubSonic's ActiveRecord: each constructor first calls SetSQLProps to
' get the table schema, then sets defaults, and then either marks the record new or loads it by
' key or by one column's value.
Imports SubSonic

Namespace DALGESTREC
	<Serializable>
	Partial Public Class Pessoal
		Inherits ActiveRecord(Of Pessoal)
#Region ".ctors and Default Settings"
		
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps()
			' With False, no defaults are applied at all, unlike the parameterless constructor,
			' which always calls SetDefaults.
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub
		
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
#End Region

#Region "Schema and Query Accessor"
	    Protected Shared Sub SetSQLProps()
	        GetTableSchema()
	    End Sub


        Public Shared ReadOnly Property Schema() As SubSonic.TableSchema.Table
            Get
                ' The schema is fetched only while BaseSchema is still Nothing.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property
		
#End Region

	End Class
	
End Namespace
