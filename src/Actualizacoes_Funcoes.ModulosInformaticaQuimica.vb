' Static routines on the partial class Actualizacoes_Funcoes that pass fixed lists of numbers to
' Actualizacoes_Funcoes2.InsereModuloComMatriz, one call per row. Each call carries a group number
' first and a running position second, then two empty strings, a numeric fifth value, the constant
' 1, a module ID and a trailing empty string. Most module IDs are resolved at call time by
' Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno from a code in the 4337–5018 range, while a
' few rows pass a literal ID. None of these methods calls another or reads anything another leaves
' behind. Within each row the lookup finishes before the insert starts, because Visual Basic
' evaluates arguments before making the call.
Imports System.Data.SqlClient
Imports SubSonic
Imports GalmelioServices
Imports System.Web
Imports System.Web.UI.WebControls

Partial Public Class Actualizacoes_Funcoes

    ''' <summary>
    ''' Loads two nine-row groups, 1712 and 1711, each at positions 1 to 9. The groups differ only
    ''' in their lookup codes: 5010–5018 for 1712 and 5001–5009 for 1711. The fifth value is 27 at
    ''' position 1 and 24 after that, so each group totals 27 + 8 × 24 = 219.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoSegurancaSalvamentoMeioAquatico()
        '' Modulo 1 comuns a tec. salvamento aquatico
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1712, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Positions run on from the first row of the block. Position n pairs with code 5009 + n,
        ' so position 2 takes 5011. Keep that pairing if a row is added or removed.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1712, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1712, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1712, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1712, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1712, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1712, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1712, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1712, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        '' Modulo 1 comuns a tec. salvamento aquatico
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1711, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Same shape as the 1712 block, but position n pairs with code 5000 + n. The same nine
        ' rows, with the same arguments, are repeated for groups 422, 441, 98, 117 and 403. A
        ' change to this sequence has to be copied to each of those blocks for them to stay
        ' identical.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1711, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1711, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1711, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1711, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1711, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1711, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1711, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1711, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Fills group 426 with six rows and group 422 with nine. The two blocks share no codes. The
    ''' 426 block uses a flat 36 on every row, giving 6 × 36 = 216, against 219 for a block that
    ''' uses 27 and then 24.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoInformaticaGestao()

        '' Modulo 3 comuns a tec. Inf. Gestao
        Actualizacoes_Funcoes2.InsereModuloComMatriz(426, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        ' Position n pairs with code 4336 + n and ends at 4342 on position 6. The same six codes,
        ' with the same arguments, are used again for groups 102 and 3.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(426, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(426, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(426, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(426, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(426, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

        '' Modulo 1 comuns a tec. inf gestao
        Actualizacoes_Funcoes2.InsereModuloComMatriz(422, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Copy of the 5001–5009 sequence used for group 1711. Only the group number differs.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(422, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(422, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(422, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(422, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(422, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(422, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(422, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(422, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Writes only one nine-row block, group 441, using the shared 5001–5009 sequence.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoGestaoEquipamentoInformatico()
        ' modulo 1
        Actualizacoes_Funcoes2.InsereModuloComMatriz(441, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' The fifth value drops from 27 at position 1 to 24 from here through position 9.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(441, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(441, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(441, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(441, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(441, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(441, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(441, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(441, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

    ''' <summary>
    ''' Writes six blocks in this order: group 103 with codes 4343–4348, group 99 with 5010–5018,
    ''' group 102 with 4337–4342, group 98 with 5001–5009, then group 109 at positions 6–9 and group
    ''' 110 at positions 12–32. Each row is a separate call. If one call fails partway through, the
    ''' calls before it have already run, and nothing here undoes them.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoQuimicaIndustrial()
        '' Modulo 3 comuns a tec quimica industrial
        Actualizacoes_Funcoes2.InsereModuloComMatriz(103, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        ' Position n pairs with code 4342 + n, covering 4343 to 4348. This second six-code set is
        ' repeated, with the same arguments, for group 4.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(103, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(103, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(103, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(103, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(103, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")

        '' Modulo 1 comuns a tec quimica industrial
        Actualizacoes_Funcoes2.InsereModuloComMatriz(99, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Codes 5010–5018 follow the 1712, 118 and 404 blocks row for row, including 27 at
        ' position 1 and 24 afterwards.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(99, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(99, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(99, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(99, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(99, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(99, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(99, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(99, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        '' Modulo 3 comuns a tec quimica industrial para 2010
        Actualizacoes_Funcoes2.InsereModuloComMatriz(102, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        ' Uses the same six codes as groups 426 and 3. Only the group number changes.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(102, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(102, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(102, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(102, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(102, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

        '' Modulo 1 comuns a tec quimica industrial para 2010
        Actualizacoes_Funcoes2.InsereModuloComMatriz(98, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Shared 5001–5009 sequence, here for group 98.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(98, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(98, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(98, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(98, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(98, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(98, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(98, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(98, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

        '' Mecanica - Geral
        Actualizacoes_Funcoes2.InsereModuloComMatriz(109, 6, "", "", 18, 1, 159, "")
        ' Group 109 starts at position 6 and passes module IDs 159 to 162 directly rather than
        ' through DaIDModuloPeloCodigoInterno. These rows are therefore tied to fixed IDs instead
        ' of a code resolved when the method runs, and positions 1–5 are not written here. The
        ' fifth values add up to 18 + 36 + 36 + 36 = 126.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(109, 7, "", "", 36, 1, 160, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(109, 8, "", "", 36, 1, 161, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(109, 9, "", "", 36, 1, 162, "")

        '' Electronica - Geral
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 12, "", "", 20, 1, 186, "")
        ' Group 110 covers positions 12 to 32, which is 21 rows. Positions 12–15 use literal IDs
        ' 186–189. From position 16 on, position n pairs with lookup code 4885 + n, so 16 takes
        ' 4901 and 32 takes 4917. The fifth value varies per row between 18 and 36, and all 21
        ' values sum to 564.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 13, "", "", 36, 1, 187, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 14, "", "", 22, 1, 188, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 15, "", "", 36, 1, 189, "")
        ' First row of group 110 that is resolved by lookup. Whatever DaIDModuloPeloCodigoInterno
        ' returns for the code is passed straight into the insert, with no check on it in this
        ' method.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 16, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4901), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 17, "", "", 21, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4902), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 18, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4903), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 19, "", "", 21, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4904), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 20, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4905), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 21, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4906), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 22, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4907), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 23, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4908), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 24, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4909), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 25, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4910), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 26, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4911), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 27, "", "", 21, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4912), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 28, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4913), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 29, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4914), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 30, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4915), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 31, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4916), "")
        ' Last row of group 110 and of the method, so a new row for this group would take position
        ' 33 and, following the pattern, code 4918.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 32, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4917), "")

    End Sub

    ''' <summary>
    ''' Writes four blocks in this order: group 4 with codes 4343–4348, group 118 with 5010–5018,
    ''' group 3 with 4337–4342, and group 117 with 5001–5009. This repeats the pairing of code sets
    ''' used for groups 103/99 and 102/98.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoAnalisesLaboratorial20042005()

        '' Modulo 3 comuns a atec. analise laboratorial para 2011
        Actualizacoes_Funcoes2.InsereModuloComMatriz(4, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        ' Position n pairs with code 4342 + n, matching group 103 row for row, with a flat 36.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(4, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(4, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(4, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(4, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(4, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")

        '' Modulo 1 comuns a atec. analise laboratorial para 2011
        Actualizacoes_Funcoes2.InsereModuloComMatriz(118, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Codes 5010–5018, with 27 at position 1 and 24 afterwards, as in groups 1712, 99 and 404.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(118, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(118, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(118, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(118, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(118, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(118, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(118, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(118, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        '' Modulo 3 comuns a tec analise laboratorial
        Actualizacoes_Funcoes2.InsereModuloComMatriz(3, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        ' Codes 4337–4342 with a flat 36, matching groups 426 and 102.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(3, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(3, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(3, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(3, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(3, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

        '' Modulo 1 comuns a tec analise laboratorial
        Actualizacoes_Funcoes2.InsereModuloComMatriz(117, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Shared 5001–5009 sequence, here for group 117.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(117, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(117, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(117, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(117, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(117, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(117, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(117, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(117, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub
    ''' <summary>
    ''' Writes group 404 with codes 5010–5018 and then group 403 with codes 5001–5009, nine rows
    ''' each.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoMecatronica()

        '' Modulo 1 comuns a tec formazao de eletrónica automatica area de mecatronica para 2013
        Actualizacoes_Funcoes2.InsereModuloComMatriz(404, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Position n pairs with code 5009 + n, reaching 5018 at position 9.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(404, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(404, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(404, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(404, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(404, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(404, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(404, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(404, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        '' Modulo 1 comuns a tec mecanica.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(403, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Last copy of the 5001–5009 sequence in the class. The same nine rows appear for groups
        ' 1711, 422, 441, 98 and 117.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(403, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(403, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(403, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(403, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(403, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(403, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(403, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' Final call of the method. It returns nothing and raises no result of its own, so callers
        ' get no sign of how each row was handled.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(403, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

    End Sub

End Class
