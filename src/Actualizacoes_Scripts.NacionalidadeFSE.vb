Imports System.Data.SqlClient
Imports BriteRix.DAL
Imports GalmelioMais.Core
Imports SubSonic
Imports InovarDal

Partial Public Class Actualizacoes_Scripts

    ''' <summary>
    ''' Decides from the record loaded with key 1 whether TMP_ModuloCurricular must be rebuilt. A
    ''' nonzero CodigoInterno means the earlier script ran correctly, so nothing is dropped or
    ''' recreated.
    ''' </summary>
    Public Shared Sub VerificaScriptCriarTabelaTMP_ModuloCurricularCorreuBem(NomeProvider As String)
        ' The whole check rests on the one record built from key 1: only its CodigoInterno is
        ' read, so if record 1 carries a nonzero code, nothing else in TMP_ModuloCurricular is
        ' examined and the table is left as it is.
        Dim primeiroModulo As New ModuloCurricular(1)
        ' Any nonzero value ends the method here. Only a zero value goes on to the drop and
        ' rebuild below.
        If primeiroModulo.CodigoInterno <> 0 Then Exit Sub
        ' The drop is guarded by the existence check so that a missing table does not make DROP
        ' TABLE fail before the rebuild.
        If Actualizacoes_Funcoes.VerificaExisteTabela("TMP_ModuloCurricular", NomeProvider) Then

            'se tabela existir mas não estiver correctamente criada elimina e cria novamente 

            Dim strQueryTMP As String = "DROP TABLE TMP_ModuloCurricular"
            ' Runs on the provider's default connection string, the same database the table is
            ' created in next.
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strQueryTMP, SQL.EmptyParam)

        End If

        ' This runs whether or not a drop happened: after a drop, or on a database that never had
        ' the table. The drop must come first so the create does not meet an existing table.
        GeraTabela_TMP_ModuloCurricular(NomeProvider)
    End Sub

    ''' <summary>
    ''' Seeds D_NacionalidadeFSE with a fixed list of 59 rows: CodigoFSE '1' to '58' in sequence,
    ''' plus '99' for 'Outra'. Codes 59 to 98 are left unused. Nothing here checks for rows already
    ''' present, so each call inserts the whole list again. Run it only against a table that holds
    ''' none of these codes.
    ''' </summary>
    Public Shared Sub CriaRegistosNacionalidadeFSE(NomeProvider As String)

        ' The empty start value is never used. The first INSERT assignment below replaces it, and
        ' every later line appends to what that assignment left.
        Dim strQuery As String = ""

        ' Each statement ends in "; " so the concatenated text stays one valid batch. CodigoFSE is
        ' written as a string literal, while FK_Misi is a number.
        strQuery = "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('1', 'França', 250, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' From here on each line appends one more statement with &, so the complete batch is built
        ' in memory first. Nothing reaches the database until the single SQL.X call at the end,
        ' and lines added or removed here change only the text that call sends.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('2', 'Holanda', 528, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' CodigoFSE follows the line order. Each line's code is one more than the line above, up
        ' to '58'. A row inserted in the middle would need every later code moved on by one, or a
        ' code taken from outside that run.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('3', 'Alemanha', 276, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' The tab before the FK_Misi value is plain whitespace inside the SQL text and does not
        ' change the inserted value.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('4', 'Itália',	380, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('5', 'Reino Unido', 826, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' Createdby and ModifiedBy get the same fixed author literal in every row. To change it,
        ' every one of the 59 statements must be edited, because the text is repeated in each line
        ' rather than held in one variable.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('6', 'Irlanda', 372, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('7', 'Dinamarca', 208, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' The Designacao literals have no N prefix, unlike the N'' strings in the occupation
        ' script. Accented letters such as the é in Grécia therefore travel as plain-quoted text
        ' in the database's default code page before they reach the column.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('8', 'Grécia', 300, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('9', 'Portugal', 620, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' CodigoFSE is written as text, so any ordering on it as text puts '10' straight after '1'
        ' and before '2', because '1' sorts before '2' character by character. A lookup has to
        ' compare with a quoted value such as '10' to match the string that is stored.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('10', 'Espanha', 724, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' FK_Misi values are written unquoted and without padding, as 56 here and 40 for code
        ' '15'. They are integer literals with no leading zeros to keep, unlike the quoted
        ' four-character occupation codes elsewhere in the document.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('11', 'Bélgica', 56, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('12', 'Luxemburgo', 442, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('13', 'Suécia', 752, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('14', 'Finlândia', 246, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('15', 'Áustria', 40, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('16', 'Suíça',	756, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('17', 'Malta',	470, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('18', 'Turquia', 792, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('19', 'Estónia', 233, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('20', 'Lituânia', 440, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' Each appended statement is about 190 characters, nearly all of it the repeated column
        ' list and the audit values. The finished batch of 59 statements therefore runs past ten
        ' thousand characters, all of it sent in the one SQL.X call.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('21', 'Polónia', 616, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' FK_Misi is -1 here, and -2 for code '29', unlike the positive values elsewhere. Keep
        ' these values as they stand.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('22', 'República Checa', -1, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' The list runs in CodigoFSE order, not FK_Misi order. Here FK_Misi goes from -1 on the
        ' row above to 703, and elsewhere it rises and falls from row to row, so nothing can rely
        ' on FK_Misi following the codes.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('23', 'Eslováquia', 703, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('24', 'Hungria', 348, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('25', 'Roménia', 642, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('26', 'Bulgária', 100, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('27', 'Rússia', 643, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('28', 'Eslovénia', 705, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' At 31 characters this is the longest Designacao in the list. If the column were narrower
        ' than that, this row would be rejected while its shorter neighbours fit.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('29', 'União da Sérvia e do Montenegro', -2, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('30', 'Marrocos', 504, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('31', 'Tunísia', 788, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('32', 'Egipto', 818, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('33', 'Cabo Verde', 132, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('34', 'Guiné-Bissau', 624, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('35', 'Nigéria', 566, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('36', 'São Tomé e Príncipe', 678, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('37', 'Angola', 24, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('38', 'Moçambique', 508, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('39', 'África do Sul', 710, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('40', 'Estados Unidos da América',	840, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('41', 'Canadá', 124, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('42', 'México', 484, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('43', 'Cuba', 192, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('44', 'Colômbia', 170, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('45', 'Venezuela', 862, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('46', 'Perú', 604, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('47', 'Brasil', 76, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('48', 'Uruguai', 858, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('49', 'Chipre', 196, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('50', 'Iraque', 368, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('51', 'Irão', 364, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('52', 'Paquistão',	586, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('53', 'Índia',	356, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('54', 'Tailândia',	764, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('55', 'China',	156, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('56', 'Coreia do Sul',	410, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('57', 'Japão',	392, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' '58' ends the consecutive run that began at '1'. A new row would take '59', the first
        ' free code below '99'. Nothing in this method checks for repeats, so giving a new row
        ' '99' would put two rows on the catch-all code.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('58', 'Austrália',	36, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ'); "
        ' This is the last statement and has no trailing semicolon. Any row appended after it
        ' needs "; " added to this line first. FK_Misi is 0 only for this row.
        strQuery = strQuery & "INSERT INTO D_NacionalidadeFSE(CodigoFSE, Designacao, FK_Misi, CreatedOn, Createdby, ModifiedOn, ModifiedBy) Values ('99', 'Outra',	0, GETDATE(), 'INOVAR +AZ', GETDATE(), 'INOVAR +AZ') "

        ' All 59 inserts go to the server in one SQL.X call. CreatedOn and ModifiedOn take the
        ' server's GETDATE() at execution, not the client clock.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strQuery, SQL.EmptyParam)
    End Sub

End Class
