' Adds eight course units for reference '3411002' in area '341' to C_Cursos_UFCD_Profissional as a
' guarded update step. Two lookups decide whether anything happens. The step does nothing when
' area 341 has no rows at all. It also does nothing when reference 3411002 already has rows, so a
' second run after a successful one adds no duplicates. Otherwise the eight INSERT statements are
' joined into one string and sent in a single ExecuteSQL call, with each row stamped with
' GETDATE() and the caller's version text.
Imports System.Text
Imports GalmelioMais.Core

Public Class AREA_UFCD_341_V4
    ''' <summary>
    ''' NomeProvider selects the SubSonic provider whose default connection string is used for both
    ''' checks and for the insert. VersaoAtualizacao becomes CreatedBy and ModifiedBy on every new
    ''' row.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_341_V4(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)
        Dim strSQL As String = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '341') GROUP BY PK_Curso_UFCD_Profissional"
        ' The GROUP BY on the key only yields distinct keys; all that matters is whether the row
        ' count is zero. Without this exit, the reference would be added to databases holding no
        ' area 341 data.
        If (SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL).Rows.Count = 0) Then Exit Sub

        strSQL = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '341') AND (CodigoReferencia = '3411002') GROUP BY PK_Curso_UFCD_Profissional"
        ' Once any 3411002 row exists, the whole batch is skipped, even if only some of the eight
        ' units are present.
        If (SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL).Rows.Count <> 0) Then Exit Sub

        ' Doubling single quotes keeps a version such as v1'b inside its string literal as 'v1''b'
        ' when it is spliced into each statement.
        Dim versao As String = Replace(VersaoAtualizacao, "'", "''")

        Dim sbModelo As New StringBuilder
        ' Each statement ends with a semicolon and a space, so the appended statements form one
        ' batch. The first four rows use the referential 'Técnico/a Comercial' and the last four
        ' use 'Técnico/a de Comércio'. Sigla is always empty, and CargaHorariaUnidade is either 25
        ' or 50.
        sbModelo.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento',25,'3411002','341','Comércio','Técnico/a Comercial','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & versao & "', GETDATE(), '" & versao & "'); ")
        sbModelo.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7853', 'Ideias e oportunidades de negócio',50,'3411002','341','Comércio','Técnico/a Comercial','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & versao & "', GETDATE(), '" & versao & "'); ")
        sbModelo.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7854', 'Plano de negócio – criação de micronegócios',25,'3411002','341','Comércio','Técnico/a Comercial','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & versao & "', GETDATE(), '" & versao & "'); ")
        sbModelo.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios',50,'3411002','341','Comércio','Técnico/a Comercial','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & versao & "', GETDATE(), '" & versao & "'); ")
        sbModelo.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7847', 'Aplicações informáticas na ótica do utilizador',25,'3411002','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & versao & "', GETDATE(), '" & versao & "'); ")
        sbModelo.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego',25,'3411002','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & versao & "', GETDATE(), '" & versao & "'); ")
        sbModelo.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego',25,'3411002','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & versao & "', GETDATE(), '" & versao & "'); ")
        sbModelo.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego',25,'3411002','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & versao & "', GETDATE(), '" & versao & "'); ")

        ' All eight statements go to the server in this one call, over the same connection string
        ' the checks used. Nothing returned by the call is inspected before the Sub ends.
        Actualizacoes_Funcoes.ExecuteSQL(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sbModelo.ToString, 6000)
    End Sub
End Class
