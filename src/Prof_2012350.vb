' Rewrites Cod_ME values in C_Curso from twenty old codes to their replacements, sending all the
' UPDATE statements as one semicolon-separated batch over the SubSonicProvider connection string.
' pkEscola is not used, so every row holding a listed old code is changed.
Imports SubSonic
Imports GalmelioMais.Core.SQL


Friend Class Prof_2012350 : Inherits AtualizacaoHelper : Implements IUpdateBD

    Public Overrides Sub ChildRun(pkEscola As Integer)

        Dim strSQL As String = ""
        ' No replacement code also appears as an old code, so the statements never chain into each
        ' other and their order does not matter; a second run of the batch finds no matching rows.
        strSQL = "UPDATE C_Curso SET Cod_ME = 213204  WHERE (Cod_ME = 213004); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 213206  WHERE (Cod_ME = 213349); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 213209  WHERE (Cod_ME = 213351); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 342202  WHERE (Cod_ME = 341024); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 346202  WHERE (Cod_ME = 346035); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 481203  WHERE (Cod_ME = 481041); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 525202  WHERE (Cod_ME = 521323); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 522206  WHERE (Cod_ME = 522309); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 522203  WHERE (Cod_ME = 522348); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 523204  WHERE (Cod_ME = 523270); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 214301  WHERE (Cod_ME = 543201); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 541202  WHERE (Cod_ME = 621313); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 762202  WHERE (Cod_ME = 762319); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 729202  WHERE (Cod_ME = 762335); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 813201  WHERE (Cod_ME = 813353); "
        ' Old codes 815198 and 815343 both map to 815303, so their rows can no longer be told
        ' apart by Cod_ME; 8121009 and 8121010 likewise both become 812201.
        strSQL += "UPDATE C_Curso SET Cod_ME = 815303  WHERE (Cod_ME = 815198); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 815303  WHERE (Cod_ME = 815343); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 341201  WHERE (Cod_ME = 3411000); "
        strSQL += "UPDATE C_Curso SET Cod_ME = 812201  WHERE (Cod_ME = 8121009); "
        ' The last statement has no trailing semicolon because nothing follows it in the batch.
        strSQL += "UPDATE C_Curso SET Cod_ME = 812201  WHERE (Cod_ME = 8121010) "

        X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, EmptyParam)

    End Sub

    Public Overrides Function Version() As String
        Return "2012.350"
    End Function
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 11, 14, 11, 50, 00)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
