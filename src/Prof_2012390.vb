Imports System.Data.SqlClient
Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' Update step 2012.390. It adds the course "Técnico de Comunicação e Serviço Digital" with its
''' subjects and module lists when no matching course exists, and then creates UFCD area 341
''' (V5).
''' </summary>
Friend Class Prof_2012390
	Inherits AtualizacaoHelper
	Implements IUpdateBD

	''' <summary>
	''' The course step can return early when the course already exists, but that Return only
	''' leaves the inner method, so the area step below still runs on every call.
	''' </summary>
	Public Overrides Sub ChildRun(pkEscola As Integer)
		' The closing UPDATE writes 90089 to CodigoInternoCurso, 341 to AreaFormacaoUFCD and
		' 341346 to CodigoReferenciaUFCD; 341346 is also passed to CriaNovoCurso.
		CriaNovoCursoTecnicoComunicacaoServicoDigital("SubSonicProvider", 90089, 341, 341346)
		UpdatesProfissional.AREA_UFCD_341_V5.CriaAreaUFCD_341_V5("SubSonicProvider", Version())




	End Sub

	''' <summary>
	''' Builds two matching structures and hands both to CriaNovoCurso. ListaDisciplinas holds
	''' one '#'-separated string per subject, and DictModulosPAP maps each string's first field
	''' to that subject's module IDs. Nothing is written when a course with the same name, start
	''' year, duration, teaching system and level exists, or when any of the four subject
	''' lookups returns 0.
	''' </summary>
	Private Sub CriaNovoCursoTecnicoComunicacaoServicoDigital(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
		'CONFIGURAÇÃO DO CURSO
		'FORMATO GERAL DO ARRAY
		'Codigo da Disciplina em sec_mat, InstrumentoFormacao, Duracao TOTAL (secundário e secundário de adultos[caso o no.horas seja (inf 2 ou <= 9) e seja NecessidadeEducativa == 0), Modalidade de Avaliação, TipoDisciplina (CF = 1, ENF = 3, OPT =4)
		Dim ListaDisciplinas As New List(Of String)
		' One variable is used for many lists. The dictionary holds a reference to the list
		' object, so a new List is assigned after each DictModulosPAP.Add; adding to the old
		' list instead would change the modules of the subject already stored.
		Dim ListaModulos As New List(Of Integer)

		' Dictionary.Add throws ArgumentException on a repeated key, so every subject code,
		' including the four looked-up PKs and 323, may appear only once.
		Dim DictModulosPAP As New Dictionary(Of Integer, List(Of Integer))
		Dim DefinicoesPAP As Integer = 0

		' These five values drive both the existence check and CriaNovoCurso. Changing any of
		' them, even the year text in the name, stops an already created course from being
		' found, and a rerun then creates a second one.
		Dim nomeCurso As String = "Técnico de Comunicação e Serviço Digital (A Partir De 2015/2016)"
		Dim anoCurso As Integer = 10
		Dim duracao As Integer = 3
		Dim sistemaEns As Integer = 2
		Dim nivelEns As Integer = 5


		' Each result is later compared with Nothing, which for an Integer means 0. A 0 here
		' stops the method before CriaNovoCurso, after all the lists have been built.
		Dim CodDisciplinaUFCDAnoApoio As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
		Dim CodDisciplinaUFCDGestao As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
		Dim CodDisciplinaUFCDAcompanhamento As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
		Dim CodDisciplinaUFCDEstagio As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

		' Internal codes 4871 to 4873 give the three modules listed under subject 323, the PAP
		' definition component, at the end of the method.
		Dim TecnicoComunicacao1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
		Dim TecnicoComunicacao2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
		Dim TecnicoComunicacao3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

		Dim cmd As String = ""

		cmd = "SELECT PK_Curso "
		cmd += "FROM C_Curso "
		' Every field must match exactly, and the name is compared as written, accents and the
		' bracketed years included.
		cmd += "WHERE (Nome = '" + nomeCurso + "') AND (AnoInicial = " + anoCurso.ToString + ") AND (Duracao = " + duracao.ToString + ") AND (FK_SistemaEnsino = " + sistemaEns.ToString + ") AND (FK_NivelEnsino = " + nivelEns.ToString + ") "
		cmd += "GROUP BY PK_Curso"

		Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, cmd, SQL.EmptyParam)

		' Any row means the course is already there, so nothing is added and the closing
		' UPDATE is skipped too; this keeps a rerun of the step from duplicating the course.
		If dt.Rows.Count <> 0 Then
			Return
		End If


		'================
		'Média Gestão A (15+15)
		'================
		' "Se já efetuou a 10.ª classe, e tem média nas componentes de Gestão A e Gestão B de 9 valores ou superior nas duas, então não precisa de realizar o ano de Apoio

		'se completou 10 ano só tem de fazer 11 e 12 ano e é dispensado de Anual de Apoio

		'1. Disciplina Anual de Apoio
		'Se módulos tiverem currículo do ME
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"						
		'578#1#320##13

		'SE NÃO, DEVIA SER ASSIM..
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"													
		'"266#1#89#89#14#13#500#1#",


		ListaDisciplinas.Add("578#1#320##13")

		' Subject 578 takes nine modules found by internal codes 6086 to 6094. Its string
		' "578#1#320##13" splits on '#' into 578, 1, 320, an empty field and 13. The second
		' field runs from 1 to 20 across the subjects added in this method.
		With ListaModulos
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
		End With

		' This key must equal the first field of the string just added to ListaDisciplinas, or
		' the modules are filed under another subject.
		DictModulosPAP.Add(578, ListaModulos)
		'FIM Média Gestão A (15+15)


		'================
		'Instalação e Disponibilização de Suportes de Comunicação
		'================

		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'399#2#220#21#13

		ListaDisciplinas.Add("399#2#220#21#13")


		ListaModulos = New List(Of Integer)
		With ListaModulos
			' These module IDs are used as written, not resolved through
			' DaIDModuloPeloCodigoInterno like the list above.
			.Add(89)
			.Add(90)
			.Add(91)
			.Add(92)
			.Add(93)
			.Add(94)
			.Add(95)
			.Add(96)
			.Add(97)
		End With

		DictModulosPAP.Add(399, ListaModulos)
		'FIM Instalação e Disponibilização de Suportes de Comunicação


		'================
		'Instalação e Disponibilização de Serviços Digitais
		'================

		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'331#3#220#21#13
		ListaDisciplinas.Add("331#3#220#21#13")


		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(98)
			.Add(99)
			.Add(100)
			.Add(101)
			.Add(102)
			.Add(103)
			.Add(104)
			.Add(105)
			.Add(106)
		End With

		DictModulosPAP.Add(331, ListaModulos)
		'FIM Instalação e Disponibilização de Serviços Digitais


		'================
		'Merchandising do Produto
		'================
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'274#4#220#21#13
		ListaDisciplinas.Add("274#4#220#21#13")


		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
		End With

		DictModulosPAP.Add(274, ListaModulos)
		'FIM Merchandising do Produto


		'================
		'Duplicação e Digitalização de Documentos e Imagens (NOVA!! COMUM A TODOS OS 414)
		'================
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'17#5#220#21#13
		ListaDisciplinas.Add("17#5#220#21#13")

		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
		End With

		DictModulosPAP.Add(17, ListaModulos)


		'================
		'Multimédia
		'================
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'401#6#220#21#13
		ListaDisciplinas.Add("401#6#220#21#13")
		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325)) '- entregar apenas a amostra/introduçao do modulo
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326)) '- entregar apenas a amostra/introduçao do modulo
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327)) '- entregar apenas a amostra/introduçao do modulo
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
		End With

		DictModulosPAP.Add(401, ListaModulos)
		'FIM Multimédia


		'================
		'Informática Empresarial
		'================

		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'333#7#220#21#13
		ListaDisciplinas.Add("333#7#220#21#13")
		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332)) '- entregar apenas a amostra/introduçao do modulo
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
		End With

		DictModulosPAP.Add(333, ListaModulos)
		'FIM Informática Empresarial


		'================
		'Operação de Equipamentos Audiovisuais
		'================

		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'275#8#220#21#13
		ListaDisciplinas.Add("275#8#220#21#13")
		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
		End With

		DictModulosPAP.Add(275, ListaModulos)
		'FIM Operação de Equipamentos Audiovisuais


		'================
		'Operações Económico-Financeiras
		'================
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'20#9#220#21#13
		ListaDisciplinas.Add("20#9#220#21#13")
		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
		End With

		DictModulosPAP.Add(20, ListaModulos)
		'FIM Operações Económico-Financeiras

		'================
		'Área de Integração
		'================
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'63#10#220##13
		ListaDisciplinas.Add("63#10#220##13")
		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(107)
			.Add(108)
			.Add(109)
			.Add(110)
			.Add(111)
			.Add(112)
		End With

		DictModulosPAP.Add(63, ListaModulos)
		'FIM Área de Integração


		'================
		'Área de Enquadramento 
		'================
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'810#11#100##13

		ListaDisciplinas.Add("810#11#100##13")
		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
		End With

		DictModulosPAP.Add(810, ListaModulos)
		'FIM Área de Enquadramento 


		'================
		'FCT e Aulas de Compensação
		'================
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'241#12#140##13
		ListaDisciplinas.Add("241#12#140##13")
		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(113)
			.Add(114)
			.Add(115)
			.Add(116)
			.Add(117)
			.Add(118)
			.Add(119)
			.Add(120)
			.Add(121)
			.Add(122)
			.Add(123)
			.Add(124)
			' The list keeps the order written: 125 is added after 128, not between 124 and
			' 126.
			.Add(126)
			.Add(127)
			.Add(128)
			.Add(125)

		End With

		DictModulosPAP.Add(241, ListaModulos)
		'FIM FCT e Aulas de Compensação

		'================
		'DESCRITORES DE AVALIAÇÃO
		'================
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'234#13#200##6
		ListaDisciplinas.Add("234#13#200##6")
		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(36)
			.Add(37)
			.Add(38)
			.Add(39)
			.Add(40)
			.Add(41)
			.Add(42)
			.Add(43)
		End With

		DictModulosPAP.Add(234, ListaModulos)
		'FIM DESCRITORES DE AVALIACAO

		'================
		'PERFIL DO ALUNO
		'================
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'461#14#300##6
		ListaDisciplinas.Add("461#14#300##6")
		ListaModulos = New List(Of Integer)
		With ListaModulos
			.Add(20)
			.Add(21)
			.Add(22)
			.Add(23)
			.Add(24)
			.Add(25)
			.Add(26)
			.Add(27)
			.Add(28)
			.Add(29)
			.Add(30)
			.Add(31)
			.Add(32)
			.Add(33)
			.Add(34)
			.Add(35)
		End With

		DictModulosPAP.Add(461, ListaModulos)
		'FIM PERFIL DO ALUNO


		'================
		'Prova de Aptidão Profissional
		'================
		'MÓDULOS
		'"Código Disciplina/Código Descritivo", "1-Secundário"(2-sec.adultos), "Cód.Módulo", "Cód.Interno(do ME)", "Duracao", "Codigo Modalidade de Avaliação", "Credito", "Tipo de Disciplina"
		'631#15#200##6
		ListaDisciplinas.Add("631#15#200##6")

		' Subject 631 gets seven modules from internal codes 3963 to 3969.
		ListaModulos = New List(Of Integer)
		With ListaModulos

			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3963))

			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3964))

			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3965))

			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3966))

			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3967))

			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3968))

			.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3969))

		End With

		DictModulosPAP.Add(631, ListaModulos)
		'FIM Prova de Aptidão Profissional

		If CodDisciplinaUFCDAnoApoio = Nothing Then
			' The four lookups are checked in order, and the first 0 ends the method here with
			' nothing written.
			Return
		Else
			' If the PK were 1234, the entry would be "1234#16#0##14", with duration 0; the
			' subject gets an empty module list.
			ListaDisciplinas.Add(CodDisciplinaUFCDAnoApoio.ToString + "#16#0##14")
			DictModulosPAP.Add(CodDisciplinaUFCDAnoApoio, New List(Of Integer))
		End If

		If CodDisciplinaUFCDGestao = Nothing Then
			Return
		Else
			ListaDisciplinas.Add(CodDisciplinaUFCDGestao.ToString + "#17#0##14")
			DictModulosPAP.Add(CodDisciplinaUFCDGestao, New List(Of Integer))
		End If

		If CodDisciplinaUFCDAcompanhamento = Nothing Then
			Return
		Else
			ListaDisciplinas.Add(CodDisciplinaUFCDAcompanhamento.ToString + "#18#0##14")
			DictModulosPAP.Add(CodDisciplinaUFCDAcompanhamento, New List(Of Integer))
		End If

		If CodDisciplinaUFCDEstagio = Nothing Then
			Return
		Else
			ListaDisciplinas.Add(CodDisciplinaUFCDEstagio.ToString + "#19#0##14")
			DictModulosPAP.Add(CodDisciplinaUFCDEstagio, New List(Of Integer))
		End If

		'================
		'DEFINIÇÃO DA COMPONENTE DE FORMAÇÃO DAS PAP
		'================
		'Codigo definicao
		'600
		ListaDisciplinas.Add("323#20#600##14")
		ListaModulos = New List(Of Integer)

		With ListaModulos
			.Add(TecnicoComunicacao1)
			.Add(TecnicoComunicacao2)
			.Add(TecnicoComunicacao3)
		End With

		' Throws if one of the four looked-up PKs is also 323.
		DictModulosPAP.Add(323, ListaModulos) 'pk do techico de.. + módulos disponiveis para definicao PAP
		'FIM DEFINIÇÃO DA COMPONENTE DE FORMAÇÃO DAS PAP
		'FIM PROVA DE APTIDÃO PROFISSIONAL

		Dim PK_NovoCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, nomeCurso, anoCurso, duracao, sistemaEns, nivelEns, ListaDisciplinas, DictModulosPAP, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012390")

		' Runs only when CriaNovoCurso was reached in this call, and targets the PK it
		' returned. Area and reference code are written as quoted text, the internal code as a
		' number, and CursoOficial is set to 1.
		cmd = "UPDATE C_Curso SET AreaFormacaoUFCD = '" + AreaFormacaoUFCD.ToString + "', CodigoReferenciaUFCD = '" + CodigoReferenciaUFCD.ToString + "', CursoOficial = 1, CodigoInternoCurso = " + CodigoInternoNovoCurso.ToString + " WHERE (PK_Curso = " + PK_NovoCurso.ToString + ")"
		SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, cmd, SQL.EmptyParam)
	End Sub

	''' <summary>
	''' "2012.390" matches the "V_2012390" tag given to CriaNovoCurso and is the value passed to
	''' CriaAreaUFCD_341_V5, so these change together.
	''' </summary>
	Public Overrides Function Version() As String
		Return "2012.390"
	End Function

	Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
		Get
			Return (New Date(2017, 08, 18, 14, 45, 0))
		End Get
	End Property

	''' <summary>
	''' This is the IUpdateBD entry point; the work goes through the base class's MotherRun.
	''' </summary>
	Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
		MotherRun(pkEscola)
	End Sub

End Class
