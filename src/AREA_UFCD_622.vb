Imports GalmelioServices


''' <summary>
''' Holds the one-time seed of the training units for area 622, Floricultura e Jardinagem. All work
''' is in one shared method.
''' </summary>
Public Class AREA_UFCD_622

    ''' <summary>
    ''' Holds no state. The seed is reached through the shared method, so callers need no instance.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Inserts the area 622 catalogue when none of it exists, and otherwise returns without error
    ''' or change. NomeProvider must name a SubSonic provider whose default connection string
    ''' reaches the database holding C_Cursos_UFCD_Profissional. VersaoAtualizacao is the text
    ''' stamped into CreatedBy and ModifiedBy on every inserted row. The caller's copy of the
    ''' version string is not changed by the escaping below, because the parameter is passed by
    ''' value.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_622(NomeProvider As String, VersaoAtualizacao As String)

        ' The area code is compared as the text '622', matching the quoted value every insert
        ' below stores in CodigoArea. The check looks only at CodigoArea, not at Area,
        ' CodigoReferencia or the stamps, so any row carrying this code counts as the area already
        ' being present.
        Dim SqlCheck As String = "SELECT PK_Curso_UFCD_Profissional" & _
                                 " FROM C_Cursos_UFCD_Profissional" & _
                                 " WHERE (CodigoArea = '622')" & _
                                 " GROUP BY PK_Curso_UFCD_Profissional"
        ' Any existing unit with CodigoArea '622' ends the method without writing anything,
        ' whatever its course reference or version stamp. The seed is therefore all or nothing per
        ' area. A database that already holds even one of these rows gets none of the others. A
        ' row appended to this list later never reaches a database that was seeded before it was
        ' added. The rows are only counted: the GROUP BY on the primary key changes the shape of
        ' the result but not whether it is empty, and zero rows is the only case that goes on to
        ' insert. The check and the final execute take their connection string from the same
        ' provider, so both look at the same database.
        If GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SqlCheck).Rows.Count <> 0 Then
            ' Leaving here also skips the apostrophe escape below, which only the inserts need.
            ' The method is a Sub with no result, so a caller cannot tell a skipped seed from a
            ' finished one, because both return normally. Any call after a complete seed reaches
            ' this line and adds nothing, whether it passes the same version text or a different
            ' one. A changed title or hour value in this list therefore never reaches a database
            ' that already holds area 622.
            Return
        End If

        ' Doubles every apostrophe so the version text stays inside the quoted literal it is
        ' pasted into. For example, v2'1 becomes v2''1 in the SQL and is stored as v2'1. It runs
        ' after the existence check, which never uses the version. It must run exactly once: a
        ' second pass would turn v2''1 into v2''''1, and the stored stamp would then be v2''1.
        ' Only this value is escaped here. Every other literal in the inserts is fixed text, so a
        ' title or label added with an apostrophe needs it doubled by hand.
        VersaoAtualizacao = Replace(VersaoAtualizacao, "'", "''")

        ' All 114 statements are collected before anything is sent. Nothing is written until the
        ' guard has passed and the full batch is built.
        Dim SQL As New System.Text.StringBuilder

        ' Every statement names the same fifteen columns in the same order, and the values follow
        ' that order. CodigoUFCD is written as quoted text, so the leading zero of '0349' is kept;
        ' as a number it would read 349. CargaHorariaUnidade is an unquoted integer and is only 25
        ' or 50 throughout this list. Sigla is always an empty string rather than NULL, and
        ' Componente is always 'Tecnológica'. CreatedOn and ModifiedOn both take GETDATE(), so the
        ' times come from the database server's clock, not the caller's. CreatedBy and ModifiedBy
        ' both receive the escaped version. This unit belongs to 622163 although it comes before
        ' the 622161 rows, because the list follows unit code order, not course order.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('0349', 'Ambiente, Segurança, Higiene e Saúde no Trabalho - conceitos básicos',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' Each reference code travels with a fixed course name and level pair, repeated literally
        ' on every row. 622161 is 'Operador/a de Jardinagem' at level 2. 622162 is 'Operador/a de
        ' Manutenção em Campos de Golfe (Golf Keeper)' at level 2. 622163 is 'Técnico/a de
        ' Jardinagem e Espaços Verdes' at level 4. A new row must copy the whole triple for its
        ' reference exactly. NivelQNQ is written 'Nível' with an accent and NivelQEQ 'Nivel'
        ' without, so a text match on either column must use that column's own spelling.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('2853', 'Trator e máquinas agrícolas - constituição, funcionamento, manutenção e regulação',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' 'Código da estrada' is a 25-hour 622161 unit, so with 2853 above it the gardening course
        ' reaches 75 hours. Each appended statement ends in a semicolon and a space. That keeps
        ' the statements apart once the builder joins them into one string; without it, one INSERT
        ' would run straight into the next.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('2854', 'Código da estrada',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and takes 622161 to 125. Like the tractor unit 2853, this code is
        ' inserted only for the gardening reference, so this method writes no 622162 or 622163 row
        ' for it. Every statement repeats the full column list, so a change to that list has to be
        ' made in all 114 statements alike.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('2855', 'Condução do trator com reboque e máquinas agrícolas',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This opens a run of four units, 2886 to 2889, all under 622161 only. This one adds 25
        ' hours and brings the course to 150 over five rows.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('2886', 'Empresa agrícola',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and brings 622161 to 175. The title has accented letters but no
        ' apostrophe, so it sits between its quotes as written. The same holds for every title in
        ' this list, which is why only the version text goes through Replace.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('2887', 'Princípios básicos de economia e fiscalidade',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622161 at 225 over six rows. The course's hours are the sum
        ' of CargaHorariaUnidade over its rows. Because only 25 and 50 occur, a total can also be
        ' checked as 25 times the number of short rows plus 50 times the number of long ones.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('2888', 'Cadernos de contabilidade agrícola',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This closes the 2886 to 2889 run at 50 hours, so the first seven 622161 rows come to 275
        ' hours (50+25+50+25+25+50+50). No 622162 or 622163 row in this method reuses any of 2886
        ' to 2889.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('2889', 'Gestão da empresa agrícola',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' The golf course lawn unit exists only under 622162. The garden lawn unit, 3067, is a
        ' separate code listed only under 622161. The two are distinct catalogue entries, not
        ' copies of one unit.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('2962', 'Manutenção de relvados em campos de golfe',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the gardening copy of 3059, at 25 hours, taking 622161 to 300. The golf row for
        ' the same code follows at once. Every shared unit from here to 3066 comes as such a pair,
        ' with the gardening row first and the golf row second.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3059', 'Morfologia vegetal',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")
        ' The same unit code appears once for each course that uses it. This row and the one above
        ' share code, title and hours, and differ only in CodigoReferencia, Referencial and the
        ' two level columns. CodigoUFCD is therefore not unique within area 622. A lookup for one
        ' course must filter on CodigoReferencia as well as the unit code. Codes 3059 to 3066 and
        ' 3069 are the units listed under both 622161 and 622162.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3059', 'Morfologia vegetal',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is 3060 under 622161, at 25 hours, and the gardening total reaches 325.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3060', 'Botânica',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")
        ' This is the golf copy of 3060. Together with 2962 and 3059, 622162 now holds three rows
        ' and 100 hours.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3060', 'Botânica',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is 3061 for 622161, at 25 hours, which brings the total to 350. The level 4 course
        ' has its own soil and climate rows, 4382 and 4437, and gets no copy of 3061.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3061', 'Fatores edafo-climáticos',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")
        ' This is the golf copy of 3061, at 25 hours, putting 622162 at 125 over four rows.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3061', 'Fatores edafo-climáticos',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' 3062 is the first shared unit of 50 hours, and it moves 622161 from 350 to 400. The
        ' level 4 course gets no row for 3062; its maintenance title sits under its own code,
        ' 4395.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3062', 'Manutenção de jardins',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")
        ' This is the golf copy of 3062, at 50 hours, taking 622162 from 125 to 175.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3062', 'Manutenção de jardins',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622161 at 450. Irrigation titles also appear under other
        ' codes: 3104 for golf only, and 4157 and 4413 for level 4. Filtering on a title word
        ' would therefore mix rows from different courses.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3063', 'Sistemas de rega e drenagem',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")
        ' This is the golf copy of 3063, and 622162 reaches 225 after six rows.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3063', 'Sistemas de rega e drenagem',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622161 at 475. Fertility titles for each course also sit
        ' under separate, unshared codes: 3070 for gardening, 3099 for golf and 4383 for level 4.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3064', 'Adubações de cobertura e manutenção',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")
        ' This is the golf copy of 3064, at 25 hours, and 622162 now stands at 250.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3064', 'Adubações de cobertura e manutenção',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and takes 622161 to 525. The gardening course later gets three more
        ' pruning codes, 3088 to 3090, and level 4 has 4390, so a count of pruning units comes out
        ' differently for each reference.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3065', 'Podas',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")
        ' This is the golf copy of 3065, at 50 hours. 622162 stands at 300 after eight rows.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3065', 'Podas',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is 3066, at 25 hours, and 622161 reaches 550. Level 4 has its own plant-health row,
        ' 4389, at 50 hours, so hours for one subject cannot be borrowed from another course's
        ' row.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3066', 'Fitossanidade',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")
        ' This golf copy of 3066 closes the 3059 to 3066 pairs. Those eight codes give each of the
        ' two level 2 courses 275 hours (25+25+25+50+50+25+50+25). 622162 now has nine rows and
        ' 325 hours.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3066', 'Fitossanidade',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' Listed only under 622161, with no golf copy. Compare 2962 for the golf course
        ' counterpart.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3067', 'Manutenção de relvados em jardins',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is a gardening-only infrastructure unit of 50 hours. With 3067 just before it,
        ' 622161 reaches 650. The golf course has its own infrastructure titles, 3097 and 3098,
        ' under different codes.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3068', 'Infra-estruturas básicas e paisagísticas - jardinagem',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' 3069 is shared by 622161 and 622162 with 50 hours each. The neighbouring 3068 and 3070
        ' to 3081 appear only under 622161.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3069', 'Topografia e cálculo - noções básicas',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")
        ' This is the golf copy of 3069, at 50 hours, bringing 622162 to 375 over ten rows. The
        ' next golf row is 3095, so every row from 3070 to 3090 belongs to the gardening course
        ' alone.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3069', 'Topografia e cálculo - noções básicas',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and takes 622161 from 700 to 725; the 700 already includes the
        ' gardening copy of 3069. From here the hours switch between 25 and 50 without a pattern,
        ' so a total has to add up each row rather than multiply a count by one value.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3070', 'Fertilização',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622161 at 775. Machine subjects are split across codes: 2853
        ' and this one for gardening, 3101 for golf and 4385 for level 4. None of them is shared.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3071', 'Motocultivador',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622161 at 800. Golf has 3100 and level 4 has 4386 for soil
        ' or ground preparation. Each title names its own setting, so the titles stay distinct
        ' across references.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3072', 'Preparação de solos para jardins',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622161 at 850. The slash and spaces in the title are plain
        ' text inside the quotes; in these literals only the apostrophe would need escaping.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3073', 'Construção / Instalação de infra-estruturas paisagísticas',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622161 at 875. The level 4 course has its own garden history
        ' row, 4394, at 50 hours.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3074', 'Estilos de jardins',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622161 at 925. 'Plantas ornamentais' also opens the title of
        ' 4397. A prefix search on that phrase returns one gardening row and one level 4 row, with
        ' different codes.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3075', 'Plantas ornamentais - multiplicação',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622161 at 975. This title and that of 3077 both begin with
        ' 'Plantação em' and differ only in the setting named at the end.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3076', 'Plantação em vasos e floreiras',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and takes 622161 to 1025. It is the first point in the batch where
        ' one reference passes 1000 hours.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3077', 'Plantação em jardins',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the first of three lawn-installation codes, 3078 to 3080, each 50 hours and
        ' gardening only; it takes 622161 to 1075. The golf course gets a single 'Instalação de
        ' relvados' row, 3103, whose title is this one without the suffix.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3078', 'Instalação de relvados - plantação',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the second lawn-installation variant, at 50 hours, putting 622161 at 1125.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3079', 'Instalação de relvados - sementeira',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the third variant, at 50 hours, putting 622161 at 1175. Together 3078 to 3080
        ' add 150 hours to the gardening course.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3080', 'Instalação de relvados - placas',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and closes the 3070 to 3081 run, with 622161 at 1200. That run's
        ' twelve rows hold four 25-hour units and eight 50-hour units: 100 + 400 = 500.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3081', 'Atividade profissional - espaços verdes',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' Units 3085 to 3090 are listed only under 622161, covering tree and pruning subjects.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3085', 'Património arbóreo ornamental português',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours, and with 3085 before it 622161 reaches 1275. The tree run 3085 to
        ' 3090 comes to 275 hours: one 25-hour row and five 50-hour rows.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3086', 'Árvores ornamentais',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622161 at 1325.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3087', 'Escalada a árvores',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622161 at 1375. Its title differs from 3065 'Podas' and from
        ' 3089, so each is its own catalogue entry even though the subject is shared.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3088', 'Poda seletiva',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622161 at 1425.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3089', 'Poda com material mecânico',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622161 at 1475. That is the gardening total before the
        ' shared block near the end adds 225 hours, for a final 1700.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3090', 'Tratamentos complementares à poda',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' Codes 3095 to 3107 are 13 rows that belong only to 622162. No gardening course repeats
        ' them.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3095', 'Regras de jogo, sinalética e equipamento - golfe',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This golf-only unit adds 50 hours. With 3095 before it, 622162 reaches 475 over twelve
        ' rows.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3096', 'Campo de golfe - setores',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622162 at 525. Compare 3068 for the gardening infrastructure
        ' title and 3098, just below, for a second golf one.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3097', 'Infra-estruturas básicas e paisagísticas - campo de golfe',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622162 at 575. The title differs from 3097 both in the
        ' middle, 'em campos de golfe', and in the '- instalação' suffix, so a match on either
        ' half alone returns one row.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3098', 'Infra-estruturas básicas e paisagísticas em campos de golfe - instalação',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is one of three 25-hour rows in the 3095 to 3107 run, and 622162 rises to 600.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3099', 'Impacto ambiental e fertilização',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622162 at 650. The gardening course's soil preparation is
        ' 3072 at 25 hours, so the same subject carries different hours in each course.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3100', 'Preparação de solos para campos de golfe',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622162 at 700. Mowing machines appear only under the golf
        ' reference here.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3101', 'Máquinas de cortar relva',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622162 at 750.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3102', 'Equipamentos e utensílios para manutenção de campos de golfe',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622162 at 800. Its title is also the common prefix of the
        ' gardening-only 3078 to 3080. An exact title match finds just this row, while a prefix
        ' match finds four.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3103', 'Instalação de relvados',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622162 at 850.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3104', 'Manutenção de sistemas de rega, lagos e bunkers',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622162 at 875.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3105', 'Acolhimento e assistência a clientes',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622162 at 925.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3106', 'Gestão de stocks - campos de golfe',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the last golf-only row, at 25 hours. It closes 3095 to 3107 at 575 hours: ten
        ' rows of 50 and three of 25. The golf course stands at 950 before the shared block adds
        ' 225 hours, for a final 1175.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('3107', 'Informática aplicada à gestão do campo de golfe',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")


        ' From here through 4437, every row belongs to 622163 at level 4. Together with 0349 at
        ' the top and the three-way shared block below, that reference gets 41 rows. Reference
        ' 622161 gets 43 and 622162 gets 30, which makes up the 114 statements in the batch.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4157', 'Rega e drenagem',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours. Counting 0349 and 4157, 622163 reaches 75 over three rows. Every
        ' unit code in this level 4 run starts with 4, and none of them is inserted for another
        ' reference.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4382', 'Solos',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622163 at 100.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4383', 'Nutrição vegetal e fertilidade',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 150. Garden furniture and equipment is a separate
        ' 25-hour code, 4399.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4385', 'Máquinas e equipamentos de jardinagem',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622163 at 175. Compare 3072 and 3100, the level 2
        ' soil-preparation codes.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4386', 'Preparação do terreno - jardinagem',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622163 at 200. Propagation at level 4 has its own code,
        ' while the gardening course uses 3075.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4387', 'Métodos de propagação de plantas',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 250.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4388', 'Viveiros de plantas',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 300, twice the 25 hours of 3066, the level 2
        ' plant-health unit.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4389', 'Sanidade vegetal',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 350. Its title joins pruning and topiary, unlike
        ' the pruning titles of the gardening course.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4390', 'Poda e topiária',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 400. The level 4 course has a single 'Relvados'
        ' row. The gardening course has four lawn rows (3067 and 3078 to 3080), and golf has two
        ' (2962 and 3103).
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4392', 'Relvados',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622163 at 425. At level 2, topography is the shared 3069 at
        ' 50 hours; this is a separate level 4 code with half those hours.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4393', 'Topografia aplicada à jardinagem',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 475.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4394', 'História de arte de jardins',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 525.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4395', 'Manutenção de espaços verdes',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622163 at 550.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4396', 'Análise da paisagem',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 600. Its title shares the 'Plantas ornamentais'
        ' opening with 3075.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4397', 'Plantas ornamentais - jardinagem',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 650.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4398', 'Implantação de espaços verdes',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622163 at 675.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4399', 'Mobiliário e equipamento de jardim',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 725.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4400', 'Materiais e técnicas de construção aplicados à jardinagem',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622163 at 750. The title has a hyphen between words but no
        ' quote, so it needs no change before it is joined in.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4401', 'Legislação - espaços verdes e conservação do património paisagístico',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 800.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4402', 'Empresa de jardinagem',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 850.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4403', 'Medições e orçamentação - espaços verdes',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 900. The capital J in 'Jardinagem' is stored as
        ' written; whether a lower-case search finds it depends on the column's collation.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4404', 'Metodologia projectual aplicada à Jardinagem',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 950.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4405', 'Manutenção e reparação de elementos construídos e equipamentos',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622163 at 975.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4406', 'Elementos visuais da linguagem plástica - instrumentos e técnicas',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and takes 622163 to 1000.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4407', 'Desenho - expressão rigorosa e não rigorosa',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 1050.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4408', 'Desenho - construções geométricas',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 1100.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4409', 'Desenho e geometria descritiva',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622163 at 1125. The five drawing rows 4406 to 4410 come to
        ' 175 hours (25+25+50+50+25).
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4410', 'Perspetiva cónica',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 1175. The title of 4412 differs from this one only
        ' in '2D' versus '3D'.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4411', 'CAD 2D - jardinagem e espaços verdes',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 1225.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4412', 'CAD 3D - jardinagem e espaços verdes',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 1275.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4413', 'Execução e instalação de um Projeto de Rega',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 50 hours and puts 622163 at 1325.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4414', 'Recuperação e Valorização dos Espaços Degradados',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This adds 25 hours and puts 622163 at 1350, its total before the shared block adds 225
        ' hours, for 1575. The 34 level 4 rows so far are 0349, 4157 and the 32 rows from 4382 to
        ' here.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('4437', 'Clima - fatores e caracterização',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' Units 7852 to 7855 and 8598 to 8600 are listed three times, once each for references
        ' 622161, 622162 and 622163, with the same hours every time. For example, 7852 gives three
        ' rows of 25 hours each. The 622163 copy also switches both level columns to level 4. The
        ' rows of one code are told apart only by reference, course name and levels. These seven
        ' units come to 225 hours per course (25+50+25+50+25+25+25).
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the golf copy of 7852, at 25 hours, taking 622162 from 950 to 975. Each triple
        ' in this block runs in the order gardening, golf, level 4.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the level 4 copy of 7852, at 25 hours, taking 622163 from 1350 to 1375. Its
        ' title uses an en dash rather than the hyphen most titles use, so a search written with '
        ' - ' misses all three 7852 rows.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the gardening copy of 7853, at 50 hours, taking 622161 from 1500 to 1550. The
        ' 1500 already counts the gardening row of 7852.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7853', 'Ideias e oportunidades de negócio',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the golf copy of 7853, at 50 hours, putting 622162 at 1025.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7853', 'Ideias e oportunidades de negócio',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the level 4 copy of 7853, putting 622163 at 1425. The three rows of this code
        ' put 150 hours into the table for a single unit.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7853', 'Ideias e oportunidades de negócio',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the gardening copy of 7854, at 25 hours, putting 622161 at 1575. Like 7852 and
        ' 7855, its title uses an en dash.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7854', 'Plano de negócio – criação de micronegócios',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the golf copy of 7854, at 25 hours, putting 622162 at 1050.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7854', 'Plano de negócio – criação de micronegócios',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the level 4 copy of 7854, at 25 hours, putting 622163 at 1450.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7854', 'Plano de negócio – criação de micronegócios',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the gardening copy of 7855, at 50 hours, putting 622161 at 1625.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios',50,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the golf copy of 7855, at 50 hours, putting 622162 at 1100.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios',50,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the level 4 copy of 7855, putting 622163 at 1500. The four codes 7852 to 7855
        ' add 150 hours to each course (25+50+25+50).
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios',50,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' Codes 8598 to 8600 are listed once for each of the three references, like 7852 to 7855,
        ' with 25 hours each.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the golf copy of 8598, putting 622162 at 1125.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the level 4 copy of 8598, putting 622163 at 1525.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the gardening copy of 8599, putting 622161 at 1675 after the gardening row of
        ' 8598.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the golf copy of 8599, putting 622162 at 1150.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the level 4 copy of 8599, putting 622163 at 1550.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the gardening copy of 8600, which closes 622161 at 1700 hours over 43 rows.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego',25,'622161','622','Floricultura e Jardinagem','Operador/a de Jardinagem','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This is the golf copy of 8600, which closes 622162 at 1175 hours over 30 rows.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego',25,'622162','622','Floricultura e Jardinagem','Operador/a de Manutenção em Campos de Golfe (Golf Keeper)','Nível 2','Nivel 2','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' This level 4 copy of 8600 is the last statement appended. 622163 ends at 1575 hours over
        ' 41 rows, and the three courses together put 4450 hours into the table. The version text
        ' has been joined in twice per statement, 228 times in all, always in its escaped form.
        SQL.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy)" & _
                   " VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego',25,'622163','622','Floricultura e Jardinagem','Técnico/a de Jardinagem e Espaços Verdes','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & VersaoAtualizacao & "', GETDATE(), '" & VersaoAtualizacao & "'); ")

        ' The whole batch goes to the database in one call, on the same provider's connection
        ' string that the check used. It holds 114 INSERT statements separated by semicolons. The
        ' 6000 is handed unchanged to ExecuteSQL as its third argument. No exception is caught in
        ' this method, so a failure in the check or here reaches the caller. If the call fails
        ' after some statements have taken effect, the rows already written carry area 622, and
        ' the guard at the top then stops any later call from adding the rest.
        GalmelioServices.Actualizacoes_Funcoes.ExecuteSQL(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL.ToString, 6000)

    End Sub

End Class
