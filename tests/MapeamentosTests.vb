Imports BriteRix.DAL

' The import maps of Profissional.Map: codes of an imported timetable mapped to the school's keys.
Public Class MapeamentosTests

    <Fact>
    Public Sub AMappingSavedForATeacherAClassAndARoomIsReadBackByANewMap()
        Using bd = BasesDeDados.Actualizadas()
            ' A new site: the first save of each map inserts its row; a teacher's NIF is looked up and saved.
            Dim ana As New DALIDENT.Professor With {.Nome = "Ana Sousa", .NumeroContribuinte = "123456789", .Apagado = False, .Fk_Escola = 1}
            ana.Save("teste")
            ' No correspondence has been set yet, so the NIF is resolved through the teacher's
            ' NumeroContribuinte to his own key.
            Assert.Equal(ana.Pk_Professor, New Profissional.Map.Professor().GetFor("123456789"))
            ' Each read-back below uses a new map object. It can only succeed from the saved rows,
            ' not from state held by the object that wrote them.
            Call New Profissional.Map.Professor().SetCorrespondencia("PF", 7)
            Call New Profissional.Map.Turma(2026).SetCorrespondencia("10A", 3)
            Call New Profissional.Map.Sala(2026).SetCorrespondencia("S12", 5)
            Assert.Equal(7, New Profissional.Map.Professor().GetFor("PF"))
            Assert.Equal(3, New Profissional.Map.Turma(2026).GetFor("10A"))
            Assert.Equal(5, New Profissional.Map.Sala(2026).GetFor("S12"))
            ' The class and room maps are keyed by year: S12, saved under 2026, gives 0 when it is
            ' read under 2027.
            Assert.Equal(0, New Profissional.Map.Sala(2027).GetFor("S12"))
        End Using
    End Sub

    <Fact>
    Public Sub TheShiftsOfAComponentLeaveOutThoseOfAComponentWhoseKeyBeginsWithItsDigits()
        Using bd = BasesDeDados.Actualizadas()
            Dim turma As New TurmaDeQuatro()
            Dim c = turma.Componente.Pk_ComponenteFormacao
            ' The component key is c * 10 + 1. For c = 3 that is 31, whose digits begin with those
            ' of 3. This matrix row gets its own offer and a shift numbered 0 in the same class
            ' and subject.
            Dim matriz As New MatrizCurricular() With {.Fk_Disciplina = turma.Disciplina.Pk_Disciplina, .Fk_ComponenteFormacao = c * 10 + 1, .Ordem = 2}
            matriz.Save("teste")
            Dim distribuicao As New DistribuicaoCurricular() With {.Fk_MatrizCurricular = matriz.Pk_MatrizCurricular, .Ano = 10, .Fk_Escola = 1}
            distribuicao.Save("teste")
            Dim oferta As New OfertaCurricular() With {.Fk_DistribuicaoCurricular = distribuicao.Pk_DistribuicaoCurricular, .Fk_Turma = turma.Turma.Pk_Turma, .Fk_Escola = 1}
            oferta.Save("teste")
            Call New OfertaTurno() With {.Fk_OfertaCurricular = oferta.Pk_OfertaCurricular, .Numero = 0}.Save("teste")
            Dim mapa As New Profissional.Map.OfertaTurno(TurmaDeQuatro.AnoLetivo)
            ' With that extra shift present, only the TurmaDeQuatro shift of component c is
            ' expected.
            Assert.Equal({turma.OfertaTurno.Pk_OfertaTurno}, mapa.GetFor(turma.Turma.Pk_Turma, turma.Disciplina.Pk_Disciplina, 0, 0, c))
        End Using
    End Sub

    <Fact>
    Public Sub APeriodOfTheSchoolYearGivesItsKey()
        Using bd = BasesDeDados.Actualizadas()
            Dim ano As New AnoLectivo With {.Ano = 2026, .Fk_Escola = 1}
            ano.Save("teste")
            ' Slot 2 of the 2026 year, from 09:20 to 10:10.
            Dim tempo As New AnoLectivoTempoLectivoTurma With {.Fk_AnoLectivo = ano.Pk_AnoLectivo, .Tempo = 2, .HoraInicio = "09:20", .HoraTermo = "10:10"}
            tempo.Save("teste")
            ' GetPkFor turns the slot number 2 into the key of the saved row, not into the number
            ' itself.
            Assert.Equal(tempo.Pk_AnoLectivoTempoLectivo, New Profissional.Map.TempoLectivo(2026).GetPkFor(2))
        End Using
    End Sub

End Class
