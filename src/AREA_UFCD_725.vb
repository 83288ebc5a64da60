' Seeds the table C_Cursos_UFCD_Profissional with a fixed list of UFCD rows for area code 725, but
' only when that area has no rows yet. The single Shared method first looks up any row whose
' CodigoArea is '725'. If that lookup returns anything, the call ends, so running it again adds
' nothing. Otherwise it escapes the version text and appends 45 INSERT statements, which share the
' same area, reference, level and component values, to one StringBuilder. It then passes the whole
' text to Actualizacoes_Funcoes.ExecuteSQL as a single batch. Both database calls take their
' connection string from GetInstance(NomeProvider).
Imports GalmelioMais.Core
Imports SubSonic.DataService
Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Holds no fields or instance state, and its only member is Shared, so callers use it through the
''' class name and never need to create an instance.
''' </summary>
Public Class AREA_UFCD_725
    ''' <summary>
    ''' NomeProvider chooses the connection, through GetInstance, for both the lookup and the batch.
    ''' VersaoAtualizacao becomes the CreatedBy and ModifiedBy text of every inserted row. The
    ''' method returns nothing and reports no row count, so a caller can only tell whether rows were
    ''' added by reading the table afterwards. The check covers the whole area, so a UFCD block
    ''' added here later will not reach any database where an earlier run already stored area 725
    ''' rows.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_725(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)
        ' The lookup is a fixed literal with no parameters. GROUP BY on the key column yields one
        ' output row per stored key, so the row count equals the number of area 725 rows; after a
        ' full run of this method it would be 45. The '725' here must stay identical to the
        ' CodigoArea literal in every INSERT below. If the two differed, later runs would not see
        ' the earlier rows and would insert the whole list again.
        Dim SqlTry As String = "" &
            "SELECT" & " " &
            "PK_Curso_UFCD_Profissional" & " " &
            "FROM" & " " &
            "C_Cursos_UFCD_Profissional" & " " &
            "WHERE" & " " &
            "(CodigoArea = '725')" & " " &
            "GROUP BY" & " " &
            "PK_Curso_UFCD_Profissional"

        ' The lookup and the final batch resolve their connection through GetInstance with the
        ' same NomeProvider, so they reach the same database while that name maps to one
        ' connection string. Only the row count of the returned DataTable is used; no column value
        ' from it is read.
        Dim dt As DataTable = SQL.Q(GetInstance(NomeProvider).DefaultConnectionString, SqlTry)
        ' Any nonzero count ends the method, including a partial set. For example, if only 3 of
        ' the 45 rows exist, the 42 missing ones are not added. If every area 725 row is deleted,
        ' the count drops back to 0 and the next call inserts the full list again.
        If dt.Rows.Count <> 0 Then
            ' Leaving here skips both the escaping step and the batch, so a call for an area that
            ' is already filled costs exactly one query.
            Exit Sub
        End If

        ' Doubling each single quote keeps the version text inside its SQL literal. For example,
        ' 2'1 becomes 2''1 in the statement and is stored as 2'1. The parameter is ByVal, so only
        ' the local copy of the reference changes and the caller's variable is untouched. This is
        ' the only value escaped here; every other literal is written by hand in the source, so
        ' any new title that contains an apostrophe needs it doubled there.
        VersaoAtualizacao = Replace(VersaoAtualizacao, "'", "''")

        ' Gathers all INSERT statements into one text so the database receives them through a
        ' single ExecuteSQL call instead of 45 separate ones. No separator is appended between
        ' statements, so each INSERT begins right after the previous closing parenthesis. T-SQL
        ' accepts that for INSERT, but a statement kind that requires a preceding semicolon could
        ' not be appended the same way.
        Dim SQL_StringBuilder As New Text.StringBuilder

        ' Columns and values are matched by position: 15 names, then 15 values in the same order.
        ' PK_Curso_UFCD_Profissional is not in the list, so its value comes from the table
        ' definition, and that is the column the lookup counts. CargaHorariaUnidade is written as
        ' a quoted literal, '25', so any conversion to the column's type happens on the server.
        ' This first row is code 0349 with a load of 25, so the running load total is 25.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'0349'," & " " &
                                  "'Ambiente, Segurança, Higiene e Saúde no Trabalho - conceitos básicos'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Across every block, only three values change: CodigoUFCD, UFCD and CargaHorariaUnidade.
        ' The other twelve values are copied literally into each statement. Changing a shared
        ' value such as Area or Referencial therefore means editing all 45 blocks, or the rows
        ' will disagree. Code 0595 adds 25, which brings the running total to 50.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'0595'," & " " &
                                  "'Qualidade - instrumentos de gestão'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' This is the first row with a load of 50; every other block uses either 25 or 50.
        ' Counting the whole list, 16 statements use 50 and 29 use 25, so 16×50 + 29×25 = 800 +
        ' 725 = 1525. Code 4219 adds 50, which brings the running total to 100.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'4219'," & " " &
                                  "'Anatomia e fisiologia do globo ocular'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' The blocks are appended in ascending CodigoUFCD order, but a table read without ORDER BY
        ' does not promise to return rows in insertion order. Anything that lists these units by
        ' code should sort explicitly. Code 4220 adds 25, which brings the running total to 125.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'4220'," & " " &
                                  "'Constituição e funcionamento da retina'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' No statement checks whether its own CodigoUFCD is already stored. The only guard is the
        ' area-wide count at the top. If the same code were written twice in this list, both rows
        ' would be stored unless the table definition rejects them. Code 4221 adds 25, which
        ' brings the running total to 150.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'4221'," & " " &
                                  "'Ametropias oculares'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' GETDATE() runs on the database server, so CreatedOn and ModifiedOn show the server's
        ' clock when the batch runs, not the application machine's time. Code 4224 adds 25, which
        ' brings the running total to 175.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'4224'," & " " &
                                  "'Formação de imagens'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Several titles in this list end with the suffix "ótica ocular", and those accented
        ' characters are written directly into the literal. Any lookup by exact title has to match
        ' that spelling character for character. Code 4237 adds 25, which brings the running total
        ' to 200.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'4237'," & " " &
                                  "'Estudo do cliente - ótica ocular'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' CreatedBy and ModifiedBy receive the same escaped version text, and CreatedOn and
        ' ModifiedOn both receive GETDATE(). On a fresh row, the created pair and the modified
        ' pair therefore start out equal. Code 4239 adds 25, which brings the running total to
        ' 225.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'4239'," & " " &
                                  "'Aplicações informáticas - ótica ocular'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' The escaped version string appears twice in each statement, so a full run embeds it 45×2
        ' = 90 times. A very long version string therefore lengthens the batch in proportion. Code
        ' 4248 adds 25, which brings the running total to 250.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'4248'," & " " &
                                  "'Gestão administrativa e financeira'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' NivelQNQ is written as 'Nível 4' with an accent, while NivelQEQ is written as 'Nivel 4'
        ' without one. A comparison between these two columns by exact string will not find them
        ' equal, although they read alike. Code 4250 adds 50, which brings the running total to
        ' 300.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'4250'," & " " &
                                  "'Projeto de empresa - ótica ocular'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' The title uses an en dash between its words, not an ASCII hyphen, and the same holds for
        ' several later titles. A search that types a hyphen will not match these rows. Code 7825
        ' adds 25, which brings the running total to 325.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'7825'," & " " &
                                  "'Empresa – estrutura organizacional'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Componente is 'Tecnológica' in every block, so any filter on that column returns either
        ' all 45 area 725 rows or none of them. Code 7845 adds 25, which brings the running total
        ' to 350.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'7845'," & " " &
                                  "'Empresas e o meio envolvente'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' The slash and the en dash in this title need no escaping inside a single-quoted SQL
        ' literal; only a single quote would. The title therefore goes into the statement exactly
        ' as written. Code 7852 adds 25, which brings the running total to 375.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'7852'," & " " &
                                  "'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Sigla is written as an empty literal, not NULL. A query that filters with IS NULL on
        ' Sigla will not return these rows. Code 7853 adds 50, which brings the running total to
        ' 425.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'7853'," & " " &
                                  "'Ideias e oportunidades de negócio'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Removing a block from this method does not delete that row from databases where the
        ' method has already run. Those databases keep it, and the area check keeps the method
        ' from touching them again. Code 7854 adds 25, which brings the running total to 450.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'7854'," & " " &
                                  "'Plano de negócio – criação de micronegócios'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 7855 adds 50, which brings the running total to 500, just under a third of the
        ' final 1525. This is also the last block with a code below 8000.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'7855'," & " " &
                                  "'Plano de negócio – criação de pequenos e médios negócios'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' This block starts a run of three consecutive codes, 8598, 8599 and 8600, all with a load
        ' of 25. Together they add 75, so the running total goes from 500 to 575 by the end of the
        ' run. Code 8598 itself adds 25, which brings the running total to 525.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8598'," & " " &
                                  "'Desenvolvimento pessoal e técnicas de procura de emprego'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8599 adds 25, which brings the running total to 550. Its title differs from the
        ' neighbouring two blocks only in its first phrase, so check the title text closely when
        ' editing one of these three blocks.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8599'," & " " &
                                  "'Comunicação assertiva e técnicas de procura de emprego'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8600 adds 25 and closes the three-code run, which brings the running total to 575.
        ' The next block jumps to 8933.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8600'," & " " &
                                  "'Competências empreendedoras e técnicas de procura de emprego'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' This block starts an unbroken run from 8933 to 8958. That is 26 consecutive codes in the
        ' last 26 blocks, with none skipped. Code 8933 adds 25, which brings the running total to
        ' 600.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8933'," & " " &
                                  "'Recursos oficinais – ótica ocular'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8934 has a single-word title. Apart from its three row-specific values, its
        ' statement is identical to its neighbours. It adds 25, which brings the running total to
        ' 625.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8934'," & " " &
                                  "'Armações'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8935 adds 50, which brings the running total to 675. It is the first of two
        ' consecutive 50-load rows.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8935'," & " " &
                                  "'Lentes oftálmicas'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8936 also has a load of 50, so the pair 8935 and 8936 contributes 100 between them.
        ' The running total reaches 725.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8936'," & " " &
                                  "'Reparação de armações'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8937 adds 25, which brings the running total to 750. The next two blocks return to
        ' loads of 50.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8937'," & " " &
                                  "'Montagem de lentes unifocais'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8938 adds 50, which brings the running total to 800, the same 800 as the sum of all
        ' sixteen 50-load rows in the list.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8938'," & " " &
                                  "'Montagem de lentes multifocais'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8939 adds 50, which brings the running total to 850. Its title contains no accented
        ' or quote characters, so it needs no special handling in the literal.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8939'," & " " &
                                  "'Montagem de lentes em armações nylor e griffe'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8940 adds 25, which brings the running total to 875.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8940'," & " " &
                                  "'Tratamentos em lentes oftálmicas'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8941 adds 50, which brings the running total to 925. Its title contains accented
        ' characters, which, like the others, are written directly into a plain quoted literal.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8941'," & " " &
                                  "'Montagem de lentes prismáticas'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8942 adds 25, which brings the running total to 950.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8942'," & " " &
                                  "'Patologias oculares'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8943 adds 25, which brings the running total to 975. The next block pushes the
        ' total past 1000.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8943'," & " " &
                                  "'Identificação das alterações visuais'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8944 adds 50, which brings the running total to 1025. At this point 31 of the 45
        ' statements have been appended to the builder.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8944'," & " " &
                                  "'Contactologia'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8945 adds 25, which brings the running total to 1050.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8945'," & " " &
                                  "'Radiação luminosa e natureza da luz'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8946 adds 50, which brings the running total to 1100. Its title contains an
        ' accented character in its first word.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8946'," & " " &
                                  "'Fenómenos de superfície e meios óticos'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8947 adds 25, which brings the running total to 1125. Its title is among the longer
        ' ones, but the statement uses the same 15-value layout as every other block.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8947'," & " " &
                                  "'Características físicas e químicas das lentes oftálmicas'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8948 adds 50, which brings the running total to 1175.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8948'," & " " &
                                  "'Gestão comercial - ótica ocular'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8949 adds 25, which brings the running total to 1200. Its title uses an en dash
        ' rather than a hyphen, like the block that introduced that character.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8949'," & " " &
                                  "'Técnicas de venda – ótica ocular'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8950 adds 50, which brings the running total to 1250. It is the first of three
        ' consecutive 50-load rows.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8950'," & " " &
                                  "'Acolhimento técnico - ótica ocular'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8951 adds 50, which brings the running total to 1300.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8951'," & " " &
                                  "'Análise de prescrições e aconselhamento técnico'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8952 adds 50 and ends the run of three 50-load rows, which together add 150. The
        ' running total reaches 1350.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8952'," & " " &
                                  "'Técnicas de manutenção de lentes de contacto'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8953 adds 25, which brings the running total to 1375. It is the first of four
        ' consecutive 25-load rows.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8953'," & " " &
                                  "'Sistemas óticos - ótica ocular'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8954 adds 25, which brings the running total to 1400. Its title also uses an en
        ' dash.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8954'," & " " &
                                  "'Optometria – ótica ocular'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8955 adds 25, which brings the running total to 1425.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8955'," & " " &
                                  "'Estética e moda - ótica ocular'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8956 adds 25 and ends the run of four 25-load rows, which brings the running total
        ' to 1450.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8956'," & " " &
                                  "'Métodos de representação gráfica'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Code 8957 adds 50, which brings the running total to 1500. It is the last row in the
        ' list with a load of 50.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8957'," & " " &
                                  "'Comunicação visual - ótica ocular'," & " " &
                                  "'50'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' This is the last statement, code 8958. It adds 25, which brings the total to 1525 across
        ' 45 rows, and nothing is appended after its closing parenthesis. After a full run,
        ' summing CargaHorariaUnidade over the area 725 rows should give 1525, provided each
        ' stored value converts to a number.
        SQL_StringBuilder.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (" &
                                 "CodigoUFCD, " &
                                 "UFCD, " &
                                 "CargaHorariaUnidade, " &
                                 "CodigoReferencia, " &
                                 "CodigoArea, " &
                                 "Area, " &
                                 "Referencial, " &
                                 "NivelQNQ, " &
                                 "NivelQEQ, " &
                                 "Componente, " &
                                 "Sigla, " &
                                 "CreatedOn, " &
                                 "CreatedBy, " &
                                 "ModifiedOn , " &
                                 "ModifiedBy)" &
                                 " VALUES (" &
                                  "'8958'," & " " &
                                  "'Ambiente e vitrinismo'," & " " &
                                  "'25'," & " " &
                                  "'725209'," & " " &
                                  "'725'," & " " &
                                  "'Tecnologias de Diagnóstico e Terapêutica'," & " " &
                                  "'Técnico/a de Ótica Ocular'," & " " &
                                  "'Nível 4'," & " " &
                                  "'Nivel 4'," & " " &
                                  "'Tecnológica'," & " " &
                                  "''," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "'," & " " &
                                  "GETDATE(), " &
                                  "'" & VersaoAtualizacao & "')")

        ' Sends the whole accumulated text in one call, using the same connection name as the
        ' lookup. The builder is turned into a string only here, so all 45 statements are held in
        ' memory first. The third argument, 6000, is passed through as written. Nothing catches
        ' errors around this call, so any exception raised by ExecuteSQL reaches the caller.
        Actualizacoes_Funcoes.ExecuteSQL(GetInstance(NomeProvider).DefaultConnectionString, SQL_StringBuilder.ToString, 6000)
    End Sub
End Class
