Imports GalmelioMais.Core

Imports System.Data.SqlClient

Partial Public Class Actualizacoes_Scripts_Profissoes

    ''' <summary>
    ''' Rebuilds Tmp_RelacaoProfissoes on the database behind NomeProvider and loads 361 old-to-new
    ''' occupation rows in nine batches: eight of 40 rows and a last one of 41 (8 × 40 + 41 = 361).
    ''' The table is dropped and recreated first, so the content after a complete run does not
    ''' depend on what was there before, and a rerun always starts from an empty table. Two runs at
    ''' the same time against the same database would drop and fill the same table underneath each
    ''' other. The provider's DefaultConnectionString is looked up again for every call rather than
    ''' kept in a variable.
    ''' </summary>
    Public Shared Sub CriaTabelaRelacaoProfissoes(ByVal NomeProvider As String)

        ' One builder collects one batch of INSERT statements at a time. It is replaced with a new
        ' one after every batch instead of being cleared.
        Dim sb As New Text.StringBuilder
        ' st holds the DROP text first and then the CREATE text. All INSERT statements go through
        ' sb instead.
        Dim st As String = ""

        'NOME DA TABELA
        Dim NomeTabela As String = "Tmp_RelacaoProfissoes"

        'VERIFICA SE JÁ EXISTE A TABELA ANTES DE A DROPAR
        If Actualizacoes_Funcoes.VerificaExisteTabela(NomeTabela, NomeProvider) Then

            ' DROP SE JÁ EXISTIR
            st = "DROP TABLE " & NomeTabela & " "
            ' The DROP is issued only when VerificaExisteTabela returns True. Without that check,
            ' CREATE TABLE would fail on a name that already exists, and an unconditional DROP
            ' TABLE would fail on one that does not. Dropping instead of deleting rows also
            ' discards any column, index or constraint added to the table since the last run,
            ' because the CREATE below defines the whole structure again every time.
            SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, st, SQL.EmptyParam)

        End If

        ' Tmp_ is only part of the name. Without a leading # this is an ordinary table in dbo, so
        ' it outlives both the connection and this method and stays readable by later steps until
        ' the next run drops it. No primary key, unique constraint or index is declared, and every
        ' column allows NULL, so nothing rejects a repeated CodProfAntigo. The rows below list
        ' each old code exactly once, in ascending order; a repeated code would make a lookup by
        ' old code return two rows. Codes are text rather than numbers so leading zeros survive:
        ' N'0110' is stored as '0110', not 110. The columns are VARCHAR while every literal below
        ' is an N'' string, so each value is converted on insert to the code page of the column's
        ' collation, which here is the database default.
        st = "CREATE TABLE [dbo]." & NomeTabela & " (CodProfAntigo VARCHAR(50) NULL, NomeProfAntigo VARCHAR(255) NULL," & _
                                                    " CodProfNovo VARCHAR(50) NULL, NomeProfNovo VARCHAR(255) NULL) "

        ' The CREATE must run before any batch below. Every INSERT names the four columns
        ' explicitly, so their order here does not affect the inserts, but their names do:
        ' renaming one means editing all 361 statements. The widths of 50 and 255 bound every code
        ' and name literal below.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, st, SQL.EmptyParam)

        'INSERÇÕES ----------------------------------------------------------------------------------------------------------------------
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'0110', N'Oficiais', N'0112', N'Oficiais do Exército (NE)'); ")
        ' Every statement names [dbo].[Tmp_RelacaoProfissoes] literally instead of using
        ' NomeTabela. Renaming the table therefore means changing NomeTabela and every INSERT
        ' string together; otherwise the rows target a name the DROP and CREATE no longer use.
        ' Values are spliced in as literals, so a name containing an apostrophe must have it
        ' doubled (''), or the whole batch fails to parse.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'0120', N'Sargentos', N'0212', N'Sargentos do Exército (NE)'); ")
        ' 0130 maps to 0312. The leading zero belongs to both codes, which is why both code
        ' columns are text.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'0130', N'Praças', N'0312', N'Praças do Exército (NE)'); ")
        ' The rows jump from the 01xx codes to 1120. No old code between 0130 and 1120 is listed,
        ' so a stored value such as 1110 has no counterpart in this table. Each row types its new
        ' name as its own literal instead of taking it from one list of new codes. Two rows with
        ' the same CodProfNovo can therefore differ in NomeProfNovo, as several do further down.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1120', N'Quadros Superiores da Administração Pública', N'1112', N'Dirigente superior da Administração Pública'); ")
        ' 1143 is the only 114x old code listed. Its target 1114 is not an old code anywhere in
        ' the table, so a value converted to 1114 does not move if it is looked up a second time,
        ' unlike 1210's target 1120.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1143', N'Dirigentes e Quadros Superiores de Organizações Humanitárias e Outras Organizações Especializadas', N'1114', N'Dirigente de organizações de interesse especial '); ")
        ' 1210 maps to 1120, and two rows above, 1120 is itself an old code that maps to 1112.
        ' This is another code that is both a source and a target.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1210', N'Directores Gerais', N'1120', N'Director geral e gestor executivo, de empresas '); ")
        ' 1221 is also a target, because 1233 further down maps to it. Looked up repeatedly, 1233
        ' goes to 1221 and then to 1311. A third lookup leaves it at 1311, because 1311 maps to
        ' itself.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1221', N'Directores de Produção e Exploração Agrícola e Similares', N'1311', N'Directores de produção na agricultura, produção animal e floresta'); ")
        ' 1234 maps to 1222, so two lookups carry 1234 to 1222 and then to 1321. 1321 is not an
        ' old code. 1312 also maps to it, so 1321 ends up with two direct sources, 1222 and 1312.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1222', N'Directores de Produção das Indústrias Transformadora e Extractiva', N'1321', N'Director das indústrias transformadoras'); ")
        ' The same pattern sits one code higher. 1237 maps to 1223, 1223 maps here to 1323, and
        ' 1313 reaches 1323 directly. 1323 is not an old code, so the walk 1237, 1223, 1323 stops
        ' after two lookups.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1223', N'Directores de Construção Civil e Obras Públicas', N'1323', N'Director das indústrias de construção e de engenharia civil'); ")
        ' 1224 and 1314 share target 1420 with identical new names. No row maps to 1224, and 1420
        ' is not an old code, so this pair converts in one step and stays there.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1224', N'Directores do Comércio Grossista e Retalhista', N'1420', N'Directores e gerentes, do comércio a retalho e por grosso'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1225', N'Directores de Restauração e Hotelaria', N'1411', N'Director e gerente, de hotéis e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1226', N'Directores de Transportes, Entrepostos e Telecomunicações', N'1324', N'Directores de compras, transportes, armazenagem, distribuição e relacionados'); ")
        ' Old names are not a reliable key. 1227 here and 1317 below have almost the same old name
        ' (Empresas de Mediação e Prestação de Serviços) yet map to 1346 and 1219 respectively.
        ' The conversion follows CodProfAntigo alone.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1227', N'Directores de Empresas de Mediação e Prestação de Serviços', N'1346', N'Director de sucursais de bancos, serviços financeiros e de seguros'); ")
        ' 1228, and 1317 and 1318 below, all map to 1219.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1228', N'Directores de Empresas de Serviços Pessoais, Limpeza e Similares', N'1219', N'Outros directores de serviços de negócios e de administração'); ")
        ' 1229 and 1319, the two Não Classificados em Outra Parte rows of the 122x and 131x
        ' groups, both reach 1439. Both rows carry the same new-name text, including the blank
        ' after n.e.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1229', N'Directores de Produção, Exploração e Similares Não Classificados em Outra Parte', N'1439', N'Director e gerente de outros serviços, n.e. '); ")
        ' 1231 to 1237 map to 1211, 1212, 1221, 1222, 1324, 1330 and 1223. Three of those targets,
        ' 1221, 1222 and 1223, are old codes of this same batch, so a second lookup moves them on
        ' to 1311, 1321 and 1323. 1211, 1212, 1324 and 1330 are not old codes and stay.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1231', N'Directores de Serviços Administrativos e Financeiros', N'1211', N'Director financeiro'); ")
        ' 1212 has this row as its only source, and 1211 likewise has only 1231. One-to-one rows
        ' like these can be read backwards from new code to old, which the shared targets around
        ' them cannot.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1232', N'Directores de Recursos Humanos e Relações de Trabalho', N'1212', N'Director de recursos humanos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1233', N'Directores de Vendas e Comercialização', N'1221', N'Directores de vendas e marketing'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1234', N'Directores de Publicidade e Relações Públicas', N'1222', N'Directores de publicidade e de relações públicas '); ")
        ' 1235 joins 1226 and 1316 on target 1324. The new name is repeated word for word in all
        ' three rows, so their CodProfNovo and NomeProfNovo match exactly.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1235', N'Directores de Compras e Distribuição', N'1324', N'Directores de compras, transportes, armazenagem, distribuição e relacionados'); ")
        ' The new name contains parentheses. Inside a quoted T-SQL literal they need no escaping;
        ' only the apostrophe is special there.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1236', N'Directores de Serviços Informáticos', N'1330', N'Directores dos serviços das tecnologias da informação e comunicação (TIC)'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1237', N'Directores de Serviços de Investigação e Desenvolvimento', N'1223', N'Directores de investigação e desenvolvimento'); ")
        ' 1311 keeps its code, and 1221 in this batch also maps to 1311, so the target 1311
        ' collects two old codes with different old names.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1311', N'Directores e Gerentes da Agricultura, Silvicultura e da Pesca', N'1311', N'Directores de produção na agricultura, produção animal e floresta'); ")
        ' 1312, 1313 and 1314 repeat the targets of 1222, 1223 and 1224 (1321, 1323 and 1420) with
        ' word-for-word identical new names. Comparing NomeProfNovo across these pairs gives the
        ' same answer with = and with an exact .NET comparison.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1312', N'Directores e Gerentes da Produção Industrial', N'1321', N'Director das indústrias transformadoras'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1313', N'Directores e Gerentes da Construção Civil', N'1323', N'Director das indústrias de construção e de engenharia civil'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1314', N'Directores e Gerentes do Comércio Grossista e Retalhista', N'1420', N'Directores e gerentes, do comércio a retalho e por grosso'); ")
        ' 1225 and 1315 are both named for Restauração e Hotelaria but map to different targets,
        ' 1411 and 1412. Similar old names do not imply one target.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1315', N'Directores e Gerentes de Restauração e Hotelaria', N'1412', N'Director e gerente de restauração (restaurantes e similares)'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1316', N'Directores e Gerentes de Transportes e Telecomunicações', N'1324', N'Directores de compras, transportes, armazenagem, distribuição e relacionados'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1317', N'Directores e Gerentes de Empresas de Mediação e Prestação de Serviços', N'1219', N'Outros directores de serviços de negócios e de administração'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1318', N'Directores e Gerentes de Empresas de Serviços Pessoais, de Limpeza e Similares', N'1219', N'Outros directores de serviços de negócios e de administração'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'1319', N'Directores e Gerentes de Pequenas Empresas Não Classificados em Outra Parte', N'1439', N'Director e gerente de outros serviços, n.e. '); ")
        ' Many rows keep the same four characters on both sides, as 2111 does here. They still
        ' need a row, because a code with no row has no counterpart in this table at all.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2111', N'Físicos e Astrónomos', N'2111', N'Físicos e astrónomos'); ")
        ' 2111, 2112 and 2113 keep their codes but not their name text. The new names differ in
        ' case, in number (Meteorologistas becomes Meteorologista) or by a trailing blank. A test
        ' for unchanged rows that compares names as well as codes would count all three as
        ' changed.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2112', N'Meteorologistas', N'2112', N'Meteorologista'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2113', N'Químicos', N'2113', N'Químico '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2114', N'Geólogos e Geofísicos', N'2114', N'Geólogos, geofísicos e oceanógrafos '); ")
        ' 2114 and 2115 both map to 2114 with the same new name. One of the two sources shares the
        ' target's code and the other does not. CodProfNovo is not unique, so the table cannot be
        ' read backwards from a new code to one old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2115', N'Oceanógrafos', N'2114', N'Geólogos, geofísicos e oceanógrafos '); ")
        ' 2121 and 2122 merge into 2120, a new code lower than both of its sources. 2120 is not an
        ' old code, so a lookup of 2120 by CodProfAntigo finds nothing, and the merged values stay
        ' at 2120.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2121', N'Matemáticos e Especialistas Similares', N'2120', N'Matemáticos, actuários, estaticistas e demógrafos'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2122', N'Estaticistas', N'2120', N'Matemáticos, actuários, estaticistas e demógrafos'); ")
        ' In the next batch 2211 and 2212 both map to 2131. After one lookup those two values sit
        ' on an old code, and a second lookup moves them on to 2519, which is not an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2131', N'Analistas de Sistemas e Outros Especialistas de Informática', N'2519', N'Outros analistas e programadores, de software e aplicações'); ")
        ' The last statement of a batch ends without '; ', which T-SQL accepts for the final
        ' statement. If rows are appended after this one, it needs its '; ' back. Append adds no
        ' separator of its own, so the terminator and its trailing space are all that stand
        ' between two statements in the built string.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2141', N'Arquitectos e Urbanistas', N'2162', N'Arquitecto paisagista') ")

        ' First batch: 40 rows, old codes 0110 through 2141. The split into batches follows row
        ' count, not code groups. Nothing in this method wraps the batches in one transaction, so
        ' if a later batch fails after earlier ones went through, their rows stay in the table
        ' until the next run drops it.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sb.ToString, 6000, {SQL.EmptyParam})

        ' A new builder per batch keeps the rows just handed to SQL.X out of the next batch. The
        ' table has no key, so carrying the old text forward would insert every earlier row again
        ' as a duplicate. The same reset follows every batch below.
        sb = New Text.StringBuilder

        ' 2141 and 2142 fall in the same 214x group yet land in different batches, because the
        ' first batch closed at 40 rows. 2144 is missing from the old side. It appears only as a
        ' target: 2145 below maps to it.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2142', N'Engenheiros Civis e Engenheiros Técnicos Civis', N'2142', N'Engenheiros civis'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2143', N'Engenheiros Electrotécnicos e Engenheiros Técnicos Electrotécnicos', N'2151', N'Engenheiro electrotécnico'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2145', N'Engenheiros Mecânicos e Engenheiros Técnicos Mecânicos', N'2144', N'Engenheiro mecânico'); ")
        ' 2146 maps to 2145, which is the old code of the row above and maps on to 2144. The next
        ' row does the same one step higher: 2147 goes to 2146, then 2145, then 2144. Three
        ' successive lookups are needed for 2147 to settle, so running the conversion again over
        ' values already converted walks them down this run.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2146', N'Engenheiros Químicos e Engenheiros Técnicos Químicos', N'2145', N'Engenheiro químico '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2147', N'Engenheiros de Minas, Metalúrgicos e Engenheiros Técnicos de Minas e Similares', N'2146', N'Engenheiros de minas, metalurgia e relacionados'); ")
        ' 2165 is not an old code and has no other source, so this row converts in one step and
        ' can be read backwards.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2148', N'Engenheiros Geógrafos e Hidrógrafos', N'2165', N'Cartógrafo, agrimensor, topógrafo e similares'); ")
        ' 2211 and 2212 share target 2131 with identical new names. 2213 on the next row goes to
        ' 2132, which is not an old code, so it settles in one lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2211', N'Biológos e Especialistas Similares', N'2131', N'Biólogos, botânicos, zoólogos e especialistas relacionados'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2212', N'Farmacologistas, Patologistas e Outros Especialistas das Ciências da Vida', N'2131', N'Biólogos, botânicos, zoólogos e especialistas relacionados'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2213', N'Engenheiros Agrónomos e Engenheiros Técnicos Agrários', N'2132', N'Engenheiros agrónomos, florestais e consultores das pescas '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2221', N'Médicos', N'2211', N'Médicos generalistas'); ")
        ' 2222, 2223 and 2224 map to 2261, 2250 and 2262, so the order of new codes does not
        ' follow the order of old codes. Sorting these rows by CodProfNovo puts 2223 first,
        ' although it sits between the other two by CodProfAntigo.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2222', N'Médicos Dentistas', N'2261', N'Médicos dentistas e estomatologistas'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2223', N'Veterinários', N'2250', N'Veterinário '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2224', N'Farmacêuticos', N'2262', N'Farmacêutico '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2230', N'Enfermeiros', N'2221', N'Enfermeiros e enfermeiros especialistas (excepto em saúde materna e obstétrica)'); ")
        ' 2310 keeps its code, while 2320 on the next row moves to 2330. 2330 is not an old code,
        ' so 2320 settles in one lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2310', N'Docentes do Ensino Universitário e de Estabelecimentos de Ensino Superior', N'2310', N'Professor dos ensinos universitário e superior'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2320', N'Docentes do Ensino Básico (2º e 3º ciclos) e Secundário', N'2330', N'Professor dos ensinos básico (2º e 3º ciclos) e secundário'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2351', N'Outros Especialistas do Ensino', N'2351', N'Especialista em métodos de ensino '); ")
        ' 2351 and 2352 both map to 2351. In the third batch 3331 maps to 2352, so a value
        ' converted to 2352 and looked up again becomes 2351.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2352', N'Inspectores de Educação', N'2351', N'Especialista em métodos de ensino '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2359', N'Outros Docentes do Ensino Superior, Básico, Secundário e Similares Não Classificados em Outra Parte', N'2359', N'Outros especialistas do ensino, n.e. '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2411', N'Contabilistas', N'2411', N'Contabilista, auditor, revisor oficial de contas e similares '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2412', N'Especialistas em Assuntos de Pessoal e Informação Profissional', N'2424', N'Especialista em formação e desenvolvimento de recursos humanos'); ")
        ' 2419 maps to 2422, and two rows below 2422 is itself an old code (Magistrados Judiciais)
        ' that maps to 2612. A value converted once to 2422 and then looked up again would end as
        ' 2612, an occupation unrelated to the one it started from.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2419', N'Especialistas de Profissões Administrativas e Comerciais Não Classificados em Outra Parte', N'2422', N'Especialista em políticas da administração'); ")
        ' The new name ends in two blanks. On this row LEN(NomeProfNovo) returns 25, because LEN
        ' ignores trailing blanks, while DATALENGTH returns 27 bytes. These are all single-byte
        ' characters, so the byte count equals the character count including the blanks.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2421', N'Advogados e Consultores Jurídicos', N'2611', N'Advogados e solicitadores  '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2422', N'Magistrados Judiciais', N'2612', N'Magistrado (Judicial e do Ministério Público)'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2429', N'Advogados, Magistrados e Outros Juristas Não Classificados em Outra Parte', N'2619', N'Outros especialistas em assuntos jurídicos'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2431', N'Arquivistas e Conservadores de Museus', N'2621', N'Arquivistas e curadores de museus'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2432', N'Bibliotecários e Documentalistas', N'2622', N'Bibliotecários e outros especialistas de informação relacionados'); ")
        ' 2441 to 2446 map into 2631 to 2635 and 2643. They keep their order except 2444, which
        ' goes to 2643, while 2445 and 2446 fill 2634 and 2635. No 26xx code is an old code, so
        ' each of these converts in one step.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2441', N'Economistas', N'2631', N'Economista '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2442', N'Sociólogos, Antropólogos e Similares', N'2632', N'Sociólogos, antropólogos e especialistas relacionados'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2443', N'Historiadores e Especialistas das Ciências Políticas', N'2633', N'Filósofos, historiadores e especialistas de ciências políticas '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2444', N'Filólogos, Tradutores e Intérpretes', N'2643', N'Filólogos, tradutores, intérpretes e outros linguistas '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2445', N'Psicólogos', N'2634', N'Psicólogo '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2446', N'Especialistas do Trabalho Social', N'2635', N'Especialista do trabalho social '); ")
        ' 2451 to 2455 map to 2641 and to 2651 through 2654. 2652 is shared with 3473 in the
        ' fourth batch, and both rows carry the same new name with its trailing blank.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2451', N'Escritores, Jornalistas e Similares', N'2641', N'Autor e escritor '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2452', N'Escultores, Pintores e Outros Artistas Similares', N'2651', N'Artistas de artes visuais (plásticas)'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2453', N'Compositores, Músicos e Cantores', N'2652', N'Compositores, músicos e cantores '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2454', N'Coreógrafos e Bailarinos', N'2653', N'Bailarinos e coreógrafos '); ")
        ' This new name is 101 characters long, within the 255 allowed for NomeProfNovo.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2455', N'Actores, Encenadores e Realizadores', N'2654', N'Realizadores, encenadores, produtores e directores relacionados, de cinema, teatro, televisão e rádio'); ")
        ' 2460 maps to 3413, which also exists on the old side, where it maps to 3334 in the
        ' fourth batch. Old and new codes can differ in every character, so no rule on the digits
        ' derives one from the other; each conversion comes only from its row.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2460', N'Ministros de Culto e Membros de Ordens Religiosas', N'3413', N'Membro de ordem religiosa e técnicos de apoio religioso'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'2471', N'Técnicos da Administração Pública Não Classificados em Outra Parte', N'3359', N'Outros agentes de nível intermédio da Administração Pública, para aplicação da lei e similares') ")

        ' Second batch: 40 rows, old codes 2142 through 2471.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sb.ToString, 6000, {SQL.EmptyParam})

        ' A run that reaches this reset has had the first two SQL.X calls return, which accounts
        ' for 80 rows (40 + 40). The total rises by 40 at each later reset and by 41 at the final
        ' call.
        sb = New Text.StringBuilder

        ' 3111 to 3114, 3116, 3118 and 3119 keep their four characters. 3117 has no row, so a
        ' stored 3117 finds nothing here.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3111', N'Técnicos de Ciências Físico--Químicas', N'3111', N'Técnicos das ciências físicas e químicas'); ")
        ' 3112 maps to itself, so the chain through 3211, 3141 and 3151 that starts at 3133
        ' further down stops here. Any further lookup returns 3112 again.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3112', N'Técnicos de Engenharia Civil', N'3112', N'Técnico de engenharia civil '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3113', N'Técnicos de Electricidade', N'3113', N'Técnico de electricidade'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3114', N'Técnicos de Electrónica e Telecomunicações', N'3114', N'Técnico de electrónica '); ")
        ' 3115 maps to 7311, and in the sixth batch 7311 maps to itself. A value that reaches 7311
        ' therefore stays 7311 on any further lookup, unlike the chains that start at 4215 or
        ' 3241.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3115', N'Técnicos de Relojoaria', N'7311', N'Trabalhador qualificado do fabrico e reparação de instrumentos de precisão'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3116', N'Técnicos Intermédios de Química Industrial', N'3116', N'Técnico de química industrial'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3118', N'Desenhadores e Trabalhadores Similares', N'3118', N'Desenhadores e técnicos afins'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3119', N'Técnicos de Investigação Física e Química, do Fabrico Industrial e Trabalhadores Similares, Não Classificados em Outra Parte', N'3119', N'Outros técnicos das ciências físicas e de engenharia '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3121', N'Programadores de Informática e Trabalhadores Similares', N'2512', N'Programador de software'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3122', N'Operadores de Informática', N'3511', N'Técnico operador das tecnologias de informação e comunicação (TIC) '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3123', N'Técnicos de Robots Industriais', N'3139', N'Outros técnicos de controlo de processos industriais'); ")
        ' 3131 maps to 3431, and in the next batch 3431 is itself an old code that maps to 3341.
        ' Two lookups take 3131 to 3341. 8161 in the eighth batch maps to 3131, which makes the
        ' chain 8161, 3131, 3431, 3341 three lookups long.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3131', N'Fotógrafos e Operadores de Aparelhos de Registo de Imagem e de Som', N'3431', N'Fotógrafo'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3132', N'Operadores de Equipamento de Emissões de Rádio, TV e Telecomunicações', N'3521', N'Técnicos de emissões de rádio e televisão e de gravação audiovisual e de sistemas de comunicações via rádio '); ")
        ' 3133 starts a four-step chain inside this batch. 3133 maps to 3211, 3211 to 3141, 3141
        ' to 3151 and 3151 to 3112, where the walk stops because 3112 maps to itself. After one
        ' lookup the value reads 3211; after four it reads 3112.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3133', N'Técnicos de Diagnóstico e Terapêutica', N'3211', N'Técnico de equipamento de diagnóstico e terapêutico'); ")
        ' 3141 to 3145 map to 3151 to 3155. 3151 and 3152 are also old codes in this batch, so
        ' 3141 and 3142 move again on a second lookup, to 3112 and 2263. 3153, 3154 and 3155 are
        ' not old codes and stay.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3141', N'Oficiais Maquinistas de Navios', N'3151', N'Oficial maquinista de navios'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3142', N'Oficiais de Pilotagem', N'3152', N'Oficial de convés e piloto de navios'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3143', N'Pilotos de Aviões e Trabalhadores Similares', N'3153', N'Piloto de aeronaves'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3144', N'Controladores de Tráfego Aéreo', N'3154', N'Controlador de tráfego aéreo'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3145', N'Técnicos de Segurança Aérea', N'3155', N'Técnico de segurança de sistemas electrónicos aeronáuticos '); ")
        ' 3151 maps to 3112, the code 3112 keeps for itself near the top of this batch.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3151', N'Técnicos de Prevenção de Incêndios, Fiscais de Obras e Trabalhadores Similares', N'3112', N'Técnico de engenharia civil '); ")
        ' 3152 here and 3222 below both map to 2263.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3152', N'Inspectores e Técnicos de Segurança do Trabalho, Higiene, Controlo de Qualidade e Trabalhadores Similares', N'2263', N'Especialista em higiene e saúde, ambiental e laboral'); ")
        ' 3211 and 3213 become 3141 and 3143, and both targets are old codes above. 3228 maps to
        ' 3213, so 3228 walks 3213, 3143 and 3153 over three lookups.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3211', N'Técnicos das Ciências da Vida', N'3141', N'Técnico das ciências da vida (excepto ciências médicas)'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3213', N'Inspectores e Técnicos Agrários e Florestais', N'3143', N'Técnico florestal (inclui cinegético)'); ")
        ' 3232 below maps to 3222, so a second lookup takes 3232 from 3222 on to 2263.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3222', N'Técnicos Sanitários e Trabalhadores Similares', N'2263', N'Especialista em higiene e saúde, ambiental e laboral'); ")
        ' 3223 to 3229 scatter over 2264 to 2269, 3251, 3240 and 3213. The new codes do not keep
        ' the old order: 3223 goes to 2265, 3224 to 2267 and 3226 to 2264.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3223', N'Dietistas', N'2265', N'Dietista e nutricionista '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3224', N'Optometristas e Ópticos', N'2267', N'Optometrista e óptico oftálmico'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3225', N'Assistentes de Medicina Dentária', N'3251', N'Terapeuta e assistente dentário '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3226', N'Fisioterapeutas e Profissionais Similares', N'2264', N'Fisioterapeuta '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3227', N'Técnicos e Assistentes Veterinários', N'3240', N'Técnico e assistente de veterinários'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3228', N'Técnicos de Farmácia', N'3213', N'Técnicos e assistentes farmacêuticos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3229', N'Profissionais Técnicos da Medicina – à Excepção dos Enfermeiros – Não Classificados em Outra Parte', N'2269', N'Outros profissionais da saúde, n.e. '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3232', N'Parteiras', N'3222', N'Parteira'); ")
        ' 3241 maps to 2230, but 2230 is also an old code, mapping to 2221. From there 2221 maps
        ' to 2211, 2211 to 2131, and 2131 to 2519. One lookup takes 3241 to 2230; five successive
        ' lookups take it to 2519. The table has no column that marks a value as already
        ' converted, so only a single lookup per value gives the target shown in this row.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3241', N'Especialistas da Medicina Tradicional', N'2230', N'Especialista em medicina tradicional e alternativa'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3310', N'Docentes do Ensino Básico, Primário e Pré-Primário', N'2341', N'Professor do ensino básico (1º ciclo) '); ")
        ' 3310 and 3311 share target 2341 and the same new name, trailing blank included.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3311', N'Docentes do Ensino Básico – 1º Ciclo', N'2341', N'Professor do ensino básico (1º ciclo) '); ")
        ' 3321 is also the target of 3412 at the end of this batch. 3412 goes to 3321 on one
        ' lookup and to 2342 on the next; 2342 is not an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3321', N'Educadores de Infância', N'2342', N'Educador de infância '); ")
        ' 3422 in the next batch maps to 3331, which extends the chain. 3422 goes to 3331, then
        ' 2352, then 2351, taking three lookups to settle.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3331', N'Docentes de Educação Especial', N'2352', N'Professor do ensino especial'); ")
        ' 3391 reaches 2359, the same target 2359 keeps for itself in the previous batch.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3391', N'Profissionais do Ensino Não Classificados em Outra Parte', N'2359', N'Outros especialistas do ensino, n.e. '); ")
        ' 3411 maps to 3311, which is also an old code and maps to 2341. In the next batch 3432
        ' maps to 3411. Repeated lookups therefore walk 3432 to 3411, then 3311, then 2341, where
        ' the chain stops because 2341 is not an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3411', N'Corretores de Bolsa, Cambistas e de Outros Serviços Financeiros', N'3311', N'Corretor de bolsa, cambista e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3412', N'Agentes de Seguros', N'3321', N'Agente de seguros') ")

        ' Third batch: 40 rows, old codes 3111 through 3412. The next batch resumes at 3413, in
        ' the middle of the 34xx codes, which shows the boundaries follow row count only and carry
        ' no meaning.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sb.ToString, 6000, {SQL.EmptyParam})

        ' Three batches, 120 rows, have gone through when this reset runs. If the method stops
        ' after this point, every old code from 3413 upward is missing, and lookups of those codes
        ' find nothing.
        sb = New Text.StringBuilder

        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3413', N'Mediadores Oficiais', N'3334', N'Agente imobiliário e gestor de propriedades '); ")
        ' 3414 leaves the 34xx group and lands on 4221, which is not an old code. The nearby old
        ' code 4222 maps elsewhere, to 4229.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3414', N'Técnicos de Turismo', N'4221', N'Empregado das agências de viagens '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3415', N'Representantes Comerciais e Técnicos de Vendas', N'3322', N'Representante comercial '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3416', N'Compradores', N'3323', N'Técnico de compras'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3417', N'Avaliadores e Leiloeiros', N'3315', N'Avaliador de imóveis, seguros e outros bens  '); ")
        ' 3421 is also a target, because 3475 below maps to it. 3475 therefore reaches 3324 on a
        ' second lookup. Of the 347x rows, only 3475 lands on an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3421', N'Corretores de Mercadorias', N'3324', N'Corretor comercial '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3422', N'Agentes Concessionários', N'3331', N'Despachante, transitário e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3423', N'Técnicos da Área do Emprego', N'3333', N'Técnico da área do emprego '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3429', N'Agentes Comerciais e Corretores, Não Classificados em Outra Parte', N'3339', N'Outros agentes de negócios '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3431', N'Profissionais de Nível Intermédio dos Serviços Administrativos', N'3341', N'Supervisor de pessoal administrativo '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3432', N'Profissionais de Nível Intermédio dos Serviços Jurídicos', N'3411', N'Técnico de nível intermédio dos serviços jurídicos e relacionados '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3433', N'Técnicos de Contabilidade e Trabalhadores Similares', N'3313', N'Técnicos administrativos de contabilidade'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3434', N'Profissionais de Nível Intermédio dos Serviços Estatísticos, Matemáticos e Outros', N'3314', N'Técnicos de nível intermédio, de estatística, matemática e similares'); ")
        ' 3441, 3442 and 3443 map to 3351, 3352 and 3353 in order. None of these targets is an old
        ' code, so each row converts in one step and the group can be read backwards.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3441', N'Inspectores e Técnicos das Alfândegas e Fronteiras', N'3351', N'Inspector de alfândega e de fronteira'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3442', N'Inspectores das Finanças', N'3352', N'Agente da administração tributária '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3443', N'Inspectores da Segurança Social', N'3353', N'Agente de serviços da segurança social '); ")
        ' 3449 shares target 3359 with 2471 from the second batch, with an identical new name in
        ' both rows.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3449', N'Profissionais de Nível Intermédio da Administração Pública, das Alfândegas, dos Impostos e Trabalhadores Similares Não Classificados em Outra Parte', N'3359', N'Outros agentes de nível intermédio da Administração Pública, para aplicação da lei e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3450', N'Inspectores da Polícia Judiciária e Detectives', N'3355', N'Inspector e detective da polícia'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3471', N'Decoradores e Desenhadores Modelistas de Produtos Industriais e Comerciais', N'2163', N'Designers de produto, têxteis, moda e de interiores '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3472', N'Locutores e Apresentadores de Rádio, de Televisão e de Espectáculos', N'2656', N'Locutor e apresentador, de rádio, de televisão e de outros meios de comunicação'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3473', N'Músicos, Cantores e Bailarinos de Espectáculos de Variedades e Artistas Similares', N'2652', N'Compositores, músicos e cantores '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3474', N'Artistas de Circo', N'2659', N'Outros artistas e intérpretes criativos das artes do espectáculo'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3475', N'Atletas, Desportistas e Trabalhadores Similares', N'3421', N'Atletas e desportistas de competição '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'3476', N'Toureiros, Cavaleiros Tauromáquicos e outros Profissionais Similares', N'3435', N'Outros técnicos de nível intermédio das actividades culturais e artísticas'); ")
        ' 4111 and 4112 both map to 4131, which is also an old code in this batch and maps to
        ' 4321. Two lookups take either of them to 4321.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4111', N'Dactilógrafos', N'4131', N'Dactilógrafo e operador de processamento de texto'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4112', N'Operadores de Equipamento de Teleinformação e Trabalhadores Similares', N'4131', N'Dactilógrafo e operador de processamento de texto'); ")
        ' 4113 maps to 4132, which maps to 4322 a few rows down. This two-step chain runs parallel
        ' to the one through 4131 on the rows above.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4113', N'Operadores de Registo de Dados', N'4132', N'Operador de registo de dados'); ")
        ' No old code 4114 is listed. 4115 jumps to 4120, which is not an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4115', N'Secretários', N'4120', N'Técnico de secretariado'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4121', N'Empregados Administrativos de Contabilidade e Trabalhadores Similares', N'4311', N'Operador de contabilidade e escrituração comercial'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4122', N'Empregados Administrativos dos Serviços Financeiros e Trabalhadores Similares', N'4312', N'Operador dos serviços de estatística, financeiros e seguros'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4131', N'Empregados de Aprovisionamento e Armazém', N'4321', N'Empregados de aprovisionamento e armazém '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4132', N'Empregados do Planeamento e Apoio à Produção', N'4322', N'Empregado de serviços de apoio à produção'); ")
        ' 4131, 4132 and 4133 map to 4321, 4322 and 4323, keeping their last digit. None of those
        ' targets is an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4133', N'Empregados dos Serviços de Transportes', N'4323', N'Empregado de controlo de registo dos serviços de transporte'); ")
        ' 4141 to 4143 map to 4411 to 4413, and 4190 maps to 4419, again keeping the last digit.
        ' No 441x code appears as an old code, so these rows settle in one lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4141', N'Empregados de Biblioteca e Classificadores Arquivistas', N'4411', N'Empregado de biblioteca '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4142', N'Carteiros e Trabalhadores Similares', N'4412', N'Carteiro e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4143', N'Codificadores, Revisores de Provas e Similares', N'4413', N'Codificador, revisor de provas e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4190', N'Outros Empregados de Escritório Não Classificados em Outra Parte', N'4419', N'Outro pessoal de apoio de tipo administrativo, n.e. '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4211', N'Caixas e Bilheteiros', N'5230', N'Operadores de caixa e venda de bilhetes'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4212', N'Caixas de Estabelecimentos Bancários', N'4211', N'Caixa bancário e similar'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4213', N'Empregados da Banca de Casinos e Similares', N'4212', N'Empregado de banca nos casinos e outros empregados de apostas') ")

        ' Fourth batch: 40 rows, old codes 3413 through 4213.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sb.ToString, 6000, {SQL.EmptyParam})

        ' A run that gets here has 160 rows in the table. The next batch begins at 4214, in the
        ' middle of the 4211 to 4215 chain, so that chain is split across two SQL.X calls. If only
        ' the first call succeeds, 4211 to 4213 are present and 4214 and 4215 are not.
        sb = New Text.StringBuilder

        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4214', N'Penhoristas e Trabalhadores Similares', N'4213', N'Penhorista e prestamista '); ")
        ' This row starts the longest chain in the table: 4215 maps to 4214, 4214 to 4213, 4213 to
        ' 4212, 4212 to 4211, 4211 to 5230, and 5230 to 5211. A code is a four-character string in
        ' both schemes, so nothing in a stored value says which scheme it belongs to. Each time a
        ' value is looked up here by CodProfAntigo it moves one step along such a chain. Only 5211
        ' ends this one, because it never appears as an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4215', N'Cobradores e Trabalhadores Similares', N'4214', N'Cobrador de facturas e similares'); ")
        ' 4222 moves to 4229, while 4223 on the next row maps to itself. Within one 422x group,
        ' codes that keep their four characters sit alongside codes that move.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4222', N'Recepcionistas e Trabalhadores Similares', N'4229', N'Outro pessoal de recepção e de informação a clientes '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'4223', N'Operadores de Exploração de Telecomunicações e Telefonistas', N'4223', N'Operador de central telefónica'); ")
        ' 5111, 5112 and 5113 keep their codes. The new name of 5113 ends in two blanks, which =
        ' ignores and DATALENGTH counts.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5111', N'Assistentes, Comissários e Trabalhadores Similares', N'5111', N'Assistentes de viagem e comissários '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5112', N'Cobradores, Revisores de Bilhetes e Trabalhadores Similares dos Transportes', N'5112', N'Fiscal e cobrador de transportes públicos'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5113', N'Guias-Intérpretes e Trabalhadores Similares', N'5113', N'Guia intérprete  '); ")
        ' 5121 maps to 4321, the same target as 4131 in the previous batch, with the same trailing
        ' blank in the new name.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5121', N'Ecónomos, Governantas e Trabalhadores Similares', N'4321', N'Empregados de aprovisionamento e armazém '); ")
        ' 5120 is not an old code, so 5122 converts in one step. Its neighbour 5123 goes to 5131,
        ' an old code, and on to 5311 at a second lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5122', N'Cozinheiros e Trabalhadores Similares', N'5120', N'Cozinheiro '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5123', N'Empregados de Mesa e Trabalhadores Similares', N'5131', N'Empregado de mesa '); ")
        ' 5131 to 5139 map into 5311, 5321, 5322 and 5329. None of those is an old code, so these
        ' rows settle in one lookup. 5123, which goes through 5131, is the only source that
        ' reaches 5311 in two.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5131', N'Vigilantes de Crianças', N'5311', N'Auxiliar de cuidados de crianças'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5132', N'Assistentes Dentários e Trabalhadores Similares', N'5321', N'Auxiliar de saúde'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5133', N'Ajudantes Familiares', N'5322', N'Ajudante familiar'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5139', N'Vigilantes, Assistentes Médicos e Trabalhadores Similares Não Classificados em Outra Parte', N'5329', N'Outros trabalhadores dos cuidados pessoais e similares nos serviços de saúde'); ")
        ' No row has old code 5142, so a stored 5142 finds nothing here.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5141', N'Cabeleireiros, Esteticistas, Massagistas e Trabalhadores Similares', N'5141', N'Cabeleireiro e barbeiro'); ")
        ' 5143 maps to 5163, an old code further down that maps to 5413. The same shape repeats
        ' for 5149 to 5169 to 5419, and for 5151 to 5161 to 5411. Each of these settles only at
        ' the second lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5143', N'Agentes Funerários e Trabalhadores Similares', N'5163', N'Agentes funerários e embalsamadores'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5149', N'Trabalhadores dos Serviços Directos e Particulares Não Classificados em Outra Parte', N'5169', N'Outros trabalhadores dos serviços pessoais, n.e.'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5151', N'Astrólogos e Trabalhadores Similares', N'5161', N'Astrólogos, adivinhadores e similares'); ")
        ' 5161, 5162, 5163 and 5169 map to 5411, 5412, 5413 and 5419, keeping their last digit. No
        ' 541x code is an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5161', N'Bombeiros', N'5411', N'Bombeiro'); ")
        ' The new name has two blanks in a row after the first comma. Unlike trailing blanks, an
        ' inner double blank counts in every comparison, so a search for the text with a single
        ' blank there does not match this row.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5162', N'Agentes de Polícia', N'5412', N'Agentes da PSP,  Polícia Marítima, Polícia Municipal, sargentos e guardas da GNR'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5163', N'Guardas dos Serviços Prisionais', N'5413', N'Guarda dos serviços prisionais '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5169', N'Pessoal dos Serviços de Protecção e Segurança Não Classificados em Outra Parte', N'5419', N'Outro pessoal dos serviços de protecção e segurança '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5210', N'Manequins e Outros Modelos', N'5241', N'Manequim e outros modelos '); ")
        ' 5220 maps to 5230, and the next row makes 5230 itself an old code that maps to 5211.
        ' 4211 in the previous batch also targets 5230, so 5230 here is both a shared target and a
        ' source.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5220', N'Vendedores e Demonstradores', N'5230', N'Operadores de caixa e venda de bilhetes'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'5230', N'Vendedores de Quiosque e de Mercados', N'5211', N'Vendedor em quiosque e em mercados  '); ")
        ' From 6111 to 6130 every row keeps its code and only the names change. The run ends at
        ' 6141, the first 61xx code that moves.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6111', N'Agricultores – Produção de Cereais e Vegetais', N'6111', N'Agricultor e trabalhador qualificado de cereais e outras culturas extensivas'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6112', N'Arboricultores – Árvores e Arbustos', N'6112', N'Agricultor e trabalhador qualificado de culturas de árvores e arbustos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6113', N'Floricultores, Horticultores e Viveiristas', N'6113', N'Agricultor e trabalhador qualificado, da horticultura, floricultura, de viveiros e jardins '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6121', N'Criadores de Animais e Produtores de Leite', N'6121', N'Produtores e trabalhadores qualificados na produção animal de carne e de leite '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6122', N'Produtores de Aves', N'6122', N'Avicultor e trabalhador qualificado da avicultura '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6123', N'Apicultores', N'6123', N'Apicultor e sericicultor'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6129', N'Criadores e Trabalhadores Qualificados do Tratamento de Animais Não Classificados em Outra Parte', N'6129', N'Outros produtores e trabalhadores qualificados da criação animal'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6130', N'Agricultores e Trabalhadores Qualificados da Policultura, Criação e Tratamento de Animais', N'6130', N'Agricultor e trabalhador qualificado da agricultura e produção animal combinadas, orientados para o mercado '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6141', N'Trabalhadores Florestais', N'6210', N'Trabalhadores qualificados da floresta e similares'); ")
        ' 6141 and 6142 both map to 6210. A few rows below, 6210 is also an old code (subsistence
        ' agriculture and fishing) that maps to 6330, so the same four characters name different
        ' occupations on the two sides.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6142', N'Carvoeiros e Trabalhadores Similares', N'6210', N'Trabalhadores qualificados da floresta e similares'); ")
        ' 6151, 6152 and 6153 map to 6221, 6222 and 6223 in order. None of these targets is an old
        ' code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6151', N'Aquacultores', N'6221', N'Aquicultores (aquacultores) e trabalhadores qualificados da aquicultura '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6152', N'Trabalhadores da Pesca – Pesca Local e Costeira', N'6222', N'Pescadores e trabalhadores qualificados da pesca em águas costeiras e interiores'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6153', N'Trabalhadores da Pesca – Pesca do Largo', N'6223', N'Pescadores e trabalhadores qualificados da pesca do largo (alto mar)'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'6210', N'Agricultores e pescadores – Agricultura e Pesca de Subsistência', N'6330', N'Agricultor e criador de animais de produção combinada, de subsistência '); ")
        ' 7111 becomes 8111, but in the next batch 8111 as an old code becomes 3121, and in the
        ' third batch 3121 becomes 2512. Old and new codes share one value space. A code found in
        ' CodProfNovo can therefore also sit in CodProfAntigo with a different target, as it does
        ' three times in a row here.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7111', N'Mineiros, Trabalhadores de Pedreiras e Trabalhadores Similares', N'8111', N'Mineiros e trabalhadores das pedreiras') ")

        ' Fifth batch: 40 rows, old codes 4214 through 7111.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sb.ToString, 6000, {SQL.EmptyParam})

        ' Five batches, 200 rows, are in the table at this point. Old codes 7112 to 9999 follow in
        ' the remaining four calls.
        sb = New Text.StringBuilder

        ' 7112 is the last link of the longest chain among the 71xx rows. 7142 maps to 7132, 7132
        ' to 7122, 7122 to 7112 and 7112 to 7542, which is not an old code. 9313 in the last batch
        ' maps to 7132 and walks the same path. Both 7142 and 9313 need four lookups to reach
        ' 7542.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7112', N'Carregadores de Fogo', N'7542', N'Carregador de fogo e dinamitador '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7113', N'Canteiros e Polidores de Pedra', N'7113', N'Trabalhadores da pedra, canteiros e similares '); ")
        ' 7114 is reached from 7123, and 7133 maps to 7123, so 7143 walks 7133, 7123, 7114 and
        ' 7549 over four lookups. 7549 is also the direct target of 7451 in the next batch.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7114', N'Salineiros', N'7549', N'Trabalhador de outros ofícios, n.e.'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7122', N'Pedreiros e Calceteiros', N'7112', N'Pedreiro, calceteiro e assentador de refractários '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7123', N'Trabalhadores da Construção Civil e Obras Públicas – Betão Armado', N'7114', N'Trabalhadores de betão armado e similares'); ")
        ' 7134 further down maps to 7124, so 7134 reaches 7115 on a second lookup. 7115 is not an
        ' old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7124', N'Carpinteiros', N'7115', N'Carpinteiros e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7129', N'Trabalhadores da Construção Civil e Obras Públicas Não Classificados em Outra Parte', N'7119', N'Outros trabalhadores qualificados da construção das estruturas básicas e similares'); ")
        ' In the run from 7131 to 7136 each new code is ten less than the old one. The rows decide
        ' this, not the arithmetic: 7137 on the row after goes to 7411. Three of these targets,
        ' 7122, 7123 and 7124, are themselves old codes, so those rows move again; 7121, 7125 and
        ' 7126 are not.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7131', N'Telhadores', N'7121', N'Colocador de telhados e de coberturas '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7132', N'Assentadores de Revestimentos e Ladrilhadores', N'7122', N'Assentadores de revestimentos e ladrilhadores'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7133', N'Estucadores', N'7123', N'Estucador'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7134', N'Montadores de Isolamentos', N'7124', N'Trabalhador qualificado em isolamentos acústicos e térmicos'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7135', N'Vidraceiros', N'7125', N'Vidraceiro '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7136', N'Canalizadores', N'7126', N'Canalizador e montador de tubagens'); ")
        ' 7411 is an old code in the next batch and maps to 7511, so 7137 reaches 7511 on a second
        ' lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7137', N'Electricistas da Construção Civil e Trabalhadores Similares', N'7411', N'Electricista de construções e similares '); ")
        ' 7141 to 7143 map to 7131 to 7133, each an old code above. Their second lookups go to
        ' 7121, 7122 and 7123, and 7142 and 7143 keep moving after that, as traced at 7112 and
        ' 7114.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7141', N'Pintores da Construção Civil e Colocadores de Revestimentos', N'7131', N'Pintores de construções e trabalhadores similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7142', N'Pintores de Superfícies Metálicas, Plastificadores e Envernizadores', N'7132', N'Pintores à pistola e envernizadores'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7143', N'Limpadores de Fachadas e Limpa-Chaminés', N'7133', N'Limpadores de fachadas e de outras estruturas de edifícios'); ")
        ' 7211 to 7213, 7215, 7221 to 7224 and 7231 to 7233 all keep their codes. 7214 and 7216
        ' are the only codes in that 721x to 723x stretch that move.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7211', N'Fundidores – Moldadores e Macheiros', N'7211', N'Operador de fundição'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7212', N'Soldadores e Maçariqueiros', N'7212', N'Soldadores e trabalhadores de corte a oxi-gás'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7213', N'Caldeireiros, Latoeiros e Bate-Chapas', N'7213', N'Trabalhadores de chapas metálicas'); ")
        ' 7214 and 7215 both map to 7215, and 7215 maps to itself, so these converted values stay
        ' fixed under a second lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7214', N'Montadores de Estruturas Metálicas e Trabalhadores Similares', N'7215', N'Armador e montador de cabos metálicos'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7215', N'Montadores de Cabos', N'7215', N'Armador e montador de cabos metálicos'); ")
        ' 7541 here and 7542, the target of 7112, are both new codes outside the 72xx run. Neither
        ' is an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7216', N'Mergulhadores', N'7541', N'Mergulhador '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7221', N'Forjadores, Estampadores e Operadores de Prensas de Forjar', N'7221', N'Forjadores, ferreiros, operadores de prensas de forjar, estampadores e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7222', N'Serralheiros Mecânicos e Trabalhadores Similares', N'7222', N'Serralheiro de moldes, cunhos, cortantes e similares '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7223', N'Afinadores – Operadores de Máquinas Ferramentas', N'7223', N'Reguladores e operadores de máquinas-ferramentas para trabalhar metais'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7224', N'Polidores de Metais e Afiadores de Ferramentas', N'7224', N'Rectificador de rodas, polidor e afiador de metais '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7231', N'Mecânicos e Ajustadores de Veículos a Motor', N'7231', N'Mecânico e reparador de veículos automóveis'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7232', N'Mecânicos de Motores de Avião', N'7232', N'Técnico de manutenção e reparação de motores de avião '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7233', N'Mecânicos e Ajustadores de Máquinas Industriais e Trabalhadores Similares', N'7233', N'Mecânico e reparador, de máquinas agrícolas e industriais '); ")
        ' 7241 to 7245 map to 7412, 7421, 7421, 7422 and 7413. Each of those is an old code in the
        ' next batch, so a second lookup sends them on to 7512, 7521, 7522 and 7513.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7241', N'Electromecânicos e Electricistas', N'7412', N'Electromecânico, electricista e instalador de máquinas e equipamentos eléctricos '); ")
        ' 7242 and 7243 share 7421, and their new names are identical, trailing blank included.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7242', N'Montadores e Reparadores de Aparelhagem Electrónica', N'7421', N'Mecânico e reparador de equipamentos electrónicos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7243', N'Reparadores de Aparelhos Receptores de Rádio e TV', N'7421', N'Mecânico e reparador de equipamentos electrónicos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7244', N'Montadores e Reparadores de Instalações Telefónicas e Telegráficas', N'7422', N'Instalador e reparador, de tecnologias de informação e comunicação  '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7245', N'Montadores e Reparadores de Linhas Eléctricas', N'7413', N'Instalador e reparador de linhas eléctricas'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7311', N'Mecânicos de Instrumentos de Precisão', N'7311', N'Trabalhador qualificado do fabrico e reparação de instrumentos de precisão'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7312', N'Trabalhadores do Fabrico e Reparação de Instrumentos de Música', N'7312', N'Trabalhador qualificado do fabrico e afinação de instrumentos musicais'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7313', N'Joalheiros e Lapidadores', N'7313', N'Joalheiros, ourives e trabalhadores de diamantes industriais'); ")
        ' 7321 is also the target of 7343 in the next batch, so 7343 reaches 7314 on a second
        ' lookup. 7314 is not an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7321', N'Oleiros, Trabalhadores do Fabrico de Abrasivos e Trabalhadores Similares', N'7314', N'Oleiros e similares '); ")
        ' 7341 and 7346 in the next batch and 8251 in the eighth all map to 7322, which maps here
        ' to 7315. A second lookup takes all three to 7315, which is not an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7322', N'Vidreiros, Moldadores, Cortadores, Polidores de Vidro e Trabalhadores Similares', N'7315', N'Sopradores, cortadores, polidores e acabadores, de vidro') ")

        ' Sixth batch: 40 rows, old codes 7112 through 7322.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sb.ToString, 6000, {SQL.EmptyParam})

        ' After six batches, 240 rows are in the table.
        sb = New Text.StringBuilder

        ' 7323 and 7324 share target 7316 with identical names. 7345 in this batch and 8252 in the
        ' next map to 7323, so they reach 7316 on a second lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7323', N'Lapidadores e Gravadores de Vidro e Cerâmica', N'7316', N'Lapidadores, gravadores e pintores-decoradores, de vidro, cerâmica e outros materiais '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7324', N'Pintores e Decoradores de Vidro, Cerâmica e Similares', N'7316', N'Lapidadores, gravadores e pintores-decoradores, de vidro, cerâmica e outros materiais '); ")
        ' The new name is followed by a long run of blanks, and 7424 later in this batch repeats
        ' exactly the same padded text. SQL Server ignores trailing blanks when comparing with =,
        ' so both rows still match the unpadded name. The blanks are part of the literal, though,
        ' and come back in anything that reads the column as is.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7331', N'Artesãos de Artigos em Madeira e Materiais Similares', N'7317', N'Artesãos de artigos em madeira, cestaria e materiais similares                                                                                                                                                                                                 '); ")
        ' 7332 and 7432 share target 7318, and both rows carry the same new name with its trailing
        ' blank.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7332', N'Artesãos de Artigos em Tecido, Couro e Materiais Similares', N'7318', N'Trabalhadores manuais de artigos têxteis, couro e materiais similares '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7341', N'Compositores e Montadores de Artes Gráficas', N'7322', N'Serígrafo e outros operadores de impressão'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7343', N'Gravadores e Fotogravadores de Artes Gráficas', N'7321', N'Operador de pré-impressão'); ")
        ' 7344 maps to 8132, a target shared with 8224 in the eighth batch.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7344', N'Reveladores e Impressores em Câmara Escura', N'8132', N'Operador de máquinas para o fabrico de produtos fotográficos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7345', N'Encadernadores e Trabalhadores Similares', N'7323', N'Encadernadores e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7346', N'Serígrafos e Trabalhadores Similares', N'7322', N'Serígrafo e outros operadores de impressão'); ")
        ' 7411 to 7416 map to 7511 to 7516, and 7421 to 7423 map to 7521 to 7523; here the new
        ' code is the old one plus one hundred. No 75xx code is an old code, so each of these
        ' settles in one lookup. The 72xx rows that map into 741x and 742x reach these targets at
        ' their second lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7411', N'Magarefes, Cortadores de Carnes e Trabalhadores Similares da Preparação de Carnes e Peixes', N'7511', N'Preparadores de carne, peixe e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7412', N'Padeiros, Pasteleiros e Confeiteiros', N'7512', N'Padeiros, pasteleiros e confeiteiros'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7413', N'Trabalhadores do Fabrico de Produtos Lácteos', N'7513', N'Trabalhador do fabrico de produtos lácteos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7414', N'Conserveiros de Frutas, Legumes e Similares', N'7514', N'Conserveiro de frutas, legumes e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7415', N'Provadores e Seleccionadores de Produtos Alimentares e Bebidas', N'7515', N'Provadores e classificadores, de alimentos e bebidas'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7416', N'Trabalhadores da Preparação do Tabaco', N'7516', N'Preparador e transformador, de tabaco e seus produtos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7421', N'Trabalhadores do Tratamento e Preparação de Madeiras e Cortiça', N'7521', N'Trabalhadores do tratamento da madeira e cortiça'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7422', N'Marceneiros, Carpinteiros e Trabalhadores Similares', N'7522', N'Marceneiros e similares '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7423', N'Operadores de Máquinas para Trabalhar Madeira e Cortiça', N'7523', N'Operador de máquinas e de equipamentos para trabalhar madeira e cortiça'); ")
        ' The old name ends in a full stop inside the quotes. The stop is stored as part of
        ' NomeProfAntigo and, unlike a trailing blank, it is not ignored by =, so a search for the
        ' name without it does not match.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7424', N'Cesteiros, Pinceleiros e Trabalhadores Similares.', N'7317', N'Artesãos de artigos em madeira, cestaria e materiais similares                                                                                                                                                                                                 '); ")
        ' 8151 is an old code of the eighth batch that maps to 8131, and 8131 maps to 8181. 7431
        ' therefore moves on to 8131 and then 8181 at its second and third lookups.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7431', N'Preparadores de Fibras', N'8151', N'Operador de máquinas para preparar, fiar e bobinar, fibras têxteis '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7432', N'Tecelões de Teares Manuais e Trabalhadores Similares', N'7318', N'Trabalhadores manuais de artigos têxteis, couro e materiais similares '); ")
        ' 7433 and 7434 share 7531, whose new name ends in three blanks in both rows. LEN returns
        ' 46 for it and DATALENGTH returns 49.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7433', N'Alfaiates, Costureiros e Chapeleiros', N'7531', N'Alfaiates, costureiros, peleiros e chapeleiros   '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7434', N'Peleiros e Trabalhadores Similares', N'7531', N'Alfaiates, costureiros, peleiros e chapeleiros   '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7435', N'Riscadores e Cortadores de Moldes', N'7532', N'Riscador de moldes e cortadores, de tecido, couro e similares '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7436', N'Costureiras, Bordadores e Trabalhadores Similares', N'7533', N'Trabalhadores de costura, bordados e similares '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7437', N'Estofadores, Colchoeiros e Trabalhadores Similares', N'7534', N'Estofadores e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7441', N'Curtidores, Preparadores e Acabadores de Peles e Trabalhadores Similares', N'7535', N'Curtidores, preparadores e acabadores, de peles '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7442', N'Sapateiros, Trabalhadores de Calçado e do Couro', N'7536', N'Sapateiros e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'7451', N'Trabalhadores de Artigos de Pirotecnia', N'7549', N'Trabalhador de outros ofícios, n.e.'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8111', N'Condutores de Máquinas de Extracção – Minas e Pedreiras', N'3121', N'Encarregado da indústria extractiva'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8112', N'Operadores de Instalações de Preparação de Minério e Rocha', N'8112', N'Operadores de instalações de processamento de minérios e rochas'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8113', N'Sondadores', N'8113', N'Perfurador de poços, sondador e similares'); ")
        ' 8121 keeps its code and is also the target of 8122, 8123 and 8124. All four rows carry
        ' the same new name with its trailing blank. Because 8121 maps to itself, those values
        ' stay put on later lookups.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8121', N'Operadores de Fornos de Minerais e de Fornos de Primeira Fusão de Metais', N'8121', N'Operadores de instalações de transformação de metais '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8122', N'Operadores de Fornos de Segunda Fusão de Metais, Vazadores de Fundição e Operadores de Laminagem', N'8121', N'Operadores de instalações de transformação de metais '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8123', N'Operadores de Tratamento Térmico de Metais', N'8121', N'Operadores de instalações de transformação de metais '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8124', N'Trefiladores e Estiradores', N'8121', N'Operadores de instalações de transformação de metais '); ")
        ' 8131 and 8139 go to 8181, which is not an old code. 8131 is also the target that 8151 to
        ' 8155, 8221 and 8222 reach in the next batch. Those seven arrive at 8181 on their second
        ' lookup, and 8261 to 8265 and 8269, which map onto 8151 to 8155, on their third.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8131', N'Forneiros, Fundidores e Trabalhadores Similares de Vidro e Cerâmica', N'8181', N'Operadores de instalações do fabrico de vidro e produtos cerâmicos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8139', N'Operadores de Instalações de Vidro e Cerâmica Não Classificados em Outra Parte', N'8181', N'Operadores de instalações do fabrico de vidro e produtos cerâmicos '); ")
        ' 8141 maps to 8172, an old code in the next batch that maps to 3139. 8231 maps to 8141,
        ' so 8231 walks 8141, 8172 and 3139 over three lookups.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8141', N'Operadores de Instalações para Trabalhar Madeiras e Cortiça', N'8172', N'Operador de instalações para o trabalho da madeira e cortiça'); ")
        ' 8142 is the target of 8229 and 8232 in the next batch, so those two reach 8171 on a
        ' second lookup. 8253 gets there the same way through 8143.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8142', N'Operadores de Instalações do Fabrico de Pasta para Papel', N'8171', N'Operador de instalações para o fabrico de pasta de papel e de papel') ")

        ' Seventh batch: 40 rows, old codes 7323 through 8142.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sb.ToString, 6000, {SQL.EmptyParam})

        ' Seven batches, 280 rows, are in the table when this reset runs.
        sb = New Text.StringBuilder

        ' 8143 repeats target 8171 from 8142 at the end of the previous batch, but this row's new
        ' name carries a trailing blank that the earlier row lacks. The code is identical in both
        ' rows; only the name text differs.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8143', N'Operadores de Instalações do Fabrico de Papel', N'8171', N'Operador de instalações para o fabrico de pasta de papel e de papel '); ")
        ' The same four characters name different occupations on each side. Old 8151 (Moagem) maps
        ' to 8131, while new 8151 is what 7431, 8261 and 8269 map to. 8151 to 8155 here, and 8221
        ' and 8222 later, all share target 8131, seven old codes in all.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8151', N'Operadores de Instalações de Moagem e Trabalhadores Similares', N'8131', N'Operadores de instalações e máquinas do fabrico de produtos químicos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8152', N'Operadores de Fornos e de Aparelhos de Tratamento Térmico – Indústria Química', N'8131', N'Operadores de instalações e máquinas do fabrico de produtos químicos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8153', N'Operadores de Instalações de Filtração e Separação Químicas', N'8131', N'Operadores de instalações e máquinas do fabrico de produtos químicos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8154', N'Operadores de Aparelhos de Destilação, Reacção, Cristalização e Trabalhadores Similares', N'8131', N'Operadores de instalações e máquinas do fabrico de produtos químicos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8155', N'Operadores de Instalações de Refinação e Armazenamento de Petróleo e Gás', N'8131', N'Operadores de instalações e máquinas do fabrico de produtos químicos '); ")
        ' 8189 has three direct sources, 8159, 8219 and 8290, and all three rows carry the same
        ' new name. 8189 is not an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8159', N'Operadores de Instalações de Tratamento Químico Não Classificados em Outra Parte', N'8189', N'Outros operadores de instalações fixas e de máquinas, n.e.'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8161', N'Operadores de Instalações de Produção de Energia', N'3131', N'Técnico de operação de instalações de produção de energia '); ")
        ' 8162 and 8163 share 8182, which is not an old code, so both settle in one lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8162', N'Operadores de Máquinas a Vapor e Caldeiras', N'8182', N'Operador de máquinas a vapor e caldeiras'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8163', N'Operadores de Incineradores, Instalações de Tratamento de Água e Trabalhadores Similares', N'8182', N'Operador de máquinas a vapor e caldeiras'); ")
        ' 8172 shares target 3139 with 3123 from the third batch.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8172', N'Operadores de Robots Industriais', N'3139', N'Outros técnicos de controlo de processos industriais'); ")
        ' 8211 is also the target of 8281 in the last batch, so 8281 reaches 7223 on a second
        ' lookup. 7223 maps to itself and stops there.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8211', N'Operadores de Máquinas-Ferramentas – Trabalho em Série dos Metais', N'7223', N'Reguladores e operadores de máquinas-ferramentas para trabalhar metais'); ")
        ' 8282 in the last batch maps to 8212, so it reaches 8114 at its second lookup. 8114 is
        ' not an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8212', N'Operadores de Máquinas do Fabrico de Cimento e outros Produtos Químicos e de Transformação de Pedras', N'8114', N'Operadores de máquinas para trabalhar cimento, pedra e outros minerais'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8219', N'Operadores de Máquinas para Trabalhar Metais e Produtos Minerais Não Classificados em Outra Parte', N'8189', N'Outros operadores de instalações fixas e de máquinas, n.e.'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8221', N'Operadores de Máquinas de Fabricar Produtos Farmacêuticos e Cosméticos', N'8131', N'Operadores de instalações e máquinas do fabrico de produtos químicos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8222', N'Trabalhadores dos Explosivos', N'8131', N'Operadores de instalações e máquinas do fabrico de produtos químicos '); ")
        ' 8122 is an old code of the previous batch that maps to 8121, which maps to itself. 8223
        ' therefore settles at 8121 after two lookups.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8223', N'Operadores de Máquinas do Tratamento das Superfícies dos Metais', N'8122', N'Operador de máquinas de revestimento, metalização e acabamento de metais'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8224', N'Operadores de Máquinas de Revelação', N'8132', N'Operador de máquinas para o fabrico de produtos fotográficos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8229', N'Operadores de Máquinas do Fabrico de Produtos Químicos Não Classificados em Outra Parte', N'8142', N'Operador de máquinas para o fabrico de produtos de matérias plásticas'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8231', N'Operadores de Máquinas do Fabrico de Artigos de Borracha', N'8141', N'Operador de máquinas para o fabrico de produtos de borracha'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8232', N'Operadores de Máquinas do Fabrico de Artigos de Plástico', N'8142', N'Operador de máquinas para o fabrico de produtos de matérias plásticas'); ")
        ' 8240 shares 7523 with 7423 from the previous batch, with the same new name. 7523 is not
        ' an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8240', N'Operadores de Máquinas do Fabrico de Artigos em Madeira e Cortiça', N'7523', N'Operador de máquinas e de equipamentos para trabalhar madeira e cortiça'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8251', N'Operadores de Máquinas de Imprimir – Artes Gráficas', N'7322', N'Serígrafo e outros operadores de impressão'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8252', N'Operadores de Máquinas de Encadernação', N'7323', N'Encadernadores e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8253', N'Cartonageiros e Operadores de Máquinas de Cartonagem', N'8143', N'Operador de máquinas para o fabrico de produtos de papel'); ")
        ' 8261 to 8265 map to 8151 to 8155, each an old code of this batch that maps to 8131, and
        ' 8131 maps to 8181. One lookup of 8263 gives 8153, two give 8131 and three give 8181.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8261', N'Operadores de Máquinas de Fiar, Torcer e Bobinar', N'8151', N'Operador de máquinas para preparar, fiar e bobinar, fibras têxteis '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8262', N'Afinadores, Preparadores e Operadores de Teares (Tecelões)', N'8152', N'Operador de máquinas de tecer e tricotar '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8263', N'Operadores de Máquinas para Confecção', N'8153', N'Operador de máquinas de costura'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8264', N'Operadores de Máquinas de Tratamento de Produtos Têxteis', N'8154', N'Operador de máquinas de branquear, tingir e limpar, tecidos e outros têxteis'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8265', N'Operadores de Máquinas de Preparação de Peles e Couro', N'8155', N'Operador de máquinas para preparar peles com pêlo e couro'); ")
        ' 8156 is the only target of the 826x rows that is not an old code, so 8266 settles in one
        ' lookup while its neighbours keep moving.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8266', N'Operadores de Máquinas do Fabrico de Calçado e Artigos de Couro', N'8156', N'Operador de máquinas de fabrico de calçado e similares'); ")
        ' 8269 shares target 8151 with 8261 above and with 7431 in the previous batch. Here the
        ' new name has no trailing blank, while those two rows have one. = and LEN ignore that
        ' difference; DATALENGTH and .NET string comparison do not. Matching on CodProfNovo avoids
        ' depending on it.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8269', N'Operadores de Máquinas Têxteis e de Vestuário Não Classificados em Outra Parte', N'8151', N'Operador de máquinas para preparar, fiar e bobinar, fibras têxteis'); ")
        ' 8271 to 8278 in this batch, plus 8279 at the start of the next, all map to 8160. These
        ' nine old codes make the largest many-to-one group in the table. Going from 8160 back to
        ' a single old code is not possible from this table.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8271', N'Operadores de Máquinas de Preparação de Carne e Peixe', N'8160', N'Operadores de máquinas do fabrico de produtos alimentares e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8272', N'Operadores de Máquinas de Fabrico de Produtos Lácteos', N'8160', N'Operadores de máquinas do fabrico de produtos alimentares e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8273', N'Operadores de Máquinas de Moagem', N'8160', N'Operadores de máquinas do fabrico de produtos alimentares e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8274', N'Operadores de Máquinas de Fabrico de Produtos de Padaria, Pastelaria e Produtos à Base de Cereais', N'8160', N'Operadores de máquinas do fabrico de produtos alimentares e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8275', N'Operadores de Máquinas de Tratamento de Frutas e Legumes', N'8160', N'Operadores de máquinas do fabrico de produtos alimentares e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8276', N'Operadores de Máquinas da Produção e Refinação de Açúcar', N'8160', N'Operadores de máquinas do fabrico de produtos alimentares e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8277', N'Operadores de Máquinas da Preparação de Chá, Café e Cacau', N'8160', N'Operadores de máquinas do fabrico de produtos alimentares e similares'); ")
        ' 8160 is not an old code, so the nine rows that reach it settle in one lookup.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8278', N'Cervejeiros e Operadores de Máquinas da Preparação de Vinhos e de Outras Bebidas', N'8160', N'Operadores de máquinas do fabrico de produtos alimentares e similares') ")

        ' Eighth batch: 40 rows, old codes 8143 through 8278.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sb.ToString, 6000, {SQL.EmptyParam})

        ' Eight batches, 320 rows, are in the table at this point. The ninth batch begins at 8279,
        ' so the nine rows that map to 8160 are split eight and one across two SQL.X calls.
        sb = New Text.StringBuilder

        ' The new name here ends in two blanks, while the other 8160 rows in the previous batch
        ' end in none. The same target code therefore appears with two spellings of its name.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8279', N'Operadores de Máquinas do Fabrico do Tabaco', N'8160', N'Operadores de máquinas do fabrico de produtos alimentares e similares  '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8281', N'Montadores de Construções Mecânicas', N'8211', N'Montador de maquinaria mecânica'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8282', N'Montadores de Aparelhagem Eléctrica e Electrónica', N'8212', N'Montador de equipamentos eléctricos e electrónicos'); ")
        ' 8284 and 8285 map to 8219. 8219 is also an old code, mapped to 8189 in the previous
        ' batch, which is the same target 8290 reaches directly a few rows below.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8284', N'Montadores de Artigos em Metal, Borracha e Materiais Plásticos', N'8219', N'Outros trabalhadores da montagem '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8285', N'Montadores de Artigos em Madeira', N'8219', N'Outros trabalhadores da montagem '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8290', N'Outros Operadores de Máquinas e Trabalhadores da Montagem Não Classificados em Outra Parte', N'8189', N'Outros operadores de instalações fixas e de máquinas, n.e.'); ")
        ' 8311, 8312 and 8322 keep their codes. No row has old code 8321, so a stored 8321 finds
        ' nothing.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8311', N'Maquinistas de Locomotivas', N'8311', N'Maquinista de locomotivas'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8312', N'Manobradores de Estação e Trabalhadores Similares', N'8312', N'Guarda-freios, agulheiro e agente de manobras de caminhos-de-ferro'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8322', N'Condutores de Veículos Ligeiros', N'8322', N'Motoristas de automóveis ligeiros, táxis e carrinhas '); ")
        ' 8323 and 8324 map to 8331 and 8332, which are old codes a few rows down mapping to 8341
        ' and 8342. Two lookups take 8323 to 8341.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8323', N'Condutores de Veículos Pesados de Passageiros e Carros Eléctricos', N'8331', N'Motoristas de autocarros e guarda-freios de eléctricos '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8324', N'Condutores de Veículos Pesados de Mercadorias', N'8332', N'Motorista de veículos pesados de mercadorias'); ")
        ' 8331 to 8334 map to 8341 to 8344, and 8340 maps to 8350. None of these targets is an old
        ' code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8331', N'Condutores de Máquinas Agrícolas e Florestais', N'8341', N'Operador de máquinas agrícolas e florestais, móveis'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8332', N'Condutores de Máquinas de Escavação e Terraplanagem', N'8342', N'Operador de máquinas de escavação, terraplenagem e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8333', N'Operadores de Gruas e de Outros Aparelhos de Elevação e Transporte', N'8343', N'Operador de gruas, guindastes e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8334', N'Operadores de Veículos e Equipamentos de Elevação', N'8344', N'Operador de empilhadores '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'8340', N'Mestres, Marinheiros e Trabalhadores Similares', N'8350', N'Tripulação de convés de navios e similares '); ")
        ' 9111 and 9112 stay apart and go to 5212 and 9520; not every pair of neighbouring old
        ' codes merges.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9111', N'Vendedores Ambulantes de Produtos Comestíveis', N'5212', N'Vendedor ambulante de produtos alimentares'); ")
        ' 9112 is also a target, because 9132 maps to it below, so 9132 reaches 9520 on a second
        ' lookup. In the same way 9131 reaches 5212 through 9111. Neither 9520 nor 5212 is an old
        ' code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9112', N'Vendedores Ambulantes de Produtos Não Comestíveis', N'9520', N'Vendedor ambulante (excepto de alimentos) '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9113', N'Vendedores por Telefone e ao Domicílio', N'5243', N'Vendedor ao domicílio '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9120', N'Engraxadores e Trabalhadores Similares', N'9510', N'Prestador de serviços na rua'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9131', N'Pessoal de Limpeza de Casas Particulares e Trabalhadores Similares', N'9111', N'Trabalhador de limpeza em casas particulares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9132', N'Pessoal de Limpeza de Escritórios, Hotéis e Trabalhadores Similares', N'9112', N'Trabalhador de limpeza em escritórios, hotéis e outros estabelecimentos'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9133', N'Lavadeiras e Engomadores de Roupa', N'9121', N'Lavadeiro e engomador de roupa '); ")
        ' 9141 and 9152 leave the 9xxx range for 5153 and 5414. Neither target is an old code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9141', N'Pessoal de Vigilância e Limpeza – Prédios e Outros Edifícios', N'5153', N'Porteiro de edifícios'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9142', N'Lavadores de Vidros, de Veículos e Colocadores de Anúncios', N'9129', N'Outro trabalhador de limpeza manual '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9151', N'Estafetas, Distribuidores, Bagageiros e Trabalhadores Similares', N'9621', N'Estafetas, bagageiros e distribuidores '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9152', N'Porteiros, Guardas e Trabalhadores Similares', N'5414', N'Segurança (vigilante privado), porteiros e similares'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9153', N'Controladores de Salas de Jogos e Trabalhadores Similares', N'9629', N'Outras profissões elementares, n.e. '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9162', N'Cantoneiros de Limpeza e Trabalhadores Similares', N'9613', N'Cantoneiros de limpeza, empregados de lavabos e similares'); ")
        ' 9211 keeps its code, while 9212 and 9213 go to 9215 and 9216. None of those is an old
        ' code.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9211', N'Trabalhadores Agrícolas Não Qualificados', N'9211', N'Trabalhador não qualificado da agricultura (exclui horticultura e floricultura)'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9212', N'Trabalhadores Florestais Não Qualificados', N'9215', N'Trabalhador não qualificado da floresta '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9213', N'Trabalhadores das Pescas Não Qualificados', N'9216', N'Trabalhadores não qualificados, da pesca e aquicultura'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9311', N'Trabalhadores Não Qualificados das Minas', N'9311', N'Trabalhadores não qualificados das minas e pedreiras '); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9312', N'Serventes da Construção Civil e Obras Públicas, Porta Miras e Trabalhadores Similares', N'9312', N'Trabalhador não qualificado de engenharia civil '); ")
        ' 9313 maps to 7132, the same target as 7142 in the sixth batch.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9313', N'Enceradores e Trabalhadores Similares da Construção Civil', N'7132', N'Pintores à pistola e envernizadores'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9321', N'Ensaiadores e Outros Trabalhadores Similares', N'9612', N'Trabalhador da triagem de resíduos'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9322', N'Trabalhadores Não Qualificados da Indústria Transformadora', N'9329', N'Outros trabalhadores não qualificados da indústria transformador'); ")
        ' No row has old code 9331; only 9332 and 9333 of the 933x codes are listed.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9332', N'Condutores de Veículos de Tracção Animal', N'9332', N'Condutor de veículos de tracção animal'); ")
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9333', N'Carregadores e Descarregadores de Mercadorias', N'9333', N'Carregadores e descarregadores não qualificados de mercadorias'); ")
        ' 9998 and 9999 map to themselves and carry identical names in all four columns. They
        ' still need their rows: a lookup by old code finds only codes listed here. Old codes
        ' absent from the list, such as 2116 or 2144, find nothing.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9998', N'Profissão Desconhecida', N'9998', N'Profissão Desconhecida'); ")
        ' As the last row, 9999 is also the highest old code. Every code here is four digits, so
        ' text order and numeric order agree, and ordering the finished table by CodProfAntigo
        ' ends with this row.
        sb.Append("INSERT INTO [dbo].[Tmp_RelacaoProfissoes] ([CodProfAntigo], [NomeProfAntigo], [CodProfNovo], [NomeProfNovo]) VALUES (N'9999', N'Sem Profissão', N'9999', N'Sem Profissão') ")

        ' Ninth and last batch: 41 rows, old codes 8279 through 9999, for 361 rows in all. Old
        ' codes ascend through every batch, so a row added out of place, or a code added twice, is
        ' easy to spot when reading down the list.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sb.ToString, 6000, {SQL.EmptyParam})

    End Sub

End Class
