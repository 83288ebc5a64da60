''' <summary>
''' Creates five tables through AtualizacaoHelper.CriaTabela, each from a column-to-SQL-type map
''' plus a primary key name. Foreign key columns tie them together: both main tables point to
''' D_SinteseIntercalarMomento through FK_SinteseIntercalarMomento, and each detail table points to
''' its main table by that table's key name. A single Dictionary is reused and cleared before every
''' map. The clearing is required because Dictionary.Add throws on a duplicate key, and names such
''' as Observacoes and FK_SinteseIntercalarMomento recur across maps.
''' </summary>
Class Prof_2012569
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.569"

    Public Overrides Function Version() As String
        Return "2012.569"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 11, 30, 15, 15, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        Dim fieldsOfTable As New Dictionary(Of String, String)


        'tabelas do módulo de sintese intercalar
        fieldsOfTable.Clear()
        fieldsOfTable.Add("AnoLetivo", "INT NULL")
        fieldsOfTable.Add("MomentoBase_Periodo", "INT NULL")
        fieldsOfTable.Add("MomentoBase_Semestre", "INT NULL")
        fieldsOfTable.Add("Descricao", "VARCHAR(150) NULL")
        fieldsOfTable.Add("DataInicio", "DATETIME NULL")
        fieldsOfTable.Add("DataTermo", "DATETIME NULL")
        AtualizacaoHelper.CriaTabela("SubSonicProvider", "D_SinteseIntercalarMomento", fieldsOfTable, "PK_SinteseIntercalarMomento")

        fieldsOfTable.Clear()
        fieldsOfTable.Add("FK_SinteseIntercalarMomento", "INT NULL")
        fieldsOfTable.Add("FK_Matricula", "INT NULL")
        fieldsOfTable.Add("FK_Turma", "INT NULL")
        fieldsOfTable.Add("FK_Aluno", "INT NULL")
        fieldsOfTable.Add("Observacoes", "TEXT NULL")
        AtualizacaoHelper.CriaTabela("SubSonicProvider", "M_EquipaPedagSinteseIntercalar", fieldsOfTable, "PK_EquipaPedagSinteseIntercalar")
        fieldsOfTable.Clear()
        fieldsOfTable.Add("FK_EquipaPedagSinteseIntercalar", "INT NULL")
        fieldsOfTable.Add("FK_AvaliacaoQualitativa", "INT NULL")
        fieldsOfTable.Add("DescrAvaliacaoQualitativa", "VARCHAR(200) NULL")
        fieldsOfTable.Add("FK_TipoAvaliacaoQualitativa", "INT NULL")
        fieldsOfTable.Add("DescrTipoAvaliacaoQualitativa", "VARCHAR(50) NULL")
        AtualizacaoHelper.CriaTabela("SubSonicProvider", "M_EquipaPedagSinteseAvalIntercalar", fieldsOfTable, "PK_EquipaPedagSinteseAvalIntercalar")

        fieldsOfTable.Clear()
        fieldsOfTable.Add("FK_SinteseIntercalarMomento", "INT NULL")
        fieldsOfTable.Add("FK_LinhaMatricula", "INT NULL")
        fieldsOfTable.Add("Dificuldade", "TEXT NULL")
        fieldsOfTable.Add("Estrategia", "TEXT NULL")
        fieldsOfTable.Add("Observacoes", "VARCHAR(5000) NULL")
        AtualizacaoHelper.CriaTabela("SubSonicProvider", "P_ProfessorSinteseIntercalar", fieldsOfTable, "PK_ProfessorSinteseIntercalar")

        fieldsOfTable.Clear()
        fieldsOfTable.Add("FK_ProfessorSinteseIntercalar", "INT NULL")
        fieldsOfTable.Add("FK_TipoFalta", "INT NULL")
        fieldsOfTable.Add("TotalDias", "FLOAT NULL")
        fieldsOfTable.Add("TotalHoras", "FLOAT NULL")
        AtualizacaoHelper.CriaTabela("SubSonicProvider", "P_ProfessorSinteseFaltaIntercalar", fieldsOfTable, "PK_ProfessorSinteseFaltaIntercalar")

    End Sub

End Class
