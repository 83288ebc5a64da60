Class Prof_2012580
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.580"

    Public Overrides Function Version() As String
        Return "2012.580"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 4, 19, 17, 30, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' The column must exist before the UPDATE below writes to it.
        CriaCampo("SubsonicProvider", "LocalidadeImpressao", "D_Escola", "VARCHAR(255) NULL", Nothing)

        Dim escola As New DAL.Escola(pkEscola)

        Dim localidade As String = ""

        ' The parish is used only when the flag has a value and is true. Otherwise the
        ' municipality is used. If the lookup record is new, the value stays empty.
        If escola.ImprimeFreguesiaNosMapasHasValue AndAlso escola.ImprimeFreguesiaNosMapas Then
            Dim freguesia As New DAL.FreguesiasMISI(escola.Fk_Freguesia)
            If Not freguesia.IsNew Then
                localidade = freguesia.Freguesia
            End If
        Else
            Dim concelho As New DAL.ConcelhosMISI(escola.Fk_Concelho)
            If Not concelho.IsNew Then
                localidade = concelho.Concelho
            End If
        End If

        ' Single quotes are doubled to keep names with apostrophes inside the literal. The
        ' UPDATE is restricted to this school's row by its primary key.
        Dim sql As String = String.Format("UPDATE D_Escola SET LocalidadeImpressao = '{0}' WHERE {1} = @PkEscola;", Replace(localidade, "'", "''"), DAL.Escola.Columns.Pk_Escola)
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance("SubsonicProvider").DefaultConnectionString, sql, GalmelioMais.Core.SQL.Parameter("PkEscola", pkEscola))
    End Sub

End Class
