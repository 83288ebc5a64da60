Namespace Integradores

    ''' <summary>Courses that the steps name by key: the value is the course's PK_Curso.</summary>
    Public Enum Cursos
        Eletrotecnia_SoftSkills_5187 = 5187
        ArtesDoEspetaculo_SoftSkills_5225 = 5225
        ComunicacaoMarketingDigital_SoftSkills_5238 = 5238
    End Enum

End Namespace
