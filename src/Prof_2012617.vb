' Adds UFCD rows with codes 6009 and 6091 to C_Cursos_UFCD_Profissional by copying existing rows
' of that same table under reference 522238. Each INSERT ... SELECT keeps the source row's other
' columns, sets the code and name as literals, and stamps GETDATE() and _LogVersao into the
' created and modified columns. Run hands the work to the base MotherRun, and ChildRun sends both
' statements through SQL.X to the Principal database.
Imports System.ComponentModel
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]

Friend Class Prof_2012617
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Written into CreatedBy and ModifiedBy of every row this update inserts, so those rows can be
    ''' traced to it.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.617"

    Public Overrides Function Version() As String
        Return "2012.617"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2023, 3, 14, 15, 55, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)

        Dim sqlInsertUFCD As String = "INSERT INTO C_Cursos_UFCD_Profissional (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, RegistoManual) "
        sqlInsertUFCD &= "SELECT '6009' AS CodigoUFCD, 'Magnetismo e eletromagnetismo' AS UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, GETDATE() AS CreatedOn, '" & _LogVersao & "' AS CreatedBy, GETDATE() AS ModifiedOn, '" & _LogVersao & "' AS ModifiedBy, RegistoManual "
        sqlInsertUFCD &= "FROM C_Cursos_UFCD_Profissional "
        ' The source filter matches the same code that the copy receives. For example, if one row
        ' with code 6009 exists, one copy is added. If none exists, nothing is inserted. If two
        ' exist, two copies are added.
        sqlInsertUFCD &= "where (codigoreferencia = 522238) AND (codigoufcd = '6009') "

        SQL.X(BdItem.Principal, sqlInsertUFCD, SQL.EmptyParam)


        ' The same copy pattern for UFCD 6091. The string is assigned afresh here, not appended,
        ' so the first statement is not sent twice.
        sqlInsertUFCD = "INSERT INTO C_Cursos_UFCD_Profissional (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, RegistoManual) "
        sqlInsertUFCD &= "SELECT '6091' AS CodigoUFCD, 'Domótica - generalidades' AS UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, GETDATE() AS CreatedOn, '" & _LogVersao & "' AS CreatedBy, GETDATE() AS ModifiedOn, '" & _LogVersao & "' AS ModifiedBy, RegistoManual "
        sqlInsertUFCD &= "FROM C_Cursos_UFCD_Profissional "
        sqlInsertUFCD &= "where (codigoreferencia = 522238) AND (codigoufcd = '6091') "

        SQL.X(BdItem.Principal, sqlInsertUFCD, SQL.EmptyParam)

    End Sub
End Class
