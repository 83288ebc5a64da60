' A student found by name and by process number and loaded by key.
Public Class EntidadeTests


    Private Shared Function NovoAluno(nome As String, processo As Integer, escola As Integer) As DALIDENT.IdentAluno
        Dim a As New DALIDENT.IdentAluno() With {.Nome = nome, .NumeroProcesso = processo, .Fk_Escola = escola, .Pai = "Rui Sousa", .Nascimento = New Date(2008, 3, 9)}
        a.Save("teste")
        Return a
    End Function

    <Fact>
    Public Sub AStudentIsFoundByNameAndProcessAndLoadedByKey()
        Using bd = BasesDeDados.Actualizadas()
            Dim ana = NovoAluno("Ana Sousa", 501, 1)
            NovoAluno("Bruno Dias", 502, 1)
            Dim e As New BriteRix.Entidade()

            Assert.Equal({ana.Pk_IdentAluno}, e.DaListaPKAlunosFiltroNome("Ana%").ToArray())
            Assert.Equal(ana.Pk_IdentAluno, e.DaPKAlunoPeloProcesso(501, 1))
            e.LoadAluno(ana.Pk_IdentAluno)

            Assert.True(e.Existe)
            Assert.Equal("Ana Sousa", e.Nome)
            Assert.Equal(501, e.Processo)
            Assert.Equal("Rui Sousa", e.Pai)
            Assert.Equal("", e.Mae)
        End Using
    End Sub

    <Fact>
    Public Sub AProcessNumberIsLookedUpWithinItsSchoolOnly()
        Using bd = BasesDeDados.Actualizadas()
            NovoAluno("Ana Sousa", 501, 1)
            Dim e As New BriteRix.Entidade()

            Assert.Equal(0, e.DaPKAlunoPeloProcesso(501, 2))
            Assert.Equal(0, e.DaPKAlunoPeloProcesso(777, 1))
        End Using
    End Sub

    <Fact>
    Public Sub TheTextSearchMatchesEachWordInOrderWithinTheSchool()
        Using bd = BasesDeDados.Actualizadas()
            Dim ana = NovoAluno("Ana Maria Sousa", 501, 1)
            NovoAluno("Ana Maria Sousa", 601, 2)
            Dim e As New BriteRix.Entidade()

            Dim achados = Function(texto As String) e.DaDataSetListaPK_AlunosFiltroTexto(texto, 1).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("FK_Aluno"))).ToArray()
            Assert.Equal({ana.Pk_IdentAluno}, achados("ana sousa"))
            Assert.Empty(achados("sousa ana"))
            ana.OutroDocIdent = "AB98765"
            ana.Save("teste")
            Assert.Equal({ana.Pk_IdentAluno}, achados("AB987"))
            Dim porNumero = e.DaDataSetListaPK_AlunosFiltroNumero(501, 1).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("FK_Aluno"))).ToArray()
            Assert.Equal({ana.Pk_IdentAluno}, porNumero)
        End Using
    End Sub

    <Fact>
    Public Sub LoadingAKeyThatIsNotThereLeavesTheStudentMissing()
        Using bd = BasesDeDados.Actualizadas()
            Dim e As New BriteRix.Entidade()
            e.LoadAluno(12345)
            Assert.False(e.Existe)
        End Using
    End Sub

End Class
