Imports BriteRix.DAL

Public Class ReferenciasTests

    Private Shared Function Coluna(sql As String) As String()
        Dim dt = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sql)
        Return dt.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray()
    End Function

    <Fact>
    Public Sub ReferenceRowsStandAtTheKeysTheCodeComparesBy()
        Using bd = BasesDeDados.Actualizadas()
            ' The kinds of absence: 1 I, 2 M, 3 D, 4 J (the intermediate summaries' letters), and 5 P that a step adds.
            Assert.Equal({"I", "M", "D", "J", "P"}, Coluna("SELECT Letra FROM D_TipoFalta WHERE PK_TipoFalta = TipoFalta ORDER BY PK_TipoFalta"))

            ' The professional courses are those of system 2, which the update steps' courses use.
            Assert.NotEmpty(New CursoService().GetCursoProfissional(False))

            ' A class's Fk_Ano 14, 15 and 16 are the years 10, 11 and 12.
            Assert.Equal({"10", "11", "12"}, Coluna("SELECT Designacao FROM D_NomeAnoEscolar WHERE PK_NomeAnoEscolar IN (14, 15, 16) ORDER BY PK_NomeAnoEscolar"))

            ' The subjects that the code names by key, which the steps' course plans use, are not the subjects that the steps create.
            Assert.Equal({"Alemão (Continuação)", "Formação em Contexto de Trabalho"}, Coluna("SELECT NomeExtenso FROM C_Disciplina WHERE PK_Disciplina IN (" & CInt(BriteRix.Disciplina.AlemaoContin) & ", " & CInt(BriteRix.Disciplina.FCT) & ") ORDER BY PK_Disciplina"))
        End Using
    End Sub

End Class
