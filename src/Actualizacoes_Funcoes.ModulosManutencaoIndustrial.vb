' Registers fixed sets of modules against target records by calling
' Actualizacoes_Funcoes2.InsereModuloComMatriz over and over. Each call passes a position number,
' some numeric values and a module ID, which Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno
' resolves from an internal code. Every Shared method in this part of the partial class is a
' straight-line script with no branches, loops or shared state. Each one replays one or more fixed
' blocks of 9 or 6 calls, and the same code ranges recur across methods with only the target
' changing. Most methods name their targets as literal integers, but the telecom method first
' resolves each target with Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina, using a provider
' name from the caller.
Imports System.Data.SqlClient
Imports SubSonic

Partial Public Class Actualizacoes_Funcoes


    ''' <summary>
    ''' Runs the two nine-call blocks used throughout this file: target 1492 receives internal codes
    ''' 5010 to 5018, and target 1491 receives 5001 to 5009. Neither helper's result is read, so the
    ''' method reports nothing back, and the caller sees whatever the helpers do on a missing code
    ''' or target.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoManutencaoIndustrialAeronaves()
        ' The position argument and the code advance together, so position n maps to code 5010 +
        ' (n - 1); position 4, for example, resolves code 5013. Only position 1 passes 27 in the
        ' fifth argument and positions 2 to 9 pass 24, giving 27 + 8 × 24 = 219 across the block.
        ' Keep these pairings aligned when editing, because nothing here checks them.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1492, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1492, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1492, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1492, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1492, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1492, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1492, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1492, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1492, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' The second block has the same shape and numeric values as the first, but it sends codes
        ' 5001 to 5009 to target 1491, one below the target used for the 5010 block. Position n
        ' maps to code 5001 + (n - 1), so position 9 resolves 5009.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1491, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1491, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1491, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1491, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1491, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1491, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1491, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1491, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1491, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
    End Sub

    ''' <summary>
    ''' Runs the same two blocks as the 1492/1491 method, on targets 1454 (codes 5010 to 5018) and
    ''' 1453 (codes 5001 to 5009); again the higher target takes the 5010 range.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoManutencaoIndustrialMecatronica()
        ' Each call evaluates DaIDModuloPeloCodigoInterno first, as an argument, so the code is
        ' resolved before the insert runs. With no Try block, an exception from either helper
        ' stops the method at that line, and the calls above it have already been made.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1454, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1454, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1454, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1454, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1454, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1454, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1454, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1454, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1454, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Target 1453 takes the 5001 to 5009 range with the same pattern of 27 at position 1 and
        ' 24 afterwards.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1453, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1453, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1453, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1453, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1453, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1453, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1453, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1453, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1453, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
    End Sub

    ''' <summary>
    ''' Targets 1518 and 1517 receive the same two nine-call blocks, 18 calls in all: codes 5010 to
    ''' 5018 go to the higher target and 5001 to 5009 to the lower one.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoTransportes()
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1518, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1518, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1518, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1518, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1518, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1518, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1518, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1518, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1518, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' The lower target 1517 gets codes 5001 to 5009; position 5 resolves 5005 and passes 24,
        ' like every position after the first.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1517, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1517, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1517, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1517, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1517, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1517, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1517, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1517, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1517, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
    End Sub

    ''' <summary>
    ''' Unlike the methods above, only one block runs here: target 1435 receives codes 5010 to 5018,
    ''' and no 5001-range block follows.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoManutencaoIndustrialEletromecanica20062007()

        ' Nine calls in position order 1 to 9; the fifth argument is 27 at position 1 and 24 for
        ' the remaining eight.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1435, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1435, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1435, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1435, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1435, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1435, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1435, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1435, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1435, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
    End Sub

    ''' <summary>
    ''' Uses the small literal targets 38 and 37 but follows the same pairing as the other two-block
    ''' methods: 38 gets codes 5010 to 5018 and 37 gets 5001 to 5009.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoMecanicaManutencaoIndustrial()

        Actualizacoes_Funcoes2.InsereModuloComMatriz(38, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(38, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(38, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(38, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(38, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(38, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(38, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(38, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(38, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Target 37 repeats the 5001 to 5009 block; position 8, for example, resolves code 5008.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(37, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(37, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(37, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(37, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(37, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(37, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(37, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(37, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(37, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub


    ''' <summary>
    ''' Mixes block shapes: target 645 receives a six-call block of codes 4337 to 4342, then target
    ''' 641 receives the nine-call 5001 to 5009 block. No 5010-range block runs in this method.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoFrioClimatizacao()

        ' Six-call block: position n maps to code 4337 + (n - 1), so position 6 resolves 4342.
        ' Every position passes 36 in the fifth argument, 6 × 36 = 216 in total, rather than the
        ' 27/24 split used by the nine-call blocks.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(645, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(645, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(645, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(645, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(645, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(645, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

        ' Target 641 gets the standard 5001 to 5009 block; it shares no target, code or numeric
        ' value with the six-call block above.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(641, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(641, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(641, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(641, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(641, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(641, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(641, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(641, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(641, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
    End Sub

    ''' <summary>
    ''' The largest literal-target method: four blocks, 30 calls in all. Targets 507 and 506 get the
    ''' 5010 and 5001 ranges, then targets 510 and 511 get the two six-call ranges, 4337 to 4342 and
    ''' 4343 to 4348.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoElectronicaAutomacaoComando()

        ' Block one: target 507, codes 5010 to 5018, with 27 at position 1 and 24 afterwards.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(507, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(507, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(507, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(507, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(507, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(507, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(507, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(507, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(507, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Block two: target 506, codes 5001 to 5009; here too the higher target precedes the lower
        ' one.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(506, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(506, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(506, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(506, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(506, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(506, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(506, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(506, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(506, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")


        ' Block three: target 510, codes 4337 to 4342 at 36 each, the same block that target 645
        ' receives in the method above.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(510, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(510, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(510, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(510, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(510, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(510, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

        ' Block four picks up the code range where block three stopped: target 511 takes codes
        ' 4343 to 4348, so position 1 resolves 4343 and position 6 resolves 4348, again at 36
        ' each.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(511, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(511, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(511, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(511, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(511, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(511, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")
    End Sub

    ''' <summary>
    ''' Runs the same four blocks as the method above, but each block first looks up its target with
    ''' Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina, passing the caller's NomeProvider.
    ''' Only this method takes a provider name; the module-code lookups still go through
    ''' Actualizacoes_Funcoes2 without it.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoElectronicaTelecomunicacoes(ByVal NomeProvider As String)
        ' ID is reused for all four blocks and reassigned before each one, so each block writes
        ' against the value from the lookup directly above it. Moving a block without its lookup
        ' would send it to another block's target.
        Dim ID As Integer
        ' Lookup for the first block. All four lookups pass 5186, and only the third and fourth
        ' arguments change, here 274 and 5. ID goes straight to the inserts with no check on the
        ' returned value.
        ID = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5186, 274, 5)
        ' Positions 1 to 9 map to codes 5010 to 5018, matching the literal-target blocks for 507,
        ' 1492 and the others.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")


        ' The second lookup, with arguments 17 and 4, feeds the 5001 to 5009 block; position 1
        ' again passes 27 and the rest pass 24.
        ID = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5186, 17, 4)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

        ' The third lookup, with arguments 19 and 8, feeds the six-call block of codes 4337 to
        ' 4342 at 36 each.
        ID = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5186, 19, 8)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

        ' The last lookup, with arguments 275 and 9, feeds codes 4343 to 4348. This is the final
        ' assignment of ID, and the method ends after the sixth call below.
        ID = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5186, 275, 9)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(ID, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")
    End Sub

End Class
