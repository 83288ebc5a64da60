' Reads and writes the DisciplinasMISI table for data-bound pages through its SubSonic entity and
' collection. It has the same three fetch methods as the other controllers, and the delete methods
' count success only when one row changes. Insert copies 29 column values and Update copies 30
' onto a new entity, then calls Save with the cached user name. The entity's columns are mostly
' strings, with CodDisc as the only integer other than the key, and no conversion or checking
' happens here.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	''' <summary>
	''' Controller class for DisciplinasMISI
	''' </summary>
	<DataObject()> _
	Public Class DisciplinasMISIController
		' Preload our schema..
		Dim thisSchemaLoad As DisciplinasMISI = New DisciplinasMISI()
		''' <summary>
		''' Holds the resolved user name; an empty value means not resolved yet, and an anonymous
		''' identity keeps it empty, so the lookup runs again on each read.
		''' </summary>
		Private strUserName As String = String.Empty
		
		''' <summary>
		''' The web user is used when an HttpContext exists, and the thread principal otherwise. A
		''' non-empty name found once stays for this instance, so an instance used across several
		''' callers keeps reporting the first name.
		''' </summary>
		Protected ReadOnly Property UserName() As String
			Get
				If strUserName.Length = 0 Then 
					If System.Web.HttpContext.Current IsNot Nothing Then
						strUserName = System.Web.HttpContext.Current.User.Identity.Name
					Else
						strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
					End If
				End If
				Return strUserName
			End Get
		End Property
		
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As DisciplinasMISICollection
			Dim coll As New DisciplinasMISICollection()
			' A query built from the schema alone has no filter, so every row in the table is
			' loaded into memory at once.
			Dim qry as Query = New Query(DisciplinasMISI.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
			
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_DisciplinasMISI As Object) As DisciplinasMISICollection
			' The key column is given by name as a string; a key that is not found gives an empty
			' collection.
			Dim coll as DisciplinasMISICollection = New DisciplinasMISICollection().Where("PK_DisciplinasMISI", Pk_DisciplinasMISI).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _ 
		Public Function FetchByQuery(ByVal qry As Query) As DisciplinasMISICollection
			' The caller decides the filter and order; this only runs the query and closes the
			' reader after loading.
			Dim coll as New DisciplinasMISICollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_DisciplinasMISI As Object) As Boolean
			' For example, a key that matches one row returns 1 and so True; a key that matches
			' none returns 0 and so False.
			Return  (DisciplinasMISI.Delete(Pk_DisciplinasMISI) = 1)
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_DisciplinasMISI As Object) As Boolean
			' Marked as the non-default delete for designers, with the same exactly-one-row rule.
			Return (DisciplinasMISI.Destroy(Pk_DisciplinasMISI) = 1)
		End Function
		
		''' <summary>
		''' ObjectDataSource passes values by parameter name, so these 29 names must match the bound
		''' fields; inside this method, Disciplina refers to the string parameter and not to the
		''' DAL.Disciplina type.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(CodDisc As Int32,Disciplina As String,TemParametro As String,Observacoes As String,PreEscolar As String,BasReg1C As String,BasReg2C As String,BasReg3C As String,BasRec1C As String,BasRec2C As String,BasRec3C As String,Sec_Regular_CursosGeral As String,Sec_Regular_CursosCH As String,Sec_Regular_CursosTecnologicos As String,Sec_Regular_Artistico As String,Sec_PlanosProprios As String,Sec_Profissional As String,Sec_Recorrente_CursosCH As String,Sec_Recorrente_CursosTecnologicos As String,Sec_Recorrente_Artistico As String,Cef As String,Efa As String,Artistico_Musica As String,Artistico_Danca As String,Cet As String,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String)
			Dim item As New DisciplinasMISI()
			
					item.CodDisc = CodDisc
					
					item.Disciplina = Disciplina
					
					item.TemParametro = TemParametro
					
					item.Observacoes = Observacoes
					
					item.PreEscolar = PreEscolar
					
					item.BasReg1C = BasReg1C
					
					item.BasReg2C = BasReg2C
					
					item.BasReg3C = BasReg3C
					
					item.BasRec1C = BasRec1C
					
					item.BasRec2C = BasRec2C
					
					item.BasRec3C = BasRec3C
					
					item.Sec_Regular_CursosGeral = Sec_Regular_CursosGeral
					
					item.Sec_Regular_CursosCH = Sec_Regular_CursosCH
					
					item.Sec_Regular_CursosTecnologicos = Sec_Regular_CursosTecnologicos
					
					item.Sec_Regular_Artistico = Sec_Regular_Artistico
					
					item.Sec_PlanosProprios = Sec_PlanosProprios
					
					item.Sec_Profissional = Sec_Profissional
					
					item.Sec_Recorrente_CursosCH = Sec_Recorrente_CursosCH
					
					item.Sec_Recorrente_CursosTecnologicos = Sec_Recorrente_CursosTecnologicos
					
					item.Sec_Recorrente_Artistico = Sec_Recorrente_Artistico
					
					item.Cef = Cef
					
					item.Efa = Efa
					
					item.Artistico_Musica = Artistico_Musica
					
					item.Artistico_Danca = Artistico_Danca
					
					item.Cet = Cet
					
					item.CreatedOn = CreatedOn
					
					item.CreatedBy = CreatedBy
					
					item.ModifiedOn = ModifiedOn
					
					item.ModifiedBy = ModifiedBy
	
			' A fresh, unloaded item, so Save inserts it and the key is not supplied.
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_DisciplinasMISI As Int32, CodDisc As Int32, Disciplina As String, TemParametro As String, Observacoes As String, PreEscolar As String, BasReg1C As String, BasReg2C As String, BasReg3C As String, BasRec1C As String, BasRec2C As String, BasRec3C As String, Sec_Regular_CursosGeral As String, Sec_Regular_CursosCH As String, Sec_Regular_CursosTecnologicos As String, Sec_Regular_Artistico As String, Sec_PlanosProprios As String, Sec_Profissional As String, Sec_Recorrente_CursosCH As String, Sec_Recorrente_CursosTecnologicos As String, Sec_Recorrente_Artistico As String, Cef As String, Efa As String, Artistico_Musica As String, Artistico_Danca As String, Cet As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
			Dim item As New DisciplinasMISI()
			' Flags the item as existing without loading it, so Save updates the row with key
			' Pk_DisciplinasMISI. All 29 other columns, including CreatedOn and CreatedBy, are
			' overwritten, so leaving any one out blanks it rather than keeping the stored value.
			item.MarkOld()
			item.IsLoaded = True

					item.Pk_DisciplinasMISI = Pk_DisciplinasMISI
					
					item.CodDisc = CodDisc
					
					item.Disciplina = Disciplina
					
					item.TemParametro = TemParametro
					
					item.Observacoes = Observacoes
					
					item.PreEscolar = PreEscolar
					
					item.BasReg1C = BasReg1C
					
					item.BasReg2C = BasReg2C
					
					item.BasReg3C = BasReg3C
					
					item.BasRec1C = BasRec1C
					
					item.BasRec2C = BasRec2C
					
					item.BasRec3C = BasRec3C
					
					item.Sec_Regular_CursosGeral = Sec_Regular_CursosGeral
					
					item.Sec_Regular_CursosCH = Sec_Regular_CursosCH
					
					item.Sec_Regular_CursosTecnologicos = Sec_Regular_CursosTecnologicos
					
					item.Sec_Regular_Artistico = Sec_Regular_Artistico
					
					item.Sec_PlanosProprios = Sec_PlanosProprios
					
					item.Sec_Profissional = Sec_Profissional
					
					item.Sec_Recorrente_CursosCH = Sec_Recorrente_CursosCH
					
					item.Sec_Recorrente_CursosTecnologicos = Sec_Recorrente_CursosTecnologicos
					
					item.Sec_Recorrente_Artistico = Sec_Recorrente_Artistico
					
					item.Cef = Cef
					
					item.Efa = Efa
					
					item.Artistico_Musica = Artistico_Musica
					
					item.Artistico_Danca = Artistico_Danca
					
					item.Cet = Cet
					
					item.CreatedOn = CreatedOn
					
					item.CreatedBy = CreatedBy
					
					item.ModifiedOn = ModifiedOn
					
					item.ModifiedBy = ModifiedBy
	
			' The flags set above make this Save an update, and it passes the same cached user
			' name as Insert.
			item.Save(UserName)
		End Sub
		
	End Class
End Namespace
