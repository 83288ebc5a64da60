Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports SubSonic

Partial Public Class Actualizacoes_Funcoes2

    ''' <summary>
    ''' Renames a module. IDModulo 0 finds the module by CodigoInterno instead. VersaoWeb only says
    ''' which program asked for it.
    ''' </summary>
    Public Shared Sub CorrigeTextoModulo(ByVal Designacao As String, ByVal IDModulo As Integer, ByVal VersaoWeb As Boolean, Optional ByVal CodigoInterno As Integer = 0)
        ' VersaoWeb is not used. The call passes an empty LogVersao, so ModifiedBy gets the
        ' default text.
        CorrigeTextoModulo(Designacao, IDModulo, "", CodigoInterno)
    End Sub

    Public Shared Sub CorrigeTextoModulo(ByVal Designacao As String, ByVal IDModulo As Integer, ByVal LogVersao As String, Optional ByVal CodigoInterno As Integer = 0)
        ' CodigoInterno is only used when IDModulo is 0. A nonzero IDModulo wins even when a code
        ' is also given.
        If IDModulo = 0 AndAlso CodigoInterno <> 0 Then IDModulo = DaIDModuloPeloCodigoInterno(CodigoInterno)
        ' If both are 0, or the lookup yields 0, nothing is updated.
        If IDModulo = 0 Then Exit Sub
        ' An empty LogVersao is replaced by the fixed default text written to ModifiedBy.
        SQL.X(BdItem.SubSonicProvider, "UPDATE C_ModuloCurricular SET Designacao = @Designacao, ModifiedOn = GETDATE(), ModifiedBy = @LogVersao WHERE (PK_ModuloCurricular = @IDModulo)",
              SQL.Parameter("Designacao", Designacao), SQL.Parameter("LogVersao", If(LogVersao = "", "INOVAR +AZ - ATUALIZAÇÃO", LogVersao)), SQL.Parameter("IDModulo", IDModulo))
    End Sub

    ''' <summary>
    ''' The module with this code and designation (the one InsereModuloComMatriz creates for them),
    ''' or IDModuloAntigo when there is none.
    ''' </summary>
    Public Shared Function DaIDModulo(ByVal IDModuloAntigo As Integer, ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String) As Integer
        ' LIKE lets % or _ in Designacao or Codigo act as wildcards. Numero is not used in the
        ' query.
        Dim dt As DataTable = SQL.Q(BdItem.SubSonicProvider, "SELECT PK_ModuloCurricular FROM C_ModuloCurricular WHERE (Designacao LIKE @Designacao) AND (Codigo LIKE @Codigo) ORDER BY PK_ModuloCurricular",
                                    SQL.Parameter("Designacao", Designacao), SQL.Parameter("Codigo", Codigo))
        ' With no match the old id comes back, so a caller's UPDATE built on it sets the module to
        ' itself.
        If dt.Rows.Count = 0 Then Return IDModuloAntigo
        ' Ordering by primary key means the lowest matching id wins.
        Return CInt(dt.Rows(0)(0))
    End Function

    Public Shared Sub CorrigeNomeDisciplina(ByVal NomeAntigo As String, ByVal NomeNovo As String)
        ' Matches NomeExtenso exactly and renames every such discipline. With no match, no row
        ' changes.
        SQL.X(BdItem.SubSonicProvider, "UPDATE C_Disciplina SET NomeExtenso = @NomeNovo WHERE (NomeExtenso = @NomeAntigo)", SQL.Parameter("NomeNovo", NomeNovo), SQL.Parameter("NomeAntigo", NomeAntigo))
    End Sub

End Class
