' Brings two occupation lookup tables, D_ClasseProfissaoMISI and D_ProfissaoMISI, up to date in
' the database reached through the SubSonic provider named by NomeProvider. Both Subs follow the
' same sequence: stage reference rows in temporary tables, read the current rows and the staged
' rows into DataTables, update existing rows whose code matches, insert staged codes that are
' still absent, then drop the temporary tables. All matching happens in memory with
' DataTable.Select. The database is touched only through SQL.X for statements and SQL.Q for
' queries returning a DataTable. ActualizaProfissoes relies on CriaTabelaRelacaoProfissoes and
' CriaTabelaProfissoes to create and fill Tmp_RelacaoProfissoes and Tmp_Profissoes before it reads
' them.
Imports GalmelioMais.Core
Imports System.Text

Partial Public Class Actualizacoes_Scripts_Profissoes

    ''' <summary>
    ''' Loads a fixed list of two-character class codes and names, renames existing classes whose
    ''' CodClasseProf equals a staged code, and inserts the codes that are missing. Codes are
    ''' compared as exact strings, so an existing code stored as '1' would not match the staged
    ''' '01'.
    ''' </summary>
    Public Shared Sub ActualizaClassesProfissoes(ByVal NomeProvider As String)
        ' vStr accumulates every INSERT for the staging table so they go to the server as a single
        ' batch rather than one call per row.
        Dim vStr As New StringBuilder
        Dim vSql As String = ""
        '
        ' Cria a tabela temporária para armazenar as classes da CNP2011
        '
        If Actualizacoes_Funcoes.VerificaExisteTabela("Tmp_ClassesProfissoes", NomeProvider) Then
            ' A staging table left from an earlier run, for example one whose final drop failed
            ' and was swallowed, is removed here so the CREATE below does not fail on an existing
            ' name.
            vSql = "DROP TABLE Tmp_ClassesProfissoes "
            SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, SQL.EmptyParam)
        End If
        ' Both columns are nullable text; 255 characters is wide enough for the longest class name
        ' in the list.
        vSql = "CREATE TABLE [dbo].Tmp_ClassesProfissoes (CodClasse VARCHAR(50) NULL, Classe VARCHAR(255) NULL) "
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, SQL.EmptyParam)

        '
        ' Insere os dados da CNP2011
        '
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('01', 'Oficiais das Forças Armadas'); ")
        ' Every statement but the last ends with a semicolon, which lets the server parse the
        ' appended string as one batch of separate INSERTs.
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('02', 'Sargentos das Forças Armadas'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('03', 'Outro Pessoal das Forças Armadas'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('11', 'Representantes do poder legislativo e de órgãos executivos, dirigentes superiores da Administração Pública, de organizações especializadas, directores e gestores de empresas'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('12', 'Directores de serviços administrativos e comerciais'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('13', 'Directores de produção e de serviços especializados'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('14', 'Directores de hotelaria, restauração, comércio e de outros serviços'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('21', 'Especialistas das ciências físicas, matemáticas, engenharias e técnicas afins'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('22', 'Profissionais de saúde'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('23', 'Professores'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('24', 'Especialistas em finanças, contabilidade, organização administrativa, relações públicas e comerciais'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('25', 'Especialistas em tecnologias de informação e comunicação (TIC)'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('26', 'Especialistas em assuntos jurídicos, sociais, artísticos e culturais'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('31', 'Técnicos e profissões das ciências e engenharia, de nível intermédio'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('32', 'Técnicos e profissionais, de nível intermédio da saúde'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('33', 'Técnicos de nível intermédio, das áreas financeira, administrativa e dos negócios'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('34', 'Técnicos de nível intermédio dos serviços jurídicos, sociais, desportivos, culturais e similares'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('35', 'Técnicos das tecnologias de informação e comunicação'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('41', 'Empregados de escritório, secretários em geral e operadores de processamento de dados'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('42', 'Pessoal de apoio directo a clientes'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('43', 'Operadores de dados, de contabilidade, estatística, de serviços financeiros e relacionados com o registo'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('44', 'Outro pessoal de apoio de tipo administrativo'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('51', 'Trabalhadores dos serviços pessoais'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('52', 'Vendedores'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('53', 'Trabalhadores dos cuidados pessoais e similares'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('54', 'Pessoal dos serviços de protecção e segurança'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('61', 'Agricultores e trabalhadores qualificados da agricultura e produção animal, orientados para o mercado'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('62', 'Trabalhadores qualificados da floresta, pesca e caça, orientados para o mercado'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('63', 'Agricultores, criadores de animais, pescadores, caçadores e colectores, de subsistência'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('71', 'Trabalhadores qualificados da construção e similares, excepto electricista'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('72', 'Trabalhadores qualificados da metalurgia, metalomecânica e similares'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('73', 'Trabalhadores qualificados da impressão, do fabrico de instrumentos de precisão, joalheiros, artesãos e similares'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('74', 'Trabalhadores qualificados em electricidade e em electrónica'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('75', 'Trabalhadores da transformação de alimentos, da madeira, do vestuário e outras indústrias e artesanato'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('81', 'Operadores de instalações fixas e máquinas'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('82', 'Trabalhadores da montagem'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('83', 'Condutores de veículos e operadores de equipamentos móveis'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('91', 'Trabalhador de limpeza'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('92', 'Trabalhadores não qualificados da agricultura, produção animal, pesca e floresta'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('93', 'Trabalhadores não qualificados da indústria extractiva, construção, indústria transformadora e transportes'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('94', 'Assistentes na preparação de refeições'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('95', 'Vendedores ambulantes (excepto de alimentos) e prestadores de serviços na rua'); ")
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('96', 'Trabalhadores dos resíduos e de outros serviços elementares'); ")
        ' The list ends with the catch-all code '99'; with this row the staging table holds 44
        ' rows, each with a distinct code.
        vStr.Append("INSERT INTO Tmp_ClassesProfissoes (CodClasse, Classe) VALUES ('99', 'Outra') ")

        '
        ' Actualizações das classes de profissão
        '
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vStr.ToString, 6000, {SQL.EmptyParam})

        '
        ' Actualiza nome da classe da profissão
        '
        Dim vDTAntigaClasse As New DataTable
        ' These DataTables are snapshots taken once. Rows inserted later in this Sub are not added
        ' to them, so every decision below is made against the state read here.
        Dim vDTNovaClasse As New DataTable
        ' Only the key and the code are needed from the existing rows. The key targets the UPDATE
        ' and the code drives both the rename and the missing-code check.
        vSql = "SELECT PK_ClasseProfissaoMISI, CodClasseProf FROM D_ClasseProfissaoMISI "
        vDTAntigaClasse = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, SQL.EmptyParam)
        vSql = "SELECT CodClasse, Classe FROM Tmp_ClassesProfissoes "
        vDTNovaClasse = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, SQL.EmptyParam)
        For Each vDR As DataRow In vDTAntigaClasse.Rows
            ' With unique staged codes this returns zero or one row, so each existing class gets
            ' at most one UPDATE; classes whose code is not in the list keep their current name.
            Dim vDRs() As DataRow = vDTNovaClasse.Select("CodClasse = '" & CStr(vDR("CodClasseProf")) & "'")
            For Each vDR_CNP As DataRow In vDRs
                ' The primary key is placed in the text through CInt, while the class name goes
                ' through a parameter, so names with apostrophes or accented letters reach the
                ' database unchanged.
                vSql = "UPDATE D_ClasseProfissaoMISI SET Classe_Profissao = @Classe WHERE (PK_ClasseProfissaoMISI = " & CInt(vDR("PK_ClasseProfissaoMISI")) & ")"
                SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, _
                      SQL.Parameter("Classe", CStr(vDR_CNP("Classe"))))
            Next
        Next

        '
        ' Insere novos códigos da classe de profissão
        '
        For Each vDR_TMP As DataRow In vDTNovaClasse.Rows
            ' A staged code is inserted only when no existing row carries it. For example, if the
            ' table already holds '01' through '96' but not '99', only the 'Outra' row is added.
            If vDTAntigaClasse.Select("CodClasseProf = '" & CStr(vDR_TMP("CodClasse")) & "'").Length = 0 Then
                '   Não existe
                vSql = "INSERT INTO D_ClasseProfissaoMISI (CodClasseProf, Classe_Profissao, IDDordazo) " & _
                    "VALUES (@CodClasse, @Classe, @CodClasse)"
                ' The code string is written both to CodClasseProf and to IDDordazo.
                SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, _
                      SQL.Parameter("CodClasse", CStr(vDR_TMP("CodClasse"))), _
                      SQL.Parameter("Classe", CStr(vDR_TMP("Classe"))))
            End If
        Next

        '
        ' Apaga a tabela temporária
        '
        Try
            ' The Try with an empty Catch means a failed drop never aborts the update that has
            ' already been applied; the next run drops the table before recreating it.
            vSql = "DROP TABLE Tmp_ClassesProfissoes "
            SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, SQL.EmptyParam)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Recodes existing professions through an old-to-new mapping, then inserts professions whose
    ''' code is still absent. Unlike the class Sub, codes and names can both change here, and the
    ''' recoding must finish before the insert pass so that recoded rows are not inserted a second
    ''' time.
    ''' </summary>
    Public Shared Sub ActualizaProfissoes(ByVal NomeProvider As String)
        Dim vSql As String = ""
        '
        ' Cria as tabela temporária para armazenar as profissões da CNP2011
        '
        CriaTabelaRelacaoProfissoes(NomeProvider)
        ' Both staging tables must exist and be filled before the SELECTs below read them.
        CriaTabelaProfissoes(NomeProvider)
        '
        ' Actualiza nome da profissão e relações
        '
        Dim vDTProfissoesAntigas As New DataTable
        Dim vDTRelacaoProfissoesNovas As New DataTable
        Dim vDTProfissoesNovas As New DataTable
        ' vDTProfissoesAntigas is both the source for recoding and, after its CodProf values are
        ' overwritten in memory, the reference for the missing-code check.
        vSql = "SELECT PK_ProfissaoMISI, CodProf, Profissao, Classe_id, IDDordazoN, IDDordazoT FROM D_ProfissaoMISI "
        vDTProfissoesAntigas = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, SQL.EmptyParam)
        vSql = "SELECT CodProfAntigo, CodProfNovo, NomeProfNovo FROM Tmp_RelacaoProfissoes "
        vDTRelacaoProfissoesNovas = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, SQL.EmptyParam)
        vSql = "SELECT CodProf, NomeProf FROM Tmp_Profissoes "
        vDTProfissoesNovas = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, SQL.EmptyParam)
        For Each vDR As DataRow In vDTProfissoesAntigas.Rows
            ' One old code may appear several times in the mapping; each match issues its own
            ' UPDATE on the same key. For example, if '0110' maps to '0111' and then '0112', the
            ' row ends with '0112' and the second new name.
            Dim vDRs() As DataRow = vDTRelacaoProfissoesNovas.Select("CodProfAntigo = '" & CStr(vDR("CodProf")) & "'")
            For Each vDR_CNP As DataRow In vDRs
                ' The key is placed in the text through CInt, while the new code and name go
                ' through parameters.
                vSql = "UPDATE D_ProfissaoMISI SET CodProf = @CodProfNovo, Profissao = @NomeProfNovo WHERE (PK_ProfissaoMISI = " & CInt(vDR("PK_ProfissaoMISI")) & ")"
                SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, _
                      SQL.Parameter("CodProfNovo", CStr(vDR_CNP("CodProfNovo"))), _
                      SQL.Parameter("NomeProfNovo", CStr(vDR_CNP("NomeProfNovo"))))
                ' The in-memory code follows the database, so with several matches it also ends on
                ' the last mapped code.
                vDR("CodProf") = CStr(vDR_CNP("CodProfNovo"))
            Next
        Next

        '
        ' Insere novos códigos de profissão
        '
        For Each vDR_TMP As DataRow In vDTProfissoesNovas.Rows
            ' This lookup uses the codes as updated by the recoding loop above, so codes written
            ' by that loop are counted as existing here.
            If vDTProfissoesAntigas.Select("CodProf = '" & CStr(vDR_TMP("CodProf")) & "'").Length = 0 Then
                '   Não existe
                vSql = "INSERT INTO D_ProfissaoMISI (CodProf, Profissao, Classe_id, IDDordazoN, IDDordazoT) "
                ' IDDordazoN takes the code as a number and IDDordazoT takes it as text, so a code
                ' such as '0110' is stored as 110 and as '0110'. CInt raises an exception for a
                ' code that is not numeric, which leaves the Sub before the temporary tables are
                ' dropped.
                vSql &= "VALUES (@CodProf, @NomeProf, @ClasseId, " & CInt(vDR_TMP("CodProf")) & ", @CodProf)"
                ' ClasseId is the first two characters of the profession code. For example, '0110'
                ' gives '01', which matches the width of the class codes staged by
                ' ActualizaClassesProfissoes; Mid returns the whole string when the code is
                ' shorter than two characters.
                SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, _
                      SQL.Parameter("CodProf", CStr(vDR_TMP("CodProf"))), _
                      SQL.Parameter("NomeProf", CStr(vDR_TMP("NomeProf"))), _
                      SQL.Parameter("ClasseId", Mid(CStr(vDR_TMP("CodProf")), 1, 2)))
            End If
        Next

        '
        ' Apaga as tabelas temporárias
        '
        Try
            ' Both drops are sent in one call inside a Try with an empty Catch, so any error while
            ' dropping is ignored and the updates already made stand.
            vSql = "DROP TABLE Tmp_RelacaoProfissoes; "
            vSql &= "DROP TABLE Tmp_Profissoes"
            SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, vSql, SQL.EmptyParam)
        Catch ex As Exception

        End Try

    End Sub


End Class
