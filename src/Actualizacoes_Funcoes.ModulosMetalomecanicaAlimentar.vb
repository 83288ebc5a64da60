Imports System.Data.SqlClient
Imports SubSonic
Imports GalmelioServices
Imports GalmelioServices.Protheus
Imports ServiceStack.Text
Imports UpdatesProfissional
Partial Public Class Actualizacoes_Funcoes

#Region "FUNÇÕES DE ATUALIZAÇÃO"

#Region "MILA"

    ''' <summary>
    ''' Garante que todos os modulos do Curso técnico de Produção Metalomecânica - Projeção de Maquinaria estão nos planos de estudos
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoProducaoMetalomecanicaProjeccaoMaquinaria()
        ' Módulo 1 : Projeto da Peça - Conceção - 27h
        ' Módulo 2 : Projeto da Peça - CAD - 24h
        ' Módulo 3 : Projeto da Peça - Programação CNC - 24h
        ' Módulo 4 : Ferramentaria - Introdução - 24h
        ' Módulo 5 : Ferramentaria - Teoria - 24h
        ' Módulo 6 : Ferramentaria - Laboratório - 24h
        ' Módulo 7 : Ferramentaria - Accionamento Hidráulico - 24h
        ' Módulo 8 : Projeção de Máquinas - 24h
        ' Módulo 9 : Integração em Ambiente de Trabalho - 24h

        Actualizacoes_Funcoes2.InsereModuloComMatriz(1613, 1, "", "", 27, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010), "")
        ' Each row raises the module number by one and the internal code by one, so module N
        ' looks up code 5009+N; every module from 2 on is 24h.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1613, 2, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1613, 3, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1613, 4, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1613, 5, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1613, 6, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1613, 7, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1613, 8, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017), "")
        ' Module 9 closes the plan at 27 + 8 × 24 = 219h, matching the list above.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1613, 9, "", "", 24, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018), "")

        ' Plan 1612 gets the same nine module numbers and hours as plan 1613, but the module
        ' argument is passed as given (5001 to 5009) instead of being looked up by internal
        ' code.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1612, 1, "", "", 27, 1, 5001, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1612, 2, "", "", 24, 1, 5002, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1612, 3, "", "", 24, 1, 5003, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1612, 4, "", "", 24, 1, 5004, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1612, 5, "", "", 24, 1, 5005, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1612, 6, "", "", 24, 1, 5006, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1612, 7, "", "", 24, 1, 5007, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1612, 8, "", "", 24, 1, 5008, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(1612, 9, "", "", 24, 1, 5009, "")
    End Sub


    ''' <summary>
    ''' Garante que todos os modulos do curso do Curso técnico de Controlo de Qualidade Alimentar estão nos planos de estudos
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub VerificaModulosFaltamCursoTecnicoProcesControloQualidadeAlimentar()
        'PCQA
        'Módulo 1 : PHA&C,References - Produção e Controlo de Qualidade e Higiene
        'Módulo 2 : Prática Laboratorial e Sensorial - Produção - Microbiologia
        'Módulo 3 : Matéria Prima Vegetal
        'Módulo 4 : Matéria Prima Animal
        'Módulo 5 : Aves e Ovos
        'Módulo 6 : Produtos Comercializados ao Corte

        Actualizacoes_Funcoes2.InsereModuloComMatriz(2242, 1, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337), "")
        ' Module N looks up internal code 4336+N, each at 36h, so the six modules sum to 6 ×
        ' 36 = 216h.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2242, 2, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2242, 3, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2242, 4, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2242, 5, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341), "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2242, 6, "", "", 36, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342), "")

        ' Plan 2238 repeats plan 1612's rows exactly, with nine modules, 27h then 24h each,
        ' and 5001 to 5009 passed without lookup, not the six 36h modules listed for this
        ' course.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2238, 1, "", "", 27, 1, 5001, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2238, 2, "", "", 24, 1, 5002, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2238, 3, "", "", 24, 1, 5003, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2238, 4, "", "", 24, 1, 5004, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2238, 5, "", "", 24, 1, 5005, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2238, 6, "", "", 24, 1, 5006, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2238, 7, "", "", 24, 1, 5007, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2238, 8, "", "", 24, 1, 5008, "")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2238, 9, "", "", 24, 1, 5009, "")


    End Sub

#End Region

#End Region


End Class
