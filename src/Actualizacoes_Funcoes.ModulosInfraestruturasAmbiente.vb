' Five shared subs of the partial Actualizacoes_Funcoes class each make a fixed list of
' InsereModuloComMatriz calls, with no branching, loops or state of their own. Each call passes a
' first-argument number and a position, then two empty strings, an hour-like number (36, 27 or
' 24), the constant 1, the result of DaIDModuloPeloCodigoInterno for a hard-coded internal code,
' and a final empty string. The first four subs use the same four blocks of internal codes, in the
' same order, and change only the first-argument numbers. The last sub uses only the two
' nine-entry blocks. There is no error handling in any sub, so an exception from a lookup or an
' insert stops that sub, and the calls already made stay done.
Imports System.Data.SqlClient
Imports System.Web.HttpContext
Imports InovarUpdater.API
Imports SisoDb.Resources
Imports SubSonic
Imports Utilities
Imports InovarServices


Imports BriteRix.Actualizacoes_Funcoes2
Partial Public Class Actualizacoes_Funcoes


#Region "Matrizes em falta"

    ''' <summary>
    ''' The first-argument values are 981, 977, 980 and 976. The six-entry blocks take the highest
    ''' value and the highest minus one, and the nine-entry blocks take the highest minus four and
    ''' minus five. The other subs below keep that spacing.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoConstrucaoCivilInfraestruturasUrbanas()

        ' Visual Basic evaluates the arguments before the call, so
        ' DaIDModuloPeloCodigoInterno(4343) runs first and its result becomes the seventh
        ' argument. If the lookup throws, the insert for 981/1 is never attempted.
        InsereModuloComMatriz(981, 1, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4343), "")
        InsereModuloComMatriz(981, 2, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4344), "")
        InsereModuloComMatriz(981, 3, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4345), "")
        InsereModuloComMatriz(981, 4, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4346), "")
        InsereModuloComMatriz(981, 5, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4347), "")
        InsereModuloComMatriz(981, 6, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4348), "")

        ' In each nine-entry block, position 1 passes 27 and positions 2 to 9 pass 24, giving 27 +
        ' 8 × 24 = 219. A six-entry block passes 36 six times, giving 216. Changing one value in a
        ' block changes that total.
        InsereModuloComMatriz(977, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        InsereModuloComMatriz(977, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(977, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(977, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(977, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(977, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(977, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(977, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(977, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' Internal codes 4337 to 4342 go with 980 here, while 4343 to 4348 went with 981 above.
        ' The same pairing of code block to relative first-argument value holds in every sub.
        InsereModuloComMatriz(980, 1, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4337), "")
        InsereModuloComMatriz(980, 2, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4338), "")
        InsereModuloComMatriz(980, 3, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4339), "")
        InsereModuloComMatriz(980, 4, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4340), "")
        InsereModuloComMatriz(980, 5, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4341), "")
        InsereModuloComMatriz(980, 6, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4342), "")

        ' This block pairs 976 with codes 5001 to 5009, and the block above pairs 977 with 5010 to
        ' 5018. Positions follow code order, so position n uses code 5000 + n here.
        InsereModuloComMatriz(976, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(976, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(976, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(976, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(976, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(976, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(976, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(976, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(976, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")


    End Sub

    ''' <summary>
    ''' This sub has the same four blocks as the civil-construction sub above, with the first
    ''' arguments 684, 680, 683 and 679 in place of 981, 977, 980 and 976.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoManutencaoIndustrialElectromecanica()

        ' Position n in this block uses internal code 4342 + n, so position 6 uses 4348.
        InsereModuloComMatriz(684, 1, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4343), "")
        InsereModuloComMatriz(684, 2, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4344), "")
        InsereModuloComMatriz(684, 3, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4345), "")
        InsereModuloComMatriz(684, 4, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4346), "")
        InsereModuloComMatriz(684, 5, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4347), "")
        InsereModuloComMatriz(684, 6, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4348), "")

        ' Only position 1 passes 27. Every later position passes 24, as in every other nine-entry
        ' block.
        InsereModuloComMatriz(680, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        InsereModuloComMatriz(680, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(680, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(680, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(680, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(680, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(680, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(680, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(680, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' The second six-entry block uses 683, which is one less than 684, with codes 4337 to
        ' 4342.
        InsereModuloComMatriz(683, 1, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4337), "")
        InsereModuloComMatriz(683, 2, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4338), "")
        InsereModuloComMatriz(683, 3, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4339), "")
        InsereModuloComMatriz(683, 4, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4340), "")
        InsereModuloComMatriz(683, 5, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4341), "")
        InsereModuloComMatriz(683, 6, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4342), "")

        ' The last block uses 679, which is five less than 684. It repeats the 27-then-24 pattern
        ' with codes 5001 to 5009.
        InsereModuloComMatriz(679, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(679, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(679, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(679, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(679, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(679, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(679, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(679, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(679, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")


    End Sub

    ''' <summary>
    ''' The first-argument numbers are 722, 718, 721 and 717. The code blocks, positions and
    ''' hour-like values are identical to those in the two subs above.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoGestaoDoAmbiente()

        ' The internal codes here are the same six as in the other six-entry blocks that use 4343
        ' to 4348. A change in what DaIDModuloPeloCodigoInterno returns for them affects all the
        ' subs that use them at once.
        InsereModuloComMatriz(722, 1, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4343), "")
        InsereModuloComMatriz(722, 2, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4344), "")
        InsereModuloComMatriz(722, 3, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4345), "")
        InsereModuloComMatriz(722, 4, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4346), "")
        InsereModuloComMatriz(722, 5, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4347), "")
        InsereModuloComMatriz(722, 6, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4348), "")

        ' Position n uses code 5009 + n, so position 9 resolves code 5018.
        InsereModuloComMatriz(718, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        InsereModuloComMatriz(718, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(718, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(718, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(718, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(718, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(718, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(718, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(718, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' A six-entry block passes 36 at every position, with no first-position difference.
        InsereModuloComMatriz(721, 1, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4337), "")
        InsereModuloComMatriz(721, 2, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4338), "")
        InsereModuloComMatriz(721, 3, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4339), "")
        InsereModuloComMatriz(721, 4, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4340), "")
        InsereModuloComMatriz(721, 5, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4341), "")
        InsereModuloComMatriz(721, 6, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4342), "")

        ' This is the final block of this sub, with 717 paired to codes 5001 to 5009.
        InsereModuloComMatriz(717, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(717, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(717, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(717, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(717, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(717, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(717, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(717, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(717, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' The first-argument numbers are 1038, 1034, 1037 and 1033, again spaced 0, −4, −1 and −5 from
    ''' the highest.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoConstrucaoCivilPreparacaoObrasMedicoesOrcamentos()

        ' The first six calls pass 1038 with positions 1 to 6 and codes 4343 to 4348.
        InsereModuloComMatriz(1038, 1, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4343), "")
        InsereModuloComMatriz(1038, 2, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4344), "")
        InsereModuloComMatriz(1038, 3, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4345), "")
        InsereModuloComMatriz(1038, 4, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4346), "")
        InsereModuloComMatriz(1038, 5, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4347), "")
        InsereModuloComMatriz(1038, 6, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4348), "")

        ' The value 1034 is paired with codes 5010 to 5018, passing 27 at position 1 and 24 after
        ' that.
        InsereModuloComMatriz(1034, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        InsereModuloComMatriz(1034, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(1034, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(1034, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(1034, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(1034, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(1034, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(1034, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(1034, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' The value 1037 is paired with codes 4337 to 4342, passing 36 at each position.
        InsereModuloComMatriz(1037, 1, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4337), "")
        InsereModuloComMatriz(1037, 2, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4338), "")
        InsereModuloComMatriz(1037, 3, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4339), "")
        InsereModuloComMatriz(1037, 4, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4340), "")
        InsereModuloComMatriz(1037, 5, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4341), "")
        InsereModuloComMatriz(1037, 6, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4342), "")

        ' The value 1033 is paired with codes 5001 to 5009. After these calls the sub has made 30
        ' InsereModuloComMatriz calls.
        InsereModuloComMatriz(1033, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(1033, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(1033, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(1033, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(1033, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(1033, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(1033, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(1033, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(1033, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Unlike the four subs above, this one makes only the two nine-entry blocks, 18 calls in all.
    ''' It uses 2080 and 2079, which differ by one rather than by four.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoDesenho3D()

        ' The value 2080 is paired with codes 5010 to 5018, the block that the other subs pair
        ' with their highest value minus four.
        InsereModuloComMatriz(2080, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5010), "")
        InsereModuloComMatriz(2080, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5011), "")
        InsereModuloComMatriz(2080, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5012), "")
        InsereModuloComMatriz(2080, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5013), "")
        InsereModuloComMatriz(2080, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5014), "")
        InsereModuloComMatriz(2080, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5015), "")
        InsereModuloComMatriz(2080, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5016), "")
        InsereModuloComMatriz(2080, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5017), "")
        InsereModuloComMatriz(2080, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5018), "")

        ' The value 2079 is paired with codes 5001 to 5009. Position 1 again passes 27, for a
        ' block total of 27 + 8 × 24 = 219.
        InsereModuloComMatriz(2079, 1, "", "", 27, 1, DaIDModuloPeloCodigoInterno(5001), "")
        InsereModuloComMatriz(2079, 2, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5002), "")
        InsereModuloComMatriz(2079, 3, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5003), "")
        InsereModuloComMatriz(2079, 4, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5004), "")
        InsereModuloComMatriz(2079, 5, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5005), "")
        InsereModuloComMatriz(2079, 6, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5006), "")
        InsereModuloComMatriz(2079, 7, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5007), "")
        InsereModuloComMatriz(2079, 8, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5008), "")
        InsereModuloComMatriz(2079, 9, "", "", 24, 1, DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

#End Region

End Class
