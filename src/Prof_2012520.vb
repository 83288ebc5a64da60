' Defines one database update step that creates an official vocational course and then the UFCD
' area 521 data. Run hands control to the base class's MotherRun, and this update's own work sits
' in the ChildRun override. ChildRun first calls the course builder with a fixed provider name and
' codes, then the area routine. The builder checks C_Curso for a matching course, and only when
' none exists does it assemble the subject and module lists, pass them to CriaNovoCurso and stamp
' the new row with UFCD codes. _LogVersao is passed to both the course creation and the area
' routine.
Imports GalmelioMais.Core
Imports SubSonic

Class Prof_2012520
    Inherits AtualizacaoHelper
    Implements IUpdateBD

#Region "Variáveis"

    ''' <summary>
    ''' Version label passed to CriaNovoCurso and to the area routine. It repeats the number
    ''' returned by Version as a separate literal, so changing one does not change the other.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.520"

#End Region

#Region "IUpdate"

    ''' <summary>
    ''' Returns the same number that _LogVersao carries.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.520"
    End Function

    ''' <summary>
    ''' Returns a constant, so every instance reports the same creation moment.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2019, 7, 31, 14, 40, 0)
        End Get
    End Property

    ''' <summary>
    ''' The school key goes to MotherRun unchanged.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Course creation runs before the area routine. Both receive the same provider name, and the
    ''' log label comes from _LogVersao.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' Arguments are, in order: internal course code 90108, UFCD area 521 and UFCD reference
        ' 521051. These end up in the UPDATE at the end of the builder.
        CriaNovoCursoManutencaoIndustrialMetalurgica("SubSonicProvider", 90108, 521, 521051)
        UpdatesProfissional.AREA_UFCD_521_V3.CriaAreaUFCD_521_V3("SubSonicProvider", _LogVersao)
    End Sub

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Builds the course only if it is not already in C_Curso, so rerunning the update leaves an
    ''' existing course untouched. The match uses the exact name, starting year, duration, system
    ''' and level below. If any of these constants is edited, a rerun will no longer find a course
    ''' created earlier.
    ''' </summary>
    Private Sub CriaNovoCursoManutencaoIndustrialMetalurgica(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

        Dim listaCadeiras As New List(Of String)
        Dim listaModulos As New List(Of Integer)
        Dim listaParamModulos As New Dictionary(Of Integer, List(Of Integer))

        ' This name is placed inside single quotes in the lookup SQL, so it must stay free of
        ' apostrophes.
        Dim NomeCurso As String = "Técnico de Manutenção Industrial de Metalurgia e Metalomecânica (A Partir De 2017/2018)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FkSistemaEnsino As Integer = 2
        Dim FkNivelEnsino As Integer = 5

        ' Negative codes -999991 to -999994 identify the three placement disciplines and the FCT
        ' discipline. Later checks treat a 0 result as not found.
        Dim IDDisciplinaEstagio1 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim IDDisciplinaEstagio2 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim IDDisciplinaEstagio3 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim IDDisciplinaFCT As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' The three transversal module IDs are resolved before the existence check, but they are
        ' only used in the final subject entry (323).
        Dim IDUFCDMaoDeObraTransversal As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim IDUFCDDesenhoTransversal As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim IDUFCDDesenvolvimentoPessoal As Integer = DaIDModuloPeloCodigoInterno(4873)

        Dim SQL As String = ""

        ' Only the row count matters. GROUP BY collapses repeated PK_Curso values, so duplicate
        ' matches still count as present.
        SQL = "SELECT PK_Curso "
        SQL += "FROM C_Curso "
        SQL &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FkSistemaEnsino & ") AND (FK_NivelEnsino = " & FkNivelEnsino & ") "
        SQL += "GROUP BY PK_Curso"

        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

        ' The whole build, including all the module lookups below, happens only when no matching
        ' course exists.
        If dt.Rows.Count = 0 Then

            ' Each subject entry is a '#'-separated string whose first field is the discipline
            ' key, also used as the key in listaParamModulos. The second field is the subject's
            ' position. For example, '578#1#320##13' has key 578, position 1, third field 320, an
            ' empty fourth field and 13 as the fifth.
            listaCadeiras.Add("578#1#320##13") 'Português

            ' Module IDs here are looked up from internal codes 6086 to 6094. Nine modules are
            ' attached to subject 578.
            listaModulos = New List(Of Integer) From {
                DaIDModuloPeloCodigoInterno(6086), 'Português - Iniciação
                DaIDModuloPeloCodigoInterno(6087), 'Português - Iniciação
                DaIDModuloPeloCodigoInterno(6088), 'Português - Iniciação
                DaIDModuloPeloCodigoInterno(6089), 'Português - Iniciação
                DaIDModuloPeloCodigoInterno(6090), 'Português - Iniciação
                DaIDModuloPeloCodigoInterno(6091), 'Português - Iniciação
                DaIDModuloPeloCodigoInterno(6092), 'Português - Iniciação
                DaIDModuloPeloCodigoInterno(6093), 'Português - Iniciação
                DaIDModuloPeloCodigoInterno(6094)  'Português - Iniciação
            }

            ' Dictionary.Add throws on a repeated key, so every subject key in this method must be
            ' distinct.
            listaParamModulos.Add(578, listaModulos)

            listaCadeiras.Add("399#2#220#21#13") 'Matemática

            ' Unlike the looked-up lists, these module IDs are passed as literal values.
            listaModulos = New List(Of Integer) From {
                89, 90, 91, 92, 93, 94, 95, 96, 97
            }

            listaParamModulos.Add(399, listaModulos)

            listaCadeiras.Add("331#3#220#21#13") 'Língua e Cultura Estrangeira Inglês

            listaModulos = New List(Of Integer) From {
                98, 99, 100, 101, 102, 103, 104, 105, 106
            }

            listaParamModulos.Add(331, listaModulos)

            listaCadeiras.Add("274#4#220#21#13") 'Física e Química A

            listaModulos = New List(Of Integer) From {
                DaIDModuloPeloCodigoInterno(5010), 'Física e Química A
                DaIDModuloPeloCodigoInterno(5011), 'Física e Química A
                DaIDModuloPeloCodigoInterno(5012), 'Física e Química A
                DaIDModuloPeloCodigoInterno(5013), 'Física e Química A
                DaIDModuloPeloCodigoInterno(5014), 'Física e Química A
                DaIDModuloPeloCodigoInterno(5015), 'Física e Química A
                DaIDModuloPeloCodigoInterno(5016), 'Física e Química A
                DaIDModuloPeloCodigoInterno(5017), 'Física e Química A
                DaIDModuloPeloCodigoInterno(5018)  'Física e Química A
            }

            listaParamModulos.Add(274, listaModulos)

            listaCadeiras.Add("17#5#220#21#13") 'Biologia e Geologia

            listaModulos = New List(Of Integer) From {
                DaIDModuloPeloCodigoInterno(5001), 'Biologia e Geologia
                DaIDModuloPeloCodigoInterno(5002), 'Biologia e Geologia
                DaIDModuloPeloCodigoInterno(5003), 'Biologia e Geologia
                DaIDModuloPeloCodigoInterno(5004), 'Biologia e Geologia
                DaIDModuloPeloCodigoInterno(5005), 'Biologia e Geologia
                DaIDModuloPeloCodigoInterno(5006), 'Biologia e Geologia
                DaIDModuloPeloCodigoInterno(5007), 'Biologia e Geologia
                DaIDModuloPeloCodigoInterno(5008), 'Biologia e Geologia
                DaIDModuloPeloCodigoInterno(5009)  'Biologia e Geologia
            }

            listaParamModulos.Add(17, listaModulos)

            listaCadeiras.Add("401#6#220#21#13") 'Geometria Descritiva

            listaModulos = New List(Of Integer) From {
                DaIDModuloPeloCodigoInterno(4325), 'Geometria Descritiva
                DaIDModuloPeloCodigoInterno(4326), 'Geometria Descritiva
                DaIDModuloPeloCodigoInterno(4327), 'Geometria Descritiva
                DaIDModuloPeloCodigoInterno(4328), 'Geometria Descritiva
                DaIDModuloPeloCodigoInterno(4329), 'Geometria Descritiva
                DaIDModuloPeloCodigoInterno(4330)  'Geometria Descritiva
            }

            listaParamModulos.Add(401, listaModulos)

            listaCadeiras.Add("333#7#220#21#13") 'Introdução à Economia

            listaModulos = New List(Of Integer) From {
                DaIDModuloPeloCodigoInterno(4331), 'Introdução à Economia e à Gestão
                DaIDModuloPeloCodigoInterno(4332), 'Introdução à Economia e à Gestão
                DaIDModuloPeloCodigoInterno(4333), 'Introdução à Economia e à Gestão
                DaIDModuloPeloCodigoInterno(4334), 'Introdução à Economia e à Gestão
                DaIDModuloPeloCodigoInterno(4335), 'Introdução à Economia e à Gestão
                DaIDModuloPeloCodigoInterno(4336)  'Introdução à Economia e à Gestão
            }

            listaParamModulos.Add(333, listaModulos)

            listaCadeiras.Add("275#8#220#21#13") 'Tecnologia Mecânica

            ' Six modules are looked up from codes 4343 to 4348. Subject 20 below uses 4337 to
            ' 4342, so the two ranges do not overlap.
            listaModulos = New List(Of Integer) From {
                DaIDModuloPeloCodigoInterno(4343),
                DaIDModuloPeloCodigoInterno(4344),
                DaIDModuloPeloCodigoInterno(4345),
                DaIDModuloPeloCodigoInterno(4346),
                DaIDModuloPeloCodigoInterno(4347),
                DaIDModuloPeloCodigoInterno(4348)
            }

            listaParamModulos.Add(275, listaModulos)

            listaCadeiras.Add("20#9#220#21#13") 'Mecânica 

            listaModulos = New List(Of Integer) From {
                DaIDModuloPeloCodigoInterno(4337),
                DaIDModuloPeloCodigoInterno(4338),
                DaIDModuloPeloCodigoInterno(4339),
                DaIDModuloPeloCodigoInterno(4340),
                DaIDModuloPeloCodigoInterno(4341),
                DaIDModuloPeloCodigoInterno(4342)
            }

            listaParamModulos.Add(20, listaModulos)

            listaCadeiras.Add("63#10#220##13") 'Introdução às Tecnologias da Informação e da Comunicação

            listaModulos = New List(Of Integer) From {
                107, 108, 109, 110, 111, 112
            }

            listaParamModulos.Add(63, listaModulos)

            listaCadeiras.Add("810#11#100##13") 'Inglês Técnico

            listaModulos = New List(Of Integer) From {
                DaIDModuloPeloCodigoInterno(2929), 'Inglês Técnico 
                DaIDModuloPeloCodigoInterno(2930), 'Inglês Técnico 
                DaIDModuloPeloCodigoInterno(2931), 'Inglês Técnico 
                DaIDModuloPeloCodigoInterno(2932), 'Inglês Técnico 
                DaIDModuloPeloCodigoInterno(2933), 'Inglês Técnico 
                DaIDModuloPeloCodigoInterno(2934)  'Inglês Técnico 
            }

            listaParamModulos.Add(810, listaModulos)

            listaCadeiras.Add("241#12#140##13") 'Language, Technology and Society

            ' Sixteen literal IDs (113 to 128), with 125 listed last. The list is passed in this
            ' order.
            listaModulos = New List(Of Integer) From {
                113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124, 126, 127, 128, 125
            }

            listaParamModulos.Add(241, listaModulos)

            ' Positions run from 12 straight to 14 here, so no subject takes position 13.
            listaCadeiras.Add("316#14#200##6") 'Prática Simulada

            ' 27 modules: codes 2904 to 2906 followed by 4875 to 4898.
            listaModulos = New List(Of Integer) From {
                DaIDModuloPeloCodigoInterno(2904), 'Práctica simulada
                DaIDModuloPeloCodigoInterno(2905), 'Práctica simulada
                DaIDModuloPeloCodigoInterno(2906), 'Práctica simulada
                DaIDModuloPeloCodigoInterno(4875), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4876), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4877), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4878), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4879), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4880), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4881), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4882), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4883), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4884), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4885), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4886), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4887), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4888), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4889), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4890), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4891), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4892), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4893), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4894), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4895), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4896), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4897), 'Prática Simulada
                DaIDModuloPeloCodigoInterno(4898)  'Prática Simulada
            }

            listaParamModulos.Add(316, listaModulos)

            listaCadeiras.Add("461#15#300##6") 'Formação em Contexto de Trabalho

            ' Sixteen literal module IDs, 20 through 35.
            listaModulos = New List(Of Integer) From {
                20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35
            }

            listaParamModulos.Add(461, listaModulos)

            ' Each nested check requires the previous placement discipline to have resolved. If
            ' any of the four lookups returned 0, nothing is created and the method ends without
            ' an error.
            If IDDisciplinaEstagio1 <> 0 Then

                ' Placement entries use the resolved key as both the string prefix and the
                ' dictionary key. The third field is 0 and the module list is empty.
                listaCadeiras.Add(IDDisciplinaEstagio1 & "#16#0##14")
                listaParamModulos.Add(IDDisciplinaEstagio1, New List(Of Integer))

                If IDDisciplinaEstagio2 <> 0 Then

                    listaCadeiras.Add(IDDisciplinaEstagio2 & "#17#0##14")
                    listaParamModulos.Add(IDDisciplinaEstagio2, New List(Of Integer))

                    If IDDisciplinaEstagio3 <> 0 Then

                        listaCadeiras.Add(IDDisciplinaEstagio3 & "#18#0##14")
                        listaParamModulos.Add(IDDisciplinaEstagio3, New List(Of Integer))

                        If IDDisciplinaFCT <> 0 Then

                            listaCadeiras.Add(IDDisciplinaFCT & "#19#0##14")
                            listaParamModulos.Add(IDDisciplinaFCT, New List(Of Integer))

                            ' This entry is only added when all four placement and FCT disciplines
                            ' exist. Its modules are the three transversal UFCDs resolved at the
                            ' start.
                            listaCadeiras.Add("323#20#600##14") 'Módulo de Sistemas Produtivos 14 

                            listaModulos = New List(Of Integer) From {
                                IDUFCDMaoDeObraTransversal,
                                IDUFCDDesenhoTransversal,
                                IDUFCDDesenvolvimentoPessoal
                            }

                            listaParamModulos.Add(323, listaModulos)

                            Dim pkcurso As Integer

                            ' The position-1 argument, the reference code 521051 and the ordinance
                            ' text are fixed. CriaNovoCurso returns the new course key, which the
                            ' UPDATE below targets.
                            pkcurso = CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, FkSistemaEnsino, FkNivelEnsino,
                                                    listaCadeiras, listaParamModulos, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto",
                                                    _LogVersao)

                            ' Writes the area and reference codes as quoted values, marks the
                            ' course official and sets its internal code. With ChildRun's
                            ' arguments, this gives AreaFormacaoUFCD '521', CodigoReferenciaUFCD
                            ' '521051' and CodigoInternoCurso 90108.
                            SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkcurso & ")"

                            Dim CN As String = DataService.GetInstance(NomeProvider).DefaultConnectionString

                            ' Runs the UPDATE on the same provider's default connection that the
                            ' lookup used.
                            GalmelioMais.Core.SQL.X(CN, SQL, GalmelioMais.Core.SQL.EmptyParam)

                        End If
                    End If
                End If
            End If
        End If

    End Sub

#End Region

End Class
