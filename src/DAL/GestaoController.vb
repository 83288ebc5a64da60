' Four controllers wrap SubSonic ActiveRecord types so that data source controls can read and
' write four tables, and each offers the same FetchAll, FetchByID, FetchByQuery, Delete, Destroy,
' Insert and Update calls. Reads build a SubSonic Query or a collection Where filter and load the
' rows into a typed collection. Writes build a fresh record object, copy every argument into it
' and call Save with a user name that is resolved lazily from the web request or the thread
' principal. Update marks a freshly built object as old and loaded, so Save treats it as an
' existing row without reading it first. The controllers share no state, and each one caches only
' its own user name.
Imports SubSonic
Imports System.ComponentModel
Imports System.Web

Namespace DAL

    #Region " Controllers "
	''' <summary>
	''' Controller class for GP.MatriculaAlunoPAPJuriActa
	''' </summary>
	<System.ComponentModel.DataObject()> _
    Public Class MatriculaAlunoPAPJuriActumController
	
		' Preload our schema..
		Dim thisSchemaLoad As MatriculaAlunoPAPJuriActum = New MatriculaAlunoPAPJuriActum
		''' <summary>
		''' Caches the resolved user name for this controller instance. The empty string is the
		''' unresolved marker that UserName tests, so an identity whose name is empty is looked up
		''' again on every access.
		''' </summary>
		Private strUserName As String = String.Empty
		
		''' <summary>
		''' Resolves the name on first use rather than at construction, so the principal in effect
		''' when the first Save runs is the one that gets recorded.
		''' </summary>
		Protected ReadOnly Property UserName() As String
			Get
				' Only an empty cache triggers a lookup. Once a non-empty name is stored, later
				' calls on the same instance return it even if the current principal has since
				' changed.
				If strUserName.Length = 0 Then 
					' HttpContext.Current is Nothing outside an ASP.NET request, for example on a
					' background thread, which is why the thread principal serves as the fallback.
					If System.Web.HttpContext.Current IsNot Nothing Then
						strUserName = System.Web.HttpContext.Current.User.Identity.Name
					Else
						' Outside a web request the thread's principal supplies the name; if its
						' identity name is empty, the cache stays empty and the next access tries
						' again.
						strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
					End If
				End If
				' The returned value may be an empty string, and Save then receives it unchanged
				' as the acting user.
				Return strUserName
			End Get
		End Property
	
	
		''' <summary>
		''' Returns a MatriculaAlunoPAPJuriActaCollection object from the DB using a query
		''' </summary>
        ''' <returns>MatriculaAlunoPAPJuriActaCollection</returns>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As MatriculaAlunoPAPJuriActumCollection
        
            Dim coll As New MatriculaAlunoPAPJuriActumCollection()
			' A Query built only from the table schema carries no conditions, so it selects every
			' row of the table and loads all of them into memory at once.
			Dim qry As New Query(MatriculaAlunoPAPJuriActum.Schema)
			' LoadAndCloseReader fills the collection from the reader and then closes the reader,
			' so the reader opened by ExecuteReader does not outlive this call.
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
			
		End Function
				
		''' <summary>
		''' Returns a MatriculaAlunoPAPJuriActaCollection object from the DB by primary key.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_MatriculaAlunoPAPJuriActa As Object) As MatriculaAlunoPAPJuriActumCollection
        
			' Filters on the column named by the string literal, so a renamed key column fails
			' only at run time. The key is typed Object and passed through as given; a key
			' matching no row gives an empty collection.
			Dim coll As MatriculaAlunoPAPJuriActumCollection = New MatriculaAlunoPAPJuriActumCollection().Where("PK_MatriculaAlunoPAPJuriActa", Pk_MatriculaAlunoPAPJuriActa).Load()
			' Callers get a collection even for a single key, so they take the first item
			' themselves and must handle a count of zero.
			Return coll
			
		End Function
				
		''' <summary>
		''' Returns a MatriculaAlunoPAPJuriActaCollection object from the DB by query.
		''' </summary>
        ''' <returns>MatriculaAlunoPAPJuriActaCollection</returns>

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As MatriculaAlunoPAPJuriActumCollection
            ' The caller owns the query and must build it against this table's schema, because it
            ' runs unchanged here and its rows are loaded as this record type.
            Dim coll As New MatriculaAlunoPAPJuriActumCollection()
			' Same load-and-close step as FetchAll, so the reader is closed before the collection
			' is returned.
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll			
		End Function
				
        ''' <summary>
        ''' Deletes a record from the DB by primary key.
        ''' </summary>
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_MatriculaAlunoPAPJuriActa As Object) As Boolean

			' Delete returns a count of affected rows. Comparing it with 1 gives True only for
			' exactly one row, so a key matching nothing yields 0 and False rather than an error.
			Return ActiveRecord(Of MatriculaAlunoPAPJuriActum).Delete(Pk_MatriculaAlunoPAPJuriActa) = 1
			
		End Function

		''' <summary>
		''' Marked as a non-default delete method, so a data source control uses Delete unless
		''' Destroy is named explicitly.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_MatriculaAlunoPAPJuriActa As Object) As Boolean

			' Same count-to-Boolean rule as Delete: a key that matches one row gives 1 and True,
			' and an unknown key gives 0 and False.
			Return ActiveRecord(Of MatriculaAlunoPAPJuriActum).Destroy(Pk_MatriculaAlunoPAPJuriActa) = 1
			
        End Function
		
		
		''' <summary>
		''' Inserts a record, can be used with the Object Datasource
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_MatriculaAlunoPAP As Integer, ByVal Acta As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
	
			' A newly constructed record counts as new, so the Save below issues an insert. No
			' primary key is assigned here.
			Dim item As New MatriculaAlunoPAPJuriActum()
		
            ' The foreign key is stored as given, with no existence check here, so a bad value
            ' surfaces only as a database error during Save.
            item.Fk_MatriculaAlunoPAP = Fk_MatriculaAlunoPAP
                
            item.Acta = Acta
                
            ' The audit values are copied from the arguments exactly as passed; this method does
            ' not fill them with the current time.
            item.CreatedOn = CreatedOn
                
            item.CreatedBy = CreatedBy
                
            item.ModifiedOn = ModifiedOn
                
            item.ModifiedBy = ModifiedBy
                
	    
			' Save receives the lazily resolved UserName as the acting user. Any failure from the
			' insert propagates to the caller, because nothing here catches it.
			item.Save(UserName)
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Datasource
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(ByVal Pk_MatriculaAlunoPAPJuriActa As Integer, ByVal Fk_MatriculaAlunoPAP As Integer, ByVal Acta As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
			' The record is built from scratch instead of being fetched, so the update costs no
			' read and every written value comes from the arguments.
			Dim item As New MatriculaAlunoPAPJuriActum()
			
	            ' MarkOld flags the object as an existing row, so Save issues an update; without
	            ' this call the same Save would try to insert a new row.
	            item.MarkOld()
                ' Setting IsLoaded presents the object as if it had come from the database.
                ' Together with MarkOld, this lets Save treat it as a stored record.
                item.IsLoaded = True
		
				' The key selects the row that the update targets, so it must be set before Save.
				' It is an Integer here, although FetchByID and Delete accept Object.
				item.Pk_MatriculaAlunoPAPJuriActa = Pk_MatriculaAlunoPAPJuriActa
				
				item.Fk_MatriculaAlunoPAP = Fk_MatriculaAlunoPAP
				
				item.Acta = Acta
				
				' The creation audit values are written from the arguments as well, so a caller
				' must pass the stored values to keep them unchanged.
				item.CreatedOn = CreatedOn
				
				item.CreatedBy = CreatedBy
				
				item.ModifiedOn = ModifiedOn
				
				item.ModifiedBy = ModifiedBy
				
	        
            ' Runs as an update because of MarkOld. If the key matches no row, nothing in this
            ' method detects it.
            item.Save(UserName)
		End Sub
	
    End Class

	''' <summary>
	''' Controller class for GP.MatriculaAlunoPAPJuri
	''' </summary>
	<System.ComponentModel.DataObject()> _
    Public Class MatriculaAlunoPAPJuriController
	
		' Preload our schema..
		Dim thisSchemaLoad As MatriculaAlunoPAPJuri = New MatriculaAlunoPAPJuri
		''' <summary>
		''' Per-instance cache of the acting user name, separate from the caches of the other
		''' controllers; an empty value means it is not yet resolved.
		''' </summary>
		Private strUserName As String = String.Empty
		
		Protected ReadOnly Property UserName() As String
			Get
				' Same lazy rule as the first controller: a lookup happens only while the cache is
				' empty, and then the stored name is reused.
				If strUserName.Length = 0 Then 
					If System.Web.HttpContext.Current IsNot Nothing Then
						strUserName = System.Web.HttpContext.Current.User.Identity.Name
					Else
						' Used when there is no HTTP context, so batch or test callers are
						' recorded under the thread principal's name.
						strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
					End If
				End If
				Return strUserName
			End Get
		End Property
	
	
		''' <summary>
		''' Returns a MatriculaAlunoPAPJuriCollection object from the DB using a query
		''' </summary>
        ''' <returns>MatriculaAlunoPAPJuriCollection</returns>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As MatriculaAlunoPAPJuriCollection
        
            Dim coll As New MatriculaAlunoPAPJuriCollection()
			' An unfiltered schema query, so every row of the table is returned.
			Dim qry As New Query(MatriculaAlunoPAPJuri.Schema)
			' Loads the rows and closes the reader in one step.
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
			
		End Function
				
		''' <summary>
		''' Returns a MatriculaAlunoPAPJuriCollection object from the DB by primary key.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_MatriculaAlunoPAPJuri As Object) As MatriculaAlunoPAPJuriCollection
        
			' Filters by the key column given as a string, so a schema rename is not caught at
			' compile time. An unmatched key gives an empty collection.
			Dim coll As MatriculaAlunoPAPJuriCollection = New MatriculaAlunoPAPJuriCollection().Where("PK_MatriculaAlunoPAPJuri", Pk_MatriculaAlunoPAPJuri).Load()
			Return coll
			
		End Function
				
		''' <summary>
		''' Returns a MatriculaAlunoPAPJuriCollection object from the DB by query.
		''' </summary>
        ''' <returns>MatriculaAlunoPAPJuriCollection</returns>

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As MatriculaAlunoPAPJuriCollection
            ' The caller's query is executed unchanged, and its results are read as this record
            ' type.
            Dim coll As New MatriculaAlunoPAPJuriCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll			
		End Function
				
        ''' <summary>
        ''' Deletes a record from the DB by primary key.
        ''' </summary>
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_MatriculaAlunoPAPJuri As Object) As Boolean

			' True only when the delete reports exactly one affected row; 0 rows give False.
			Return ActiveRecord(Of MatriculaAlunoPAPJuri).Delete(Pk_MatriculaAlunoPAPJuri) = 1
			
		End Function

		''' <summary>
		''' Alternative delete path, marked non-default for data source controls.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_MatriculaAlunoPAPJuri As Object) As Boolean

			' The row count is converted to a Boolean the same way as in Delete.
			Return ActiveRecord(Of MatriculaAlunoPAPJuri).Destroy(Pk_MatriculaAlunoPAPJuri) = 1
			
        End Function
		
		
		''' <summary>
		''' Inserts a record, can be used with the Object Datasource
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_MatriculaAlunoPAP As Integer, ByVal NomeJuri As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal Nota As Double)
	
			' A new record object, which Save treats as an insert.
			Dim item As New MatriculaAlunoPAPJuri()
		
            item.Fk_MatriculaAlunoPAP = Fk_MatriculaAlunoPAP
                
            item.NomeJuri = NomeJuri
                
            item.CreatedOn = CreatedOn
                
            item.CreatedBy = CreatedBy
                
            item.ModifiedOn = ModifiedOn
                
            item.ModifiedBy = ModifiedBy
                
            ' Nota is a Double stored as passed, with no range check or rounding here, so a value
            ' such as 14.5 is saved unchanged.
            item.Nota = Nota
                
	    
			' Save records UserName as the acting user, and any error from it reaches the caller.
			item.Save(UserName)
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Datasource
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_MatriculaAlunoPAPJuri As Integer, ByVal Fk_MatriculaAlunoPAP As Integer, ByVal NomeJuri As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal Nota As Double)
			' The row is not re-read, so each column is written from the arguments.
			Dim item As New MatriculaAlunoPAPJuri()
			
	            ' Without MarkOld, Save would treat this fresh object as new and insert a
	            ' duplicate instead of updating.
	            item.MarkOld()
                ' IsLoaded, set together with MarkOld, is what makes Save take the update path.
                item.IsLoaded = True
		
				' The key that identifies which row the update changes.
				item.Pk_MatriculaAlunoPAPJuri = Pk_MatriculaAlunoPAPJuri
				
				item.Fk_MatriculaAlunoPAP = Fk_MatriculaAlunoPAP
				
				item.NomeJuri = NomeJuri
				
				item.CreatedOn = CreatedOn
				
				item.CreatedBy = CreatedBy
				
				item.ModifiedOn = ModifiedOn
				
				item.ModifiedBy = ModifiedBy
				
				' The grade is overwritten with the passed Double even when the caller means to
				' change only other fields.
				item.Nota = Nota
				
	        
            ' Persists every assigned column through the update path set up by MarkOld and
            ' IsLoaded.
            item.Save(UserName)
		End Sub
	
    End Class

    ''' <summary>
    ''' Controller for the Matricula table. It follows the same read, delete and save pattern as the
    ''' controllers above, but its row is much wider.
    ''' </summary>
    <System.ComponentModel.DataObject()> _
      Public Class MatriculaController


        ' Preload our schema..
        Dim thisSchemaLoad As Matricula = New Matricula
        ''' <summary>
        ''' Holds the lazily resolved user name for this instance; an empty value is looked up again
        ''' on the next access.
        ''' </summary>
        Private strUserName As String = String.Empty

        Protected ReadOnly Property UserName() As String
            Get
                ' A lookup happens only while the cache is empty.
                If strUserName.Length = 0 Then
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        ' The thread principal's name is used when no web request is present.
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property


        ''' <summary>
        ''' Returns a MatriculaCollection object from the DB using a query
        ''' </summary>
        ''' <returns>MatriculaCollection</returns>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
          Public Function FetchAll() As MatriculaCollection

            Dim coll As New MatriculaCollection()
            ' Selects the whole table with no filter.
            Dim qry As New Query(Matricula.Schema)
            ' Fills the collection and closes the reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        ''' <summary>
        ''' Returns a MatriculaCollection object from the DB by primary key.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
          Public Function FetchByID(ByVal Pk_Matricula As Object) As MatriculaCollection

            ' Key lookup by the column name given as a literal; the result is a collection that is
            ' empty when nothing matches.
            Dim coll As MatriculaCollection = New MatriculaCollection().Where("PK_Matricula", Pk_Matricula).Load()
            Return coll

        End Function

        ''' <summary>
        ''' Returns a MatriculaCollection object from the DB by query.
        ''' </summary>
        ''' <returns>MatriculaCollection</returns>

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
          Public Function FetchByQuery(ByVal qry As Query) As MatriculaCollection
            ' Runs a query supplied by the caller, which must target this table.
            Dim coll As New MatriculaCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Deletes a record from the DB by primary key.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_Matricula As Object) As Boolean

            ' Reports success only for exactly one affected row.
            Return ActiveRecord(Of Matricula).Delete(Pk_Matricula) = 1

        End Function

        ''' <summary>
        ''' Non-default delete method for data source controls.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_Matricula As Object) As Boolean

            ' The row count is mapped to a Boolean the same way as in Delete.
            Return ActiveRecord(Of Matricula).Destroy(Pk_Matricula) = 1

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Datasource
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Aluno As Integer, ByVal NumeroOrdemTurma As Integer, ByVal EncarregadoEducacao As Integer, ByVal Observacoes As String, ByVal AutorizaSairLivre As Boolean, ByVal AutorizaSairAlmoco As Boolean, ByVal AutorizaSairTempo As Boolean, ByVal TrabalhadorEstudante As Boolean, ByVal EscalaoAse As String, ByVal UsaTransporte As Boolean, ByVal Fk_ContratoME As Integer, ByVal Zona As Integer, ByVal TemComputador As Boolean, ByVal TemInternet As Boolean, ByVal HorasApoio As Double, ByVal AbandonouApoio As Boolean, ByVal ActividadeOrientacao As Boolean, ByVal HorasActividade As Double, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal DataInicioContrato As DateTime, ByVal EscalaoEIniciativas As String, ByVal IDRegime_Patrocinio As Integer, ByVal EscolaEnsinoRegular_Patrocinio As String, ByVal Grau_Patrocinio As String, ByVal Capitacao_Desenvolvimento As Double, ByVal Encaminhamento_Cooperacao As String, ByVal Inicio_Cooperacao As DateTime, ByVal Validade_Cooperacao As DateTime, ByVal Despacho50_2005 As Integer, ByVal EscalaoAbonoFamilia As Integer, ByVal MatriculaActiva As Boolean, ByVal AlunoComNEE As Boolean, ByVal DataMatricula As DateTime, ByVal RepresentantePais As Boolean, ByVal DelegadoTurma As Boolean, ByVal SubDelegadoTurma As Boolean, ByVal Fk_Averbamento As Integer, ByVal ExportarMISI As Boolean, ByVal Extra As String, ByVal ExportarParaFSE As Boolean, ByVal CodigoMISI_Nee As Integer, ByVal AlunoCEI As Boolean, ByVal AutorizaSairAcompanhado As Boolean, ByVal AutorizaSairFuros As Boolean, ByVal AutorizaSairIntervalo As Boolean, ByVal AlunoRepetente As Boolean)

            ' Most arguments are same-typed Booleans in a long positional list, so a caller that
            ' passes them by position can swap two flags without a compile error. Data source
            ' controls bind them by parameter name instead.
            Dim item As New Matricula()

            ' The foreign key is stored as given, with no existence check before Save.
            item.Fk_Aluno = Fk_Aluno

            item.NumeroOrdemTurma = NumeroOrdemTurma

            item.EncarregadoEducacao = EncarregadoEducacao

            ' Free text is stored as passed, with no trimming or length check here.
            item.Observacoes = Observacoes

            item.AutorizaSairLivre = AutorizaSairLivre

            item.AutorizaSairAlmoco = AutorizaSairAlmoco

            item.AutorizaSairTempo = AutorizaSairTempo

            item.TrabalhadorEstudante = TrabalhadorEstudante

            item.EscalaoAse = EscalaoAse

            item.UsaTransporte = UsaTransporte

            item.Fk_ContratoME = Fk_ContratoME

            item.Zona = Zona

            item.TemComputador = TemComputador

            item.TemInternet = TemInternet

            item.HorasApoio = HorasApoio

            item.AbandonouApoio = AbandonouApoio

            item.ActividadeOrientacao = ActividadeOrientacao

            item.HorasActividade = HorasActividade

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.DataInicioContrato = DataInicioContrato

            item.EscalaoEIniciativas = EscalaoEIniciativas

            item.IDRegime_Patrocinio = IDRegime_Patrocinio

            item.EscolaEnsinoRegular_Patrocinio = EscolaEnsinoRegular_Patrocinio

            item.Grau_Patrocinio = Grau_Patrocinio

            item.Capitacao_Desenvolvimento = Capitacao_Desenvolvimento

            item.Encaminhamento_Cooperacao = Encaminhamento_Cooperacao

            item.Inicio_Cooperacao = Inicio_Cooperacao

            item.Validade_Cooperacao = Validade_Cooperacao

            item.Despacho50_2005 = Despacho50_2005

            item.EscalaoAbonoFamilia = EscalaoAbonoFamilia

            item.MatriculaActiva = MatriculaActiva

            item.AlunoComNEE = AlunoComNEE

            ' DataMatricula is a non-nullable DateTime, so a caller that leaves it unset passes
            ' DateTime.MinValue, which is stored as received.
            item.DataMatricula = DataMatricula

            item.RepresentantePais = RepresentantePais

            item.DelegadoTurma = DelegadoTurma

            item.SubDelegadoTurma = SubDelegadoTurma

            item.Fk_Averbamento = Fk_Averbamento

            item.ExportarMISI = ExportarMISI

            item.Extra = Extra

            item.ExportarParaFSE = ExportarParaFSE

            item.CodigoMISI_Nee = CodigoMISI_Nee

            item.AlunoCEI = AlunoCEI

            item.AutorizaSairAcompanhado = AutorizaSairAcompanhado

            item.AutorizaSairFuros = AutorizaSairFuros

            item.AutorizaSairIntervalo = AutorizaSairIntervalo

            item.AlunoRepetente = AlunoRepetente


            ' Inserts the row with UserName as the acting user; database errors propagate to the
            ' caller.
            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Datasource
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
          Public Sub Update(ByVal Pk_Matricula As Integer, ByVal Fk_Aluno As Integer, ByVal NumeroOrdemTurma As Integer, ByVal EncarregadoEducacao As Integer, ByVal Observacoes As String, ByVal AutorizaSairLivre As Boolean, ByVal AutorizaSairAlmoco As Boolean, ByVal AutorizaSairTempo As Boolean, ByVal TrabalhadorEstudante As Boolean, ByVal EscalaoAse As String, ByVal UsaTransporte As Boolean, ByVal Fk_ContratoME As Integer, ByVal Zona As Integer, ByVal TemComputador As Boolean, ByVal TemInternet As Boolean, ByVal HorasApoio As Double, ByVal AbandonouApoio As Boolean, ByVal ActividadeOrientacao As Boolean, ByVal HorasActividade As Double, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal DataInicioContrato As DateTime, ByVal EscalaoEIniciativas As String, ByVal IDRegime_Patrocinio As Integer, ByVal EscolaEnsinoRegular_Patrocinio As String, ByVal Grau_Patrocinio As String, ByVal Capitacao_Desenvolvimento As Double, ByVal Encaminhamento_Cooperacao As String, ByVal Inicio_Cooperacao As DateTime, ByVal Validade_Cooperacao As DateTime, ByVal Despacho50_2005 As Integer, ByVal EscalaoAbonoFamilia As Integer, ByVal MatriculaActiva As Boolean, ByVal AlunoComNEE As Boolean, ByVal DataMatricula As DateTime, ByVal RepresentantePais As Boolean, ByVal DelegadoTurma As Boolean, ByVal SubDelegadoTurma As Boolean, ByVal Fk_Averbamento As Integer, ByVal ExportarMISI As Boolean, ByVal Extra As String, ByVal ExportarParaFSE As Boolean, ByVal CodigoMISI_Nee As Integer, ByVal AlunoCEI As Boolean, ByVal AutorizaSairAcompanhado As Boolean, ByVal AutorizaSairFuros As Boolean, ByVal AutorizaSairIntervalo As Boolean, ByVal AlunoRepetente As Boolean)
            ' Built without a read, so every column, including the audit values, comes from the
            ' arguments.
            Dim item As New Matricula()

            ' Marks the object as existing so that Save updates instead of inserting.
            item.MarkOld()
            ' IsLoaded, combined with MarkOld, is required for the update path.
            item.IsLoaded = True

            ' The key identifies the row to update and must be set before Save.
            item.Pk_Matricula = Pk_Matricula

            item.Fk_Aluno = Fk_Aluno

            item.NumeroOrdemTurma = NumeroOrdemTurma

            item.EncarregadoEducacao = EncarregadoEducacao

            item.Observacoes = Observacoes

            item.AutorizaSairLivre = AutorizaSairLivre

            item.AutorizaSairAlmoco = AutorizaSairAlmoco

            item.AutorizaSairTempo = AutorizaSairTempo

            item.TrabalhadorEstudante = TrabalhadorEstudante

            item.EscalaoAse = EscalaoAse

            item.UsaTransporte = UsaTransporte

            item.Fk_ContratoME = Fk_ContratoME

            item.Zona = Zona

            item.TemComputador = TemComputador

            item.TemInternet = TemInternet

            item.HorasApoio = HorasApoio

            item.AbandonouApoio = AbandonouApoio

            item.ActividadeOrientacao = ActividadeOrientacao

            item.HorasActividade = HorasActividade

            ' The creation values are written again here, so callers must pass the stored ones to
            ' keep them unchanged.
            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.DataInicioContrato = DataInicioContrato

            item.EscalaoEIniciativas = EscalaoEIniciativas

            item.IDRegime_Patrocinio = IDRegime_Patrocinio

            item.EscolaEnsinoRegular_Patrocinio = EscolaEnsinoRegular_Patrocinio

            item.Grau_Patrocinio = Grau_Patrocinio

            item.Capitacao_Desenvolvimento = Capitacao_Desenvolvimento

            item.Encaminhamento_Cooperacao = Encaminhamento_Cooperacao

            item.Inicio_Cooperacao = Inicio_Cooperacao

            item.Validade_Cooperacao = Validade_Cooperacao

            item.Despacho50_2005 = Despacho50_2005

            item.EscalaoAbonoFamilia = EscalaoAbonoFamilia

            item.MatriculaActiva = MatriculaActiva

            item.AlunoComNEE = AlunoComNEE

            item.DataMatricula = DataMatricula

            item.RepresentantePais = RepresentantePais

            item.DelegadoTurma = DelegadoTurma

            item.SubDelegadoTurma = SubDelegadoTurma

            item.Fk_Averbamento = Fk_Averbamento

            item.ExportarMISI = ExportarMISI

            item.Extra = Extra

            item.ExportarParaFSE = ExportarParaFSE

            item.CodigoMISI_Nee = CodigoMISI_Nee

            item.AlunoCEI = AlunoCEI

            item.AutorizaSairAcompanhado = AutorizaSairAcompanhado

            item.AutorizaSairFuros = AutorizaSairFuros

            item.AutorizaSairIntervalo = AutorizaSairIntervalo

            item.AlunoRepetente = AlunoRepetente


            ' Saves through the update path; a key matching no row is not reported here.
            item.Save(UserName)
        End Sub

    End Class

    ''' <summary>
    ''' Controller for the MatriculasRecuperadasLinhaMatricLOG table, following the same fetch,
    ''' delete and save pattern as the controllers above.
    ''' </summary>
    <System.ComponentModel.DataObject()> _
      Public Class MatriculasRecuperadasLinhaMatricLOGController


        ' Preload our schema..
        Dim thisSchemaLoad As MatriculasRecuperadasLinhaMatricLOG = New MatriculasRecuperadasLinhaMatricLOG
        ''' <summary>
        ''' Per-instance user name cache; the empty string means not yet resolved.
        ''' </summary>
        Private strUserName As String = String.Empty

        Protected ReadOnly Property UserName() As String
            Get
                ' A lookup happens only while the cache is empty, so a name found once is reused
                ' for this instance.
                If strUserName.Length = 0 Then
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        ' Used when there is no HTTP context.
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property


        ''' <summary>
        ''' Returns a MatriculasRecuperadasLinhaMatricLOGCollection object from the DB using a query
        ''' </summary>
        ''' <returns>MatriculasRecuperadasLinhaMatricLOGCollection</returns>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
          Public Function FetchAll() As MatriculasRecuperadasLinhaMatricLOGCollection

            Dim coll As New MatriculasRecuperadasLinhaMatricLOGCollection()
            ' An unconditioned schema query, so every row of the table is loaded.
            Dim qry As New Query(MatriculasRecuperadasLinhaMatricLOG.Schema)
            ' Loads the rows and closes the reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        ''' <summary>
        ''' Returns a MatriculasRecuperadasLinhaMatricLOGCollection object from the DB by primary key.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
          Public Function FetchByID(ByVal Pk_MatriculaRecuperadaLinhaMatricLOG As Object) As MatriculasRecuperadasLinhaMatricLOGCollection

            ' Looks up rows by the key column named as a string; when nothing matches, the
            ' collection comes back empty.
            Dim coll As MatriculasRecuperadasLinhaMatricLOGCollection = New MatriculasRecuperadasLinhaMatricLOGCollection().Where("PK_MatriculaRecuperadaLinhaMatricLOG", Pk_MatriculaRecuperadaLinhaMatricLOG).Load()
            Return coll

        End Function

        ''' <summary>
        ''' Returns a MatriculasRecuperadasLinhaMatricLOGCollection object from the DB by query.
        ''' </summary>
        ''' <returns>MatriculasRecuperadasLinhaMatricLOGCollection</returns>

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
          Public Function FetchByQuery(ByVal qry As Query) As MatriculasRecuperadasLinhaMatricLOGCollection
            ' The caller's query runs as given.
            Dim coll As New MatriculasRecuperadasLinhaMatricLOGCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Deletes a record from the DB by primary key.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_MatriculaRecuperadaLinhaMatricLOG As Object) As Boolean

            ' True only when exactly one row is affected.
            Return ActiveRecord(Of MatriculasRecuperadasLinhaMatricLOG).Delete(Pk_MatriculaRecuperadaLinhaMatricLOG) = 1

        End Function

        ''' <summary>
        ''' Non-default delete method.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_MatriculaRecuperadaLinhaMatricLOG As Object) As Boolean

            ' The count is compared with 1 in the same way as in Delete.
            Return ActiveRecord(Of MatriculasRecuperadasLinhaMatricLOG).Destroy(Pk_MatriculaRecuperadaLinhaMatricLOG) = 1

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Datasource
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_MatriculaRecuperadaLOG As Integer, ByVal Fk_MatrizCurricular As Integer, ByVal Disciplina As String, ByVal Fk_LinhaMatriculaAntiga As Integer, ByVal Fk_SituacaoAntiga As Integer, ByVal DataSituacaoAntiga As DateTime, ByVal ClassificacaoAntiga As Double, ByVal Fk_LinhaMatriculaNova As Integer, ByVal Fk_SituacaoNova As Integer, ByVal DataSituacaoNova As DateTime, ByVal ClassificacaoNova As Double, ByVal Fk_ModuloCurricular As Integer, ByVal NomeModulo As String, ByVal Fk_LinhaMatriculaModuloAntiga As Integer, ByVal NotaAntiga As Double, ByVal DataNotaAntiga As DateTime, ByVal Fk_LinhaMatriculaModuloNova As Integer, ByVal NotaNova As Double, ByVal DataNotaNova As DateTime, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)

            ' A fresh object, so Save inserts it.
            Dim item As New MatriculasRecuperadasLinhaMatricLOG()

            ' The parent foreign key is stored with no existence check here.
            item.Fk_MatriculaRecuperadaLOG = Fk_MatriculaRecuperadaLOG

            item.Fk_MatrizCurricular = Fk_MatrizCurricular

            item.Disciplina = Disciplina

            ' Each Antiga field has a Nova counterpart, and both sides are assigned independently;
            ' nothing here compares or derives one from the other.
            item.Fk_LinhaMatriculaAntiga = Fk_LinhaMatriculaAntiga

            item.Fk_SituacaoAntiga = Fk_SituacaoAntiga

            item.DataSituacaoAntiga = DataSituacaoAntiga

            item.ClassificacaoAntiga = ClassificacaoAntiga

            item.Fk_LinhaMatriculaNova = Fk_LinhaMatriculaNova

            item.Fk_SituacaoNova = Fk_SituacaoNova

            item.DataSituacaoNova = DataSituacaoNova

            item.ClassificacaoNova = ClassificacaoNova

            item.Fk_ModuloCurricular = Fk_ModuloCurricular

            item.NomeModulo = NomeModulo

            item.Fk_LinhaMatriculaModuloAntiga = Fk_LinhaMatriculaModuloAntiga

            item.NotaAntiga = NotaAntiga

            item.DataNotaAntiga = DataNotaAntiga

            item.Fk_LinhaMatriculaModuloNova = Fk_LinhaMatriculaModuloNova

            item.NotaNova = NotaNova

            item.DataNotaNova = DataNotaNova

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy


            ' Inserts the row with UserName as the acting user.
            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Datasource
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
          Public Sub Update(ByVal Pk_MatriculaRecuperadaLinhaMatricLOG As Integer, ByVal Fk_MatriculaRecuperadaLOG As Integer, ByVal Fk_MatrizCurricular As Integer, ByVal Disciplina As String, ByVal Fk_LinhaMatriculaAntiga As Integer, ByVal Fk_SituacaoAntiga As Integer, ByVal DataSituacaoAntiga As DateTime, ByVal ClassificacaoAntiga As Double, ByVal Fk_LinhaMatriculaNova As Integer, ByVal Fk_SituacaoNova As Integer, ByVal DataSituacaoNova As DateTime, ByVal ClassificacaoNova As Double, ByVal Fk_ModuloCurricular As Integer, ByVal NomeModulo As String, ByVal Fk_LinhaMatriculaModuloAntiga As Integer, ByVal NotaAntiga As Double, ByVal DataNotaAntiga As DateTime, ByVal Fk_LinhaMatriculaModuloNova As Integer, ByVal NotaNova As Double, ByVal DataNotaNova As DateTime, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' No read happens first, so all values come from the arguments.
            Dim item As New MatriculasRecuperadasLinhaMatricLOG()

            ' Switches Save from insert to update for this freshly built object.
            item.MarkOld()
            ' Completes the loaded-state setup that the update path relies on.
            item.IsLoaded = True

            ' The row key that the update targets.
            item.Pk_MatriculaRecuperadaLinhaMatricLOG = Pk_MatriculaRecuperadaLinhaMatricLOG

            item.Fk_MatriculaRecuperadaLOG = Fk_MatriculaRecuperadaLOG

            item.Fk_MatrizCurricular = Fk_MatrizCurricular

            item.Disciplina = Disciplina

            item.Fk_LinhaMatriculaAntiga = Fk_LinhaMatriculaAntiga

            item.Fk_SituacaoAntiga = Fk_SituacaoAntiga

            item.DataSituacaoAntiga = DataSituacaoAntiga

            item.ClassificacaoAntiga = ClassificacaoAntiga

            item.Fk_LinhaMatriculaNova = Fk_LinhaMatriculaNova

            item.Fk_SituacaoNova = Fk_SituacaoNova

            item.DataSituacaoNova = DataSituacaoNova

            item.ClassificacaoNova = ClassificacaoNova

            item.Fk_ModuloCurricular = Fk_ModuloCurricular

            item.NomeModulo = NomeModulo

            item.Fk_LinhaMatriculaModuloAntiga = Fk_LinhaMatriculaModuloAntiga

            item.NotaAntiga = NotaAntiga

            item.DataNotaAntiga = DataNotaAntiga

            item.Fk_LinhaMatriculaModuloNova = Fk_LinhaMatriculaModuloNova

            item.NotaNova = NotaNova

            item.DataNotaNova = DataNotaNova

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy


            ' Saves every assigned column through the update path; an unmatched key is not
            ' reported.
            item.Save(UserName)
        End Sub

    End Class


    #End Region

End Namespace
