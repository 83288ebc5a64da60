' Shared subs of the partial Actualizacoes_Funcoes class each issue a fixed series of
' InsereModuloComMatriz calls, resolving each module ID at call time from an internal code through
' DaIDModuloPeloCodigoInterno. Seven subs repeat one template with a literal matrix ID: internal
' codes 5010 to 5018 go to that ID and 5001 to 5009 go to the ID one lower, with the second
' argument running 1 to 9. The Turismo Ambiental e Rural sub also calls CriaNovoModuloCurricular
' right before each insert that uses one of its additional codes. The _2011 sub gets its matrix ID
' from DaIDMatrizPeloCursoDisciplina, using a provider name passed by the caller. Nothing here
' reads a return value from the inserts or keeps state between calls.
Imports Componentes.MoodleIntegration.SyncData.Cursos
Imports MoodleIntegration.SyncData.Config
Imports System.ServiceModel
Imports Bankai.SyncData
Imports Componentes.Enumerados
Imports BriteRix.Gestao_Horarios_Funcoes
Imports InovarDal.Auxiliar_Funcoes

Imports BriteRix.Actualizacoes_Funcoes2
Imports BriteRix.Actualizacoes_Funcoes3
Partial Public Class Actualizacoes_Funcoes

    ''' <summary>
    ''' Applies the shared template to matrix IDs 1121 and 1120. Nothing is returned and nothing is
    ''' checked, so the caller cannot tell from this sub whether any of the eighteen calls found its
    ''' module or inserted anything.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoApoioInfancia()

        ''' Verifica Modulos Apoio à infância 110/p((ANEXO 03 – Plano Curricular 03, página 57, 05/02/2013))
        ''' APOIO À INFÂNCIA
        InsereModuloComMatriz(1121, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        ' Apart from the first row of each block, every row passes 24 as the fifth argument and 1
        ' as the sixth, and only the second argument and the internal code change. For example,
        ' this row pairs second argument 2 with code 5011, which is 5009 plus 2.
        InsereModuloComMatriz(1121, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(1121, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(1121, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(1121, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(1121, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(1121, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(1121, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(1121, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' This second block uses codes 5001 to 5009, nine lower than the first block, against
        ' matrix ID 1120, one lower than 1121. Row 1 again passes 27 instead of 24 as the fifth
        ' argument, the same as the first block.
        InsereModuloComMatriz(1120, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(1120, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(1120, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(1120, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(1120, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(1120, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(1120, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(1120, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(1120, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Same eighteen-call template as the Apoio à Infância sub, with only the matrix IDs changed to
    ''' 1691 and 1690. An edit to the template must be repeated in each copy, because the sub holds
    ''' no shared constants or loop.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoRestauracaoRestauranteBar()

        ''' Verifica Modulos Restauração (Restaurante/Bar) 110/p((ANEXO 03 – Plano Curricular 03, página 41, 05/02/2013))
        InsereModuloComMatriz(1691, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        ' Second arguments 2 to 9 pair with codes 5011 to 5018, so each code equals 5009 plus the
        ' second argument.
        InsereModuloComMatriz(1691, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(1691, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(1691, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(1691, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(1691, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(1691, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(1691, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(1691, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' The lower matrix ID, 1690, receives codes 5001 to 5009, and each code equals 5000 plus
        ' the second argument.
        InsereModuloComMatriz(1690, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(1690, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(1690, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(1690, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(1690, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(1690, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(1690, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(1690, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(1690, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Same template again, applied to matrix IDs 1670 and 1669.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoRestauracaoCozinhaPastelaria()

        ''' Verifica Modulos Restauração (Cozinha/Pastelaria) 110/p((ANEXO 03 – Plano Curricular 03, página 45, 05/02/2013))
        InsereModuloComMatriz(1670, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        ' As in the other subs, codes 5011 to 5018 pair with second arguments 2 to 9, and each row
        ' passes 24 and 1.
        InsereModuloComMatriz(1670, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(1670, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(1670, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(1670, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(1670, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(1670, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(1670, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(1670, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' Matrix 1669 is one below 1670 and gets the 5001 to 5009 series, with 27 only on the
        ' first row.
        InsereModuloComMatriz(1669, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(1669, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(1669, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(1669, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(1669, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(1669, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(1669, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(1669, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(1669, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Runs the standard template on 1774 and 1773, then adds seven more entries to matrix IDs 1507
    ''' and 1508. Each added entry first calls CriaNovoModuloCurricular with a new internal code
    ''' (5102 to 5108) and then inserts using the module ID looked up from that same code.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoTurismoAmbientalRural()

        ''' Verifica Modulos Turismo Ambiental e Rural (749/P((ANEXO 03 – Plano Curricular 03 actualização, página 97, 18/08/2014))
        InsereModuloComMatriz(1774, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        ' Rows 2 to 9 of the 1774 block follow the same 5009-plus-second-argument pattern as the
        ' other subs.
        InsereModuloComMatriz(1774, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(1774, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(1774, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(1774, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(1774, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(1774, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(1774, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(1774, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' Matrix 1773 gets codes 5001 to 5009, following the same pattern as the other lower-ID
        ' blocks.
        InsereModuloComMatriz(1773, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(1773, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(1773, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(1773, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(1773, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(1773, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(1773, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(1773, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(1773, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")

        '' Comum Guestao de empresas turisticas
        CriaNovoModuloCurricular(15, "15", "Contabilidade", 27, 5102, "")
        ' The lookup of 5102 runs after the CriaNovoModuloCurricular call above, which passed 5102
        ' as its fifth argument. Both calls also use 15 as the number and 27 as the hours-position
        ' value. If the order is swapped, the lookup runs before that call.
        InsereModuloComMatriz(1507, 15, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5102), "")

        ' Code 5103 follows the same pattern. The first argument to CriaNovoModuloCurricular (16),
        ' its string form ("16") and the second argument to InsereModuloComMatriz all agree, and
        ' 21 appears in both calls.
        CriaNovoModuloCurricular(16, "16", "Gestão e Análise Financeira", 21, 5103, "")
        InsereModuloComMatriz(1507, 16, "", "", 21, 1, DaIDModuloPeloCodigoInterno(5103), "")

        ' The third entry for matrix 1507 (number 17, code 5104) passes 27 in both calls. Matrix
        ' 1507 receives only second arguments 15 to 17 in this sub.
        CriaNovoModuloCurricular(17, "17", "Instrumentos para a Criação de Projectos e Empresas Turísticas", 27, 5104, "")
        InsereModuloComMatriz(1507, 17, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5104), "")

        ' The inserts switch to matrix ID 1508, and the numbering restarts at 9. The
        ' CriaNovoModuloCurricular number (9) and the value 18 are passed the same way to both
        ' calls.
        CriaNovoModuloCurricular(9, "9", "Normas de Segurança no Turismo", 18, 5105, "")
        InsereModuloComMatriz(1508, 9, "", "", 18, 1, DaIDModuloPeloCodigoInterno(5105), "")

        ' Code 5106 pairs with number 10 on matrix 1508, and 21 appears in both calls.
        CriaNovoModuloCurricular(10, "10", "Potencialidades da Região para a Animação", 21, 5106, "")
        InsereModuloComMatriz(1508, 10, "", "", 21, 1, DaIDModuloPeloCodigoInterno(5106), "")

        ' Code 5107 pairs with number 11 on matrix 1508, and 21 is passed again.
        CriaNovoModuloCurricular(11, "11", "Planeamento e Organização de Projectos de Animação", 21, 5107, "")
        InsereModuloComMatriz(1508, 11, "", "", 21, 1, DaIDModuloPeloCodigoInterno(5107), "")

        ' Code 5108 pairs with number 12, and 31 appears in both calls. This is the last entry, so
        ' matrix 1508 receives second arguments 9 to 12.
        CriaNovoModuloCurricular(12, "12", "Dinamização e Condução de Actividades de Animação em Contexto Turístico", 31, 5108, "")
        InsereModuloComMatriz(1508, 12, "", "", 31, 1, DaIDModuloPeloCodigoInterno(5108), "")

    End Sub

    ''' <summary>
    ''' Unlike the other subs, this one does not hard-code the matrix ID. It gets the ID by passing
    ''' NomeProvider with the literals 5336, 345 and 13 to DaIDMatrizPeloCursoDisciplina, and then
    ''' uses that one value in all three inserts below.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoTurismoAmbientalRural_2011(NomeProvider As String)

        ''' ANEXO III – Plano curricular da área de qualificação do Turismo Ambiental e Rural, despacho nº …/2011
        Dim IDMatriz_DisciplinaRestauracao = DaIDMatrizPeloCursoDisciplina(NomeProvider, 5336, 345, 13)
        ' Any value the lookup returns is passed on without a check. Here the sixth argument
        ' equals the second (1), whereas the template subs always pass 1 as the sixth argument.
        InsereModuloComMatriz(IDMatriz_DisciplinaRestauracao, 1, "", "", 33, 1, DaIDModuloPeloCodigoInterno(5622), "")
        ' The second argument 4 is repeated as the sixth argument, and the internal code is 5623.
        InsereModuloComMatriz(IDMatriz_DisciplinaRestauracao, 4, "", "", 33, 4, DaIDModuloPeloCodigoInterno(5623), "")
        ' The last row, with second argument 12, also passes 12 as the sixth argument and 33 as
        ' the fifth. All three rows in this sub use 33.
        InsereModuloComMatriz(IDMatriz_DisciplinaRestauracao, 12, "", "", 33, 12, DaIDModuloPeloCodigoInterno(5624), "")

    End Sub

    ''' <summary>
    ''' The standard eighteen-call template, applied to matrix IDs 1473 and 1472.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoManutencaoIndustrialMecatronicaAutomovel()

        ''' Verifica Modulos Manutenção Industrial - Mecatrónica de Automóveis (4/2013/A(Anexo I, pág 10))
        InsereModuloComMatriz(1473, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        ' This row and the rows after it pass 24 and 1, with codes 5011 to 5018 matching second
        ' arguments 2 to 9.
        InsereModuloComMatriz(1473, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(1473, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(1473, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(1473, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(1473, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(1473, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(1473, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(1473, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' Matrix 1472, one below 1473, gets codes 5001 to 5009.
        InsereModuloComMatriz(1472, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(1472, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(1472, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(1472, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(1472, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(1472, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(1472, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(1472, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(1472, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' The standard template, applied to matrix IDs 1161 and 1160.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoAuxiliarProtesicoProteseDentaria()

        ''' Verifica Modulos Auxiliar Protésico Área de Prótese Dentária (5/2013/V (Anexo I, pág 4)) 
        InsereModuloComMatriz(1161, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        ' Rows 2 to 9 keep the pattern of code equal to 5009 plus the second argument, with 24 and
        ' 1 fixed.
        InsereModuloComMatriz(1161, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(1161, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(1161, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(1161, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(1161, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(1161, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(1161, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(1161, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' Matrix 1160 gets the 5001 to 5009 series, with 27 on the first row only.
        InsereModuloComMatriz(1160, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(1160, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(1160, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(1160, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(1160, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(1160, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(1160, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(1160, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(1160, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' The standard template, applied to matrix IDs 1141 and 1140. It makes the same eighteen calls
    ''' as the other template subs.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoApoioPsicossocial()

        ''' Verifica Modulos Apoio ao Psicossocial 154/2014 (ANEXO 3 pag 31)
        InsereModuloComMatriz(1141, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        ' Codes 5011 to 5018 pair with second arguments 2 to 9 for matrix 1141.
        InsereModuloComMatriz(1141, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(1141, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(1141, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(1141, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(1141, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(1141, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(1141, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(1141, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' Matrix 1140 gets codes 5001 to 5009, which completes the pair of blocks for this sub.
        InsereModuloComMatriz(1140, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(1140, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(1140, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(1140, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(1140, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(1140, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(1140, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(1140, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(1140, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")
    End Sub

End Class
