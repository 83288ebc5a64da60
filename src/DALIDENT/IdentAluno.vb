' SubSonic active record whose constructors first run SetSQLProps for the table schema, then
' either build a new record with defaults or load a row by key or by a column value.
Imports SubSonic

Namespace DALIDENT
<Serializable()> _
Partial Public Class IdentAluno
    Inherits ActiveRecord(Of IdentAluno)

#Region ".ctors and Default Settings"

    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' When useDatabaseDefaults is False, neither ForceDefaults nor SetDefaults runs, unlike the
    ''' parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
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
        LoadByParam(columnName, columnValue)
    End Sub

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Runs the schema setup on first use, so Schema works before any instance is
            ' constructed.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

#End Region

End Class
End Namespace
