' Holds one MonitorEmpresa record: its own key, the FK_Empresa it points to, and five text fields,
' Nome, NomeReduzido, Cargo, Telefone and Email. Values enter through the constructor and can be
' replaced later through the wrapper properties. Each wrapper reads or writes its private field
' with no checks.
Namespace DALDTOs
Public Class DTOMonitorEmpresa
    Private _PK_MonitorEmpresa As Integer
    ''' <summary>
    ''' Only an Integer key is kept for the related Empresa, and no related object is loaded or
    ''' verified here.
    ''' </summary>
    Private _FK_Empresa As Integer
    Private _Nome As String
    Private _NomeReduzido As String
    Private _Cargo As String
    ''' <summary>
    ''' Telefone and Email are plain strings with no format validation, so any text, an empty string
    ''' or Nothing is stored as passed.
    ''' </summary>
    Private _Telefone As String
    Private _Email As String

    Public Property PK_MonitorEmpresa() As Integer
        Get
            Return _PK_MonitorEmpresa
        End Get
        Set(ByVal value As Integer)
            _PK_MonitorEmpresa = value
        End Set
    End Property

    Public Property FK_Empresa() As Integer
        Get
            Return _FK_Empresa
        End Get
        Set(ByVal value As Integer)
            _FK_Empresa = value
        End Set
    End Property

    Public Property Nome() As String
        Get
            Return _Nome
        End Get
        Set(ByVal value As String)
            _Nome = value
        End Set
    End Property

    Public Property NomeReduzido() As String
        Get
            Return _NomeReduzido
        End Get
        Set(ByVal value As String)
            _NomeReduzido = value
        End Set
    End Property

    Public Property Cargo() As String
        Get
            Return _Cargo
        End Get
        Set(ByVal value As String)
            _Cargo = value
        End Set
    End Property

    Public Property Telefone() As String
        Get
            Return _Telefone
        End Get
        Set(ByVal value As String)
            _Telefone = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property

    ''' <summary>
    ''' The five text parameters follow the two Integer keys and are all Strings. Passing them out
    ''' of order still compiles, and would, for example, silently store the Cargo text in Nome.
    ''' </summary>
    Public Sub New(PKMonitorEmpresa As Integer, _
                    FKEmpresa As Integer, _
                    NomeMonitor As String, _
                    NomeMonitorReduzido As String, _
                    CargoMonitor As String, _
                    TelefoneMonitor As String, _
                    EmailMonitor As String)

        Me._PK_MonitorEmpresa = PKMonitorEmpresa
        Me._FK_Empresa = FKEmpresa
        Me._Nome = NomeMonitor
        Me._NomeReduzido = NomeMonitorReduzido
        Me._Cargo = CargoMonitor
        Me._Telefone = TelefoneMonitor
        Me._Email = EmailMonitor
    End Sub


End Class
End Namespace
