' Renames a group of courses in C_Curso by dropping the leading 'Técnico de ' from their names,
' sending every rename in one batch to the default provider.
Imports GalmelioMais.Core
Imports SubSonic

Class Prof_2012398
    Inherits AtualizacaoHelper
    Implements IUpdateBD


    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' Statements are appended to one string, each ending in a semicolon, and then run with a
        ' single SQL.X call.
        Dim SQLQuery As String

        'ARTES DO ESPECTÁCULO - CENOGRAFIA, FIGURINOS E ADEREÇOS
        SQLQuery = "UPDATE C_Curso SET Nome = 'Artes do Espectáculo - Cenografia, Figurinos Adereços (A Partir De 2006/2007)' WHERE (Nome = 'Técnico de Artes do Espectáculo - Cenografia, Figurinos Adereços (A Partir De 2006/2007)'); "

        'ARTES DO ESPECTÁCULO - INTERPRETAÇÃO
        SQLQuery += "UPDATE C_Curso SET Nome = 'Artes do Espectáculo - Interpretação (A Partir De 2006/2007)' WHERE (Nome = 'Técnico de Artes do Espectáculo - Interpretação (A Partir De 2006/2007)'); "

        'ARTES DO ESPECTÁCULO - INTERPRETAÇÃO E ANIMAÇÃO CIRCENSES
        SQLQuery += "UPDATE C_Curso SET Nome = 'Artes do Espectáculo - Interpretação e Animação Circenses (A Partir De 2006/2007)' WHERE (Nome = 'Técnico de Artes do Espectáculo - Interpretação e Animação Circenses (A Partir De 2006/2007)'); "

        'ARTES DO ESPECTÁCULO - LUZ, SOM E EFEITOS CÉNICOS
        SQLQuery += "UPDATE C_Curso SET Nome = 'Artes do Espectáculo - Luz, Som e Efeitos Cénicos (A Partir De 2006/2007)' WHERE (Nome = 'Técnico de Artes do Espectáculo - Luz, Som e Efeitos Cénicos (A Partir De 2006/2007)'); "
        ' The Luz, Som e Efeitos Cénicos course has two variants, 2006/2007 and 2005/2006, so it
        ' needs two statements. Each WHERE matches only the old full name, so rows already renamed
        ' are left alone and a rerun changes nothing.
        SQLQuery += "UPDATE C_Curso SET Nome = 'Artes do Espectáculo - Luz, Som e Efeitos Cénicos (A Partir De 2005/2006)' WHERE (Nome = 'Técnico de Artes do Espectáculo - Luz, Som e Efeitos Cénicos (A Partir De 2005/2006)'); "

        ' Uses the fixed provider name. pkEscola is not read, so the renames apply to the matching
        ' rows whatever school is passed in.
        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLQuery, SQL.EmptyParam)

    End Sub

    ''' <summary>
    ''' Version label matching the class name.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.398"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 9, 13, 19, 40, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point required by IUpdateBD, delegating to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

End Class
