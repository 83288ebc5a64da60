' Wraps SubSonic reads and writes of EquipaPedagogicaSintese records as data-object methods for
' declarative data binding. Reads run a Query and load a typed collection from its data reader.
' Insert and Update both fill a fresh record from their arguments and call Save with the cached
' UserName. Update first marks the record as existing, so the same Save writes over the row with
' the given key. The user name is the only state kept across calls on one instance.
Option Strict Off
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel

Namespace DAL
    ''' <summary>
    ''' Controller class for EquipaPedagogicaSinteses
    ''' </summary>
	<DataObject()> _
    Partial Public Class EquipaPedagogicaSinteseController
        ' Preload our schema..
        Dim thisSchemaLoad As EquipaPedagogicaSintese = New EquipaPedagogicaSintese()
        ''' <summary>
        ''' Holds the resolved user name for this controller instance; it starts empty so the first
        ''' read of UserName performs the lookup.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' A lookup that yields an empty name, such as an anonymous request, leaves the
                ' cache empty, so the lookup is repeated on every later access.
                If strUserName.Length = 0 Then 
                    ' Outside a web request there is no current HttpContext, so the thread's
                    ' principal supplies the identity instead.
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                    Return strUserName
                Else
                    Return strUserName
                End If
            End Get
        End Property

        ''' <summary>
        ''' A Query with no constraints selects every row of the table; LoadAndCloseReader fills the
        ''' collection and closes the reader afterwards.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EquipaPedagogicaSinteseCollection
            Dim coll As New EquipaPedagogicaSinteseCollection()
            Dim qry As New Query(EquipaPedagogicaSintese.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_EquipaPedagogicaSinteses As Object) As EquipaPedagogicaSinteseCollection
            ' The result is a collection, not a single record: a key that matches no row gives an
            ' empty collection.
            Dim coll As EquipaPedagogicaSinteseCollection = New EquipaPedagogicaSinteseCollection().Where("PK_EquipaPedagogicaSinteses", Pk_EquipaPedagogicaSinteses).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As EquipaPedagogicaSinteseCollection
            Dim coll As New EquipaPedagogicaSinteseCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_EquipaPedagogicaSinteses As Object) As Boolean
            ' Returns True only when the library reports exactly one affected row, so a key that
            ' matches nothing (0 rows) gives False.
            Return (EquipaPedagogicaSintese.Delete(Pk_EquipaPedagogicaSinteses) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_EquipaPedagogicaSinteses As Object) As Boolean
            ' Registered as a non-default delete method, unlike Delete; the same exactly-one-row
            ' test decides the result.
            Return (EquipaPedagogicaSintese.Destroy(Pk_EquipaPedagogicaSinteses) = 1)
        End Function

		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_Matricula As Integer,ByVal Fk_Turma As Integer,ByVal Fk_Aluno As Integer,ByVal Observacoes As String,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String,ByVal Periodo As Integer)
    		Dim item As New EquipaPedagogicaSintese()
    		
    		item.Fk_Matricula = Fk_Matricula
    		
    		item.Fk_Turma = Fk_Turma
    		
    		item.Fk_Aluno = Fk_Aluno
    		
    		item.Observacoes = Observacoes
    		
    		item.CreatedOn = CreatedOn
    		
    		item.CreatedBy = CreatedBy
    		
    		item.ModifiedOn = ModifiedOn
    		
    		item.ModifiedBy = ModifiedBy
    		
    		item.Periodo = Periodo
    		
    	  item.Save(UserName)
		End Sub
		
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
    	Public Sub Update(ByVal Pk_EquipaPedagogicaSinteses As Integer,ByVal Fk_Matricula As Integer,ByVal Fk_Turma As Integer,ByVal Fk_Aluno As Integer,ByVal Observacoes As String,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String,ByVal Periodo As Integer)
    		Dim item As New EquipaPedagogicaSintese()
    		
    			' MarkOld makes Save issue an update keyed on Pk_EquipaPedagogicaSinteses instead
    			' of an insert; every field is then assigned from the arguments, so callers must
    			' pass current values for fields they want kept.
    			item.MarkOld()
    			item.IsLoaded = True
    		
    		item.Pk_EquipaPedagogicaSinteses = Pk_EquipaPedagogicaSinteses
    		
    		item.Fk_Matricula = Fk_Matricula
    		
    		item.Fk_Turma = Fk_Turma
    		
    		item.Fk_Aluno = Fk_Aluno
    		
    		item.Observacoes = Observacoes
    		
    		item.CreatedOn = CreatedOn
    		
    		item.CreatedBy = CreatedBy
    		
    		item.ModifiedOn = ModifiedOn
    		
    		item.ModifiedBy = ModifiedBy
    		
    		item.Periodo = Periodo
    		
    		item.Save(UserName)
    	End Sub
    End Class
End Namespace
