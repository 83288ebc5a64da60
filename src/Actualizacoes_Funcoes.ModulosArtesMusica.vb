' Adds module entries to a set of numeric targets. It calls
' Actualizacoes_Funcoes2.InsereModuloComMatriz once per target and position, and resolves each
' module identifier from an internal code through
' Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno. The first three methods reuse four code
' ranges (4337 to 4342, 4343 to 4348, 5001 to 5009, 5010 to 5018) across four targets each, and
' put the code lookup inside every call. The two instrument methods work from codes 5184 to 5192:
' one first creates those modules with CriaNovoModuloCurricular and then resolves them, while the
' other only resolves them, so it relies on those modules already existing. No method returns a
' value or keeps state beyond its own locals.
Partial Public Class Actualizacoes_Funcoes
    
    ''' <summary>
    ''' Inserts four groups for targets 453, 449, 452 and 448. Every call in this file leaves the
    ''' third, fourth and last string arguments empty and passes 1 as the sixth argument, so only
    ''' the target, the position, the fifth argument and the code vary. Within a group the position
    ''' runs from 1 and stays in step with the code: position k in group 453 gets code 4342 + k, so
    ''' position 4 gets 4346. The lookup is written as an argument, so it runs again for every call
    ''' instead of being held in a local as in the instrument methods below.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoVitrinismo()

        ' Target 453 takes the six codes 4343 to 4348, each with 36 as the fifth argument; the
        ' same six codes and value recur for targets 818 and 473 further down.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(453, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(453, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(453, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(453, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(453, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(453, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")

        ' Target 449 takes the nine codes 5010 to 5018, which are also used for 814 and 469. Only
        ' position 1 passes 27 as the fifth argument, and this 27 then 24 split is repeated in
        ' every nine-code group built on the 5001 or 5010 ranges.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(449, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' From position 2 onward the fifth argument is 24; here position 2 resolves code 5011,
        ' position 9 resolves 5018.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(449, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(449, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(449, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(449, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(449, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(449, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(449, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(449, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Target 452 follows 453 but with the lower six-code range: position k maps to code 4336 +
        ' k, so position 1 gets 4337 and position 6 gets 4342, all with 36.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(452, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(452, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(452, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(452, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(452, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(452, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

        ' Target 448 follows 449 with the lower nine-code range, code 5000 + position, keeping 27
        ' at position 1 and 24 for positions 2 to 9.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(448, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(448, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(448, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(448, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(448, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(448, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(448, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(448, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(448, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Uses the same code ranges and fifth-argument values as
    ''' VerificaModulosFaltamCursoTecnicoVitrinismo, but with targets 814, 813, 818 and 817, and
    ''' with the two nine-code groups placed first. Because each method writes its codes out in
    ''' full, changing a range here leaves the other methods that repeat it as they are.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoCeramicaArtistica()

        ' Target 814 pairs with the 5010 range, as 449 does: position k gets code 5009 + k, with
        ' 27 at position 1 and 24 elsewhere.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(814, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(814, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(814, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(814, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(814, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(814, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(814, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(814, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(814, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Target 813 pairs with the 5001 range, as 448 does, so position k gets code 5000 + k;
        ' position 7, for example, resolves 5007.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(813, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(813, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(813, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(813, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(813, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(813, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(813, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(813, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(813, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")


        ' Target 818 takes codes 4343 to 4348 with 36, matching target 453 position by position.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(818, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(818, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(818, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(818, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(818, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(818, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")

        ' Target 817 takes codes 4337 to 4342 with 36, matching target 452; position 3, for
        ' example, resolves code 4339.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(817, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(817, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(817, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(817, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(817, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(817, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

    End Sub

    ''' <summary>
    ''' Same layout as VerificaModulosFaltamCursoTecnicoCeramicaArtistica, with targets 469, 468,
    ''' 473 and 472 in the places of 814, 813, 818 and 817, in that order. Each of the thirty calls
    ''' does its own code lookup as part of the insert.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoElectricistaNaval()

        ' Target 469: codes 5010 to 5018, with 27 at position 1 and 24 after it.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(469, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(469, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(469, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(469, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(469, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(469, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(469, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(469, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(469, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Target 468: codes 5001 to 5009, with 27 at position 1 and 24 for the rest.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(468, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(468, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(468, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(468, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(468, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(468, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(468, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(468, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(468, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

        ' Target 473: codes 4343 to 4348, all with 36.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(473, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(473, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(473, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(473, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(473, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(473, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")

        ' Target 472: codes 4337 to 4342, all with 36, closing the method.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(472, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(472, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(472, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(472, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(472, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(472, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

    End Sub

    ''' <summary>
    ''' Creates nine modules and then attaches them to six targets, 2307 to 2312. Unlike the methods
    ''' above, every insert here passes 0 as the fifth argument. The module identifiers are resolved
    ''' once into the locals m1 to m9 and reused, so each code is looked up once however many
    ''' targets use it. Five targets receive positions 1 to 7, and only 2311 receives all nine.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoInstrumentistaSoproPercursao()

        ' Each call passes the position as an integer, the same number as a string, the label
        ' "Módulo" followed by that number, 0, the internal code 5183 + position and an empty
        ' string; for example, position 9 uses code 5192. These are the codes resolved just below.
        CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 5184, "")
        CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 5185, "")
        CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 5186, "")
        CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 5187, "")
        CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 5188, "")
        CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 5189, "")
        CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 5190, "")
        CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 5191, "")
        CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 5192, "")

        ' These lookups have to come after the creation calls, because they resolve the codes just
        ' passed to CriaNovoModuloCurricular. Moved earlier, they would run before those modules
        ' are created in this run.
        Dim m1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5184)
        Dim m2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5185)
        Dim m3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5186)
        Dim m4 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5187)
        Dim m5 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5188)
        Dim m6 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5189)
        Dim m7 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5190)
        Dim m8 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5191)
        Dim m9 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5192)

        ' Target 2308 gets m1 to m7 at positions 1 to 7, so position k again matches the k-th
        ' created module.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2308, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2308, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2308, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2308, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2308, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2308, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2308, 7, "", "", 0, 1, m7, "")
        
        ' Target 2309 repeats the seven-module pattern of 2308.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2309, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2309, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2309, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2309, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2309, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2309, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2309, 7, "", "", 0, 1, m7, "")

        ' Target 2310 repeats the same seven modules at the same positions.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2310, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2310, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2310, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2310, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2310, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2310, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2310, 7, "", "", 0, 1, m7, "")

        ' Target 2311 is the only target in this method that takes all nine modules.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2311, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2311, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2311, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2311, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2311, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2311, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2311, 7, "", "", 0, 1, m7, "")
        ' m8 and m9 are used only by these two calls; every other target stops at position 7.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2311, 8, "", "", 0, 1, m8, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2311, 9, "", "", 0, 1, m9, "")


        ' Target 2307 is handled after 2311 rather than in numeric order, and takes positions 1 to
        ' 7.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2307, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2307, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2307, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2307, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2307, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2307, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2307, 7, "", "", 0, 1, m7, "")


        ' Target 2312 ends the method with the same seven modules, m1 to m7.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2312, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2312, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2312, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2312, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2312, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2312, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2312, 7, "", "", 0, 1, m7, "")

    End Sub



    ''' <summary>
    ''' Attaches the same nine modules to targets 2327 to 2332, with the layout of
    ''' VerificaModulosFaltamCursoInstrumentistaSoproPercursao and each target number 20 higher
    ''' (2308 becomes 2328, 2311 becomes 2331). It creates no modules: in this file only
    ''' VerificaModulosFaltamCursoInstrumentistaSoproPercursao calls CriaNovoModuloCurricular for
    ''' codes 5184 to 5192. That method, or some other source of those modules, therefore has to
    ''' have run first.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoInstrumentistaCordasTeclas()

        ' Resolved once and reused across all six targets; these are the same codes, 5184 to 5192,
        ' that the other instrument method resolves after creating them.
        Dim m1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5184)
        Dim m2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5185)
        Dim m3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5186)
        Dim m4 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5187)
        Dim m5 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5188)
        Dim m6 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5189)
        Dim m7 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5190)
        Dim m8 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5191)
        Dim m9 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5192)

        ' Target 2328 follows 2308: positions 1 to 7 with m1 to m7 and 0 as the fifth argument.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2328, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2328, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2328, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2328, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2328, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2328, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2328, 7, "", "", 0, 1, m7, "")

        ' Target 2329 follows 2309 with the same seven modules.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2329, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2329, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2329, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2329, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2329, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2329, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2329, 7, "", "", 0, 1, m7, "")

        ' Target 2330 follows 2310 with the same seven modules.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2330, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2330, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2330, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2330, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2330, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2330, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2330, 7, "", "", 0, 1, m7, "")

        ' Target 2331 follows 2311 and is the only target in this method that gets positions 8 and
        ' 9.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2331, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2331, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2331, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2331, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2331, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2331, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2331, 7, "", "", 0, 1, m7, "")
        ' As with 2311, m8 and m9 appear only in these two calls.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2331, 8, "", "", 0, 1, m8, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2331, 9, "", "", 0, 1, m9, "")


        ' Target 2327 follows 2307 and, as there, comes after the nine-module target instead of in
        ' numeric order.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2327, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2327, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2327, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2327, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2327, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2327, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2327, 7, "", "", 0, 1, m7, "")


        ' Target 2332 follows 2312, taking m1 to m7, and ends the method.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2332, 1, "", "", 0, 1, m1, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2332, 2, "", "", 0, 1, m2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2332, 3, "", "", 0, 1, m3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2332, 4, "", "", 0, 1, m4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2332, 5, "", "", 0, 1, m5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2332, 6, "", "", 0, 1, m6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2332, 7, "", "", 0, 1, m7, "")


    End Sub


End Class
