' Database update step whose ChildRun creates a table linking minutes records to classes, then
' fills it from existing data. Run passes the school key to the inherited MotherRun.
Imports InovarDal
Imports GalmelioMais.Core
Imports SubSonic

Class Prof_2012483
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.483"

    Public Overrides Function Version() As String
        Return "2012.483"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2018, 11, 15, 14, 10, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run

        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' Keys are the new table's column names and values are their SQL types.
        Dim DicRegistosParaCriar As New Dictionary(Of String, String)

        DicRegistosParaCriar("FK_EquipaPedagogicaActas") = "INT"
        DicRegistosParaCriar("FK_Turma") = "INT"

        CriaTabela("SubSonicProvider", "M_EquipaPedagogicaActasTurmas", DicRegistosParaCriar, "")

        ' Must run after CriaTabela. Each minutes row yields one link row; for example, minutes 7
        ' of class 3 becomes (7, 3).
        SQL.X([Shared].BdItem.Principal, "insert into M_EquipaPedagogicaActasTurmas (FK_EquipaPedagogicaActas, FK_Turma) select PK_EquipaPedagogicaActas, FK_Turma from M_EquipaPedagogicaActas", SQL.EmptyParam)

    End Sub

End Class
