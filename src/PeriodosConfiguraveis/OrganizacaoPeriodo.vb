Namespace OrmBaseDAL

    ''' <summary>A row of an identification-database table read as an object, keyed by its Id.</summary>
    Public Class OrmBase
        Public Property Id As Integer
    End Class

End Namespace

Namespace IdentOrmModel

    ''' <summary>An organisation of the school year into periods (D_Organizacao), e.g. semesters, with its periods.</summary>
    Public Class Organizacao
        Inherits OrmBaseDAL.OrmBase
        Public Property Designacao As String
        Public Property AnoLetivo As Integer
        Public Property Periodos As New List(Of OrganizacaoPeriodo)
    End Class

    ''' <summary>
    ''' One period of an organisation (D_OrganizacaoPeriodo): a base period, or an intercalar one
    ''' inside the base period IdOrganizacaoPeriodoBase. Organizacao is the organisation's designation.
    ''' </summary>
    Public Class OrganizacaoPeriodo
        Inherits OrmBaseDAL.OrmBase
        Public Property Organizacao As String
        Public Property Designacao As String
        Public Property DesignacaoExtensaIntercalarCurta As String
        Public Property Inicio As Date
        Public Property Fim As Date
        Public Property Intercalar As Boolean
        Public Property Ativo As Boolean
        Public Property IdOrganizacaoPeriodoBase As Integer
    End Class

End Namespace
