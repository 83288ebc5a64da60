''' <summary>
''' Creates M_ModulosFCTPeso with primary key PK_ModuloFCTPeso through AtualizacaoHelper.CriaTabela,
''' from a map of column names to SQL types. The map holds three nullable INT offer keys, one per
''' school year, and four nullable FLOAT weights, one per year plus PesoUFCDS. It also holds the
''' nullable BIT UsarConfiguracaoPorPeso. Run passes the school key to the inherited MotherRun.
''' </summary>
Class Prof_2012575
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.575"

    Public Overrides Function Version() As String
        Return "2012.575"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 2, 23, 15, 40, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        Dim fieldsOfTable As New Dictionary(Of String, String)
        fieldsOfTable.Clear()
        fieldsOfTable.Add("FK_OfertaCurricular1Ano", "INT NULL")
        fieldsOfTable.Add("FK_OfertaCurricular2Ano", "INT NULL")
        fieldsOfTable.Add("FK_OfertaCurricular3Ano", "INT NULL")
        fieldsOfTable.Add("PesoModulo1Ano", "FLOAT NULL")
        fieldsOfTable.Add("PesoModulo2Ano", "FLOAT NULL")
        fieldsOfTable.Add("PesoModulo3Ano", "FLOAT NULL")
        fieldsOfTable.Add("PesoUFCDS", "FLOAT NULL")
        fieldsOfTable.Add("UsarConfiguracaoPorPeso", "BIT NULL")
        AtualizacaoHelper.CriaTabela("SubSonicProvider", "M_ModulosFCTPeso", fieldsOfTable, "PK_ModuloFCTPeso")

    End Sub

End Class
