' Rebuilds the module lists of three curriculum matrices (2195, 2194 and 2193) and repoints
' existing per-offer module distributions to the rebuilt modules. Each matrix gets the same
' three-step block. A SELECT on C_ModuloDisciplina checks whether the matrix still holds a given
' old module key. Only then are all its C_ModuloDisciplina rows deleted, the new list inserted
' through InsereModuloComMatriz, and the M_DistribuicaoModulo rows of each offer joined to that
' matrix moved from old module keys to the keys DaIDModulo returns. The blocks share the query
' string and the two DataTable variables but no data, so each runs or is skipped on its own check.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Email
Imports GalmelioMais.Core.SQL
Imports System.Web
Imports InovarDal.vw_UtilizadoresEst
Imports InovarDal.vw_Disciplinas
Imports System.Data.SqlClient
Imports InovarDAL.InovarDBDataContext
Imports Sisodb
Imports SubSonic

Partial Public Class Actualizacoes_Funcoes2
    ''' <summary>
    ''' Takes no input and returns nothing; its work is side effects on C_ModuloDisciplina and
    ''' M_DistribuicaoModulo, in the fixed order 2195, 2194, 2193. Each statement is a separate
    ''' SQL.X call and this method opens no transaction around them, so the step order inside a
    ''' block matters: the delete runs before the inserts, and DaIDModulo is only called once the
    ''' new list for that matrix is in place.
    ''' </summary>
    Public Shared Sub VerificaModulosTecnicoArtesEspectaculoInterpretacao()
        ' The same variable holds the check query, the delete, the offer query and each UPDATE in
        ' turn, so every step starts it afresh with "=" before appending with "+=".
        Dim mSQL = ""
        ' Only the row count of dtt is ever read; the instance created here is replaced by the
        ' first SQL.Q result.
        Dim dtt As New DataTable
        ' Replaced by each block's offer query, so a block never iterates another matrix's offers.
        Dim dta As New DataTable

        ' GROUP BY on the selected key only collapses duplicates; nothing but the row count is
        ' used, so any row of matrix 2195 with old module 4485 makes the rebuild run.
        mSQL = "SELECT PK_ModuloDisciplina "
        mSQL += "FROM C_ModuloDisciplina  "
        mSQL += "WHERE (FK_MatrizCurricular = 2195) "
        mSQL += "AND (FK_ModuloCurricular = 4485) "
        mSQL += "GROUP BY PK_ModuloDisciplina "
        ' Every read and write gets the default connection string of the "SubSonicProvider" data
        ' service and SQL.EmptyParam, because all filter values are written into the SQL text
        ' itself.
        dtt = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)
        ' An Integer used as a condition is True when non-zero, so the block runs when at least
        ' one row was found and is skipped on an empty result. A second call repeats the rebuild
        ' only if matrix 2195 still has a row with module key 4485 after the inserts below.
        If dtt.Rows.Count Then
            ' Removes every module row of matrix 2195, not only the one found by the check, so the
            ' inserts that follow form the complete new list.
            mSQL = "DELETE FROM C_ModuloDisciplina "
            mSQL += "WHERE (FK_MatrizCurricular = 2195) "
            ' The delete runs before any insert so old and new rows never mix. The twenty inserts
            ' pass the matrix key, sequences 1 to 20, a code string, the name, then 30, 1, 0 and
            ' an empty string.
            SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)
            'NOVOS MODULOS
            InsereModuloComMatriz(2195, 1, "1", "A Preparação da Voz do Actor", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 2, "2", "Ligação Personagem - Corpo - Voz: a voz como consequência da personagem", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 3, "3", "Integração da Voz na Representação", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 4, "4", "Laboratório de Voz I, Articulação, Dicção e Entoação", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 5, "5", "Extensão, Registos e Tipologias de Voz", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 6, "6", "Colocação e Projecção Vocal I", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 7, "7", "Colocação e Projecção Vocal II", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 8, "8", "Colocação e Projecção Vocal III", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 9, "9", "Texto e Elocução I", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 10, "10", "Texto e Elocução II", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 11, "11", "Texto e Elocução III", 30, 1, 0, "")
            ' Sequence 12 is the only module of this matrix inserted with 20 instead of 30 as the
            ' fifth argument.
            InsereModuloComMatriz(2195, 12, "12", "Interpretação de Repertório", 20, 1, 0, "")
            InsereModuloComMatriz(2195, 13, "13", "A Voz Cantada I", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 14, "14", "A Voz Cantada II", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 15, "15", "Narrativa: cadência e entoação", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 16, "16", "Laboratório de Voz II, Noções de Fonética e Estudo de Som", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 17, "17", "Discurso Barroco: elocução e confrontação", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 18, "18", "Discurso Teatral I: monólogo", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 19, "19", "Discurso Teatral II: diálogo", 30, 1, 0, "")
            InsereModuloComMatriz(2195, 20, "20", "Repertório Musical: Ópera e Teatro Musical", 30, 1, 0, "")


            ' Offers reach the matrix through C_DistribuicaoCurricular: an M_OfertaCurricular row
            ' counts when its FK_DistribuicaoCurricular points to a distribution whose
            ' FK_MatrizCurricular is 2195, and it appears once per matching join row.
            mSQL = "SELECT M_OfertaCurricular.PK_OfertaCurricular "
            mSQL += "FROM C_DistribuicaoCurricular INNER JOIN M_OfertaCurricular ON C_DistribuicaoCurricular.PK_DistribuicaoCurricular = M_OfertaCurricular.FK_DistribuicaoCurricular "
            mSQL += "WHERE (C_DistribuicaoCurricular.FK_MatrizCurricular = 2195) "
            dta = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)

            ' Each offer is updated on its own; an offer with no M_DistribuicaoModulo rows on the
            ' old keys just gets UPDATEs that change no rows. CInt throws if PK_OfertaCurricular
            ' comes back as DBNull.
            For Each dr As DataRow In dta.Rows
                'ASSOCIA MODULOS

                'OFERTAS QUE COMECAM EM 01 OU 02
                'MODULO 1
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4485, 1, "1", "A Preparação da Voz do Actor") & " WHERE (FK_ModuloCurricular = " & "4485" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                ' Worked example: for an offer with key 100, the string built above reads "UPDATE
                ' M_DistribuicaoModulo SET FK_ModuloCurricular = N WHERE (FK_ModuloCurricular =
                ' 4485) AND (FK_OfertaCurricular = 100)". N is the value DaIDModulo(4485, 1, "1",
                ' ...) returned, concatenated as text, so only that offer's rows on old key 4485
                ' move to N.
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 2
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4486, 2, "2", "Ligação Personagem - Corpo - Voz: a voz como consequência da personagem") & " WHERE (FK_ModuloCurricular = " & "4486" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                ' The old keys step by one per module: 4485 for sequence 1, 4486 for 2, up to 4493
                ' for 9. Each DaIDModulo call receives the old key with the sequence, code and
                ' name of the matching inserted module.
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 3
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4487, 3, "3", "Integração da Voz na Representação") & " WHERE (FK_ModuloCurricular = " & "4487" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 4
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4488, 4, "4", "Laboratório de Voz I, Articulação, Dicção e Entoação") & " WHERE (FK_ModuloCurricular = " & "4488" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 5
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4489, 5, "5", "Extensão, Registos e Tipologias de Voz") & " WHERE (FK_ModuloCurricular = " & "4489" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 6
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4490, 6, "6", "Colocação e Projecção Vocal I") & " WHERE (FK_ModuloCurricular = " & "4490" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 7
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4491, 7, "7", "Colocação e Projecção Vocal II") & " WHERE (FK_ModuloCurricular = " & "4491" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 8
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4492, 8, "8", "Colocação e Projecção Vocal III") & " WHERE (FK_ModuloCurricular = " & "4492" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 9
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4493, 9, "9", "Texto e Elocução I") & " WHERE (FK_ModuloCurricular = " & "4493" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                ' Only sequences 1 to 9 are remapped, although twenty modules were inserted; rows
                ' on old keys other than 4485 to 4493 are not changed by this loop.
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


            Next
        End If



        ' Same check-and-rebuild pattern for matrix 2194, guarded by old module key 4476; it runs
        ' whether or not the 2195 block ran.
        mSQL = "SELECT PK_ModuloDisciplina "
        mSQL += "FROM C_ModuloDisciplina  "
        mSQL += "WHERE (FK_MatrizCurricular = 2194) "
        mSQL += "AND (FK_ModuloCurricular = 4476) "
        mSQL += "GROUP BY PK_ModuloDisciplina "
        dtt = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)
        If dtt.Rows.Count Then
            mSQL = "DELETE FROM C_ModuloDisciplina "
            mSQL += "WHERE (FK_MatrizCurricular = 2194) "
            ' Every module row of matrix 2194 is removed before the nineteen inserts below.
            ' Sequences 1 to 7 carry numeric codes, and sequences 8 to 19 carry codes OP1 to OP12.
            SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)
            'NOVOS MODULOS
            InsereModuloComMatriz(2194, 1, "1", "Consciencialização Corporal", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 2, "2", "Técnicas de Movimento I", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 3, "3", "Análise de Movimento I", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 4, "4", "Composição I", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 5, "5", "Técnicas de Movimento II", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 6, "6", "Análise de Movimento II", 27, 1, 0, "")
            ' Sequence 7 is the only module of this matrix inserted with 30 instead of 27 as the
            ' fifth argument.
            InsereModuloComMatriz(2194, 7, "7", "Composição II", 30, 1, 0, "")
            InsereModuloComMatriz(2194, 8, "OP1", "Acções Básicas", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 9, "OP2", "Danças Antigas e Danças Populares", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 10, "OP3", "Introdução ao Yoga. Técnicas de Ásana, Pranayma e Yoganidra", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 11, "OP4", "Aprofundamento da prática de Yoga. Introdução às técnicas de Mantra, Puja e Dhyana", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 12, "OP5", "Oficina de dança", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 13, "OP6", "Voz e Movimento", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 14, "OP7", "Outras práticas e técnicas de movimento", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 15, "OP8", "Laboratório", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 16, "OP9", "Aprofundamento de técnicas de máscara", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 17, "OP10", "Aprofundamento de técnicas teatrais", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 18, "OP11", "Técnicas de Aplicação Avançada I", 27, 1, 0, "")
            InsereModuloComMatriz(2194, 19, "OP12", "Técnicas de Aplicação Avançada II", 27, 1, 0, "")


            ' Same join as the first block, now filtered on matrix 2194; the result replaces the
            ' previous contents of dta.
            mSQL = "SELECT M_OfertaCurricular.PK_OfertaCurricular "
            mSQL += "FROM C_DistribuicaoCurricular INNER JOIN M_OfertaCurricular ON C_DistribuicaoCurricular.PK_DistribuicaoCurricular = M_OfertaCurricular.FK_DistribuicaoCurricular "
            mSQL += "WHERE (C_DistribuicaoCurricular.FK_MatrizCurricular = 2194) "
            dta = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)

            ' In this loop the old keys 4476 to 4484 map in order to sequences 1 to 9.
            For Each dr As DataRow In dta.Rows
                'ASSOCIA MODULOS

                'OFERTAS QUE COMECAM EM 01 OU 02
                'MODULO 1
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4476, 1, "1", "Consciencialização Corporal") & " WHERE (FK_ModuloCurricular = " & "4476" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 2
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4477, 2, "2", "Técnicas de Movimento I") & " WHERE (FK_ModuloCurricular = " & "4477" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 3
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4478, 3, "3", "Análise de Movimento I") & " WHERE (FK_ModuloCurricular = " & "4478" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 4
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4479, 4, "4", "Composição I") & " WHERE (FK_ModuloCurricular = " & "4479" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 5
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4480, 5, "5", "Técnicas de Movimento II") & " WHERE (FK_ModuloCurricular = " & "4480" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 6
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4481, 6, "6", "Análise de Movimento II") & " WHERE (FK_ModuloCurricular = " & "4481" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 7
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4482, 7, "7", "Composição II") & " WHERE (FK_ModuloCurricular = " & "4482" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 8
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4483, 8, "OP1", "Acções Básicas") & " WHERE (FK_ModuloCurricular = " & "4483" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                ' For sequences 8 and 9 the code passed to DaIDModulo is "OP1" and "OP2". These
                ' are the same strings used when inserting those modules, not the sequence
                ' numbers.
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 9
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4484, 9, "OP2", "Danças Antigas e Danças Populares") & " WHERE (FK_ModuloCurricular = " & "4484" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                ' As in the first block, only nine old keys are remapped per offer although
                ' nineteen modules were inserted.
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)

            Next
        End If


        ' Third block, for matrix 2193, guarded by old module key 4467. Its old keys 4467 to 4475
        ' sit directly below those of the 2194 block (4476 to 4484), which sit below those of the
        ' 2195 block (4485 to 4493).
        mSQL = "SELECT PK_ModuloDisciplina "
        mSQL += "FROM C_ModuloDisciplina  "
        mSQL += "WHERE (FK_MatrizCurricular = 2193) "
        mSQL += "AND (FK_ModuloCurricular = 4467) "
        mSQL += "GROUP BY PK_ModuloDisciplina "
        dtt = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)
        If dtt.Rows.Count Then
            mSQL = "DELETE FROM C_ModuloDisciplina "
            mSQL += "WHERE (FK_MatrizCurricular = 2193) "
            ' All module rows of matrix 2193 are removed. The thirty-four inserts that follow pass
            ' sequences 1 to 15 and then 18 to 36, so no module with sequence 16 or 17 is created
            ' for this matrix.
            SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)
            'NOVOS MODULOS
            InsereModuloComMatriz(2193, 1, "1", "Interpretação 01", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 2, "2", "Interpretação 02", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 3, "3", "Interpretação 03", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 4, "4", "A Máscara", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 5, "5", "Laboratório Teatral 05", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 6, "6", "Interpretação 04", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 7, "7", "Trabalho de Repertório 01", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 8, "8", "Trabalho de Repertório 02", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 9, "9", "Trabalho de Repertório 03", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 10, "10", "Teoria e Prática Teatral 01", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 11, "11", "Teoria e Prática Teatral 02", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 12, "12", "Teoria e Prática Teatral 03", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 13, "13", "Teoria e Prática Teatral 04", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 14, "14", "Caracterização", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 15, "15", "Laboratório Teatral 01", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 18, "18", "Laboratório Teatral 04", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 19, "19", "Consciência do corpo extra-quotidiano", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 20, "20", "Teatro Físico 01", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 21, "21", "Teatro Físico 02", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 22, "22", "Cinema e Video 01", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 23, "23", "Cinema e Video 02", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 24, "24", "Teatro de Rua", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 25, "25", "Produção 01", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 26, "26", "Produção 02", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 27, "27", "Produção 03", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 28, "28", "Métodos de Stanislavsky, Lee Strasberg e Michael Tchekov", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 29, "29", "Ferramentas psico-físicas", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 30, "30", "A Verdade do Jogo", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 31, "31", "Interacção. Cumplicidades. Conflito", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 32, "32", "Método de Dramaturgia Técnica", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 33, "33", "Aplicação prática dos métodos de abordagem", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 34, "34", "Clown", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 35, "35", "Auto-Curso", 30, 1, 0, "")
            InsereModuloComMatriz(2193, 36, "36", "Cinema e TV", 30, 1, 0, "")


            ' Same offer join as the other blocks, now filtered on matrix 2193.
            mSQL = "SELECT M_OfertaCurricular.PK_OfertaCurricular "
            mSQL += "FROM C_DistribuicaoCurricular INNER JOIN M_OfertaCurricular ON C_DistribuicaoCurricular.PK_DistribuicaoCurricular = M_OfertaCurricular.FK_DistribuicaoCurricular "
            mSQL += "WHERE (C_DistribuicaoCurricular.FK_MatrizCurricular = 2193) "
            dta = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)

            ' Old keys 4467 to 4475 map in order to sequences 1 to 9, each passed to DaIDModulo
            ' with the code and name used in the matching insert.
            For Each dr As DataRow In dta.Rows
                'ASSOCIA MODULOS

                'OFERTAS QUE COMECAM EM 01 OU 02
                'MODULO 1
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4467, 1, "1", "Interpretação 01") & " WHERE (FK_ModuloCurricular = " & "4467" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 2
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4468, 2, "2", "Interpretação 02") & " WHERE (FK_ModuloCurricular = " & "4468" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 3
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4469, 3, "3", "Interpretação 03") & " WHERE (FK_ModuloCurricular = " & "4469" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)

                'MODULO 4
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4470, 4, "4", "A Máscara") & " WHERE (FK_ModuloCurricular = " & "4470" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)

                'MODULO 5
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4471, 5, "5", "Laboratório Teatral 05") & " WHERE (FK_ModuloCurricular = " & "4471" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)

                'MODULO 6
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4472, 6, "6", "Interpretação 04") & " WHERE (FK_ModuloCurricular = " & "4472" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 7
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4473, 7, "7", "Trabalho de Repertório 01") & " WHERE (FK_ModuloCurricular = " & "4473" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 8
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4474, 8, "8", "Trabalho de Repertório 02") & " WHERE (FK_ModuloCurricular = " & "4474" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)


                'MODULO 9
                mSQL = "UPDATE M_DistribuicaoModulo SET FK_ModuloCurricular = " & DaIDModulo(4475, 9, "9", "Trabalho de Repertório 03") & " WHERE (FK_ModuloCurricular = " & "4475" & ") AND (FK_OfertaCurricular = " & CInt(dr("PK_OfertaCurricular")) & ")"
                ' This is the last remap of the method. Rows on old keys outside 4467 to 4475 keep
                ' them, and nothing after this loop reads dta or dtt again.
                SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, mSQL, SQL.EmptyParam)

            Next
        End If
    End Sub

End Class
