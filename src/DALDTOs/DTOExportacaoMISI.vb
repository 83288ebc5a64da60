' Holds fourteen values for one record: an Integer key, a year as both Integer and text, two more
' Integers, four free strings, a Boolean flag, a path string, an error-report string, a date
' string and a version string. Each value sits in a private field behind a get/set property that
' assigns and returns it unchanged, with no checks. The single constructor fills all fourteen in
' declaration order, so every field, including the flag and the report, must be known when the
' object is created or overwritten later through its setter.
Namespace DALDTOs
Public Class DTOExportacaoMISI

#Region "Propriedades"

  Private _PK_Exportacao As Integer
  Public Property PK_Exportacao() As Integer
    Get
      Return _PK_Exportacao
    End Get
    Set(value As Integer)
      _PK_Exportacao = value
    End Set
  End Property

  ''' <summary>
  ''' The Integer and text forms of the year are stored independently; nothing derives one from the
  ''' other, so a caller changing one must also change the other to keep them consistent.
  ''' </summary>
  Private _AnoLectivo_Inteiro As Integer
  Public Property AnoLectivo_Inteiro() As Integer
    Get
      Return _AnoLectivo_Inteiro
    End Get
    Set(value As Integer)
      _AnoLectivo_Inteiro = value
    End Set
  End Property

  Private _AnoLectivo_Texto As String
  Public Property AnoLectivo_Texto() As String
    Get
      Return _AnoLectivo_Texto
    End Get
    Set(value As String)
      _AnoLectivo_Texto = value
    End Set
  End Property

  Private _Ano_Economico As Integer
  Public Property Ano_Economico() As Integer
    Get
      Return _Ano_Economico
    End Get
    Set(value As Integer)
      _Ano_Economico = value
    End Set
  End Property

  Private _Momento_Envio As Integer
  Public Property Momento_Envio() As Integer
    Get
      Return _Momento_Envio
    End Get
    Set(value As Integer)
      _Momento_Envio = value
    End Set
  End Property

  Private _Nome_Responsavel As String
  Public Property Nome_Responsavel() As String
    Get
      Return _Nome_Responsavel
    End Get
    Set(value As String)
      _Nome_Responsavel = value
    End Set
  End Property

  Private _Email_Responsavel As String
  Public Property Email_Responsavel() As String
    Get
      Return _Email_Responsavel
    End Get
    Set(value As String)
      _Email_Responsavel = value
    End Set
  End Property

  Private _Telefone_Responsavel As String
  Public Property Telefone_Responsavel() As String
    Get
      Return _Telefone_Responsavel
    End Get
    Set(value As String)
      _Telefone_Responsavel = value
    End Set
  End Property

  Private _Fax_Responsavel As String
  Public Property Fax_Responsavel() As String
    Get
      Return _Fax_Responsavel
    End Get
    Set(value As String)
      _Fax_Responsavel = value
    End Set
  End Property

  ''' <summary>
  ''' Would default to False if never assigned, but the constructor always assigns it, so its value
  ''' is whatever the caller passed.
  ''' </summary>
  Private _Envio_Sucesso As Boolean
  Public Property Envio_Sucesso() As Boolean
    Get
      Return _Envio_Sucesso
    End Get
    Set(value As Boolean)
      _Envio_Sucesso = value
    End Set
  End Property

  Private _Caminho_GravouFicheiro As String
  Public Property Caminho_GravouFicheiro() As String
    Get
      Return _Caminho_GravouFicheiro
    End Get
    Set(value As String)
      _Caminho_GravouFicheiro = value
    End Set
  End Property

  Private _Relatorio_Erro As String
  Public Property Relatorio_Erro() As String
    Get
      Return _Relatorio_Erro
    End Get
    Set(value As String)
      _Relatorio_Erro = value
    End Set
  End Property

  ''' <summary>
  ''' A String, not a Date: the value is neither parsed nor formatted here, so its layout depends
  ''' entirely on the code that creates the object.
  ''' </summary>
  Private _Data_Envio As String
  Public Property Data_Envio() As String
    Get
      Return _Data_Envio
    End Get
    Set(value As String)
      _Data_Envio = value
    End Set
  End Property

  Private _Versao_Software As String
  Public Property Versao_Software() As String
    Get
      Return _Versao_Software
    End Get
    Set(value As String)
      _Versao_Software = value
    End Set
  End Property

#End Region

#Region "Construtor"

  ''' <summary>
  ''' Arguments are matched by position; nine of the fourteen parameters are String and many of them
  ''' are adjacent, so a swapped pair compiles silently and stores text in the wrong property.
  ''' </summary>
  Sub New(PKExportacao As Integer,
          AnoLectivoInteiro As Integer,
          AnoLectivoTexto As String,
          AnoEconomico As Integer,
          MomentoEnvio As Integer,
          NomeResponsavel As String,
          EmailResponsavel As String,
          TelefoneResponsavel As String,
          FaxResponsavel As String,
          EnvioSucesso As Boolean,
          CaminhoGravouFicheiro As String,
          RelatorioErro As String,
          DataEnvio As String,
          VersaoSoftware As String)
    _PK_Exportacao = PKExportacao
    _AnoLectivo_Inteiro = AnoLectivoInteiro
    _AnoLectivo_Texto = AnoLectivoTexto
    _Ano_Economico = AnoEconomico
    _Momento_Envio = MomentoEnvio
    _Nome_Responsavel = NomeResponsavel
    _Email_Responsavel = EmailResponsavel
    _Telefone_Responsavel = TelefoneResponsavel
    _Fax_Responsavel = FaxResponsavel
    _Envio_Sucesso = EnvioSucesso
    _Caminho_GravouFicheiro = CaminhoGravouFicheiro
    _Relatorio_Erro = RelatorioErro
    _Data_Envio = DataEnvio
    _Versao_Software = VersaoSoftware
  End Sub

#End Region

End Class
End Namespace
