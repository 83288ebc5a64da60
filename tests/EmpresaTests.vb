Imports BriteRix.DAL
Imports BriteRix.DALDTOs

Public Class EmpresaTests

    Private Shared Function NovaEmpresa(nome As String, nif As String, idCodigoPostal As Integer) As DTOListaEmpresas
        Return New DTOListaEmpresas(0, nome, nif, "Rua do Porto 1", idCodigoPostal, "", "", "", "253000000", "geral@empresa.pt",
                                    "Lda", "Metalomecânica", 25110, "", "Ana Sousa", "Gerente")
    End Function

    <Fact>
    Public Sub ACompanyIsSavedFoundAndRefusedAsADuplicate()
        Using bd = BasesDeDados.Actualizadas()
            Dim cp As New T_Codigos_Postai() With {.Codigo = "4700", .CP3 = "123", .Localidade = "Braga"}
            cp.Save(TurmaFCT.Utilizador)
            Dim serv As New EmpresaService()
            Dim id As Integer = serv.GravaEmpresa(0, 1, NovaEmpresa("Metal Norte", "501234567", cp.Id), TurmaFCT.Utilizador)
            serv.GravaEmpresa(0, 2, NovaEmpresa("Outra Escola", "509999999", 0), TurmaFCT.Utilizador)

            Dim achada As DTOListaEmpresas = Assert.Single(serv.DaEmpresa(id))
            Assert.Equal(("Metal Norte", "501234567", "4700", "123", "Braga", 25110), (achada.DesignacaoSocial, achada.NIF, achada.CP4, achada.CP3, achada.Localidade, achada.CAE))
            Assert.Equal({id}, serv.DaListaEmpresas(1).Select(Function(e) e.PK_Empresa))

            Assert.True(serv.CheckJaExisteEmpresa("Metal Norte", "501234567"))
            Assert.False(serv.CheckJaExisteEmpresa("Metal Norte", "500000000"))
        End Using
    End Sub

    <Fact>
    Public Sub AProtocolAndAMonitorAreListedAndAMonitorInUseIsKept()
        Using bd = BasesDeDados.Actualizadas()
            Dim dados As New TurmaFCT("Rui Lopes")
            Dim serv As New EmpresaService()
            Dim idEmpresa As Integer = serv.GravaEmpresa(0, 1, NovaEmpresa("Metal Norte", "501234567", 0), TurmaFCT.Utilizador)
            serv.GravaProtocolo(0, idEmpresa, "Protocolo FCT", TurmaFCT.Utilizador)
            Dim idProtocolo As Integer = Assert.Single(serv.DaListaIDProtocolosDaEmpresa(idEmpresa)).Key
            serv.GravaClausulaProtocolo(0, idEmpresa, idProtocolo, 2025, "Horário", "1.ª", "Das 9h às 17h", TurmaFCT.Utilizador)
            serv.GravaMonitoresEmpresa({New DTOMonitorEmpresa(0, idEmpresa, "Carlos Dias", "C. Dias", "Técnico", "912000000", "cd@empresa.pt")}.ToList, TurmaFCT.Utilizador)

            Dim clausula As DTOContratos = Assert.Single(serv.DaListaProtocolosEmpresa(idEmpresa))
            Assert.Equal(("1.ª", "Horário", "Das 9h às 17h"), (clausula.Clausula, clausula.TituloClausula, clausula.Contrato))
            Assert.Equal(idProtocolo, serv.DaIDProtocolo(idEmpresa, 2025))
            Assert.False(serv.VerificaPodeApagarProtocolo(idProtocolo))
            Dim monitor As DTOMonitorEmpresa = Assert.Single(serv.DaListaMonitores(idEmpresa))
            Assert.Equal("Carlos Dias", monitor.Nome)

            Assert.True(serv.CheckPodeApagarMonitor(monitor.PK_MonitorEmpresa))
            serv.GravaMatriculaAlunoFCT(0, 0, dados.IDTurma, dados.Alunos(0), idEmpresa, monitor.PK_MonitorEmpresa, 7, TurmaFCT.Utilizador)
            Assert.False(serv.CheckPodeApagarMonitor(monitor.PK_MonitorEmpresa))
            Assert.False(serv.VerificaPodeApagarEmpresa(idEmpresa))
        End Using
    End Sub

    <Fact>
    Public Sub APapJuryAndItsMinutesAreSavedAndReadBackAndTheMinutesAreKeptOnce()
        Using bd = BasesDeDados.Actualizadas()
            Dim dados As New TurmaFCT("Rui Lopes")
            Dim serv As New EmpresaService()
            Dim idPAP As Integer = serv.GravaMatriculaAlunoPAP(0, dados.IDTurma, dados.Alunos(0), "Robô seguidor de linha", 7, "", TurmaFCT.Utilizador)
            serv.GravaJuriPAP({New DTOJuriPAP(0, idPAP, "Prof. Marta", 16), New DTOJuriPAP(0, idPAP, "Eng. Bruno", 15)}.ToList, True, TurmaFCT.Utilizador)
            serv.GravaActaJuriPAP(idPAP, "Acta n.º 1", TurmaFCT.Utilizador)
            serv.GravaActaJuriPAP(idPAP, "Acta n.º 1, rectificada", TurmaFCT.Utilizador)

            Assert.Equal({("Eng. Bruno", 15.0), ("Prof. Marta", 16.0)}, serv.DaListaJurisPAP(idPAP).Select(Function(j) (j.NomeJuri, j.Nota_Juri)))
            Assert.Equal("Acta n.º 1, rectificada", serv.DaActaJuriPAP(idPAP))
            Assert.Equal(1, New MatriculaAlunoPAPJuriActumCollection().Where(MatriculaAlunoPAPJuriActum.Columns.Fk_MatriculaAlunoPAP, idPAP).Load().Count)
        End Using
    End Sub

End Class
