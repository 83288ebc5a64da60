Imports System.Math
Imports System.Runtime.CompilerServices
Imports System.ServiceModel
Imports GalmelioDal
Imports GalmelioDal.DatabaseDirectory
Imports GalmelioMais.Core
Imports GalmelioUpdater.API
Imports GalmelioWCF
Imports ServiceStack.Common
Imports SisoDb
Imports SisoDb.Linq
Imports SisoDb.Resources
Imports System.Data.SqlClient
Imports GalmelioDal.DatabaseDirectory.TableNames
Imports System.Linq.Expressions

Partial Public Class Actualizacoes_Funcoes

    ''' <summary>
    ''' Links curricular modules to matrices 72 to 90, one call per matrix position. The modules
    ''' with internal codes 5109 to 5123 are created before their first link. Each module ID is
    ''' either looked up by internal code or given as a fixed number. The sixth argument is always
    ''' 1, and the three text arguments are always empty.
    ''' </summary>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoJardinagemEspacosVerdes()
        ' Matrix 87: position n uses internal code 2048 + n (1 → 2049, 8 → 2056); hours total 240.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(87, 1, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2049), "")
        ' Each call passes, in order, the matrix, the position, two empty texts, the hours, the
        ' constant 1, the module ID and a final empty text. Here position 2 takes code 2050 and 30
        ' hours. Position and code rise together, so adding a position in the middle means
        ' renumbering both values on every later line, or the rule 2048 + n stops holding.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(87, 2, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2050), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(87, 3, "", "", 35, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2051), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(87, 4, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2052), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(87, 5, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2053), "")
        ' Position 6 (code 2054) has the fewest hours in matrix 87, with 20. Positions 3, 7 and 8
        ' have the most, with 35 each.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(87, 6, "", "", 20, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2054), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(87, 7, "", "", 35, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2055), "")
        ' Code 2056 = 2048 + 8 closes matrix 87. Matrix 88 starts at 2057, so codes 2049 to 2059
        ' run without a gap across matrices 87 and 88, even though matrix 89 is linked between
        ' them.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(87, 8, "", "", 35, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2056), "")
        ' Matrix 89 follows code 2078 + position (1 → 2079, 11 → 2089); hours total 280.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 1, "", "", 20, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2079), "")
        ' Matrix 89's codes 2079 to 2089 start right after matrix 90's last code, 2078. So the
        ' order of the code blocks (87, 88, 90, 89) is not the order in which this method links
        ' the matrices.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 2, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2080), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 3, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2081), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 4, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2082), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 5, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2083), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 6, "", "", 20, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2084), "")
        ' Positions 3, 7 and 10 carry 30 hours each, the most in matrix 89. Positions 1 and 6
        ' carry the fewest, with 20.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 7, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2085), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 8, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2086), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 9, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2087), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 10, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2088), "")
        ' With eleven positions, the last code is 2078 + 11 = 2089. This is the highest code
        ' looked up in the 2049 to 2089 run.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(89, 11, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2089), "")
        ' Matrix 88: code 2056 + position; hours 20 + 25 + 35 = 80.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(88, 1, "", "", 20, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2057), "")
        ' Position 1 of matrix 88 takes 2056 + 1 = 2057 and 20 hours.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(88, 2, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2058), "")
        ' Code 2059 = 2056 + 3 is the last code of matrix 88. It is one below 2060, which matrix
        ' 90 uses at position 1.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(88, 3, "", "", 35, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2059), "")
        ' In matrix 90, position n uses internal code 2059 + n (position 1 → 2060, position 19 →
        ' 2078). Position 16 is the exception: it uses the module with code 5109 created below.
        ' Hours over the 19 positions total 580.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 1, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2060), "")
        ' Position 1 of matrix 90 takes 2059 + 1 = 2060 and 25 hours.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 2, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2061), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 3, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2062), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 4, "", "", 35, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2063), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 5, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2064), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 6, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2065), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 7, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2066), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 8, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2067), "")
        ' Position 9 (code 2068) and position 13 (code 2072) are the only 25-hour entries after
        ' position 1 in matrix 90.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 9, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2068), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 10, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2069), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 11, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2070), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 12, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2071), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 13, "", "", 25, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2072), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 14, "", "", 35, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2073), "")
        ' Position 15 takes 2059 + 15 = 2074. By the same rule, position 16 would take 2075, but
        ' no line of this method looks up 2075. The link two statements below uses 5109 instead.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 15, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2074), "")
        ' The module with internal code 5109 has to exist before the next line runs, because its
        ' ID is looked up while that call's arguments are evaluated. Moving this call below the
        ' link would run the lookup first.
        CriaNovoModuloCurricular(16, "16", "Metodologia Projectual", 30, 5109, "")
        ' The hours here (35) are a separate argument from the 30 given when the module was
        ' created. Editing one call leaves the other as it is.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 16, "", "", 35, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5109), "")
        ' Lookups by code resume at 2076 = 2059 + 17, so positions 17 to 19 follow the rule again
        ' after the single exception.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 17, "", "", 30, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2076), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 18, "", "", 35, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2077), "")
        ' Code 2078 = 2059 + 19 ends matrix 90. It is also one below 2079, the code for position 1
        ' of matrix 89.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(90, 19, "", "", 35, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2078), "")
        ' Each module of matrix 86 is created just before its link, with the same hours in both
        ' calls. Its matrix position equals the first argument of the create, and its internal
        ' code is 5109 + position. For example, "E.Q1" gets position 2, code 5111 and 9 hours.
        ' Hours over the 14 positions total 183.
        CriaNovoModuloCurricular(1, "Q1", "Estrutura Atómica. Tabela Periódica. Ligação Química", 18, 5110, "")
        ' The ordering need explained at matrix 90 position 16 applies to every create and link
        ' pair here. Each create is its own statement, so it finishes before the next call
        ' evaluates its lookup. Q1 takes position 1, code 5110 = 5109 + 1, and 18 hours in both
        ' calls.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 1, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5110), "")
        ' The create's first argument (2) and the link's position (2) are separate literals.
        ' Nothing in these calls ties them, so a change to one must be copied to the other.
        CriaNovoModuloCurricular(2, "E.Q1", "Modelo Quântico para o Átomo", 9, 5111, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 2, "", "", 9, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5111), "")
        CriaNovoModuloCurricular(3, "Q2", "Soluções", 18, 5112, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 3, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5112), "")
        ' E.Q2 takes position 4 and code 5113 = 5109 + 4. Its 6 hours, shared with E.Q3 and E.Q4,
        ' are the fewest in matrix 86.
        CriaNovoModuloCurricular(4, "E.Q2", "Colóides e Suspensões", 6, 5113, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 4, "", "", 6, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5113), "")
        ' Every Q entry (Q1 to Q7) gets 18 hours. Only the E entries vary: 9, 6, 6, 6, 12, 9 and
        ' 9.
        CriaNovoModuloCurricular(5, "Q3", "Reacções Químicas. Equilíbrio Químico Homogéneo", 18, 5114, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 5, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5114), "")
        CriaNovoModuloCurricular(6, "E.Q3", "Equilíbrio Químico Heterogéneo", 6, 5115, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 6, "", "", 6, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5115), "")
        CriaNovoModuloCurricular(7, "Q4", "Equilíbrio de Ácido-base", 18, 5116, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 7, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5116), "")
        ' Through position 10, odd positions hold the Q entries and even positions the E entries.
        ' E.Q4 sits at position 8, right after Q4 at 7.
        CriaNovoModuloCurricular(8, "E.Q4", "Titulações Ácido-base", 6, 5117, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 8, "", "", 6, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5117), "")
        CriaNovoModuloCurricular(9, "Q5", "Equilíbrio de Oxidação-redução", 18, 5118, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 9, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5118), "")
        ' E.Q5 at position 10, code 5119, is the only E entry with 12 hours.
        CriaNovoModuloCurricular(10, "E.Q5", "Electroquímica", 12, 5119, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 10, "", "", 12, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5119), "")
        ' Q6 at position 11 breaks the odd/even pattern, because no E entry follows it. So Q7
        ' lands at position 12, and Q6 takes code 5120 = 5109 + 11.
        CriaNovoModuloCurricular(11, "Q6", "Estado Físico das Substâncias e Interacções Moleculares. Estado Gasoso", 18, 5120, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 11, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5120), "")
        CriaNovoModuloCurricular(12, "Q7", "Compostos Orgânicos. Reacções Químicas", 18, 5121, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 12, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5121), "")
        ' Q7 is followed by two E entries, E1.Q7 and E2.Q7, at positions 13 and 14 with 9 hours
        ' each.
        CriaNovoModuloCurricular(13, "E1.Q7", "Polímeros e Materiais Polímeros", 9, 5122, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 13, "", "", 9, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5122), "")
        ' Code 5123 = 5109 + 14 is the last module this method creates. The created codes 5109 to
        ' 5123 form one run: 5109 for matrix 90 and 5110 to 5123 for matrix 86.
        CriaNovoModuloCurricular(14, "E2.Q7", "Ligas Metálicas, Materias Cerâmicos e Compósitos", 9, 5123, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(86, 14, "", "", 9, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5123), "")
        ' Matrix 85: code 1953 + position. Every position has 18 hours except position 3 with 24,
        ' for 150 in all.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(85, 1, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1954), "")
        ' Position 1 of matrix 85 takes 1953 + 1 = 1954.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(85, 2, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1955), "")
        ' Position 3 (code 1956) is the single 24-hour entry of matrix 85.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(85, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1956), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(85, 4, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1957), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(85, 5, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1958), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(85, 6, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1959), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(85, 7, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1960), "")
        ' Code 1961 = 1953 + 8 ends matrix 85's eight positions.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(85, 8, "", "", 18, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1961), "")
        ' From here on, some matrices pass fixed module IDs instead of looking them up by internal
        ' code. Those calls depend on the target database holding exactly these IDs, which the
        ' lookups elsewhere do not. For matrix 84 the ID is position + 19 (1 → 20, 16 → 35), and
        ' hours total 510.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 1, "", "", 36, 1, 20, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 2, "", "", 36, 1, 21, "")
        ' Position 3 takes ID 22 and 27 hours. It is the first of five 27-hour positions in matrix
        ' 84: 3, 6, 8, 9 and 10.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 3, "", "", 27, 1, 22, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 4, "", "", 36, 1, 23, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 5, "", "", 36, 1, 24, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 6, "", "", 27, 1, 25, "")
        ' Position 7 takes ID 26 = 7 + 19 and carries 21 hours, the fewest in matrix 84.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 7, "", "", 21, 1, 26, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 8, "", "", 27, 1, 27, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 9, "", "", 27, 1, 28, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 10, "", "", 27, 1, 29, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 11, "", "", 36, 1, 30, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 12, "", "", 36, 1, 31, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 13, "", "", 36, 1, 32, "")
        ' Position 14 takes ID 33 and is the only 30-hour entry of matrix 84.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 14, "", "", 30, 1, 33, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 15, "", "", 36, 1, 34, "")
        ' ID 35 = 16 + 19 closes matrix 84. IDs 20 to 35 appear in no other matrix of this method.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(84, 16, "", "", 36, 1, 35, "")
        ' Every link of matrix 82 passes 0 hours. For positions 1 to 12 the fixed ID is position +
        ' 112.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 1, "", "", 0, 1, 113, "")
        ' Position 1 takes ID 113. Matrix 82's IDs 113 to 128 continue directly from matrix 81's
        ' IDs 107 to 112, although matrix 81 is linked later in the method.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 2, "", "", 0, 1, 114, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 3, "", "", 0, 1, 115, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 4, "", "", 0, 1, 116, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 5, "", "", 0, 1, 117, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 6, "", "", 0, 1, 118, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 7, "", "", 0, 1, 119, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 8, "", "", 0, 1, 120, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 9, "", "", 0, 1, 121, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 10, "", "", 0, 1, 122, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 11, "", "", 0, 1, 123, "")
        ' Position 12 takes ID 124 = 12 + 112, the last ID that follows the position + 112 rule.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 12, "", "", 0, 1, 124, "")
        ' Positions 13 to 16 take IDs 126, 127, 128 and then 125. The rule "ID = position + 112"
        ' holds only for positions 1 to 12, so a running ID would put the wrong module at
        ' positions 13 to 16.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 13, "", "", 0, 1, 126, "")
        ' ID 126 at position 13 equals position + 113, so the offset shifts by one here.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 14, "", "", 0, 1, 127, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 15, "", "", 0, 1, 128, "")
        ' ID 125 is the one value in 113 to 128 that positions 1 to 15 skip. Placing it here means
        ' matrix 82 uses each of the sixteen IDs 113 to 128 exactly once.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(82, 16, "", "", 0, 1, 125, "")
        ' Matrix 83: code 2928 + position, 33 hours each, 198 in all.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(83, 1, "", "", 33, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929), "")
        ' Matrix 83 sits between two fixed-ID blocks but looks its modules up by code and passes
        ' real hours. Position 1 takes 2928 + 1 = 2929 and 33 hours.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(83, 2, "", "", 33, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(83, 3, "", "", 33, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(83, 4, "", "", 33, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(83, 5, "", "", 33, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933), "")
        ' Code 2934 = 2928 + 6 ends matrix 83.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(83, 6, "", "", 33, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934), "")
        ' Matrix 81 also uses fixed IDs (position + 106) and 0 hours.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(81, 1, "", "", 0, 1, 107, "")
        ' Position 1 takes ID 107. Matrix 81's IDs 107 to 112 sit between matrix 74's last ID,
        ' 106, and matrix 82's first ID, 113.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(81, 2, "", "", 0, 1, 108, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(81, 3, "", "", 0, 1, 109, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(81, 4, "", "", 0, 1, 110, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(81, 5, "", "", 0, 1, 111, "")
        ' ID 112 = 6 + 106 ends matrix 81. The next ID, 113, is matrix 82's position 1.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(81, 6, "", "", 0, 1, 112, "")
        ' Matrices 80, 79, 78 and 77 each have six positions of 36 hours (216 per matrix). Their
        ' internal codes are consecutive blocks of six, starting at 4343, 4337, 4331 and 4325 for
        ' position 1.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(80, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343), "")
        ' The block for matrix m starts at 4325 + 6 × (m − 77), so matrix 80 starts at 4325 + 18 =
        ' 4343. Position p then takes start + p − 1, so position 2 here takes 4344.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(80, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(80, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(80, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(80, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(80, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348), "")
        ' Matrix 79 starts at 4325 + 6 × 2 = 4337. Its block ends at 4342, one below matrix 80's
        ' start.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(79, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(79, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(79, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(79, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(79, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(79, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")
        ' Matrix 78 starts at 4325 + 6 × 1 = 4331 and ends at 4336.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(78, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(78, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(78, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(78, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(78, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(78, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336), "")
        ' Matrix 77 takes the lowest block, 4325 to 4330. Together the four matrices cover codes
        ' 4325 to 4348 with no gap and no overlap.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(77, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(77, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(77, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(77, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(77, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329), "")
        ' Position 6 takes 4325 + 5 = 4330, the last code of the 4325 to 4348 range this method
        ' looks up.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(77, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330), "")
        ' Matrices 76 and 75 share the same hour pattern: 27 at position 1 and 24 after, 219 in
        ' all. Their codes are 5009 + position and 5000 + position.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(76, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Position 1 of matrix 76 takes 5009 + 1 = 5010 and the 27-hour entry. Every later
        ' position takes 24.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(76, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(76, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(76, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(76, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(76, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(76, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(76, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(76, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
        ' Position 1 of matrix 75 takes 5001. Its codes 5001 to 5009 end one below matrix 76's
        ' first code, 5010, so the two matrices together look up 5001 to 5018.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(75, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(75, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(75, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(75, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(75, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(75, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(75, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(75, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
        ' Code 5009 = 5000 + 9 ends matrix 75.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(75, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
        ' Matrices 74 and 73 repeat that 27/24 pattern with fixed IDs: position + 97 for 74, and
        ' position + 88 for 73.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(74, 1, "", "", 27, 1, 98, "")
        ' Position 1 of matrix 74 takes ID 98 = 1 + 97 and 27 hours.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(74, 2, "", "", 24, 1, 99, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(74, 3, "", "", 24, 1, 100, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(74, 4, "", "", 24, 1, 101, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(74, 5, "", "", 24, 1, 102, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(74, 6, "", "", 24, 1, 103, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(74, 7, "", "", 24, 1, 104, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(74, 8, "", "", 24, 1, 105, "")
        ' ID 106 = 9 + 97 ends matrix 74.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(74, 9, "", "", 24, 1, 106, "")
        ' Position 1 of matrix 73 takes ID 89 = 1 + 88. Matrix 73's IDs 89 to 97 end one below
        ' matrix 74's 98, so the two matrices share the fixed IDs 89 to 106 with no gap.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(73, 1, "", "", 27, 1, 89, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(73, 2, "", "", 24, 1, 90, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(73, 3, "", "", 24, 1, 91, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(73, 4, "", "", 24, 1, 92, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(73, 5, "", "", 24, 1, 93, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(73, 6, "", "", 24, 1, 94, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(73, 7, "", "", 24, 1, 95, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(73, 8, "", "", 24, 1, 96, "")
        ' ID 97 ends matrix 73. Matrices 73 and 74 each total 27 + 8 × 24 = 219 hours.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(73, 9, "", "", 24, 1, 97, "")
        ' Matrix 72 uses fixed IDs equal to the position itself (1 to 12); hours total 318.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 1, "", "", 30, 1, 1, "")
        ' Position 1 of matrix 72 takes ID 1 and 30 hours, the only 30-hour entry in this matrix.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 2, "", "", 24, 1, 2, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 3, "", "", 24, 1, 3, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 4, "", "", 27, 1, 4, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 5, "", "", 21, 1, 5, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 6, "", "", 27, 1, 6, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 7, "", "", 24, 1, 7, "")
        ' Positions 8 and 10 carry 36 hours each, the most in matrix 72. Positions 5 and 11 carry
        ' the fewest, with 21.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 8, "", "", 36, 1, 8, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 9, "", "", 24, 1, 9, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 10, "", "", 36, 1, 10, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 11, "", "", 21, 1, 11, "")
        ' The method ends with ID 12 and 24 hours. Matrix 72's IDs 1 to 12 appear in no other
        ' matrix here.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(72, 12, "", "", 24, 1, 12, "")
    End Sub

End Class
