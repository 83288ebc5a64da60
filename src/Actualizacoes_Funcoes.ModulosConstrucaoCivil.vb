' Four shared routines write fixed rows through Actualizacoes_Funcoes2.InsereModuloComMatriz, one
' call per row, with every argument hard-coded except the seventh, which is mostly resolved at
' call time by Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno. Calls are grouped in blocks
' that share a first argument, and the second argument counts the rows upward. All four routines
' contain the same four-block template, resolving 4343-4348, 5010-5018, 4337-4342 and 5001-5009
' with the same fifth-argument values. They differ only in their first arguments, and the first
' routine adds one more block. The routines take no parameters, share no fields or variables, and
' none calls another.
Imports System.Data.SqlClient
Imports GalmelioDal
Imports GalmelioUpdater.API
Imports System.Web
Imports ServiceStack.Text
Imports BriteRix.UpdateProfissionalAPI
Imports UpdatesProfissional
Imports SisoDb
Imports SisoDb.Sql2005
Imports GalmelioMais.Core

Partial Public Class Actualizacoes_Funcoes

#Region "Verificações dos Programas"

    ''' <summary>
    ''' Runs the template for first arguments 2200, 2215, 2199 and 2214, then adds further rows to
    ''' first argument 110. No line reads a result from another line, but order still matters if
    ''' something fails. An exception from either helper stops the lines below it in this Sub,
    ''' because nothing here catches it. Nothing here rolls back the calls already made.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoAnaliseLaboratorial()
        'Código Interno 2200
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2200, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        ' In six-row blocks the fifth argument is 36 on every row and the sixth is 1. The second
        ' argument is the row position, and the lookup code advances with it: row n pairs with
        ' 4342 + n, so row 2 takes 4344 and row 6 takes 4348.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2200, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2200, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2200, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2200, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2200, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")
        'Código Interno 2215
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2215, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Nine-row blocks give the first row a fifth argument of 27 and rows 2 to 9 a value of 24.
        ' This is the only place in the template where that argument changes within a block. The
        ' lookup code runs from 5010 to 5018, so row n resolves 5009 + n: row 2 here resolves 5011
        ' and row 9 resolves 5018.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2215, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2215, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2215, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2215, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2215, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2215, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2215, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2215, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
        'Código Interno 2199
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2199, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        ' Second six-row block, with the same 36 and 1 values as the first but resolving
        ' 4337-4342, so row n pairs with 4336 + n (row 3 takes 4339). Its first argument, 2199, is
        ' one below the first block's 2200. The same one-step gap appears in the other routines
        ' (943/942, 1019/1018, 962/961).
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2199, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2199, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2199, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2199, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2199, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")
        'Código Interno 2214
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2214, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Second nine-row block, mirroring the one above with lookups 5001-5009 (row n takes 5000
        ' + n, so row 5 takes 5005) and the same 27-then-24 pattern. Here the nine-row first
        ' arguments, 2215 and 2214, sit 15 above the six-row ones, while the other routines put
        ' them 4 below. No formula links these values across routines, so each one is written out.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2214, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2214, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2214, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2214, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2214, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2214, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2214, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2214, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

        'Código Interno 110
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 12, "", "", 20, 1, 186, "")
        ' This block starts at row 12, so this Sub does not write rows 1 to 11 of first argument
        ' 110. Rows 12 to 15 pass 186, 187, 188 and 189 directly as the seventh argument instead
        ' of looking them up. Those four values therefore do not follow what
        ' DaIDModuloPeloCodigoInterno would return. The fifth argument also varies row by row here
        ' (20, 36, 22, 36).
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 13, "", "", 36, 1, 187, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 14, "", "", 22, 1, 188, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 15, "", "", 36, 1, 189, "")
        ' From row 16 the seventh argument goes back to a lookup, with code 4885 + row: row 16
        ' resolves 4901 and row 32 resolves 4917. The fifth argument follows no fixed pattern in
        ' this stretch. In row order it takes 24, 21, 18, 21, 36, 30, 27, 24, 27, 27, 24, 21, 24,
        ' 24, 36, 36, 30, so each row's value is edited on its own line.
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
        ' Last call of the Sub, row 32 with lookup 4917. Appending a row means adding a line with
        ' the next row number and its own lookup code and fifth-argument value.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(110, 32, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4917), "")
    End Sub

    ''' <summary>
    ''' Applies the template with 943 and 942 for the six-row blocks and 939 and 938 for the
    ''' nine-row blocks. Apart from those four values, every line matches the corresponding line of
    ''' VerificaModulosFaltamCursoAnaliseLaboratorial, including the order of blocks. A change to
    ''' the shared lookups or fifth-argument values has to be repeated in each routine to keep them
    ''' in step.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoConstrucaoCivilObrasEdificios()
        'Código Interno 943
        Actualizacoes_Funcoes2.InsereModuloComMatriz(943, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        ' Row 2 of 943 resolves 4344 with fifth argument 36, exactly as row 2 of 2200 does in the
        ' first routine. Every row of this block maps row n to 4342 + n.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(943, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(943, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(943, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(943, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(943, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")
        'Código Interno 939
        Actualizacoes_Funcoes2.InsereModuloComMatriz(939, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Nine-row block for 939: row 1 above takes 27, the rows from here take 24, and lookups
        ' run 5010-5018 in row order, so row 4 resolves 5013.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(939, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(939, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(939, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(939, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(939, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(939, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(939, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(939, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
        'Código Interno 942
        Actualizacoes_Funcoes2.InsereModuloComMatriz(942, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        ' Block for 942, one below 943, resolving 4337-4342. All six rows carry 36 and 1.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(942, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(942, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(942, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(942, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(942, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")
        'Código Interno 938
        Actualizacoes_Funcoes2.InsereModuloComMatriz(938, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Block for 938, four below 942 just as 939 is four below 943. It uses lookups 5001-5009,
        ' with 27 on row 1 and 24 on rows 2 to 9.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(938, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(938, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(938, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(938, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(938, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(938, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(938, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' Final call of this routine, row 9 resolving 5009. Unlike the first routine, nothing
        ' follows the template here.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(938, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
    End Sub

    ''' <summary>
    ''' The template again, with 1019 and 1018 for the six-row blocks and 1015 and 1014 for the
    ''' nine-row ones, keeping the same four-apart spacing as the second routine. Lookup codes,
    ''' fifth-argument values and block order are the same as in the other three routines.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoConstrucaoCivilTopografia()
        'Código Interno 1019
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1019, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        ' Row n of 1019 takes 4342 + n, so row 2 gets 4344, with fifth argument 36 throughout.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1019, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1019, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1019, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1019, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1019, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")
        'Código Interno 1015
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1015, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Rows 2 to 9 of 1015 pair 24 with lookups 5011-5018, while row 1 above pairs 27 with
        ' 5010.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1015, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1015, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1015, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1015, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1015, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1015, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1015, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1015, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
        'Código Interno 1018
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1018, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        ' 1018 repeats the 4337-4342 run, so row 2 here resolves 4338.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1018, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1018, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1018, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1018, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1018, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")
        'Código Interno 1014
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1014, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' 1014 uses 5001-5009, so row 2 resolves 5002 with fifth argument 24.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1014, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1014, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1014, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1014, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1014, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1014, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1014, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' Row 9 of 1014 is the last call, and the routine ends without any extra block.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1014, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
    End Sub

    ''' <summary>
    ''' Fourth copy of the template, using 962 and 961 for the six-row blocks and 958 and 957 for
    ''' the nine-row blocks, again four apart. The four routines differ only in these literals.
    ''' Another routine of this shape could be made by copying one and replacing the four
    ''' first-argument values across its 30 lines.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoConstrucaoCivilEcoambiental()
        'Código Interno 962
        Actualizacoes_Funcoes2.InsereModuloComMatriz(962, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        ' Row 2 of 962 resolves 4344. As in every six-row block, each row passes 36 and 1.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(962, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(962, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(962, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(962, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(962, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")
        'Código Interno 958
        Actualizacoes_Funcoes2.InsereModuloComMatriz(958, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Row 2 of 958 resolves 5011 with 24; only row 1 of the block carries 27.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(958, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(958, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(958, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(958, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(958, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(958, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(958, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(958, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
        'Código Interno 961
        Actualizacoes_Funcoes2.InsereModuloComMatriz(961, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        ' 961 takes 4337-4342 in row order, so row 2 resolves 4338.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(961, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(961, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(961, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(961, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(961, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")
        'Código Interno 957
        Actualizacoes_Funcoes2.InsereModuloComMatriz(957, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' 957 takes 5001-5009, with row n resolving 5000 + n, so row 2 resolves 5002.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(957, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(957, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(957, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(957, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(957, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(957, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(957, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' Row 9 of 957 resolves 5009 and closes the routine. If any lookup or insert above raised
        ' an exception, this line is not reached.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(957, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
    End Sub

#End Region

End Class
