' Attaches fixed lists of curricular modules to course matrices, with one shared Sub per course
' that hands every lookup and insert to Actualizacoes_Funcoes2 and Actualizacoes_Funcoes3. Each
' Verifica sub fills two matrices with nine positions apiece: one matrix gets the modules whose
' internal codes run 5010 to 5018, the other gets 5001 to 5009. Each module ID is fetched with
' DaIDModuloPeloCodigoInterno right before its insert. The first three subs find their matrix IDs
' at run time from a provider name and a course value, while the rest write to fixed matrix IDs.
' No sub inspects existing data or return values itself, so what a repeated run does is decided by
' the called insert method. CriaModulosDisciplinaFisicaDoSom is the one place where call order
' matters, because it creates a module before looking up that module's ID.
Imports GalmelioServices
Imports GalmelioUpdater
Imports GalmelioMais.Core
Imports SisoDb
Imports GalmelioDal
Imports System.Math
Imports BriteRix.ControlosProfissional
Imports System.Data.SqlClient
Imports ServiceStack
Imports ServiceStack.Text
Imports System.Web
Imports System.ServiceModel
Imports GalmelioUpdater.API

Partial Public Class Actualizacoes_Funcoes

#Region "Funções"
 ''' <summary>
 ''' Finds two matrices for ArtesDoEspetaculo_SoftSkills_5225 under the given provider and inserts
 ''' nine modules into each. The lookup with 274 and 5 is paired with codes 5010 to 5018, and the
 ''' lookup with 17 and 4 with codes 5001 to 5009. Swapping those pairs would attach each block of
 ''' modules to the other matrix. NomeProvider is used only in the matrix lookups.
 ''' </summary>
 Public Shared Sub VerificaModulosFaltamCursoTecnicoArtesEspetaculo(ByVal NomeProvider As String)
   ' One variable holds both matrix IDs in turn. Each block of inserts must stay between its own
   ' lookup and the next one, because an insert moved past the second lookup would go to the other
   ' matrix.
   Dim IDMatriz As Integer = 0
   ' The returned ID goes unchecked into the nine inserts that follow, so all nine calls are made
   ' whatever this lookup returns.
   IDMatriz = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, UpdatesProfissional.Integradores.Cursos.ArtesDoEspetaculo_SoftSkills_5225, 274, 5)
   ' Position and module code move in step here: position p uses code 5009 + p, so position 1
   ' gives 5010 and position 9 gives 5018. Only position 1 passes 27 as the fifth argument. The
   ' third, fourth and last arguments are empty strings, and the sixth is 1 in every call.
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
   ' Positions 2 to 9 pass 24 where position 1 passed 27. Any change to that value has to be
   ' copied to every later position and to every sibling sub.
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
   ' The second lookup, with 17 and 4, replaces IDMatriz. From here on position p uses code 5000 +
   ' p, so position 5 gives 5005.
   IDMatriz = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, UpdatesProfissional.Integradores.Cursos.ArtesDoEspetaculo_SoftSkills_5225, 17, 4)
   ' This block has the same 27 then 24 pattern as the first one, with codes starting at 5001.
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
 End Sub
 ''' <summary>
 ''' This runs the same two-block sequence as the Artes sub, for Eletrotecnia_SoftSkills_5187. Only
 ''' the course value differs, so any edit to the module list or the arguments has to be repeated in
 ''' each sibling sub.
 ''' </summary>
 Public Shared Sub VerificaModulosFaltamCursoTecnicoEletrotecnia(ByVal NomeProvider As String)
   Dim IDMatriz As Integer = 0
   ' The lookup with 274 and 5 is paired with codes 5010 to 5018, as in the other lookup-based
   ' subs.
   IDMatriz = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, UpdatesProfissional.Integradores.Cursos.Eletrotecnia_SoftSkills_5187, 274, 5)
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
   ' IDMatriz is overwritten by the lookup with 17 and 4, and the following inserts use codes 5001
   ' to 5009.
   IDMatriz = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, UpdatesProfissional.Integradores.Cursos.Eletrotecnia_SoftSkills_5187, 17, 4)
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
 End Sub
 ''' <summary>
 ''' This runs the same two lookups and eighteen inserts for
 ''' ComunicacaoMarketingDigital_SoftSkills_5238, with the provider name passed straight to the
 ''' matrix lookup.
 ''' </summary>
 Public Shared Sub VerificaModulosFaltamCursoTecnicoComunicacaoMarketing(ByVal NomeProvider As String)
   Dim IDMatriz As Integer = 0
   ' This first matrix receives codes 5010 to 5018, with position p mapped to code 5009 + p.
   IDMatriz = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, UpdatesProfissional.Integradores.Cursos.ComunicacaoMarketingDigital_SoftSkills_5238, 274, 5)
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
   ' The second lookup replaces IDMatriz before the block with codes 5001 to 5009. Position p maps
   ' to code 5000 + p, so position 9 gives 5009.
   IDMatriz = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina(NomeProvider, UpdatesProfissional.Integradores.Cursos.ComunicacaoMarketingDigital_SoftSkills_5238, 17, 4)
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(IDMatriz, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
 End Sub
 ''' <summary>
 ''' Creates the module with internal code 5565, then places three modules at positions 8, 9 and 10
 ''' of matrices 2308 and 2328. All six inserts here pass 0 as the fifth argument, unlike the 27 and
 ''' 24 used by the Verifica subs.
 ''' </summary>
 Public Shared Sub CriaModulosDisciplinaFisicaDoSom()
   ' This creation has to come before the lookup of code 5565 below; otherwise that lookup would
   ' run before the module exists. The number 10 passed here matches position 10, where the module
   ' is placed afterwards.
   CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 5565, "")
   ' Each of the three module IDs is looked up once and reused for both matrices, so there are
   ' three lookups instead of six.
   Dim ID_ModuloTec1008 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5191)
   Dim ID_ModuloTec1009 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5192)
   ' 5565 is the same code just passed to CriaNovoModuloCurricular, which is why this lookup must
   ' follow that call.
   Dim ID_ModuloTec1010 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5565)
   ' Only positions 8 to 10 of matrix 2308 are written. Positions 1 to 7 are left untouched by
   ' this sub.
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2308, 8, "", "", 0, 1, ID_ModuloTec1008, "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2308, 9, "", "", 0, 1, ID_ModuloTec1009, "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2308, 10, "", "", 0, 1, ID_ModuloTec1010, "")
   ' Matrix 2328 gets the same three module IDs at the same positions, 8, 9 and 10.
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2328, 8, "", "", 0, 1, ID_ModuloTec1008, "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2328, 9, "", "", 0, 1, ID_ModuloTec1009, "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2328, 10, "", "", 0, 1, ID_ModuloTec1010, "")
 End Sub
 ''' <summary>
 ''' This is a fixed-ID form of the two-block pattern, with no provider parameter and no matrix
 ''' lookup. Matrix 2040 gets codes 5010 to 5018 and matrix 2039 gets codes 5001 to 5009.
 ''' </summary>
 Public Shared Sub VerificaModulosFaltamCursoTecnicoAudiovisuais()
   'IDMatriz 2040
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2040, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
   ' Positions 2 to 9 pass 24 as the fifth argument, after position 1 passed 27. Position p uses
   ' code 5009 + p, so this position 2 gives 5011.
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2040, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2040, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2040, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2040, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2040, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2040, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2040, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2040, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
   ' Switches to matrix 2039, where position p uses code 5000 + p. Position 1 gives 5001 and again
   ' takes 27 rather than 24.
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2039, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2039, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2039, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2039, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2039, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2039, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2039, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2039, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2039, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
 End Sub
 ''' <summary>
 ''' This applies the same fixed-ID pattern to matrices 2120 and 2119. Each call names its matrix
 ''' directly, so no shared variable links one block to the other.
 ''' </summary>
 Public Shared Sub VerificaModulosFaltamCursoTecnicoMuseografiaGestaoPatrimonial()
   'IDMatriz 2120
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2120, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
   ' Matrix 2120 continues with codes 5011 to 5018 at positions 2 to 9, each passing 24.
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2120, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2120, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2120, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2120, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2120, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2120, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2120, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2120, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
   ' Matrix 2119 takes codes 5001 to 5009, with 27 at position 1 and 24 at the rest.
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2119, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2119, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2119, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2119, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2119, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2119, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2119, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2119, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2119, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
 End Sub
 ''' <summary>
 ''' Matrix 2100 gets codes 5010 to 5018 and matrix 2099 gets codes 5001 to 5009. The arguments
 ''' match the Audiovisuais sub exactly, apart from the matrix IDs.
 ''' </summary>
 Public Shared Sub VerificaModulosFaltamCursoTecnicoFotografia()
   'Disciplina 10 de 10º
   'IdMatriz 2100
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2100, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
   ' Position 2 gives code 5011 here. Every later position adds one to the code, and each passes
   ' 24.
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2100, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2100, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2100, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2100, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2100, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2100, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2100, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2100, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
   'Disciplina 9 de 11º
   'IdMatriz 2099
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2099, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2099, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2099, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2099, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2099, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2099, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2099, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2099, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(2099, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
 End Sub
 ''' <summary>
 ''' Here the blocks come in the opposite order: matrix 1414 gets codes 5001 to 5009 first, then
 ''' matrix 1415 gets codes 5010 to 5018. Each call carries its own matrix ID, so the two blocks
 ''' share no variable.
 ''' </summary>
 Public Shared Sub VerificaModulosFaltamCursoTecnicoDesignModa()
   'Disciplina 9 de 11º
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1414, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1414, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1414, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1414, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1414, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1414, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1414, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1414, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1414, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
   'Disciplina 10 de 10º
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1415, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1415, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1415, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1415, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1415, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1415, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1415, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1415, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
   Actualizacoes_Funcoes2.InsereModuloComMatriz(1415, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
 End Sub
 ''' <summary>
 ''' Uses the same ordering as DesignModa, with matrix 1335 taking codes 5001 to 5009 and then
 ''' matrix 1336 taking codes 5010 to 5018. The Call keyword here has no effect on how the insert
 ''' runs.
 ''' </summary>
 Public Shared Sub VerificaModulosFaltamCursoTecnicoDesignIndustrial()
   'Disciplina 9 de 11º
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1335, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1335, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1335, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1335, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1335, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1335, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1335, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1335, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1335, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009), "")
   'Disciplina 10 de 10º
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1336, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1336, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1336, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1336, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1336, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1336, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1336, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1336, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
   Call Actualizacoes_Funcoes2.InsereModuloComMatriz(1336, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")
 End Sub
#End Region

End Class
