' Holds one dated entry with an Integer key, main text, a UtilService.ClassesEventos value and
' extra text, all set by a single five-argument constructor and exposed through plain get/set
' properties. The BriteRix.DAL import is what lets UtilService resolve in this file.
Imports BriteRix.DAL

Namespace DALDTOs
Public Class DTOEvento

#Region "Propriedades"

  ''' <summary>
  ''' Stored as Date, unlike the text dates in sibling classes here, so callers get a typed value
  ''' and no string parsing is needed.
  ''' </summary>
  Private _data As Date
  Public Property Data() As Date
    Get
      Return _data
    End Get
    Set(value As Date)
      _data = value
    End Set
  End Property

  Private _fkTempoLectivo As Integer
  Public Property FK_TempoLectivo() As Integer
    Get
      Return _fkTempoLectivo
    End Get
    Set(value As Integer)
      _fkTempoLectivo = value
    End Set
  End Property

  Private _texto As String
  Public Property Texto() As String
    Get
      Return _texto
    End Get
    Set(value As String)
      _texto = value
    End Set
  End Property

  Private _tipo As UtilService.ClassesEventos
  Public Property Tipo() As UtilService.ClassesEventos
    Get
      Return _tipo
    End Get
    Set(value As UtilService.ClassesEventos)
      _tipo = value
    End Set
  End Property

  Private _textoAdicional As String
  Public Property TextoAdicional() As String
    Get
      Return _textoAdicional
    End Get
    Set(value As String)
      _textoAdicional = value
    End Set
  End Property

#End Region

#Region "Construtor"

  Sub New(data As Date, fkTempoLectivo As Integer, texto As String, tipo As UtilService.ClassesEventos, textoAdicional As String)
    _data = data
    _fkTempoLectivo = fkTempoLectivo
    _texto = texto
    _tipo = tipo
    _textoAdicional = textoAdicional
  End Sub

#End Region

End Class
End Namespace
