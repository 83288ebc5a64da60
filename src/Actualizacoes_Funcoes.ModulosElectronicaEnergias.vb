' Attaches fixed lists of modules to course matrices by making one
' Actualizacoes_Funcoes2.InsereModuloComMatriz call per module, with every argument hard-coded.
' Each shared sub covers one course and fills two to four matrices. Each matrix gets one block,
' either nine modules (27 in the fifth argument for the first, 24 for the rest) or six modules (36
' on every call), numbered from 1 upward in the second argument. Only the first sub resolves its
' matrix IDs at run time, through Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina; the others
' pass literal matrix IDs. The subs share no state, do not call each other, and make no checks of
' their own before inserting.
#Region "Imports"

Imports System.Web
Imports SubSonic
Imports System.String
Imports GalmelioServices
Imports GalmelioMais.Core
Imports ServiceStack.Text
Imports SisoDb
Imports SisoDb.Sql2005
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.ServiceModel.Security
Imports System.Web.HttpContext
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports SubSonic.Sugar
Imports SisoDb.Dynamic
#End Region

Partial Public Class Actualizacoes_Funcoes

    ''' <summary>
    ''' Looks up four matrix IDs for course value 5196 and inserts a module block after each lookup.
    ''' NomeProvider is passed to every lookup and used nowhere else. The third and fourth lookup
    ''' arguments are (274, 5), (17, 4), (19, 8) and (275, 9). Those matrices receive the same four
    ''' module blocks, 5010–5018, 5001–5009, 4337–4342 and 4343–4348, that the other subs attach to
    ''' literal matrix IDs. This is the only sub here whose targets depend on data rather than on
    ''' constants.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoDesenhoConstrMecanicas(NomeProvider As String)
        ' The matrix ID is resolved before any insert that uses it. Whatever the lookup returns is
        ' passed unchanged to the nine calls below, because nothing here tests it.
        Dim matrizID As Integer = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5196, 274, 5)
        ' Nine-module block: the second argument counts positions 1 to 9 and the seventh runs from
        ' 5010 to 5018 in step, so position n gets 5009 + n. Each call is unconditional. If one
        ' throws, the remaining calls in this sub are never reached, while the earlier ones have
        ' already run.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 1, "", "", 27, 1, 5010, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 2, "", "", 24, 1, 5011, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 3, "", "", 24, 1, 5012, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 4, "", "", 24, 1, 5013, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 5, "", "", 24, 1, 5014, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 6, "", "", 24, 1, 5015, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 7, "", "", 24, 1, 5016, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 8, "", "", 24, 1, 5017, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 9, "", "", 24, 1, 5018, "")

        ' matrizID is overwritten here, so this reassignment must stay directly above its block.
        ' If a block were moved above its lookup, its modules would go to the previous matrix, the
        ' one resolved for (274, 5).
        matrizID = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5196, 17, 4)
        ' Same shape as the block above but with module values 5001 to 5009, so position n pairs
        ' with 5000 + n; position 4, for example, gets 5004. Position 1 again carries 27 and the
        ' rest 24.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 1, "", "", 27, 1, 5001, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 2, "", "", 24, 1, 5002, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 3, "", "", 24, 1, 5003, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 4, "", "", 24, 1, 5004, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 5, "", "", 24, 1, 5005, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 6, "", "", 24, 1, 5006, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 7, "", "", 24, 1, 5007, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 8, "", "", 24, 1, 5008, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 9, "", "", 24, 1, 5009, "")

        ' Third reassignment. The block that follows is the six-module kind, so it differs from
        ' the two above in length and in its fifth argument.
        matrizID = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5196, 19, 8)
        ' Six-module block: positions 1 to 6 map to 4337 to 4342, so position n gets 4336 + n, and
        ' every call passes 36 as the fifth argument with no distinct first entry.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 1, "", "", 36, 1, 4337, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 2, "", "", 36, 1, 4338, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 3, "", "", 36, 1, 4339, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 4, "", "", 36, 1, 4340, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 5, "", "", 36, 1, 4341, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 6, "", "", 36, 1, 4342, "")

        ' Last lookup, for (275, 9). Its block continues the module numbering from the previous
        ' block (4343 to 4348) while its positions restart at 1, so position 1 gets 4343.
        matrizID = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5196, 275, 9)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 1, "", "", 36, 1, 4343, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 2, "", "", 36, 1, 4344, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 3, "", "", 36, 1, 4345, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 4, "", "", 36, 1, 4346, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 5, "", "", 36, 1, 4347, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 6, "", "", 36, 1, 4348, "")
    End Sub

    ''' <summary>
    ''' Fills matrices 239, 238, 242 and 243 with the same four blocks, in the same order, that the
    ''' first sub attaches through lookups. Because the matrix IDs are literals, the sub takes no
    ''' provider name and has nothing to resolve before inserting.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoViticulturaEnologia()

        ' Matrix 239 gets 5010–5018 at positions 1–9. Position n pairs with 5009 + n, so position
        ' 9 gets 5018.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(239, 1, "", "", 27, 1, 5010, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(239, 2, "", "", 24, 1, 5011, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(239, 3, "", "", 24, 1, 5012, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(239, 4, "", "", 24, 1, 5013, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(239, 5, "", "", 24, 1, 5014, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(239, 6, "", "", 24, 1, 5015, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(239, 7, "", "", 24, 1, 5016, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(239, 8, "", "", 24, 1, 5017, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(239, 9, "", "", 24, 1, 5018, "")


        ' Matrix 238 gets 5001–5009. Only the matrix ID and the module range differ from the block
        ' above; the 27/24 pattern in the fifth argument is the same.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(238, 1, "", "", 27, 1, 5001, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(238, 2, "", "", 24, 1, 5002, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(238, 3, "", "", 24, 1, 5003, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(238, 4, "", "", 24, 1, 5004, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(238, 5, "", "", 24, 1, 5005, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(238, 6, "", "", 24, 1, 5006, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(238, 7, "", "", 24, 1, 5007, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(238, 8, "", "", 24, 1, 5008, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(238, 9, "", "", 24, 1, 5009, "")


        ' Matrix 242 gets the six-module block 4337–4342, with 36 on every call.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(242, 1, "", "", 36, 1, 4337, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(242, 2, "", "", 36, 1, 4338, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(242, 3, "", "", 36, 1, 4339, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(242, 4, "", "", 36, 1, 4340, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(242, 5, "", "", 36, 1, 4341, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(242, 6, "", "", 36, 1, 4342, "")


        ' Matrix 243 gets 4343–4348 at positions 1–6. No call in this block depends on any other,
        ' so the block's place in the sequence only sets when its inserts run.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(243, 1, "", "", 36, 1, 4343, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(243, 2, "", "", 36, 1, 4344, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(243, 3, "", "", 36, 1, 4345, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(243, 4, "", "", 36, 1, 4346, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(243, 5, "", "", 36, 1, 4347, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(243, 6, "", "", 36, 1, 4348, "")
    End Sub

    ''' <summary>
    ''' Handles only two matrices, 1557 and 1556, and both get nine-module blocks. No six-module
    ''' block is attached for this course.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoCoordenacaoModa()
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1557, 1, "", "", 27, 1, 5010, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1557, 2, "", "", 24, 1, 5011, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1557, 3, "", "", 24, 1, 5012, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1557, 4, "", "", 24, 1, 5013, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1557, 5, "", "", 24, 1, 5014, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1557, 6, "", "", 24, 1, 5015, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1557, 7, "", "", 24, 1, 5016, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1557, 8, "", "", 24, 1, 5017, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1557, 9, "", "", 24, 1, 5018, "")


        ' Matrix 1556 receives 5001–5009 after matrix 1557 has received 5010–5018. The two blocks
        ' reuse the same positions 1–9 but target different matrices.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1556, 1, "", "", 27, 1, 5001, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1556, 2, "", "", 24, 1, 5002, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1556, 3, "", "", 24, 1, 5003, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1556, 4, "", "", 24, 1, 5004, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1556, 5, "", "", 24, 1, 5005, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1556, 6, "", "", 24, 1, 5006, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1556, 7, "", "", 24, 1, 5007, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1556, 8, "", "", 24, 1, 5008, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1556, 9, "", "", 24, 1, 5009, "")
    End Sub

    ''' <summary>
    ''' Applies the same four blocks as the Viticultura sub, in the same order, to matrices 526,
    ''' 525, 529 and 530.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoElectronicaAutomacaoComputadores()
        Actualizacoes_Funcoes2.InsereModuloComMatriz(526, 1, "", "", 27, 1, 5010, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(526, 2, "", "", 24, 1, 5011, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(526, 3, "", "", 24, 1, 5012, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(526, 4, "", "", 24, 1, 5013, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(526, 5, "", "", 24, 1, 5014, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(526, 6, "", "", 24, 1, 5015, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(526, 7, "", "", 24, 1, 5016, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(526, 8, "", "", 24, 1, 5017, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(526, 9, "", "", 24, 1, 5018, "")


        ' Matrix 525 gets 5001–5009, 27 for position 1 and 24 for the rest.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(525, 1, "", "", 27, 1, 5001, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(525, 2, "", "", 24, 1, 5002, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(525, 3, "", "", 24, 1, 5003, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(525, 4, "", "", 24, 1, 5004, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(525, 5, "", "", 24, 1, 5005, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(525, 6, "", "", 24, 1, 5006, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(525, 7, "", "", 24, 1, 5007, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(525, 8, "", "", 24, 1, 5008, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(525, 9, "", "", 24, 1, 5009, "")


        ' Matrix 529 takes 4337–4342 as literal seventh arguments. Compare the energy subs further
        ' down, which pass the result of DaIDModuloPeloCodigoInterno on these same numbers
        ' instead.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(529, 1, "", "", 36, 1, 4337, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(529, 2, "", "", 36, 1, 4338, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(529, 3, "", "", 36, 1, 4339, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(529, 4, "", "", 36, 1, 4340, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(529, 5, "", "", 36, 1, 4341, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(529, 6, "", "", 36, 1, 4342, "")


        ' Matrix 530 gets 4343–4348. It is the last of the four blocks for this course.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(530, 1, "", "", 36, 1, 4343, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(530, 2, "", "", 36, 1, 4344, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(530, 3, "", "", 36, 1, 4345, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(530, 4, "", "", 36, 1, 4346, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(530, 5, "", "", 36, 1, 4347, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(530, 6, "", "", 36, 1, 4348, "")
    End Sub

    ''' <summary>
    ''' Attaches the four blocks to matrices 549, 545, 544 and 548, but starts with the 4343–4348
    ''' block. The blocks share no variables, so each reads only its own literals and reordering
    ''' them changes only the sequence of calls.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoElectronicaAutomacaoInstrumentacao()
        Actualizacoes_Funcoes2.InsereModuloComMatriz(549, 1, "", "", 36, 1, 4343, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(549, 2, "", "", 36, 1, 4344, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(549, 3, "", "", 36, 1, 4345, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(549, 4, "", "", 36, 1, 4346, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(549, 5, "", "", 36, 1, 4347, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(549, 6, "", "", 36, 1, 4348, "")


        ' Matrix 545 gets 5010–5018, following the usual 27-then-24 pattern.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(545, 1, "", "", 27, 1, 5010, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(545, 2, "", "", 24, 1, 5011, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(545, 3, "", "", 24, 1, 5012, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(545, 4, "", "", 24, 1, 5013, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(545, 5, "", "", 24, 1, 5014, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(545, 6, "", "", 24, 1, 5015, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(545, 7, "", "", 24, 1, 5016, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(545, 8, "", "", 24, 1, 5017, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(545, 9, "", "", 24, 1, 5018, "")

        ' Matrix 544 gets 5001–5009.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(544, 1, "", "", 27, 1, 5001, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(544, 2, "", "", 24, 1, 5002, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(544, 3, "", "", 24, 1, 5003, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(544, 4, "", "", 24, 1, 5004, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(544, 5, "", "", 24, 1, 5005, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(544, 6, "", "", 24, 1, 5006, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(544, 7, "", "", 24, 1, 5007, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(544, 8, "", "", 24, 1, 5008, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(544, 9, "", "", 24, 1, 5009, "")


        ' Matrix 548 gets 4337–4342 as literals, 36 on every call.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(548, 1, "", "", 36, 1, 4337, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(548, 2, "", "", 36, 1, 4338, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(548, 3, "", "", 36, 1, 4339, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(548, 4, "", "", 36, 1, 4340, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(548, 5, "", "", 36, 1, 4341, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(548, 6, "", "", 36, 1, 4342, "")
    End Sub

    ''' <summary>
    ''' Fills matrices 924, 920, 923 and 919. Three of the blocks use literal module values. The
    ''' block for 923 computes its seventh argument with DaIDModuloPeloCodigoInterno, so only that
    ''' block depends on a lookup during the run.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoEnergiasRenovaveisSistemaBioenergia()
        Actualizacoes_Funcoes2.InsereModuloComMatriz(924, 1, "", "", 36, 1, 4343, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(924, 2, "", "", 36, 1, 4344, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(924, 3, "", "", 36, 1, 4345, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(924, 4, "", "", 36, 1, 4346, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(924, 5, "", "", 36, 1, 4347, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(924, 6, "", "", 36, 1, 4348, "")


        ' Matrix 920 gets 5010–5018 at positions 1–9.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(920, 1, "", "", 27, 1, 5010, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(920, 2, "", "", 24, 1, 5011, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(920, 3, "", "", 24, 1, 5012, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(920, 4, "", "", 24, 1, 5013, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(920, 5, "", "", 24, 1, 5014, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(920, 6, "", "", 24, 1, 5015, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(920, 7, "", "", 24, 1, 5016, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(920, 8, "", "", 24, 1, 5017, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(920, 9, "", "", 24, 1, 5018, "")

        ' Each of these six calls first evaluates DaIDModuloPeloCodigoInterno on a number from
        ' 4337 to 4342 and passes the result as the seventh argument. VB evaluates arguments
        ' before making the call, so the lookup for position n finishes after the insert for
        ' position n − 1 and before the insert for position n.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(923, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(923, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(923, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(923, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(923, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(923, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")


        ' Matrix 919 comes last with 5001–5009, the same literals used for matrices 238, 525 and
        ' 544 in the subs above.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(919, 1, "", "", 27, 1, 5001, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(919, 2, "", "", 24, 1, 5002, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(919, 3, "", "", 24, 1, 5003, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(919, 4, "", "", 24, 1, 5004, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(919, 5, "", "", 24, 1, 5005, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(919, 6, "", "", 24, 1, 5006, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(919, 7, "", "", 24, 1, 5007, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(919, 8, "", "", 24, 1, 5008, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(919, 9, "", "", 24, 1, 5009, "")
    End Sub

    ''' <summary>
    ''' Mirrors the Bioenergia sub with matrices 905, 901, 904 and 900. It uses the same block order
    ''' and, like that sub, puts the lookup-based block in third place.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoEnergiasRenovaveisSistemaEolico()
        Actualizacoes_Funcoes2.InsereModuloComMatriz(905, 1, "", "", 36, 1, 4343, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(905, 2, "", "", 36, 1, 4344, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(905, 3, "", "", 36, 1, 4345, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(905, 4, "", "", 36, 1, 4346, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(905, 5, "", "", 36, 1, 4347, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(905, 6, "", "", 36, 1, 4348, "")


        ' Matrix 901 gets 5010–5018. Position 1 carries 27 and positions 2–9 carry 24.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(901, 1, "", "", 27, 1, 5010, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(901, 2, "", "", 24, 1, 5011, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(901, 3, "", "", 24, 1, 5012, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(901, 4, "", "", 24, 1, 5013, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(901, 5, "", "", 24, 1, 5014, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(901, 6, "", "", 24, 1, 5015, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(901, 7, "", "", 24, 1, 5016, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(901, 8, "", "", 24, 1, 5017, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(901, 9, "", "", 24, 1, 5018, "")


        ' Matrix 904 resolves 4337–4342 through DaIDModuloPeloCodigoInterno, like matrix 923
        ' above. The 4343–4348 block at matrix 905 stays literal.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(904, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(904, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(904, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(904, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(904, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(904, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")


        ' Matrix 900 gets 5001–5009 as literals.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(900, 1, "", "", 27, 1, 5001, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(900, 2, "", "", 24, 1, 5002, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(900, 3, "", "", 24, 1, 5003, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(900, 4, "", "", 24, 1, 5004, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(900, 5, "", "", 24, 1, 5005, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(900, 6, "", "", 24, 1, 5006, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(900, 7, "", "", 24, 1, 5007, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(900, 8, "", "", 24, 1, 5008, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(900, 9, "", "", 24, 1, 5009, "")
    End Sub

    ''' <summary>
    ''' Handles only two matrices. Matrix 885 gets the six-module block through
    ''' DaIDModuloPeloCodigoInterno, and matrix 881 gets 5001–5009. Unlike the other two energy
    ''' subs, this one has no 4343–4348 block and no 5010–5018 block.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoEnergiasRenovaveisSistemaSolares()
        Actualizacoes_Funcoes2.InsereModuloComMatriz(885, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(885, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(885, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(885, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(885, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(885, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")


        ' Literal values again, so only the block above depends on the code lookups. Positions 1–9
        ' pair with 5001–5009.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(881, 1, "", "", 27, 1, 5001, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(881, 2, "", "", 24, 1, 5002, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(881, 3, "", "", 24, 1, 5003, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(881, 4, "", "", 24, 1, 5004, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(881, 5, "", "", 24, 1, 5005, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(881, 6, "", "", 24, 1, 5006, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(881, 7, "", "", 24, 1, 5007, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(881, 8, "", "", 24, 1, 5008, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(881, 9, "", "", 24, 1, 5009, "")
    End Sub

End Class
