' Exposes the SumarioOrientadorAluno table to ASP.NET data-source controls through the DataObject
' attributes, wrapping SubSonic queries and ActiveRecord calls. Reads fill a collection from a
' query reader. Writes build a fresh entity, copy every parameter onto it and call Save with the
' name from the cached UserName property. Update differs from Insert only in marking the new
' entity as already persisted and setting its primary key, which makes Save update that row.
Option Strict Off

Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

    ''' <summary>
    ''' Controller class for dbo.SumarioOrientadorAluno
    ''' </summary>
    <System.ComponentModel.DataObject()> Public Class SumarioOrientadorAlunoController

        ' Preload our schema..
        Dim thisSchemaLoad As SumarioOrientadorAluno = New SumarioOrientadorAluno()
       
        ''' <summary>
        ''' Empty means the name has not been resolved yet. A name that resolves to an empty string
        ''' stays empty, so the lookup runs again on the next read.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' First time this property has been called in this HTTP request - get the UserName.
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                    ' Assigning to the property name inside its own Get sets the value the getter
                    ' returns, so both branches return the cached name.
                    UserName = strUserName
                Else
                    UserName = strUserName
                End If
            End Get
        End Property

        ''' <summary>
        ''' The query has no conditions, so every row of the table is loaded. The reader is closed
        ''' once the collection is filled.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As SumarioOrientadorAlunoCollection
            Dim coll As SumarioOrientadorAlunoCollection = New SumarioOrientadorAlunoCollection
            Dim qry As Query = New Query(SumarioOrientadorAluno.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Filters on the primary key column and returns a collection, not a single entity. A key
        ''' that matches no row gives an empty collection.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_SumarioOrientadorAluno As Object) As SumarioOrientadorAlunoCollection
            Dim coll As SumarioOrientadorAlunoCollection = New SumarioOrientadorAlunoCollection().Where("PK_SumarioOrientadorAluno", Pk_SumarioOrientadorAluno).Load
            Return coll
        End Function

        ''' <summary>
        ''' The caller's query alone decides which table and which conditions are read.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As SumarioOrientadorAlunoCollection
            Dim coll As SumarioOrientadorAlunoCollection = New SumarioOrientadorAlunoCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' This is the default delete method for data binding. It returns True only when the
        ''' library reports exactly one affected row, so a key with no row gives False.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_SumarioOrientadorAluno As Object) As Boolean
            Return (ActiveRecord(Of SumarioOrientadorAluno).Delete(Pk_SumarioOrientadorAluno) = 1)
        End Function

	    ''' <summary>
	    ''' Applies the same one-row check as Delete, but the attribute flags it as a non-default
	    ''' delete method for data-source tooling.
	    ''' </summary>
	    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
	    Public Function Destroy(ByVal Pk_SumarioOrientadorAluno As Object) As Boolean
		    Return (ActiveRecord(Of SumarioOrientadorAluno).Destroy(Pk_SumarioOrientadorAluno) = 1)
	    End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert( _
					ByVal Fk_MatriculaAlunoFCT As Integer, _
					ByVal DataSumario As DateTime, _
					ByVal Sumario As String, _
					ByVal CreatedOn As DateTime, _
					ByVal CreatedBy As String, _
					ByVal ModifiedOn As DateTime, _
					ByVal ModifiedBy As String, _
					ByVal TipoSumario As String, _
					ByVal HoraInicioSumario As String, _
					ByVal HoraFimSumario As String, _
					ByVal Fk_TipoSumario As Integer)
            ' Every column, including the Created and Modified audit fields, is copied straight
            ' from the parameters. Save also receives the resolved user name.
            Dim item As SumarioOrientadorAluno = New SumarioOrientadorAluno()

            item.Fk_MatriculaAlunoFCT = Fk_MatriculaAlunoFCT
			item.DataSumario = DataSumario
			item.Sumario = Sumario
			item.CreatedOn = CreatedOn
			item.CreatedBy = CreatedBy
			item.ModifiedOn = ModifiedOn
			item.ModifiedBy = ModifiedBy
			item.TipoSumario = TipoSumario
			item.HoraInicioSumario = HoraInicioSumario
			item.HoraFimSumario = HoraFimSumario
			item.Fk_TipoSumario = Fk_TipoSumario
	
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update( _
					ByVal Pk_SumarioOrientadorAluno As Integer, _
					ByVal Fk_MatriculaAlunoFCT As Integer, _
					ByVal DataSumario As DateTime, _
					ByVal Sumario As String, _
					ByVal CreatedOn As DateTime, _
					ByVal CreatedBy As String, _
					ByVal ModifiedOn As DateTime, _
					ByVal ModifiedBy As String, _
					ByVal TipoSumario As String, _
					ByVal HoraInicioSumario As String, _
					ByVal HoraFimSumario As String, _
					ByVal Fk_TipoSumario As Integer)
            ' The entity is built only from the parameters and is never read from the database, so
            ' every column, CreatedOn and CreatedBy included, is overwritten with what the caller
            ' passes.
            Dim item As SumarioOrientadorAluno = New SumarioOrientadorAluno()

            ' Marking the item old and loaded makes Save treat it as an existing row and update
            ' it, rather than insert a copy.
            item.MarkOld
	        item.IsLoaded = True

        ' This key decides which row Save rewrites.
        item.Pk_SumarioOrientadorAluno = Pk_SumarioOrientadorAluno
			item.Fk_MatriculaAlunoFCT = Fk_MatriculaAlunoFCT
			item.DataSumario = DataSumario
			item.Sumario = Sumario
			item.CreatedOn = CreatedOn
			item.CreatedBy = CreatedBy
			item.ModifiedOn = ModifiedOn
			item.ModifiedBy = ModifiedBy
			item.TipoSumario = TipoSumario
			item.HoraInicioSumario = HoraInicioSumario
			item.HoraFimSumario = HoraFimSumario
			item.Fk_TipoSumario = Fk_TipoSumario
	
            item.Save(UserName)
        End Sub

    End Class

End Namespace
