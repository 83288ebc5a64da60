' Gives data-bound pages create, read, update and delete access to MapaApuramentoMISI rows through
' SubSonic, and the DataObject and DataObjectMethod attributes let an ObjectDataSource find the
' default method for each operation. Reads load rows into a MapaApuramentoMISICollection. Writes
' copy each argument onto a fresh entity and call Save with UserName, which is cached per
' controller instance. Update marks its fresh entity as already stored, so Save overwrites an
' existing row instead of adding one.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DAL

Namespace DAL
	''' <summary>
	''' Controller class for MapaApuramentoMISI
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class MapaApuramentoMISIController
		' Preload our schema..
		Dim thisSchemaLoad As MapaApuramentoMISI = New MapaApuramentoMISI()
		''' <summary>
		''' Cache behind UserName; empty means not yet resolved, and once filled it is kept for the
		''' life of this controller instance.
		''' </summary>
		Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' An empty identity name leaves the cache empty, so the lookup is simply repeated
                ' on the next read.
                If strUserName.Length = 0 Then
                    ' Inside an ASP.NET request the request's user is used; with no HttpContext,
                    ' as on a background thread, the thread principal is used.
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
		''' The Query has no conditions, so every row of the table is loaded; LoadAndCloseReader
		''' closes the reader once the collection is filled.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As MapaApuramentoMISICollection
			Dim coll As New MapaApuramentoMISICollection()
			Dim qry As New Query(MapaApuramentoMISI.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
	
		''' <summary>
		''' Returns a collection rather than one entity: one row when the key matches
		''' PK_MapaApuramentoMISI, an empty collection when nothing does.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_MapaApuramentoMISI As Object) As MapaApuramentoMISICollection
			Dim coll As MapaApuramentoMISICollection = New MapaApuramentoMISICollection().Where("PK_MapaApuramentoMISI", Pk_MapaApuramentoMISI).Load()
			Return coll
		End Function
		
		''' <summary>
		''' The caller's Query is run unchanged, with no filter added here.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry as Query) As MapaApuramentoMISICollection
			Dim coll As New MapaApuramentoMISICollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		''' <summary>
		''' True only when the entity's Delete reports exactly one affected row; a key with no row
		''' yields 0 and so False.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_MapaApuramentoMISI As Object) As Boolean
			Return (MapaApuramentoMISI.Delete(Pk_MapaApuramentoMISI) = 1)
		End Function
		
		
		''' <summary>
		''' Same exactly-one-row test as Delete, but through the entity's Destroy; the False in the
		''' attribute keeps it from being the default delete method.
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, false)> _
		Public Function Destroy(ByVal Pk_MapaApuramentoMISI As Object) As Boolean
			Return (MapaApuramentoMISI.Destroy(Pk_MapaApuramentoMISI) = 1)
		End Function
		
	
		
		''' <summary>
		''' A new entity is unsaved, so Save inserts it. The Created and Modified arguments are
		''' stored as given, alongside the UserName passed to Save.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_Escola As Integer _
		    ,ByVal AnoCivil As Integer _
		    ,ByVal VencimentosAnual As Double _
		    ,ByVal VencimentosMes As Double _
		    ,ByVal SubRefeicaoAnual As Double _
		    ,ByVal SubRefeicaoMes As Double _
		    ,ByVal SegurancaSocial As Double _
		    ,ByVal CGASetDez As Double _
		    ,ByVal CGAJanAgo As Double _
		    ,ByVal Seguros As Double _
		    ,ByVal DespesasFunc As Double _
		    ,ByVal VencPsicologo As Double _
		    ,ByVal SegSocialPsicologo As Double _
		    ,ByVal SeguroPsicologo As Double _
		    ,ByVal CantinaPropria As Boolean _
		    ,ByVal VencCantina As Double _
		    ,ByVal SegSocialCantina As Double _
		    ,ByVal SeguroCantina As Double _
		    ,ByVal PrecoRefeicao As Double _
		    ,ByVal NumeroAlunos As Integer _
		    ,ByVal ValorGlobal As Double _
		    ,ByVal ValorContrato As Double _
		    ,ByVal ValorPago As Double _
		    ,ByVal ValorAditamento As Double _
		    ,ByVal CreatedOn As DateTime _
		    ,ByVal CreatedBy As String _
		    ,ByVal ModifiedOn As DateTime _
		    ,ByVal ModifiedBy As String _
		    ,ByVal NaoTemCantina As Boolean _
		    ,ByVal TotalRefeicoesEscalaoA As Integer _
		    ,ByVal TotalRefeicoesEscalaoB As Integer)
		
			Dim item As New MapaApuramentoMISI()
			
			item.Fk_Escola = Fk_Escola
			
			item.AnoCivil = AnoCivil
			
			item.VencimentosAnual = VencimentosAnual
			
			item.VencimentosMes = VencimentosMes
			
			item.SubRefeicaoAnual = SubRefeicaoAnual
			
			item.SubRefeicaoMes = SubRefeicaoMes
			
			item.SegurancaSocial = SegurancaSocial
			
			item.CGASetDez = CGASetDez
			
			item.CGAJanAgo = CGAJanAgo
			
			item.Seguros = Seguros
			
			item.DespesasFunc = DespesasFunc
			
			item.VencPsicologo = VencPsicologo
			
			item.SegSocialPsicologo = SegSocialPsicologo
			
			item.SeguroPsicologo = SeguroPsicologo
			
			item.CantinaPropria = CantinaPropria
			
			item.VencCantina = VencCantina
			
			item.SegSocialCantina = SegSocialCantina
			
			item.SeguroCantina = SeguroCantina
			
			item.PrecoRefeicao = PrecoRefeicao
			
			item.NumeroAlunos = NumeroAlunos
			
			item.ValorGlobal = ValorGlobal
			
			item.ValorContrato = ValorContrato
			
			item.ValorPago = ValorPago
			
			item.ValorAditamento = ValorAditamento
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.NaoTemCantina = NaoTemCantina
			
			item.TotalRefeicoesEscalaoA = TotalRefeicoesEscalaoA
			
			item.TotalRefeicoesEscalaoB = TotalRefeicoesEscalaoB
			
	
			' Nothing here catches exceptions, so a failure in Save reaches the caller, and the
			' new key is not returned.
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(ByVal Pk_MapaApuramentoMISI As Integer _
		    ,ByVal Fk_Escola As Integer _
		    ,ByVal AnoCivil As Integer _
		    ,ByVal VencimentosAnual As Double _
		    ,ByVal VencimentosMes As Double _
		    ,ByVal SubRefeicaoAnual As Double _
		    ,ByVal SubRefeicaoMes As Double _
		    ,ByVal SegurancaSocial As Double _
		    ,ByVal CGASetDez As Double _
		    ,ByVal CGAJanAgo As Double _
		    ,ByVal Seguros As Double _
		    ,ByVal DespesasFunc As Double _
		    ,ByVal VencPsicologo As Double _
		    ,ByVal SegSocialPsicologo As Double _
		    ,ByVal SeguroPsicologo As Double _
		    ,ByVal CantinaPropria As Boolean _
		    ,ByVal VencCantina As Double _
		    ,ByVal SegSocialCantina As Double _
		    ,ByVal SeguroCantina As Double _
		    ,ByVal PrecoRefeicao As Double _
		    ,ByVal NumeroAlunos As Integer _
		    ,ByVal ValorGlobal As Double _
		    ,ByVal ValorContrato As Double _
		    ,ByVal ValorPago As Double _
		    ,ByVal ValorAditamento As Double _
		    ,ByVal CreatedOn As DateTime _
		    ,ByVal CreatedBy As String _
		    ,ByVal ModifiedOn As DateTime _
		    ,ByVal ModifiedBy As String _
		    ,ByVal NaoTemCantina As Boolean _
		    ,ByVal TotalRefeicoesEscalaoA As Integer _
		    ,ByVal TotalRefeicoesEscalaoB As Integer)
		
			Dim item As New MapaApuramentoMISI()
            ' MarkOld and IsLoaded = True make the fresh entity look loaded from the database, so
            ' Save runs an update keyed on Pk_MapaApuramentoMISI; without them Save would insert a
            ' new row.
            item.MarkOld()
            item.IsLoaded = True
		
			' An Integer key left unset would be 0, so the caller's key decides which row is
			' written.
			item.Pk_MapaApuramentoMISI = Pk_MapaApuramentoMISI
			
			item.Fk_Escola = Fk_Escola
			
			item.AnoCivil = AnoCivil
			
			item.VencimentosAnual = VencimentosAnual
			
			item.VencimentosMes = VencimentosMes
			
			item.SubRefeicaoAnual = SubRefeicaoAnual
			
			item.SubRefeicaoMes = SubRefeicaoMes
			
			item.SegurancaSocial = SegurancaSocial
			
			item.CGASetDez = CGASetDez
			
			item.CGAJanAgo = CGAJanAgo
			
			item.Seguros = Seguros
			
			item.DespesasFunc = DespesasFunc
			
			item.VencPsicologo = VencPsicologo
			
			item.SegSocialPsicologo = SegSocialPsicologo
			
			item.SeguroPsicologo = SeguroPsicologo
			
			item.CantinaPropria = CantinaPropria
			
			item.VencCantina = VencCantina
			
			item.SegSocialCantina = SegSocialCantina
			
			item.SeguroCantina = SeguroCantina
			
			item.PrecoRefeicao = PrecoRefeicao
			
			item.NumeroAlunos = NumeroAlunos
			
			item.ValorGlobal = ValorGlobal
			
			item.ValorContrato = ValorContrato
			
			item.ValorPago = ValorPago
			
			item.ValorAditamento = ValorAditamento
			
			' Every column is assigned, including CreatedOn and CreatedBy, so callers must pass
			' the existing creation values or they are overwritten.
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.NaoTemCantina = NaoTemCantina
			
			item.TotalRefeicoesEscalaoA = TotalRefeicoesEscalaoA
			
			item.TotalRefeicoesEscalaoB = TotalRefeicoesEscalaoB
			
	        item.Save(UserName)
		End Sub
		
	End Class
End Namespace
