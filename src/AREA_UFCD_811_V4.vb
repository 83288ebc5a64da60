' Adds one fixed set of eight training-unit rows, all with reference code 8111006, to the
' C_Cursos_UFCD_Profissional table for area 811. The rows are added only when area 811 already has
' rows and none of them carries that reference. Two lookups through SQL.Q decide this, and both
' use the default connection string of the named provider. If both pass, every INSERT is built
' into one text and sent through Actualizacoes_Funcoes.ExecuteSQL.
Imports System.Text
Imports GalmelioMais.Core
Imports SubSonic
Public Class AREA_UFCD_811_V4



    ''' <summary>
    ''' NomeProvider picks the DataService instance whose connection string is used for the reads
    ''' and the write. VersaoAtualizacao is stored as the author in CreatedBy and ModifiedBy on
    ''' every new row.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_811_V4(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)

        Dim sSQL As String = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '811') GROUP BY PK_Curso_UFCD_Profissional"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQL)

        ' An empty area 811 stops the method here, so these rows only ever extend an area that
        ' already exists.
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        ' This second lookup makes a repeated call do nothing. The check covers the whole
        ' reference, not each UFCD code, so one existing 8111006 row of any kind blocks all eight
        ' inserts.
        sSQL = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '811') AND (CodigoReferencia = '8111006') GROUP BY PK_Curso_UFCD_Profissional"

        dt = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQL)

        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' The value is pasted into SQL string literals, so each single quote is doubled to keep
        ' the literal closed. For example, v1'a becomes v1''a.
        VersaoAtualizacao = Replace(VersaoAtualizacao, "'", "''")

        ' All statements go into one builder, each ending in a semicolon, so the database receives
        ' them as a single batch.
        Dim sSQLBody As New Text.StringBuilder

        ' Every row has the same shape, and only CodigoUFCD, UFCD and CargaHorariaUnidade change.
        ' Sigla is an empty string, and both timestamps come from GETDATE on the database server.
        sSQLBody.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento',25,'8111006','811','Hotelaria e Restauração','Técnico/a de Receção Hoteleira','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")


        sSQLBody.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7853', 'Ideias e oportunidades de negócio',50,'8111006','811','Hotelaria e Restauração','Técnico/a de Receção Hoteleira','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")


        sSQLBody.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7854', 'Plano de negócio – criação de micronegócios',25,'8111006','811','Hotelaria e Restauração','Técnico/a de Receção Hoteleira','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")


        sSQLBody.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios',50,'8111006','811','Hotelaria e Restauração','Técnico/a de Receção Hoteleira','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")


        ' The hours in the batch add up to 250: 25+50+25+50+25+25+25+25.
        sSQLBody.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7847', 'Aplicações informáticas na ótica do utilizador',25,'8111006','811','Hotelaria e Restauração','Técnico/a de Receção Hoteleira','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")


        sSQLBody.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego',25,'8111006','811','Hotelaria e Restauração','Técnico/a de Receção Hoteleira','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")


        sSQLBody.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego',25,'8111006','811','Hotelaria e Restauração','Técnico/a de Receção Hoteleira','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")


        sSQLBody.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego',25,'8111006','811','Hotelaria e Restauração','Técnico/a de Receção Hoteleira','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")


        ' The full batch goes out in one call on the provider's default connection, with 6000
        ' passed as the third argument.
        Actualizacoes_Funcoes.ExecuteSQL(DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQLBody.ToString, 6000)

    End Sub

End Class
