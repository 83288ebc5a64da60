' Picks training areas that courses without UC structure use and that hold no UFCD yet, and hands
' each to CursoUFCDService.CreateUFCDs. ChildRun reads the distinct AreaFormacaoUFCD values of
' C_Curso rows whose CursoComUC is 0 or NULL, limited to a fixed list. It then walks those rows,
' skipping blank areas and those for which ExisteUFCDNaArea returns True. Run passes control to
' the inherited MotherRun.
Imports BriteRix.DAL
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports UpdatesProfissional

Friend Class Prof_2012707
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.707"
    Public Overrides Function Version() As String
        Return "2012.707"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 8, 25, 17, 52, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' One service instance serves every area in the loop.
        Dim _cursoUFCDService As CursoUFCDService = New CursoUFCDService()

        Dim areasFormacao As String() =
            {
                "212",
                "213",
                "341",
                "342",
                "344",
                "345",
                "346",
                "347",
                "481",
                "521",
                "522",
                "523",
                "524",
                "525",
                "541",
                "542",
                "543",
                "582",
                "621",
                "622",
                "724",
                "727",
                "729",
                "761",
                "762",
                "811",
                "812",
                "813",
                "815",
                "850",
                "861"
            }

        ' BuildIN's output is spliced straight into the SQL after IN, so the array limits which
        ' areas can come back.
        Dim sqlQuery =
            "SELECT DISTINCT AreaFormacaoUFCD " &
            "FROM C_Curso " &
            "WHERE (CursoComUC = 0 OR CursoComUC IS NULL) " &
            "AND (AreaFormacaoUFCD IS NOT NULL) " &
            "AND (AreaFormacaoUFCD IN " & UtilService.BuildIN(areasFormacao) & ")"
        Dim dt = SQL.Q(BdItem.ProfissionalSubSonic, sqlQuery, SQL.EmptyParam)

        ' With no matching courses there is nothing to process, so the step ends here.
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        For Each dr As DataRow In dt.Rows
            ' Empty branch: a NULL area falls through without action, though the query already
            ' excludes NULLs.
            If dr.IsNull("AreaFormacaoUFCD") Then
            Else
                Dim areaFormacao = CType(dr("AreaFormacaoUFCD"), String)
                If String.IsNullOrWhiteSpace(areaFormacao) Then
                    Continue For
                End If
                ' Areas that already hold units are skipped, so a rerun only reaches areas still
                ' without any.
                If UpdatesProfissional.Utils.ExisteUFCDNaArea(areaFormacao.Trim) Then
                    Continue For
                End If

                _cursoUFCDService.CreateUFCDs(areaFormacao, _LogVersao)
            End If
        Next
    End Sub

End Class
