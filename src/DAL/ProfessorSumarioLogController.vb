' Gives data-bound pages and other callers a typed gateway to ProfessorSumarioLog rows. Three
' fetch methods fill a ProfessorSumarioLogCollection from the whole schema, from a key filter or
' from a caller-built Query. The two delete methods pass a key to the entity's own static calls.
' Insert and Update copy their arguments onto a fresh ProfessorSumarioLog and save it under the
' name returned by UserName. That name is read once and then kept in strUserName for the rest of
' the controller's life.
Option Strict Off

Imports SubSonic
Imports System
Imports System.ComponentModel
Imports SubSonic.Utilities


Namespace DAL


#Region "Controller"
''' <summary>
''' Controller class for ProfessorSumarioLog
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProfessorSumarioLogController
		
		Private thisSchemaLoad As ProfessorSumarioLog
    ''' <summary>
    ''' Cache for UserName. An empty value means not yet read, so an empty name found by a lookup is
    ''' read again on the next call.
    ''' </summary>
    Private strUserName As String = String.Empty
    
    
    Public Sub New()
        thisSchemaLoad = New ProfessorSumarioLog()
    End Sub
    
    
    ''' <summary>
    ''' Name passed to Save as the acting user. Inside a web request it comes from the request's
    ''' user, otherwise from the thread's principal. For example, an anonymous request gives an
    ''' empty name, which is not kept, so each call looks it up again.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get
		
        If strUserName.Length = 0
            
            ' HttpContext.Current is Nothing outside a web request, hence the fallback to the
            ' thread principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
            
                strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Return strUserName
                
            Else
            
                strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                Return strUserName
                
            End If
		
        Else
		
        Return strUserName
		
        End If
		End Get
        
    End Property
  
      
    ''' <summary>
    ''' The DataObject attributes let designer tools such as ObjectDataSource list this as the
    ''' default select method.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, true)> _
    Public Function FetchAll() As ProfessorSumarioLogCollection
    
        Dim coll As New ProfessorSumarioLogCollection()
        ' A Query built only from the schema has no filter, so every row of the table is read.
        Dim qry As New Query(ProfessorSumarioLog.Schema)
        ' LoadAndCloseReader fills the collection and closes the reader, so no reader stays open
        ' after return.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        
        Return coll
        
    End Function

     
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(Pk_ProfessorSumarioLog as Object) As ProfessorSumarioLogCollection
		
        ' Returns a collection rather than one item, and it is empty when no row has that key. The
        ' string must match the table's key column.
        Dim coll = New ProfessorSumarioLogCollection().Where("PK_ProfessorSumarioLog", Pk_ProfessorSumarioLog).Load()
        Return coll
        
    End Function

    
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As ProfessorSumarioLogCollection
    
        ' The caller builds the query, so its table and filters decide which rows are loaded.
        Dim coll As New ProfessorSumarioLogCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
        
    End Function
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, true)> _
    Public Function Delete(Pk_ProfessorSumarioLog as Object) As Boolean
        ' True only when the entity's static Delete returns exactly 1. Any other result, 0
        ' included, gives False.
        Return (ProfessorSumarioLog.Delete(Pk_ProfessorSumarioLog) = 1)
    End Function
    
    
    ''' <summary>
    ''' Marked as a non-default delete method, so designer tools pick Delete first. Its result is
    ''' judged the same way: True only for exactly 1.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, false)> _
    Public Function Destroy(Pk_ProfessorSumarioLog as Object) As Boolean
        Return (ProfessorSumarioLog.Destroy(Pk_ProfessorSumarioLog) = 1)
    End Function
    
	
	
	
	
    <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
    Public Sub Insert( _
		ByVal Fk_Sumario As  Integer, _
		ByVal Fk_ProfessorInicial As  Integer, _
		ByVal DataSumarioInicial As  DateTime, _
		ByVal Fk_TempoLectivoInicial As  Integer, _
		ByVal Fk_TurmaInicial As  Integer, _
		ByVal Fk_OfertaTurnoInicial As  Integer, _
		ByVal Fk_DisciplinaInicial As  Integer, _
		ByVal NumeroSumarioInicial As  Integer, _
		ByVal DescricaoInicial As  String, _
		ByVal Fk_DistribuicaoModuloInicial As  Integer, _
		ByVal HoraInicioInicial As  String, _
		ByVal HoraFimInicial As  String, _
		ByVal Fk_Professor As  Integer, _
		ByVal DataSumario As  DateTime, _
		ByVal Fk_TempoLectivo As  Integer, _
		ByVal Fk_Turma As  Integer, _
		ByVal Fk_OfertaTurno As  Integer, _
		ByVal Fk_Disciplina As  Integer, _
		ByVal NumeroSumario As  Integer, _
		ByVal Descricao As  String, _
		ByVal Fk_DistribuicaoModulo As  Integer, _
		ByVal HoraInicio As  String, _
		ByVal HoraFim As  String, _
		ByVal Fk_Utilizador As  Integer, _
		ByVal TipoUtilizador As  String, _
		ByVal EnderecoIP As  String, _
		ByVal CreatedOn As  DateTime, _
		ByVal CreatedBy As  String, _
		ByVal ModifiedOn As  DateTime, _
		ByVal ModifiedBy As  String _
	)
    
	    ' A new object counts as a new row, so Save adds it instead of updating one. No key is set
	    ' here.
	    Dim item As New ProfessorSumarioLog()
		
		item.Fk_Sumario = Fk_Sumario
		
		item.Fk_ProfessorInicial = Fk_ProfessorInicial
		
		item.DataSumarioInicial = DataSumarioInicial
		
		item.Fk_TempoLectivoInicial = Fk_TempoLectivoInicial
		
		item.Fk_TurmaInicial = Fk_TurmaInicial
		
		item.Fk_OfertaTurnoInicial = Fk_OfertaTurnoInicial
		
		item.Fk_DisciplinaInicial = Fk_DisciplinaInicial
		
		item.NumeroSumarioInicial = NumeroSumarioInicial
		
		item.DescricaoInicial = DescricaoInicial
		
		item.Fk_DistribuicaoModuloInicial = Fk_DistribuicaoModuloInicial
		
		item.HoraInicioInicial = HoraInicioInicial
		
		item.HoraFimInicial = HoraFimInicial
		
		item.Fk_Professor = Fk_Professor
		
		item.DataSumario = DataSumario
		
		item.Fk_TempoLectivo = Fk_TempoLectivo
		
		item.Fk_Turma = Fk_Turma
		
		item.Fk_OfertaTurno = Fk_OfertaTurno
		
		item.Fk_Disciplina = Fk_Disciplina
		
		item.NumeroSumario = NumeroSumario
		
		item.Descricao = Descricao
		
		item.Fk_DistribuicaoModulo = Fk_DistribuicaoModulo
		
		item.HoraInicio = HoraInicio
		
		item.HoraFim = HoraFim
		
		item.Fk_Utilizador = Fk_Utilizador
		
		item.TipoUtilizador = TipoUtilizador
		
		item.EnderecoIP = EnderecoIP
		
		' Audit columns are taken from the caller as given. Nothing here fills them from the clock
		' or from UserName.
		item.CreatedOn = CreatedOn
		
		item.CreatedBy = CreatedBy
		
		item.ModifiedOn = ModifiedOn
		
		item.ModifiedBy = ModifiedBy
		
	    ' Save receives UserName as the acting user, and the row is written only at this point.
	    item.Save(UserName)
    End Sub
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
   Public Sub Update( _
		ByVal Pk_ProfessorSumarioLog As Integer, _
		ByVal Fk_Sumario As  Integer, _
		ByVal Fk_ProfessorInicial As  Integer, _
		ByVal DataSumarioInicial As  DateTime, _
		ByVal Fk_TempoLectivoInicial As  Integer, _
		ByVal Fk_TurmaInicial As  Integer, _
		ByVal Fk_OfertaTurnoInicial As  Integer, _
		ByVal Fk_DisciplinaInicial As  Integer, _
		ByVal NumeroSumarioInicial As  Integer, _
		ByVal DescricaoInicial As  String, _
		ByVal Fk_DistribuicaoModuloInicial As  Integer, _
		ByVal HoraInicioInicial As  String, _
		ByVal HoraFimInicial As  String, _
		ByVal Fk_Professor As  Integer, _
		ByVal DataSumario As  DateTime, _
		ByVal Fk_TempoLectivo As  Integer, _
		ByVal Fk_Turma As  Integer, _
		ByVal Fk_OfertaTurno As  Integer, _
		ByVal Fk_Disciplina As  Integer, _
		ByVal NumeroSumario As  Integer, _
		ByVal Descricao As  String, _
		ByVal Fk_DistribuicaoModulo As  Integer, _
		ByVal HoraInicio As  String, _
		ByVal HoraFim As  String, _
		ByVal Fk_Utilizador As  Integer, _
		ByVal TipoUtilizador As  String, _
		ByVal EnderecoIP As  String, _
		ByVal CreatedOn As  DateTime, _
		ByVal CreatedBy As  String, _
		ByVal ModifiedOn As  DateTime, _
		ByVal ModifiedBy As  String _
	)
   
	    ' Update builds the row from its arguments alone without reading the stored one. Every
	    ' column, the Inicial and audit ones included, therefore gets the value passed in.
	    Dim item As New ProfessorSumarioLog()
		
		' MarkOld and IsLoaded make the fresh object look like a row already read from the
		' database. Save then writes an update instead of adding a row; without them the call
		' would insert a new record.
		item.MarkOld()
		item.IsLoaded = True
		
		' The key chooses the row that the update targets.
		item.Pk_ProfessorSumarioLog = Pk_ProfessorSumarioLog
		
		item.Fk_Sumario = Fk_Sumario
		
		item.Fk_ProfessorInicial = Fk_ProfessorInicial
		
		item.DataSumarioInicial = DataSumarioInicial
		
		item.Fk_TempoLectivoInicial = Fk_TempoLectivoInicial
		
		item.Fk_TurmaInicial = Fk_TurmaInicial
		
		item.Fk_OfertaTurnoInicial = Fk_OfertaTurnoInicial
		
		item.Fk_DisciplinaInicial = Fk_DisciplinaInicial
		
		item.NumeroSumarioInicial = NumeroSumarioInicial
		
		item.DescricaoInicial = DescricaoInicial
		
		item.Fk_DistribuicaoModuloInicial = Fk_DistribuicaoModuloInicial
		
		item.HoraInicioInicial = HoraInicioInicial
		
		item.HoraFimInicial = HoraFimInicial
		
		item.Fk_Professor = Fk_Professor
		
		item.DataSumario = DataSumario
		
		item.Fk_TempoLectivo = Fk_TempoLectivo
		
		item.Fk_Turma = Fk_Turma
		
		item.Fk_OfertaTurno = Fk_OfertaTurno
		
		item.Fk_Disciplina = Fk_Disciplina
		
		item.NumeroSumario = NumeroSumario
		
		item.Descricao = Descricao
		
		item.Fk_DistribuicaoModulo = Fk_DistribuicaoModulo
		
		item.HoraInicio = HoraInicio
		
		item.HoraFim = HoraFim
		
		item.Fk_Utilizador = Fk_Utilizador
		
		item.TipoUtilizador = TipoUtilizador
		
		item.EnderecoIP = EnderecoIP
		
		item.CreatedOn = CreatedOn
		
		item.CreatedBy = CreatedBy
		
		item.ModifiedOn = ModifiedOn
		
		item.ModifiedBy = ModifiedBy
		
	    ' Same save path as Insert, with UserName as the acting user.
	    item.Save(UserName)
    End Sub
    
		
End Class
#End Region

End Namespace
