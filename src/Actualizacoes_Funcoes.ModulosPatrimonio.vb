' Attaches fixed lists of modules to curriculum matrices, with one shared routine per course that
' calls Actualizacoes_Funcoes2.InsereModuloComMatriz once for each position. Most calls find the
' module's ID at run time from a numeric internal code through
' Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno, so the hard-coded values are those codes
' rather than table IDs; two naval blocks pass literal IDs instead. Matrix IDs are literal except
' in the museology routine, which first resolves them through
' Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina using the provider name it receives. Two
' routines call CriaNovoModuloCurricular first, passing the same internal codes that their inserts
' then look up. The routines share no fields, and within each routine the calls run in the order
' written.
Imports System.Web
Imports GalmelioMais.Core

Partial Public Class Actualizacoes_Funcoes


#Region "'Verifica se Tem módulos Faltam"

    ''' <summary>
    ''' Gives matrix 1355 nine modules at positions 1 to 9 from internal codes 5001 to 5009, and
    ''' gives matrix 1356 nine modules from codes 5010 to 5018. The code for a position is 5000 plus
    ''' the position in the first block and 5009 plus the position in the second, so position 4 of
    ''' matrix 1356 looks up code 5013.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoDesignInterioresExteriores()

        'DESIGN DE INTERIORES E EXTERIORES
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1355, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Only position 1 of each block passes 27 as the fifth argument, and positions 2 to 9 pass
        ' 24. Every nine-call block in this file repeats the same split, including the naval
        ' blocks that use literal IDs.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1355, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1355, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1355, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1355, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1355, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1355, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1355, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1355, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

        ' The second block starts again at position 1 on another matrix. Positions repeat across
        ' matrices, but each pair of matrix and position appears only once in this routine.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1356, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1356, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1356, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1356, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1356, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1356, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1356, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1356, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1356, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

    End Sub

    ''' <summary>
    ''' Has the same layout as the design routine, using matrices 1916 and 1917. The first matrix
    ''' takes codes 5001 to 5009 and the second takes 5010 to 5018, so both routines pass the same
    ''' eighteen internal codes to different matrices.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoRecuperacaoPatrimonio()

        'RECUPERAÇÃO DE PATRIMÓNIO
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1916, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Codes rise by one with each position. If a tenth position followed this pattern, it
        ' would land on 5010, which is already the first code of the second block.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1916, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1916, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1916, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1916, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1916, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1916, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1916, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1916, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

        ' DaIDModuloPeloCodigoInterno is evaluated as an argument of each insert, so it is called
        ' again for every line. The lookup of 5010 here repeats the one made for matrix 1356 in
        ' the routine above.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1917, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1917, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1917, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1917, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1917, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1917, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1917, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1917, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1917, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

    End Sub


    ''' <summary>
    ''' Uses matrices 1872 and 2000, which are not consecutive like the pairs in the other routines.
    ''' Positions, codes and the 27/24 split follow the same nine-plus-nine pattern as above.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoAnimacao2D3D()

        'ANIMAÇÃO 2D E 3D
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1872, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "") 'Português
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1872, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1872, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1872, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1872, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1872, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1872, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1872, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1872, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

        ' Matrix 2000 takes codes 5010 to 5018, the same second range that matrices 1356 and 1917
        ' take, with 27 only at position 1.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2000, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "") 'INGLÊS
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2000, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2000, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2000, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2000, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2000, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2000, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2000, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2000, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

    End Sub

    ''' <summary>
    ''' Fills matrices 316 and 317 with the usual two ranges: codes 5001 to 5009 for the first
    ''' matrix and 5010 to 5018 for the second, with position n mapping to code 5000 plus n or 5009
    ''' plus n.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoMarketing20052006()

        'MARKETING
        Actualizacoes_Funcoes2.InsereModuloComMatriz(316, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(316, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(316, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(316, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(316, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(316, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(316, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(316, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(316, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

        ' Position 1 of matrix 317 again gets 27 and code 5010, so this block is identical to the
        ' second block of each routine above except for the matrix ID.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(317, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(317, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(317, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(317, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(317, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(317, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(317, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(317, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(317, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")


    End Sub

    ''' <summary>
    ''' Fills matrices 1275 and 1276 with the same pattern. This is the fifth routine to pass the
    ''' identical eighteen codes, so a change to a code range has to be repeated in each routine by
    ''' hand.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoCantariaArtistica20062007()

        'CANTARIA ARTISTICA
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1275, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1275, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1275, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1275, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1275, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1275, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1275, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1275, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1275, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

        ' Matrix 1276 gets codes 5010 to 5018 at positions 1 to 9. For example, position 9 looks
        ' up 5009 plus 9, which is 5018.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1276, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1276, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1276, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1276, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1276, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1276, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1276, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1276, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1276, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")


    End Sub


    ''' <summary>
    ''' Handles four matrices in descending ID order: 1102, 1101, 1100 and 1099. The first two
    ''' resolve module IDs from internal codes. The last two pass module IDs directly as the seventh
    ''' argument, so no lookup is made for them.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoAdministracaoNaval20062007()

        'ADMINISTRAÇÃO NAVAL - MECÂNICO NAVAL
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1102, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Matrix 1102 takes the second code range, 5010 to 5018, even though it is processed
        ' first, and matrix 1101 takes 5001 to 5009. The pairing of matrix and range therefore
        ' does not follow the order of the calls.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1102, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1102, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1102, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1102, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1102, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1102, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1102, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1102, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        'ADMINISTRAÇÃO NAVAL - ELECTRICISTA NAVAL
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1101, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        ' Matrix 1101 maps each position to code 5000 plus the position, so position 6 here
        ' resolves code 5006.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1101, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1101, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1101, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1101, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1101, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1101, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1101, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1101, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")

        'ADMINISTRAÇÃO NAVAL - PINTOR NAVAL
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1100, 1, "", "", 27, 1, 98, "")
        ' For matrix 1100, the seventh argument is a literal module ID rather than a looked-up
        ' code. Position n passes 97 plus n, which gives 98 at position 1 and 106 at position 9,
        ' and these values go to the insert unchanged.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1100, 2, "", "", 24, 1, 99, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1100, 3, "", "", 24, 1, 100, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1100, 4, "", "", 24, 1, 101, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1100, 5, "", "", 24, 1, 102, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1100, 6, "", "", 24, 1, 103, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1100, 7, "", "", 24, 1, 104, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1100, 8, "", "", 24, 1, 105, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1100, 9, "", "", 24, 1, 106, "")

        'ADMINISTRAÇÃO NAVAL - MECANICO MOTORISTA 
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1099, 1, "", "", 27, 1, 89, "")
        ' Matrix 1099 also passes literal IDs, 88 plus the position, so positions 1 to 9 give 89
        ' to 97. This range ends one below 98, where the matrix 1100 range begins, so the two
        ' ranges do not overlap.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1099, 2, "", "", 24, 1, 90, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1099, 3, "", "", 24, 1, 91, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1099, 4, "", "", 24, 1, 92, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1099, 5, "", "", 24, 1, 93, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1099, 6, "", "", 24, 1, 94, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1099, 7, "", "", 24, 1, 95, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1099, 8, "", "", 24, 1, 96, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1099, 9, "", "", 24, 1, 97, "")

    End Sub

    ''' <summary>
    ''' Unlike the other routines, this one takes a provider name and uses it to resolve each matrix
    ''' ID through DaIDMatrizPeloCursoDisciplina. Each call passes 5255 as the second argument plus
    ''' a different pair of numbers for each matrix: 120 and 20, 118 and 21, and 122 and 22. Each
    ''' resolved ID is then used for five inserts.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoMuseologiaGestaoPetrimonio(NomeProvider As String)

        'MUSEOLOGIA E GESTÃO DE PATRIMÓNIO CULTURAL
        Dim idMatrizDePatrimonioCultural As Integer = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5255, 120, 20)
        ' Each of the three matrices gets positions 1 to 5, with 36 as the fifth argument for
        ' every position, so there is no 27/24 split here. The internal codes are 3658 plus the
        ' position, which gives 3659 to 3663.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizDePatrimonioCultural, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3659), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizDePatrimonioCultural, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3660), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizDePatrimonioCultural, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3661), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizDePatrimonioCultural, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3662), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizDePatrimonioCultural, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3663), "")

        ' The second matrix receives exactly the same five codes at the same positions. The three
        ' blocks are identical apart from the matrix ID and the pair of numbers used to resolve
        ' it.
        Dim idMatrizGestaoPatrimonioCultural As Integer = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5255, 118, 21)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizGestaoPatrimonioCultural, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3659), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizGestaoPatrimonioCultural, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3660), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizGestaoPatrimonioCultural, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3661), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizGestaoPatrimonioCultural, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3662), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizGestaoPatrimonioCultural, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3663), "")

        ' Each matrix ID is resolved just before its own inserts, so this third lookup runs after
        ' the ten insert calls for the first two matrices have already been made. If this lookup
        ' threw an exception, those ten calls would already have run.
        Dim idMatrizGestaoExposicoes As Integer = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, 5255, 122, 22)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizGestaoExposicoes, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3659), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizGestaoExposicoes, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3660), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizGestaoExposicoes, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3661), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizGestaoExposicoes, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3662), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(idMatrizGestaoExposicoes, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3663), "")

    End Sub

    ''' <summary>
    ''' Adds a single module, code 5089, at position 7 of matrix 2272, with 25 as the fifth
    ''' argument. No other position of that matrix is touched.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoOrganizacaoEventos()

        'ORGANIZAÇÃO DE EVENTOS (2072)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2272, 7, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5089), "")

    End Sub

    ''' <summary>
    ''' Creates three curricular modules and then attaches them to matrix 2172. Each
    ''' CriaNovoModuloCurricular call receives the target position, a short label, a title, 33, an
    ''' internal code and an empty string. The insert for that same position then looks up the same
    ''' internal code.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoSistemasInformacaoGeografica()

        'SISTEMAS DE INFORMAÇÃO GEOGRÁFICA (MATRIZ CORRECTA  - 348 ANTES DA ACTUALIZAÇÃO)
        'Inserir nos MCs 1,4,12
        CriaNovoModuloCurricular(1, "A1", "Portugal - Espaços Internos e Externos", 33, 5622, "")
        ' Position 4 pairs label A2 with code 5623. The labels A1 to A3 and the codes 5622 to 5624
        ' rise together, while the positions they go to are not consecutive.
        CriaNovoModuloCurricular(4, "A2", "O quadro natural de Portugal - A cobertura vegetal", 33, 5623, "")
        CriaNovoModuloCurricular(12, "A3", "A geografia e a geoinformação", 33, 5624, "")
        ' All three inserts come after all three creation calls, so each lookup of 5622 to 5624
        ' happens after CriaNovoModuloCurricular has been given that code. Moving an insert above
        ' its creation call would make the lookup run first.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2172, 1, "", "", 33, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5622), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2172, 4, "", "", 33, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5623), "")
        ' Position 12 passes 33, as the other two positions do, which matches the 33 given to
        ' CriaNovoModuloCurricular. Unlike the nine-module blocks, the first position here gets no
        ' separate value.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2172, 12, "", "", 33, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5624), "")

    End Sub

    ''' <summary>
    ''' Creates two modules with codes 5625 and 5626, continuing directly after the 5622 to 5624
    ''' used in the routine above. It then attaches them to matrix 2233 at positions 21 and 22,
    ''' which are the same numbers given as the first argument of each creation call.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoInterpreteDancaContemporanea()

        ' Here the label passed as the second argument is the position written as text, "21" and
        ' "22", whereas the routine above uses A1 to A3. The fourth argument, 20, is repeated as
        ' the fifth argument of the matching inserts.
        CriaNovoModuloCurricular(21, "21", "Introdução à Morfologia do Aparelho Fonador / A Voz como Instrumento de Trabalho", 20, 5625, "")
        CriaNovoModuloCurricular(22, "22", "Texto e Elocução", 20, 5626, "")
        ' Both inserts follow both creation calls, so codes 5625 and 5626 are looked up only after
        ' CriaNovoModuloCurricular has received them. If a code is changed, it has to change in
        ' both the creation call and its insert.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2233, 21, "", "", 20, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5625), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2233, 22, "", "", 20, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5626), "")

    End Sub


#End Region

End Class
