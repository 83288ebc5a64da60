Imports System.Text

''' <summary>
''' Holds one Shared update step and no instance state, so callers never create an instance. The
''' step writes rows into C_Cursos_UFCD_Profissional for area '521' and reference '521364' only. It
''' never updates or deletes existing rows.
''' </summary>
Public Class AREA_UFCD_521_V5

    ''' <summary>
    ''' Adds the 87 training units of reference '521364' to area '521' in the database reached
    ''' through the SubSonic provider named by NomeProvider. Two guards decide whether anything is
    ''' written: the area must already have at least one row, and the reference must have none.
    ''' Every new row gets VersaoAtualizacao, after quote doubling, in both CreatedBy and
    ''' ModifiedBy. All three database calls use that provider's DefaultConnectionString, so the
    ''' checks and the inserts see the same database. The 87 rows hold 36 units of 50 hours and 51
    ''' units of 25 hours: 36 × 50 + 51 × 25 = 3075 hours in all. Changing any unit's hours changes
    ''' that total.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_521_V5(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)
        ' Checks only whether area '521' exists at all. GROUP BY on the key column yields one row
        ' per key, so the row count is the number of area rows. Only zero versus non-zero is used
        ' below.
        Dim SQL As String = "SELECT PK_Curso_UFCD_Profissional" & _
                           " FROM C_Cursos_UFCD_Profissional" & _
                           " WHERE (CodigoArea = '521')" & _
                           " GROUP BY PK_Curso_UFCD_Profissional"
        ' The connection string is looked up by provider name here, again for the second check,
        ' and once more for the final execute. All three use NomeProvider unchanged, so they reach
        ' one database. Only DTArea.Rows.Count is read from the result, never its columns or
        ' values, so the selected column matters only through the number of rows it yields. For
        ' example, an area with 12 existing rows gives a count of 12, and the method goes on to
        ' the reference check.
        Dim DTArea As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL)
        ' With no existing row for area '521', the method writes nothing. The course is therefore
        ' never created in a database that lacks the area. This exit comes before any statement
        ' text is built.
        If DTArea.Rows.Count = 0 Then Exit Sub

        ' Same table and area, narrowed to reference '521364'. That is the value every INSERT
        ' below writes into CodigoReferencia, and the guard depends on the two staying in step.
        ' After one successful run this query finds rows, and later runs stop at the next check.
        SQL = "SELECT PK_Curso_UFCD_Profissional" & _
              " FROM C_Cursos_UFCD_Profissional" & _
              " WHERE (CodigoArea = '521')" & _
              " AND (CodigoReferencia = '521364')" & _
              " GROUP BY PK_Curso_UFCD_Profissional"
        ' DTArea is reused, so the first query's table is dropped here and only this count decides
        ' the rest. For example, area '521' with 12 rows, none of them for '521364', gives 0, and
        ' the 87 statements are built. After a run in which all of them are written, this query
        ' returns at least 87 rows, and the next call exits at the check below. If only some rows
        ' are written before a statement fails, those rows alone make every later call skip the
        ' units that were not written.
        DTArea = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL)
        ' One existing row with this reference is enough to skip the whole batch. The step never
        ' adds only the units that are absent. If the reference in the INSERTs were changed
        ' without changing it here, every rerun would insert the full set again.
        If DTArea.Rows.Count <> 0 Then Exit Sub

        ' Doubles apostrophes so the version text stays inside the single-quoted literals it is
        ' spliced into. For example, v5'1 becomes v5''1 in the SQL and is stored as v5'1. This
        ' must run before the first Append that uses the value. The parameter is ByVal, so the
        ' caller's string is unchanged. Only the version is escaped this way. The unit names below
        ' are fixed literals with no apostrophes, and any name added with one would need it
        ' doubled by hand.
        VersaoAtualizacao = Replace(VersaoAtualizacao, "'", "''")

        ' Collects every INSERT into one text, so all rows reach the server in a single call. Each
        ' statement ends at its closing parenthesis and the next begins directly with INSERT, with
        ' no separator. Any edited statement must therefore stay complete on its own.
        Dim sqlComandos As New StringBuilder
        ' The column list and VALUES must line up one to one. There are 11 literal columns,
        ' CodigoUFCD through Sigla, then CreatedOn, CreatedBy, ModifiedOn and ModifiedBy: 15 in
        ' all. CreatedOn and ModifiedOn both come from GETDATE() on the server, and CreatedBy and
        ' ModifiedBy both take the escaped version text. CodigoReferencia, CodigoArea, Area,
        ' Referencial, NivelQNQ, NivelQEQ, Componente and Sigla carry the same values in every
        ' statement. Only CodigoUFCD, UFCD and CargaHorariaUnidade vary.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0349', 'Ambiente, Segurança, Higiene e Saúde no Trabalho - conceitos básicos', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Each unit repeats the full statement, so a new unit is added by copying one whole Append
        ' and changing only the code, name and hours. CodigoReferencia must stay '521364' and
        ' CodigoArea '521', or the guards above will not see the row.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0714', 'Qualidade e aspetos comportamentais', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Hours are quoted text, '25' or '50', in every statement. They are stored as the column's
        ' type dictates. If that column is numeric, a value that is not a number makes the
        ' statement fail.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0723', 'Controlo estatístico do processo', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Fourth unit, 25 hours. The first three statements give 25 + 50 + 25 = 100 hours, so the
        ' running total after this one is 125. Keeping a running count like this is the way to
        ' confirm the 87-row and 3075-hour figures after any edit.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0724', 'Ferramentas de planeamento avançado - QFD e AMFES', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Fifth unit, 25 hours, running total 150. Nothing in the method checks CodigoUFCD for
        ' repeats within the batch. A copied statement left with an old code, such as '0725',
        ' would therefore add a second row with that code unless the table itself rejects it.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0725', 'Técnicas preventivas', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Sixth unit, 25 hours, running total 175. The guards look only at area and reference,
        ' never at code or name, so units with similar wording, such as the several quality units,
        ' are all written as separate rows.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0726', 'Custos da qualidade', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Seventh unit, 50 hours, running total 225, and the second 50-hour unit after 0714.
        ' Changing this value to '25' would bring the batch to 3050 hours and turn the 36/51 split
        ' into 35/52.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0727', 'Metrologia e calibração', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Eighth unit, 50 hours, running total 275. With 0727 just before it, two 50-hour units in
        ' a row add 100 hours between them. Apart from code and name, the two statements are
        ' identical text.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0729', 'Auditorias ao sistema de gestão da qualidade', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Ninth unit, 25 hours, running total 300. The slash in 'processos / produto' is an
        ' ordinary character inside a single-quoted SQL literal and needs no escaping, unlike an
        ' apostrophe.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0730', 'Monitorização e medição dos processos / produto', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Tenth unit, 25 hours, running total 325. Each statement adds text of roughly the same
        ' length to the builder. All 87 are held in memory before anything executes, so the one
        ' text sent at the end grows with every unit added.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0731', 'Análise da satisfação dos clientes', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Eleventh unit, 25 hours, running total 350. The method derives no code or hours. It
        ' writes exactly the pairs spelled out in these statements, so the batch content is fixed
        ' by the source alone.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0734', 'Acreditação de laboratórios', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twelfth unit and the fourth of 50 hours, running total 400. It is the last code in this
        ' batch that begins with 07.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('0743', 'Desenho técnico - cotagem, simbologia e toleranciamento', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Codes jump here from 0743 to 4555. The statements stay in ascending code order for
        ' reading, and nothing in this method depends on that order.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4555', 'Tecnologia dos materiais', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Fourteenth unit, 50 hours, running total 500. The 4555 statement just above added 50 to
        ' the 400 reached at 0743. These two are the fifth and sixth 50-hour units.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4557', 'Processos de fabrico', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Fifteenth unit, 25 hours, running total 525. It is the first of five 25-hour units in a
        ' row, 4558 through 4564, which add 125 hours between them.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4558', 'Corrosão', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Sixteenth unit, 25 hours, running total 550. 'Empresa' is the shortest name in the
        ' batch, yet the long Area and Referencial texts still repeat in full, as they do in every
        ' statement.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4561', 'Empresa', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Seventeenth unit, 25 hours, running total 575, and the third of the five consecutive
        ' 25-hour units that began at 4558.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4562', 'Qualidade e fiabilidade', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Eighteenth unit, 25 hours, running total 600. The comma in 'Preparação do trabalho,
        ' planeamento e orçamentação' lies between quotes, so SQL reads it as text, and VALUES
        ' still receives exactly 15 items.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4563', 'Preparação do trabalho, planeamento e orçamentação', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Nineteenth unit, 25 hours, running total 625. It is the last of the five consecutive
        ' 25-hour units from 4558, which together added 125 hours.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4564', 'Gestão da manutenção - introdução', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twentieth unit, 50 hours, running total 675. Three desenho técnico units, 4566, 4567 and
        ' 4568, follow one another at 50 hours each and add 150 hours. This one is the first.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4566', 'Desenho técnico - introdução ao CAD, desenho geométrico e geometria descritiva', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twenty-first unit, 50 hours, running total 725. It is the second of the three
        ' consecutive 50-hour desenho técnico units. The shared 'Desenho técnico - ' prefix is
        ' plain text, and nothing in the code groups units by prefix.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4567', 'Desenho técnico - representação e cotagem de peças', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twenty-second unit, 50 hours, running total 775. After this statement, 9 of the 36
        ' fifty-hour units are in the buffer.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4568', 'Desenho técnico - elementos de ligação e desenho esquemático', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twenty-third unit, 25 hours, running total 800. This 'Compósitos' unit and the later
        ' 5856 unit, whose name starts with the same word, are separate rows with separate codes.
        ' The guards ignore names entirely.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4612', 'Compósitos', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twenty-fourth unit, 25 hours, running total 825. 'Metrologia dimensional' here, and
        ' 0727, 5796 and 6422 elsewhere, all carry 'Metrologia' in the name but have different
        ' codes, so each is its own row.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('4903', 'Metrologia dimensional', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twenty-fifth unit, 50 hours, running total 875. It is the tenth 50-hour unit. Counting
        ' them this way lets a maintainer confirm the 36/51 split after adding or removing
        ' statements.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5159', 'Ferramentas da qualidade', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twenty-sixth unit, 25 hours, running total 900. Every statement spells out the 15-column
        ' list again, so this row and the others do not depend on the table's physical column
        ' order.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5167', 'Melhoria da qualidade', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twenty-seventh unit, 50 hours, running total 950. 'Inglês técnico' here and 'Inglês
        ' técnico - aeronáutica' under 5794 differ in code, in name and in hours: 50 here against
        ' 25 there.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5745', 'Inglês técnico', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twenty-eighth unit, 25 hours, running total 975. The next statement brings the running
        ' total to a round 1000.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5791', 'Cultura aeronáutica', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Twenty-ninth unit, 25 hours. The running total reaches exactly 1000 hours here. Removing
        ' this statement would leave 86 rows and 3050 hours, and both figures in the summary would
        ' then need changing.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5792', 'Fatores humanos', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Thirtieth unit and the twelfth of 50 hours, running total 1050. CreatedBy and ModifiedBy
        ' receive the same escaped version text here as everywhere, so each new row's creator and
        ' last modifier start out equal.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5793', 'Critério de excelência aeronáutica - Lean', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Thirty-first unit, 25 hours, running total 1075. CreatedOn and ModifiedOn both call
        ' GETDATE() inside the statement, so this row's times come from the database server's
        ' clock, not from the client machine.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5794', 'Inglês técnico - aeronáutica', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Thirty-second unit, 50 hours, running total 1125. Each statement calls GETDATE() on its
        ' own, so rows in one batch can differ slightly in CreatedOn. No code here reads those
        ' times back.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5795', 'Noções de estruturas e sistemas de aeronaves', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Thirty-third unit, 50 hours, running total 1175. Every value in the batch is fixed in
        ' the source except the version text. Two runs against different databases therefore send
        ' the same rows, apart from CreatedBy and ModifiedBy.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5796', 'Metrologia industrial', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Thirty-fourth unit, 25 hours, running total 1200. The Area text 'Metalurgia e
        ' Metalomecânica' is typed into every row rather than looked up. Nothing checks it against
        ' the Area text of the rows that already carry CodigoArea '521'.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5797', 'Noções sobre tecnologia de materiais aeronáuticos', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Thirty-fifth unit, 25 hours, running total 1225. The 'Tratamento de metais' units are
        ' spread out: 5799 here, and 5818, 5819 and 5823 later. They are linked only by their name
        ' text.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5799', 'Tratamento de metais - introdução', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Thirty-sixth unit, 25 hours, running total 1250. It is the first of the 'Técnicas
        ' laboratoriais' units. The others are 5816, 5817, 5829 and 5830, also 25 hours each.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5800', 'Técnicas laboratoriais - ensaios não destrutivos', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Thirty-seventh unit, 25 hours, running total 1275. The name is stored exactly as
        ' written, 'Controle de condição', because no code adjusts the spelling before the INSERT.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5801', 'Controle de condição', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Thirty-eighth unit and the fifteenth of 50 hours, running total 1325. Its version
        ' columns use the value escaped once at the top. Any later code that appends it must not
        ' escape it again, or v5'1 would be stored as v5''1.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5802', 'Materiais e equipamentos físicos na montagem aeronáutica', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Thirty-ninth unit, 25 hours, running total 1350. The name holds a hyphen and accented
        ' letters but no quote character, so it goes into the SQL unchanged.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5810', 'Qualidade do produto - inspeção visual e conformidade aeronáutica', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Fortieth unit, 25 hours, running total 1375. With 40 statements appended, the buffer
        ' holds under half of the batch. All of them wait for the single execute at the end.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5816', 'Técnicas laboratoriais - metalurgia química', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Forty-first unit, 25 hours, running total 1400. 'Ensaios destrutivos' here and the
        ' 'ensaios não destrutivos' units at 5800 and 10028 to 10033 have distinct codes. The
        ' guards treat all of them alike under reference '521364'.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5817', 'Técnicas laboratoriais - ensaios destrutivos', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Forty-second unit, 50 hours, running total 1450. Three 50-hour 'Tratamento de metais'
        ' units follow in a row, 5818, 5819 and 5823, and add 150 hours. This one is the first.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5818', 'Tratamento de metais - limpeza e preparação da superfície', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Forty-third unit, 50 hours, running total 1500. It is the second of the three
        ' consecutive 50-hour metal treatment units.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5819', 'Tratamento de metais - mecânicos', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Forty-fourth unit, 50 hours, running total 1550. This passes half of the 3075 hours
        ' (1537.5) with only 44 of the 87 rows in. It is also the 18th 50-hour unit, so half of
        ' the 36 are now appended.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5823', 'Tratamento de metais - revestimentos não metálicos orgânicos', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Forty-fifth unit, 25 hours, running total 1575. From here through 5856 every unit is 25
        ' hours: eight statements in a row that add 200 hours.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5825', 'Acabamento de superfícies', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Forty-sixth unit, 25 hours, running total 1600. It is the second of the eight
        ' consecutive 25-hour units that run through 5856.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5826', 'Gestão de resíduos industriais', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Forty-seventh unit, 25 hours, running total 1625. The Sub returns no value, so a caller
        ' cannot tell from the call itself whether a guard stopped it or the rows were sent.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5829', 'Técnicas laboratoriais - metalografia', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Forty-eighth unit, 25 hours, running total 1650. This polymer unit carries the same Area
        ' text as the metal units, because Area is one fixed literal in all 87 rows, not a
        ' per-unit value.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5830', 'Técnicas laboratoriais - reologia dos polímeros', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Forty-ninth unit, 25 hours, running total 1675. Componente is 'Tecnológica' in every
        ' row, including general units such as the later financial and job-search ones, because
        ' the value is typed into each statement and never varies.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5832', 'Pintura aeronáutica - fundamentos', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Fiftieth unit, 25 hours, running total 1700. Fifty rows are now built. The 37 that
        ' remain bring 1375 hours more.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5834', 'Selagem aeronáutica - fundamentos', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Fifty-first unit, 25 hours, running total 1725. It is the 33rd of the 51
        ' twenty-five-hour units.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5836', 'Metalização aeronáutica', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Fifty-second unit, 25 hours, running total 1750. It ends the run of eight 25-hour units
        ' that began at 5825. The slash in 'falhas/danos' is literal text.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('5856', 'Compósitos - análise de falhas/danos e reparação', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Fifty-third unit and the 19th of 50 hours, running total 1800. The 6586 statement after
        ' it adds another 50, for 1850.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('6422', 'Metrologia por coordenadas', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This name uses an en dash, as do several later ones, and accented letters appear
        ' throughout. The literals have no N prefix, so SQL Server reads them as varchar in the
        ' database's code page. These characters are kept only if that code page contains them.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('6586', 'Desenho técnico – introdução à leitura e interpretação', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Fifty-fifth unit, 25 hours, running total 1875, following 6586 at 1850. The parentheses
        ' in 'Conceito Lean (Lean Production)' are inside the quotes, so they do not close the
        ' VALUES list early.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('6600', 'Conceito Lean (Lean Production)', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Fifty-sixth unit, 25 hours, running total 1900. Unlike most names, 'Metodologia Six
        ' Sigma' uses only ASCII letters, so it is stored the same whatever the database's code
        ' page.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('6601', 'Metodologia Six Sigma', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Fifty-seventh unit, 50 hours, running total 1950. It is the 21st fifty-hour unit, after
        ' 0714, 0727, 0729, 0743, 4555, 4557, 4566, 4567, 4568, 5159, 5745, 5793, 5795, 5796,
        ' 5802, 5818, 5819, 5823, 6422 and 6586.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('7849', 'Implementação de um sistema de gestão da qualidade', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Fifty-eighth unit, 25 hours, running total 1975. The name has an en dash and a slash
        ' followed by a space. Both are copied into UFCD exactly, spacing included.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Fifty-ninth unit, 50 hours, running total 2025, the first total past 2000. The
        ' entrepreneurship units 7852 to 7855 alternate 25, 50, 25 and 50 hours, 150 in all.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('7853', 'Ideias e oportunidades de negócio', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sixtieth unit, 25 hours, running total 2050. With 60 rows built, 27 remain, worth 1025
        ' hours.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('7854', 'Plano de negócio – criação de micronegócios', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sixty-first unit, 50 hours, running total 2100, closing the four entrepreneurship units.
        ' 'Plano de negócio' begins both this name and the one at 7854. The two are told apart
        ' only by code, by the wording after the dash and by hours.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('7855', 'Plano de negócio – criação de pequenos e médios negócios', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sixty-second unit, 25 hours, running total 2125. The '3D' in the name is ordinary text.
        ' A digit inside the quoted name has no bearing on CargaHorariaUnidade, which is the
        ' separate '25' value.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('8490', 'Toleranciamento funcional e anotações em 3D', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sixty-third unit, 25 hours, running total 2150. The three job-search units, 8598, 8599
        ' and 8600, are 25 hours each and add 75 hours together.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sixty-fourth unit, 25 hours, running total 2175. Like the rest of the batch, it is
        ' written only when no row with reference '521364' exists. This method cannot add it to a
        ' database that already holds the course, because the reference guard exits before any
        ' statement is built.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('8599', 'Comunicação assertiva e técnicas de procura de emprego', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sixty-fifth unit, 25 hours, running total 2200, and the last of the three job-search
        ' units. With 65 rows built, the 22 after it total 875 hours.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('8600', 'Competências empreendedoras e técnicas de procura de emprego', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sixty-sixth unit, 50 hours, running total 2250. Its name is among the longest in the
        ' batch, with parentheses, an en dash and several accents, all inside one quoted value.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('8676', 'TPM (Manutenção Produtiva Total) – aplicação à manutenção de ferramentas portáteis', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sixty-seventh unit, 25 hours, running total 2275. The six 98xx financial units, 9820
        ' through 9825, alternate 25 and 50 hours and add 225 hours in all.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('9820', 'Planeamento e gestão do orçamento familiar', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sixty-eighth unit, 50 hours, running total 2325. It is the second of the six alternating
        ' financial units.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('9821', 'Produtos financeiros básicos', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Sixty-ninth unit, 25 hours, running total 2350. Its en dash is a different character
        ' from the hyphen in names such as 'Inglês técnico - aeronáutica', so a search on the
        ' stored text must use the exact dash.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('9822', 'Poupança – conceitos básicos', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Seventieth unit, 50 hours, running total 2400. Seventy rows now sit in the buffer, and
        ' the remaining 17 supply the last 675 hours.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('9823', 'Crédito e endividamento', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Seventy-first unit, 25 hours, running total 2425. It is the fifth of the six alternating
        ' financial units.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('9824', 'Funcionamento do sistema financeiro', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Seventy-second unit and the 27th of 50 hours, running total 2475, with the last
        ' four-digit code. The nine fifty-hour units still to come all have five-digit codes.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('9825', 'Poupança e suas aplicações', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' From here CodigoUFCD has five digits instead of four. It stays a quoted literal like
        ' '0349', whose leading zero survives only if the column holds text. In a text column,
        ' '10013' also sorts before '4555'.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10013', 'Processos especiais – tratamentos térmicos em materiais não ferrosos', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Seventy-fourth unit, 50 hours, running total 2575, after 10013 brought it to 2525. The
        ' first three five-digit units, 10013 to 10015, are all 50 hours, 150 together.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10014', 'Processos especiais – tratamentos térmicos em materiais ferrosos', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Seventy-fifth unit, 50 hours, running total 2625. Codes 10013, 10014 and 10015 are
        ' consecutive, and the next code jumps to 10025. Nothing here generates the numbers in
        ' between.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10015', 'Processos especiais – conversão superficial', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Seventy-sixth unit, 25 hours, running total 2650. The French pair, 10025 here and 10026
        ' next, differ in hours: 25 here and 50 there.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10025', 'Francês técnico - aeronáutica', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Seventy-seventh unit, 50 hours, running total 2700. Ten statements follow it, worth 375
        ' hours.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10026', 'Língua francesa aplicada ao contexto socioprofissional', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Seventy-eighth unit, 25 hours, running total 2725. Every value but the version is a
        ' literal, so each run that passes both guards sends this same unit text to the server.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10027', 'Operação com equipamentos de carga, descarga e movimentação de mercadorias', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Seventy-ninth unit, 25 hours, running total 2750. The six 'Ensaios não destrutivos'
        ' units, 10028 to 10033, take 25, 25, 50, 50, 50 and 25 hours, 225 in all.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10028', 'Ensaios não destrutivos – líquidos penetrantes', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Eightieth unit, 25 hours, running total 2775. It is the second of the six
        ' non-destructive testing units.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10029', 'Ensaios não destrutivos – partículas magnéticas', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Eighty-first unit, 50 hours, running total 2825. Three 50-hour units in a row start
        ' here, 10030 to 10032.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10030', 'Ensaios não destrutivos – correntes induzidas', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Eighty-second unit, 50 hours, running total 2875. A lost quote or parenthesis here would
        ' make the joined text invalid SQL from this point on, because nothing separates one
        ' statement from the next.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10031', 'Ensaios não destrutivos – ultrassom', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Eighty-third unit, 50 hours, running total 2925. It is the last of the three consecutive
        ' 50-hour testing units.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10032', 'Ensaios não destrutivos – radiografia industrial', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Eighty-fourth unit, 25 hours, running total 2950. It ends the six testing units that
        ' began at 10028, which add 225 hours. Three measurement units follow.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10033', 'Ensaios não destrutivos – inspeção visual', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Eighty-fifth unit, 50 hours, running total 3000. The two MMC units, 10034 here and
        ' 10036, are 50 hours each, with 10035 at 25 hours between them.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10034', 'Medição por coordenadas MMC - introdução', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' Eighty-sixth unit, 25 hours, running total 3025. Only 10036 remains after it, adding the
        ' final 50.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10035', 'Medição tridimensional ótica', '25', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")
        ' This is the 87th and last statement, at 50 hours. The running total becomes 3075 and the
        ' fifty-hour count 36, which match the summary. A unit appended after this one must still
        ' be a whole INSERT ending in ')' placed before the ExecuteSQL call, and it changes both
        ' figures.
        sqlComandos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] " & _
    "(CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, " & _
    "CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES " & _
    "('10036', 'Medição por coordenadas MMC - programação', '50', '521364', '521', " & _
    "'Metalurgia e Metalomecânica', " & _
    "'Técnico/a de Produção Aeronáutica - Qualidade e Controlo Industrial', " & _
    "'Nível 4', 'Nivel 4', 'Tecnológica', '', " & _
    "GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "')")

        ' Nothing reaches the database before this call, so an exit at either guard leaves the
        ' table untouched. The whole text of 87 statements goes to
        ' Actualizacoes_Funcoes.ExecuteSQL in one call, on the same provider connection string as
        ' the two checks.
        Actualizacoes_Funcoes.ExecuteSQL(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sqlComandos.ToString, 6000)
    End Sub
End Class
