' Schema update that adds four nullable audit columns to D_AnoLectivoTempoLectivo under the
' SubSonicProvider name: two DATETIME and two VARCHAR(100). Run passes the school key to the
' inherited MotherRun.
Imports InovarDal.DAL.SubSonic
Friend Class Prof_2012298
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' The column name is the second argument and the table the third. The trailing Nothing
        ' fills the last parameter, and pkEscola goes unused here.
        CriaCampo("SubSonicProvider", "CreatedOn", "D_AnoLectivoTempoLectivo", "DATETIME NULL", Nothing)
        CriaCampo("SubSonicProvider", "CreatedBy", "D_AnoLectivoTempoLectivo", "VARCHAR(100) NULL", Nothing)
        CriaCampo("SubSonicProvider", "ModifiedOn", "D_AnoLectivoTempoLectivo", "DATETIME NULL", Nothing)
        CriaCampo("SubSonicProvider", "ModifiedBy", "D_AnoLectivoTempoLectivo", "VARCHAR(100) NULL", Nothing)
    End Sub

    Public Overrides Function Version() As String
        Return "2012.298"
    End Function
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2015, 9, 21, 10, 40, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD entry point that only forwards the school key to MotherRun.
    ''' </summary>
    Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
