' Curriculum database update steps: each class reports a version string and a fixed creation
' timestamp, and its Run passes the school key to the inherited MotherRun, while the step's own
' work sits in a ChildRun override. Four steps follow one pattern. They find courses by internal
' course code and look up a curriculum matrix for each course. They then create or fetch numbered
' curricular modules keyed by internal module codes, and link every non-zero module id into that
' matrix at a position number. One step seeds the training-area table from a fixed code list,
' adding only the codes that are missing, and two steps add nullable integer columns through
' CriaCampo. The steps depend on each other: 2012.612 looks up by internal code the modules that
' 2012.611 creates.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]
Imports GalmelioMais.Core.Extensions.Data

''' <summary>
''' Creates modules 10 to 18 once, then links them into four matrices of each course whose internal
''' code is 5328 or 5329.
''' </summary>
Class Prof_2012611
    Inherits AtualizacaoHelper

    Implements IUpdateBD

    ''' <summary>
    ''' Label passed to every module-creation and link call in this step, so the rows it writes
    ''' carry the same version text that Version returns.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.611"

    Public Overrides Function Version() As String
        Return "2012.611"
    End Function

    ''' <summary>
    ''' Constant timestamp exposed through IUpdateBD; it is fixed in code and is not the moment the
    ''' step runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2022, 10, 11, 10, 50, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD entry point; it only forwards the school key to the inherited MotherRun, and the
    ''' ChildRun below never reads that key.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' The IN list can match one row per code; if neither code exists the loop has nothing to
        ' do, but the nine modules are still created before it.
        Dim sqlCursos As String = "SELECT PK_Curso FROM C_Curso WHERE (CodigoInternoCurso IN (5328, 5329))"
        ' No parameters are passed, so the course codes live only in the SQL text.
        Dim dtCurso As DataTable = SQL.Q(BdItem.BDModel, sqlCursos, SQL.EmptyParam)

        '===========CIM========

        Dim id_pap1 As Integer = CriaNovoModuloCurricular(10, "10", "Módulo 10", 0.0#, 6907, 2019, _LogVersao)
        ' Modules are created once, outside the course loop, so both courses share the same module
        ' rows; each position number has its own internal code, e.g. position 12 pairs with 6909,
        ' and all use year 2019 with 0.0 in the fourth argument.
        Dim id_pap2 As Integer = CriaNovoModuloCurricular(11, "11", "Módulo 11", 0.0#, 6908, 2019, _LogVersao)
        Dim id_pap3 As Integer = CriaNovoModuloCurricular(12, "12", "Módulo 12", 0.0#, 6909, 2019, _LogVersao)

        ' This group continues the numbering: positions 13 to 18 map to internal codes 6910 to
        ' 6915, the codes that step 2012.612 later fetches.
        Dim id_fpt1 As Integer = CriaNovoModuloCurricular(13, "13", "Módulo 13", 0.0#, 6910, 2019, _LogVersao)
        Dim id_fpt2 As Integer = CriaNovoModuloCurricular(14, "14", "Módulo 14", 0.0#, 6911, 2019, _LogVersao)
        Dim id_fpt3 As Integer = CriaNovoModuloCurricular(15, "15", "Módulo 15", 0.0#, 6912, 2019, _LogVersao)
        Dim id_fptaet As Integer = CriaNovoModuloCurricular(16, "16", "Módulo 16", 0.0#, 6913, 2019, _LogVersao)
        Dim id_fptsoe As Integer = CriaNovoModuloCurricular(17, "17", "Módulo 17", 0.0#, 6914, 2019, _LogVersao)
        Dim id_fptpap As Integer = CriaNovoModuloCurricular(18, "18", "Módulo 18", 0.0#, 6915, 2019, _LogVersao)

        ' Each course gets four matrix lookups: the two ending in 16 (881 and 878) receive modules
        ' 13 to 18, and the two ending in 17 (883 and 879) receive modules 10 to 12.
        For Each rowCursos As DataRow In dtCurso.Rows
            '=========FPT 2-4==========
            Dim fk_matriz_cim = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", rowCursos.Try("PK_Curso", 0), 881, 16)

            ' For an Integer result, comparing with Nothing is the same as comparing with 0, so a
            ' course without this matrix skips the whole block.
            If fk_matriz_cim <> Nothing Then
                ' A zero module id means no module row was obtained, so its link is skipped; the
                ' second argument repeats the module's own position number.
                If id_fpt1 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 13, "", "", 0.0#, 1, id_fpt1, _LogVersao)
                End If
                If id_fpt2 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 14, "", "", 0.0#, 1, id_fpt2, _LogVersao)
                End If
                If id_fpt3 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 15, "", "", 0.0#, 1, id_fpt3, _LogVersao)
                End If
                If id_fptaet <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 16, "", "", 0.0#, 1, id_fptaet, _LogVersao)
                End If
                If id_fptsoe <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 17, "", "", 0.0#, 1, id_fptsoe, _LogVersao)
                End If
                If id_fptpap <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 18, "", "", 0.0#, 1, id_fptpap, _LogVersao)
                End If
            End If

            'PAP
            fk_matriz_cim = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", rowCursos.Try("PK_Curso", 0), 883, 17)

            ' Same guard pattern for the 883 matrix, which takes positions 10 to 12 only.
            If fk_matriz_cim <> Nothing Then
                If id_pap1 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 10, "", "", 0.0#, 1, id_pap1, _LogVersao)
                End If

                If id_pap2 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 11, "", "", 0.0#, 1, id_pap2, _LogVersao)
                End If

                If id_pap3 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 12, "", "", 0.0#, 1, id_pap3, _LogVersao)
                End If

            End If

            '=========FPT 1==========
            fk_matriz_cim = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", rowCursos.Try("PK_Curso", 0), 878, 16)

            ' The 878 matrix receives the same six modules as 881, so a course that has both
            ' matrices gets modules 13 to 18 linked once in each.
            If fk_matriz_cim <> Nothing Then
                If id_fpt1 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 13, "", "", 0.0#, 1, id_fpt1, _LogVersao)
                End If
                If id_fpt2 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 14, "", "", 0.0#, 1, id_fpt2, _LogVersao)
                End If
                If id_fpt3 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 15, "", "", 0.0#, 1, id_fpt3, _LogVersao)
                End If
                If id_fptaet <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 16, "", "", 0.0#, 1, id_fptaet, _LogVersao)
                End If
                If id_fptsoe <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 17, "", "", 0.0#, 1, id_fptsoe, _LogVersao)
                End If
                If id_fptpap <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 18, "", "", 0.0#, 1, id_fptpap, _LogVersao)
                End If
            End If

            'PAP
            fk_matriz_cim = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", rowCursos.Try("PK_Curso", 0), 879, 17)

            ' The 879 lookup mirrors the 883 block and takes the same three modules.
            If fk_matriz_cim <> Nothing Then
                If id_pap1 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 10, "", "", 0.0#, 1, id_pap1, _LogVersao)
                End If

                If id_pap2 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 11, "", "", 0.0#, 1, id_pap2, _LogVersao)
                End If

                If id_pap3 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 12, "", "", 0.0#, 1, id_pap3, _LogVersao)
                End If

            End If
        Next

    End Sub

End Class

''' <summary>
''' Links the existing modules with internal codes 6910 to 6915 into the 883 and 879 matrices of
''' courses 5328 and 5329, at positions 13 to 18.
''' </summary>
Class Prof_2012612
    Inherits AtualizacaoHelper

    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.612"

    Public Overrides Function Version() As String
        Return "2012.612"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2022, 10, 12, 22, 40, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        Dim sqlCursos As String = "SELECT PK_Curso FROM C_Curso WHERE (CodigoInternoCurso IN (5328, 5329))"
        ' Same course query as 2012.611, so both steps act on the same set of courses.
        Dim dtCurso As DataTable = SQL.Q(BdItem.BDModel, sqlCursos, SQL.EmptyParam)

        '===========CIM========

        Dim id_fpt1 As Integer = DaIDModuloPeloCodigoInterno(6910)
        ' Modules are fetched, not created, so this step relies on 2012.611 having run first; when
        ' a lookup yields 0, the guards below skip that link.
        Dim id_fpt2 As Integer = DaIDModuloPeloCodigoInterno(6911)
        Dim id_fpt3 As Integer = DaIDModuloPeloCodigoInterno(6912)
        Dim id_fptaet As Integer = DaIDModuloPeloCodigoInterno(6913)
        Dim id_fptsoe As Integer = DaIDModuloPeloCodigoInterno(6914)
        Dim id_fptpap As Integer = DaIDModuloPeloCodigoInterno(6915)

        ' Only the two matrices ending in 17 are touched here; the 881 and 878 matrices keep the
        ' links that 2012.611 gave them.
        For Each rowCursos As DataRow In dtCurso.Rows
            '=========FPT 2-4==========

            'PAP
            Dim fk_matriz_cim = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", rowCursos.Try("PK_Curso", 0), 883, 17)

            ' Positions 13 to 18 are the ones 2012.611 used in the matrices ending in 16, so after
            ' this step the same module rows also appear under the 883 matrix.
            If fk_matriz_cim <> Nothing Then
                If id_fpt1 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 13, "", "", 0.0#, 1, id_fpt1, _LogVersao)
                End If
                If id_fpt2 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 14, "", "", 0.0#, 1, id_fpt2, _LogVersao)
                End If
                If id_fpt3 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 15, "", "", 0.0#, 1, id_fpt3, _LogVersao)
                End If
                If id_fptaet <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 16, "", "", 0.0#, 1, id_fptaet, _LogVersao)
                End If
                If id_fptsoe <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 17, "", "", 0.0#, 1, id_fptsoe, _LogVersao)
                End If
                If id_fptpap <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 18, "", "", 0.0#, 1, id_fptpap, _LogVersao)
                End If
            End If

            'PAP
            fk_matriz_cim = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", rowCursos.Try("PK_Curso", 0), 879, 17)

            ' The 879 matrix receives the identical six links.
            If fk_matriz_cim <> Nothing Then
                If id_fpt1 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 13, "", "", 0.0#, 1, id_fpt1, _LogVersao)
                End If
                If id_fpt2 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 14, "", "", 0.0#, 1, id_fpt2, _LogVersao)
                End If
                If id_fpt3 <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 15, "", "", 0.0#, 1, id_fpt3, _LogVersao)
                End If
                If id_fptaet <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 16, "", "", 0.0#, 1, id_fptaet, _LogVersao)
                End If
                If id_fptsoe <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 17, "", "", 0.0#, 1, id_fptsoe, _LogVersao)
                End If
                If id_fptpap <> 0 Then
                    InsereModuloComMatriz(fk_matriz_cim, 18, "", "", 0.0#, 1, id_fptpap, _LogVersao)
                End If
            End If
        Next

    End Sub

End Class

''' <summary>
''' Seeds C_AreaFormacao from a fixed list of three-digit codes and their designations; it touches
''' no course data and does not use the school key.
''' </summary>
Class Prof_2012613
    Inherits AtualizacaoHelper

    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.613"

    Public Overrides Function Version() As String
        Return "2012.613"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2022, 10, 14, 10, 45, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        PreencheAreasFormacao()
    End Sub

    ''' <summary>
    ''' Builds the code-and-designation list, then inserts a row for a pair only when no row has
    ''' that CodigoME, so the step can be rerun; codes already present are left as stored, even if
    ''' their designation differs from this list.
    ''' </summary>
    Private Sub PreencheAreasFormacao()
        ' Item1 is the code compared with CodigoME, and Item2 is the text stored in Designacao.
        Dim tuples As New List(Of Tuple(Of String, String))

        ' Entries run in ascending code order, but the order only sets the insert sequence, since
        ' each code is checked on its own.
        tuples.Add(Tuple.Create(Of String, String)("211", "Belas Artes"))
        tuples.Add(Tuple.Create(Of String, String)("212", "Artes do Espectáculo"))
        tuples.Add(Tuple.Create(Of String, String)("213", "Audiovisuais e produção dos media"))
        tuples.Add(Tuple.Create(Of String, String)("214", "Design"))
        tuples.Add(Tuple.Create(Of String, String)("215", "Artesanato"))
        tuples.Add(Tuple.Create(Of String, String)("219", "Artes - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("220", "Humanidades"))
        tuples.Add(Tuple.Create(Of String, String)("221", "Religião e teologia"))
        tuples.Add(Tuple.Create(Of String, String)("222", "Línguas e literaturas estrangeiras"))
        tuples.Add(Tuple.Create(Of String, String)("223", "Língua e literatura materna"))
        tuples.Add(Tuple.Create(Of String, String)("225", "História e arqueologia"))
        tuples.Add(Tuple.Create(Of String, String)("226", "Filosofia e ética"))
        tuples.Add(Tuple.Create(Of String, String)("229", "Humanidades - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("310", "Ciências sociais e do comportamento"))
        tuples.Add(Tuple.Create(Of String, String)("311", "Psicologia"))
        tuples.Add(Tuple.Create(Of String, String)("312", "Sociologia e outros estudos"))
        tuples.Add(Tuple.Create(Of String, String)("313", "Ciência política e cidadania"))
        tuples.Add(Tuple.Create(Of String, String)("314", "Economia"))
        tuples.Add(Tuple.Create(Of String, String)("319", "Ciências sociais e do comportamento - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("320", "Informação e jornalismo"))
        tuples.Add(Tuple.Create(Of String, String)("321", "Jornalismo e reportagem"))
        tuples.Add(Tuple.Create(Of String, String)("322", "Biblioteconomia, arquivo e documentação (BAD)"))
        tuples.Add(Tuple.Create(Of String, String)("329", "Informação e jornalismo - Programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("340", "Ciências empresariais"))
        tuples.Add(Tuple.Create(Of String, String)("341", "Comércio"))
        tuples.Add(Tuple.Create(Of String, String)("342", "Marketing e publicidade"))
        tuples.Add(Tuple.Create(Of String, String)("343", "Finanças, banca e seguros"))
        tuples.Add(Tuple.Create(Of String, String)("344", "Contabilidade e fiscalidade"))
        tuples.Add(Tuple.Create(Of String, String)("345", "Gestão e administração"))
        tuples.Add(Tuple.Create(Of String, String)("346", "Secretariado e trabalho administrativo"))
        tuples.Add(Tuple.Create(Of String, String)("347", "Enquadramento na organização/ empresa"))
        tuples.Add(Tuple.Create(Of String, String)("349", "Ciências empresariais - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("380", "Direito"))
        tuples.Add(Tuple.Create(Of String, String)("420", "Ciências da vida"))
        tuples.Add(Tuple.Create(Of String, String)("421", "Biologia e bioquímica"))
        tuples.Add(Tuple.Create(Of String, String)("422", "Ciências do ambiente"))
        tuples.Add(Tuple.Create(Of String, String)("429", "Ciências da vida - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("440", "Ciências físicas"))
        tuples.Add(Tuple.Create(Of String, String)("441", "Física"))
        tuples.Add(Tuple.Create(Of String, String)("442", "Química"))
        tuples.Add(Tuple.Create(Of String, String)("443", "Ciências da terra"))
        tuples.Add(Tuple.Create(Of String, String)("449", "Ciências físicas - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("460", "Matemática e estatística"))
        tuples.Add(Tuple.Create(Of String, String)("461", "Matemática"))
        tuples.Add(Tuple.Create(Of String, String)("462", "Estatística"))
        tuples.Add(Tuple.Create(Of String, String)("469", "Matemática e estatística - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("480", "Informática"))
        tuples.Add(Tuple.Create(Of String, String)("481", "Ciências informáticas"))
        tuples.Add(Tuple.Create(Of String, String)("482", "Informática na óptica do utilizador"))
        tuples.Add(Tuple.Create(Of String, String)("489", "Informática - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("520", "Engenharia e técnicas afins"))
        tuples.Add(Tuple.Create(Of String, String)("521", "Metalurgia e metalomecânica"))
        tuples.Add(Tuple.Create(Of String, String)("522", "Electricidade e energia"))
        tuples.Add(Tuple.Create(Of String, String)("523", "Electrónica e automação"))
        tuples.Add(Tuple.Create(Of String, String)("524", "Tecnologia dos processos químicos"))
        tuples.Add(Tuple.Create(Of String, String)("525", "Construção e reparação de veículos a motor"))
        tuples.Add(Tuple.Create(Of String, String)("529", "Engenharia e técnicas afins - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("540", "Indústrias transformadoras"))
        tuples.Add(Tuple.Create(Of String, String)("541", "Indústrias alimentares"))
        tuples.Add(Tuple.Create(Of String, String)("542", "Indústrias do têxtil, vestuário, calçado e couro"))
        tuples.Add(Tuple.Create(Of String, String)("543", "Materiais (indústrias da madeira, cortiça, papel, plástico, vidro e outros)"))
        tuples.Add(Tuple.Create(Of String, String)("544", "Indústrias extractivas"))
        tuples.Add(Tuple.Create(Of String, String)("549", "Indústrias transformadoras - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("580", "Arquitectura e construção"))
        tuples.Add(Tuple.Create(Of String, String)("581", "Arquitectura e urbanismo"))
        tuples.Add(Tuple.Create(Of String, String)("582", "Construção civil e engenharia civil"))
        tuples.Add(Tuple.Create(Of String, String)("589", "Arquitectura e construção - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("620", "Agricultura, silvicultura e pescas"))
        tuples.Add(Tuple.Create(Of String, String)("621", "Produção agrícola e animal"))
        tuples.Add(Tuple.Create(Of String, String)("622", "Floricultura e jardinagem"))
        tuples.Add(Tuple.Create(Of String, String)("623", "Silvicultura e caça"))
        tuples.Add(Tuple.Create(Of String, String)("624", "Pescas"))
        tuples.Add(Tuple.Create(Of String, String)("629", "Agricultura, silvicultura e pescas - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("640", "Ciências veterinárias"))
        tuples.Add(Tuple.Create(Of String, String)("720", "Saúde"))
        tuples.Add(Tuple.Create(Of String, String)("721", "Medicina"))
        tuples.Add(Tuple.Create(Of String, String)("723", "Enfermagem"))
        tuples.Add(Tuple.Create(Of String, String)("724", "Ciências dentárias"))
        tuples.Add(Tuple.Create(Of String, String)("725", "Tecnologias de diagnóstico e terapêutica"))
        tuples.Add(Tuple.Create(Of String, String)("726", "Terapia e reabilitação"))
        tuples.Add(Tuple.Create(Of String, String)("727", "Ciências farmacêuticas"))
        tuples.Add(Tuple.Create(Of String, String)("729", "Saúde - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("760", "Serviços sociais"))
        tuples.Add(Tuple.Create(Of String, String)("761", "Serviços de apoio a crianças e jovens"))
        tuples.Add(Tuple.Create(Of String, String)("762", "Trabalho social e orientação"))
        tuples.Add(Tuple.Create(Of String, String)("769", "Serviços sociais - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("810", "Serviços pessoais"))
        tuples.Add(Tuple.Create(Of String, String)("811", "Hotelaria e restauração"))
        tuples.Add(Tuple.Create(Of String, String)("812", "Turismo e lazer"))
        tuples.Add(Tuple.Create(Of String, String)("813", "Desporto"))
        tuples.Add(Tuple.Create(Of String, String)("814", "Serviços domésticos"))
        tuples.Add(Tuple.Create(Of String, String)("815", "Cuidados de beleza"))
        tuples.Add(Tuple.Create(Of String, String)("819", "Serviços pessoais - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("840", "Serviços de transporte"))
        tuples.Add(Tuple.Create(Of String, String)("850", "Protecção do ambiente"))
        tuples.Add(Tuple.Create(Of String, String)("851", "Tecnologia de protecção do ambiente"))
        tuples.Add(Tuple.Create(Of String, String)("852", "Ambientes naturais e vida selvagem"))
        tuples.Add(Tuple.Create(Of String, String)("853", "Serviços de saúde pública"))
        tuples.Add(Tuple.Create(Of String, String)("859", "Protecção do ambiente - programas não classificados noutra área de formação"))
        tuples.Add(Tuple.Create(Of String, String)("860", "Serviços de segurança"))
        tuples.Add(Tuple.Create(Of String, String)("861", "Protecção de pessoas e bens"))
        tuples.Add(Tuple.Create(Of String, String)("862", "Segurança e higiene no trabalho"))
        tuples.Add(Tuple.Create(Of String, String)("863", "Segurança militar"))
        tuples.Add(Tuple.Create(Of String, String)("869", "Serviços de segurança - programas não classificados noutra área de formação"))

        For Each tp As Tuple(Of String, String) In tuples
            ' Both code and designation are placed inside single-quoted SQL literals, so any entry
            ' added to the list must not contain an apostrophe, or the statement text breaks.
            Dim strSql As String = "SELECT PK_AreaFormacao FROM C_AreaFormacao WHERE (CodigoME = '" & tp.Item1 & "')"

            Dim dt As DataTable = SQL.Q(BdItem.BDModel, strSql, SQL.EmptyParam)

            ' Only an empty result leads to an insert; one or several existing rows with the code
            ' both count as present, e.g. if code 211 is already stored, no row is added for it.
            If dt.Rows.Count = 0 Then
                strSql = "INSERT INTO C_AreaFormacao (FK_SistemaEnsino, Designacao, CodigoME) "
                ' Every inserted row gets FK_SistemaEnsino 4, whatever its code.
                strSql &= "VALUES (4, '" & tp.Item2 & "', '" & tp.Item1 & "')"
                ' SQL.X runs the statement without reading rows back, unlike SQL.Q above.
                SQL.X(BdItem.BDModel, strSql, SQL.EmptyParam)
            End If
        Next

    End Sub

End Class

''' <summary>
''' Adds modules to two matrices of the single course with internal code 5357: three instrument
''' modules at positions 7 to 9 in one, and nine modules at positions 1 to 9 in the other.
''' </summary>
Class Prof_2012614
    Inherits AtualizacaoHelper

    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.614"

    Public Overrides Function Version() As String
        Return "2012.614"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2022, 10, 18, 9, 15, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        Dim sqlCursos As String = "SELECT PK_Curso FROM C_Curso WHERE (CodigoInternoCurso = 5357)"
        Dim dtCurso As DataTable = SQL.Q(BdItem.BDModel, sqlCursos, SQL.EmptyParam)

        ' With no course there is nothing to link, so the step ends before creating any module.
        If dtCurso.Rows.Count = 0 Then
            Exit Sub
        End If

        ' Only the first matching row is used; any further rows with code 5357 are ignored.
        Dim pkCurso As Integer = dtCurso.Rows(0).Try("PK_Curso", 0)

        '=========FPT 2-4==========

        Dim fk_matriz_cim = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", pkCurso, 911, 16)

        ' Unlike 2012.611, modules are created inside this check, so a missing matrix means
        ' internal codes 6916 to 6918 are never used.
        If fk_matriz_cim <> Nothing Then
            ' m7 to m9 are scoped to this If block; the later block declares its own m7 to m9 for
            ' different modules (6925 to 6927), so the two sets never mix.
            Dim m7 As Integer = CriaNovoModuloCurricular(7, "7", "Instrumento VII", 0.0#, 6916, 2019, _LogVersao)
            Dim m8 As Integer = CriaNovoModuloCurricular(8, "8", "Instrumento VIII", 0.0#, 6917, 2019, _LogVersao)
            Dim m9 As Integer = CriaNovoModuloCurricular(9, "9", "Instrumento IX", 0.0#, 6918, 2019, _LogVersao)

            If m7 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 7, "", "", 0.0#, 1, m7, _LogVersao)
            End If
            If m8 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 8, "", "", 0.0#, 1, m8, _LogVersao)
            End If
            If m9 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 9, "", "", 0.0#, 1, m9, _LogVersao)
            End If

        End If

        'FPT 1
        fk_matriz_cim = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", pkCurso, 909, 14)

        ' The 909/14 matrix receives positions 1 to 9 with internal codes 6919 to 6927, e.g.
        ' position 4 is 6918 + 4 = 6922.
        If fk_matriz_cim <> Nothing Then
            Dim m1 As Integer = CriaNovoModuloCurricular(1, "1", "Módulo 1", 0.0#, 6919, 2019, _LogVersao)
            Dim m2 As Integer = CriaNovoModuloCurricular(2, "2", "Módulo 2", 0.0#, 6920, 2019, _LogVersao)
            Dim m3 As Integer = CriaNovoModuloCurricular(3, "3", "Módulo 3", 0.0#, 6921, 2019, _LogVersao)
            Dim m4 As Integer = CriaNovoModuloCurricular(4, "4", "Módulo 4", 0.0#, 6922, 2019, _LogVersao)
            Dim m5 As Integer = CriaNovoModuloCurricular(5, "5", "Módulo 5", 0.0#, 6923, 2019, _LogVersao)
            Dim m6 As Integer = CriaNovoModuloCurricular(6, "6", "Módulo 6", 0.0#, 6924, 2019, _LogVersao)
            Dim m7 As Integer = CriaNovoModuloCurricular(7, "7", "Módulo 7", 0.0#, 6925, 2019, _LogVersao)
            Dim m8 As Integer = CriaNovoModuloCurricular(8, "8", "Módulo 8", 0.0#, 6926, 2019, _LogVersao)
            Dim m9 As Integer = CriaNovoModuloCurricular(9, "9", "Módulo 9", 0.0#, 6927, 2019, _LogVersao)

            ' These positions 1 to 9 are distinct module rows; positions 7 to 9 repeat the numbers
            ' of the instrument modules only because each matrix numbers its own links.
            If m1 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 1, "", "", 0.0#, 1, m1, _LogVersao)
            End If
            If m2 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 2, "", "", 0.0#, 1, m2, _LogVersao)
            End If
            If m3 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 3, "", "", 0.0#, 1, m3, _LogVersao)
            End If
            If m4 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 4, "", "", 0.0#, 1, m4, _LogVersao)
            End If
            If m5 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 5, "", "", 0.0#, 1, m5, _LogVersao)
            End If
            If m6 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 6, "", "", 0.0#, 1, m6, _LogVersao)
            End If
            If m7 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 7, "", "", 0.0#, 1, m7, _LogVersao)
            End If
            If m8 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 8, "", "", 0.0#, 1, m8, _LogVersao)
            End If
            If m9 <> 0 Then
                InsereModuloComMatriz(fk_matriz_cim, 9, "", "", 0.0#, 1, m9, _LogVersao)
            End If

        End If

    End Sub

End Class

''' <summary>
''' Creates eight named modules for course 5193 and links them into that course's 797/15 matrix.
''' </summary>
Class Prof_2012615
    Inherits AtualizacaoHelper

    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.615"

    Public Overrides Function Version() As String
        Return "2012.615"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2022, 11, 23, 13, 0, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' Exactly one course code is queried, and the check below ends the step if it is missing.
        Dim sqlCursos As String = "SELECT PK_Curso FROM C_Curso WHERE (CodigoInternoCurso = 5193)"
        Dim dtCurso As DataTable = SQL.Q(BdItem.BDModel, sqlCursos, SQL.EmptyParam)

        If dtCurso.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim pkCurso As Integer = dtCurso.Rows(0).Try("PK_Curso", 0)

        ' Declared As Integer and tested against 0, the same test the other steps write as a
        ' comparison with Nothing.
        Dim fk_matriz_disciplina As Integer = DaIDMatrizPeloCursoDisciplina("SubSonicProvider", pkCurso, 797, 15)

        If fk_matriz_disciplina <> 0 Then
            ' Here the fourth argument carries non-zero values (30, 35, 30, 20, 30, 30, 30, 20,
            ' which total 225) and the year is 2018; internal codes run from 6928 to 6935,
            ' continuing after 2012.614's 6927.
            Dim id_d01 As Integer = CriaNovoModuloCurricular(1, "1", "Metrologia", 30.0#, 6928, 2018, _LogVersao)
            Dim id_d02 As Integer = CriaNovoModuloCurricular(2, "2", "Tecnologias dos Materiais", 35.0#, 6929, 2018, _LogVersao)
            Dim id_d03 As Integer = CriaNovoModuloCurricular(3, "3", "Geometria Descritiva", 30.0#, 6930, 2018, _LogVersao)
            Dim id_d04 As Integer = CriaNovoModuloCurricular(4, "4", "Desenho Técnico", 20.0#, 6931, 2018, _LogVersao)
            Dim id_d05 As Integer = CriaNovoModuloCurricular(5, "5", "Máquinas Marítimas", 30.0#, 6932, 2018, _LogVersao)
            Dim id_d06 As Integer = CriaNovoModuloCurricular(6, "6", "Electricidade", 30.0#, 6933, 2018, _LogVersao)
            Dim id_d07 As Integer = CriaNovoModuloCurricular(7, "7", "Desenho Esquemático", 30.0#, 6934, 2018, _LogVersao)
            Dim id_d08 As Integer = CriaNovoModuloCurricular(8, "8", "Organização da Manutenção", 20.0#, 6935, 2018, _LogVersao)

            ' The link calls still pass 0.0, so only the module-creation calls carry the
            ' per-module values above.
            If id_d01 <> 0 Then
                InsereModuloComMatriz(fk_matriz_disciplina, 1, "", "", 0.0#, 1, id_d01, _LogVersao)
            End If
            If id_d02 <> 0 Then
                InsereModuloComMatriz(fk_matriz_disciplina, 2, "", "", 0.0#, 1, id_d02, _LogVersao)
            End If
            If id_d03 <> 0 Then
                InsereModuloComMatriz(fk_matriz_disciplina, 3, "", "", 0.0#, 1, id_d03, _LogVersao)
            End If
            If id_d04 <> 0 Then
                InsereModuloComMatriz(fk_matriz_disciplina, 4, "", "", 0.0#, 1, id_d04, _LogVersao)
            End If
            If id_d05 <> 0 Then
                InsereModuloComMatriz(fk_matriz_disciplina, 5, "", "", 0.0#, 1, id_d05, _LogVersao)
            End If
            If id_d06 <> 0 Then
                InsereModuloComMatriz(fk_matriz_disciplina, 6, "", "", 0.0#, 1, id_d06, _LogVersao)
            End If
            If id_d07 <> 0 Then
                InsereModuloComMatriz(fk_matriz_disciplina, 7, "", "", 0.0#, 1, id_d07, _LogVersao)
            End If
            If id_d08 <> 0 Then
                InsereModuloComMatriz(fk_matriz_disciplina, 8, "", "", 0.0#, 1, id_d08, _LogVersao)
            End If
        End If

    End Sub

End Class

''' <summary>
''' Adds the nullable INT columns MaximoDisciplinas and MaximoModulos to D_EpocasRecuperacao; this
''' class sits before 2012.621 in the file even though its version number is higher.
''' </summary>
Class Prof_2012634
    Inherits AtualizacaoHelper

    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.634"

    Public Overrides Function Version() As String
        Return "2012.634"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2023, 8, 30, 18, 50, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' Each call gives the column name first and the table second, followed by the column type
        ' text; a NULL column can be added without a value for existing rows.
        CriaCampo("SubSonicProvider", "MaximoDisciplinas", "D_EpocasRecuperacao", "INT NULL", 0)
        CriaCampo("SubSonicProvider", "MaximoModulos", "D_EpocasRecuperacao", "INT NULL", 0)
    End Sub

End Class

''' <summary>
''' Adds the nullable INT column FK_EmailEnviado to M_ProvaRecuperacao, using the same CriaCampo
''' argument layout as 2012.634.
''' </summary>
Class Prof_2012621
    Inherits AtualizacaoHelper

    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.621"

    Public Overrides Function Version() As String
        Return "2012.621"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2023, 5, 25, 1, 5, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaCampo("SubSonicProvider", "FK_EmailEnviado", "M_ProvaRecuperacao", "INT NULL", 0)
    End Sub

End Class
