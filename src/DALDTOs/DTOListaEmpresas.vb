' Carries one company record as plain data, holding its own PK_Empresa alongside FK_CodigoPostal
' and the CP4, CP3 and Localidade text stored next to that key. The constructor takes sixteen
' arguments in the same order as the properties and copies each into its backing field. Nothing is
' validated or trimmed, so a Nothing string stays Nothing.
Namespace DALDTOs
Public Class DTOListaEmpresas
    Public Property PK_Empresa As Integer
    Public Property DesignacaoSocial As String
    Public Property NIF As String
    Public Property Morada As String
    Public Property FK_CodigoPostal As Integer
    Public Property CP4 As String
    Public Property CP3 As String
    Public Property Localidade As String
    Public Property Telefone As String
    Public Property Email As String
    Public Property NaturezaJuridica As String
    Public Property ActividadePrincipal As String
    Public Property CAE As Integer
    Public Property Observacoes As String
    Public Property RepresentanteEmpresa As String
    Public Property CargoRepresentante As String

    ''' <summary>
    ''' Argument order must match the property list exactly: swapping two adjacent String
    ''' parameters, such as CodigoCP4 and CodigoCP3, still compiles but stores each value in the
    ''' other property.
    ''' </summary>
    Public Sub New(ByVal PKEmpresa As Integer, ByVal NomeEmpresa As String, _
                   ByVal NIFEmpresa As String, ByVal MoradaEmpresa As String, _
                   FKCodigoPostal As Integer, ByVal CodigoCP4 As String, ByVal CodigoCP3 As String, _
                   ByVal CodigoLocalidade As String, ByVal Telef As String, _
                   ByVal Mail As String, ByVal Natureza As String, ByVal Actividade As String, _
                   ByVal CAEEmpresa As Integer, ByVal OBS As String, _
                   ByVal Representante As String, ByVal CargodoRepresentante As String)
        _PK_Empresa = PKEmpresa
        _DesignacaoSocial = NomeEmpresa
        _NIF = NIFEmpresa
        _Morada = MoradaEmpresa
        _FK_CodigoPostal = FKCodigoPostal
        _CP4 = CodigoCP4
        _CP3 = CodigoCP3
        _Localidade = CodigoLocalidade
        _Telefone = Telef
        _Email = Mail
        _NaturezaJuridica = Natureza
        _ActividadePrincipal = Actividade
        _CAE = CAEEmpresa
        _Observacoes = OBS
        _RepresentanteEmpresa = Representante
        _CargoRepresentante = CargodoRepresentante
    End Sub
End Class
End Namespace
