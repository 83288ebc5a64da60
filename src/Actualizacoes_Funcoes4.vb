Imports GalmelioMais.Core
Imports SubSonic

''' <summary>Look-ups by official code, and the offer of a new subject to a class.</summary>
Public Class Actualizacoes_Funcoes4

    Private Shared Function PrimeiraChave(ByVal NomeProvider As String, ByVal s As String, ByVal Codigo As Object) As Integer
        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, s, SQL.Parameter("Codigo", Codigo))
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>The discipline whose ministry (MISI) code is CodigoME, or 0.</summary>
    Public Shared Function GetPKDisciplinaPeloCodigoME(ByVal NomeProvider As String, ByVal CodigoME As Integer) As Integer
        ' For example, if disciplines with keys 40 and 12 both have Cod_MISI 5, the ORDER BY makes
        ' the result 12.
        Return PrimeiraChave(NomeProvider, "SELECT PK_Disciplina FROM C_Disciplina WHERE (Cod_MISI = @Codigo) ORDER BY PK_Disciplina", CodigoME)
    End Function

    ''' <summary>The discipline whose internal code is CodigoInterno, or 0.</summary>
    Public Shared Function GetPKDisciplinaPeloCodigoInterno(ByVal NomeProvider As String, ByVal CodigoInterno As Integer) As Integer
        Return PrimeiraChave(NomeProvider, "SELECT PK_Disciplina FROM C_Disciplina WHERE (CodigoInternoDiscipExtra = @Codigo) ORDER BY PK_Disciplina", CodigoInterno)
    End Function

    ''' <summary>The course whose internal code is CodigoInterno, or 0.</summary>
    Public Shared Function GetPKCursoPeloCodigoInterno(ByVal NomeProvider As String, ByVal CodigoInterno As Integer) As Integer
        Return PrimeiraChave(NomeProvider, "SELECT PK_Curso FROM C_Curso WHERE (CodigoInternoCurso = @Codigo) ORDER BY PK_Curso", CodigoInterno)
    End Function

    ''' <summary>
    ''' Gives the class an offer of the distribution (once), and the offer its modules in the given
    ''' order (once each).
    ''' </summary>
    Public Shared Sub InsereOfertaCurricular_V2(ByVal NomeProvider As String, ByVal IDDistribuicaoCurricular As Integer, ByVal IDTurma As Integer, ByVal Ordem As Integer, ByVal Modulos As List(Of Integer), ByVal LogVersao As String)
        Dim cnn As String = DataService.GetInstance(NomeProvider).DefaultConnectionString
        ' INSERT ... SELECT with WHERE NOT EXISTS adds the offer only when the class has none for
        ' this distribution, so reruns add nothing; a new offer starts with zero hours and school
        ' 1, and LogVersao is stored as creator and modifier.
        SQL.X(cnn, "INSERT INTO M_OfertaCurricular (FK_DistribuicaoCurricular, FK_Turma, Ordem, CargaHoraria, FK_Escola, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                   "SELECT @Dist, @Turma, @Ordem, 0, 1, GETDATE(), @LogVersao, GETDATE(), @LogVersao " &
                   "WHERE NOT EXISTS (SELECT 1 FROM M_OfertaCurricular WHERE FK_DistribuicaoCurricular = @Dist AND FK_Turma = @Turma)",
              SQL.Parameter("Dist", IDDistribuicaoCurricular), SQL.Parameter("Turma", IDTurma), SQL.Parameter("Ordem", Ordem), SQL.Parameter("LogVersao", LogVersao))
        ' The key is read back after the insert, so the same query serves both a row just added
        ' and one that already existed; the insert above guarantees at least one row, and with
        ' several the first returned is used.
        Dim pkOferta As Integer = CInt(SQL.Q(cnn, "SELECT PK_OfertaCurricular FROM M_OfertaCurricular WHERE FK_DistribuicaoCurricular = @Dist AND FK_Turma = @Turma",
                                             SQL.Parameter("Dist", IDDistribuicaoCurricular), SQL.Parameter("Turma", IDTurma)).Rows(0)(0))
        Dim numero As Integer = 0
        For Each pkModulo In Modulos
            ' numero counts list positions from 1 and is written as both Ordem and Numero, so the
            ' third module gets 3; it advances even when a module is skipped, so positions follow
            ' the list, not the inserts.
            numero += 1
            ' A module already on the offer, from a rerun or a duplicate in Modulos, keeps its
            ' existing row and numbers.
            SQL.X(cnn, "INSERT INTO M_DistribuicaoModulo (FK_OfertaCurricular, FK_ModuloCurricular, Ordem, Numero, CargaHoraria, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " &
                       "SELECT @Oferta, @Modulo, @Numero, @Numero, 0, GETDATE(), @LogVersao, GETDATE(), @LogVersao " &
                       "WHERE NOT EXISTS (SELECT 1 FROM M_DistribuicaoModulo WHERE FK_OfertaCurricular = @Oferta AND FK_ModuloCurricular = @Modulo)",
                  SQL.Parameter("Oferta", pkOferta), SQL.Parameter("Modulo", pkModulo), SQL.Parameter("Numero", numero), SQL.Parameter("LogVersao", LogVersao))
        Next
    End Sub

End Class
