Imports UpdatesProfissional

Friend Class Prof_2012706
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.706"
    Public Overrides Function Version() As String
        Return "2012.706"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 8, 6, 18, 0, 0)
        End Get
    End Property


    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Each key maps a subject to the course codes that receive its missing module. 90213,
        ' 90214 and 90216 exist only after 2012.703 and 2012.705 have run.
        Dim addDisciplinas = New Dictionary(Of Disciplina, List(Of Integer)) From {
            {
                Disciplina.Quimica, New List(Of Integer) From {
                    90151, ' Técnico de Cabeleireiro ... (A Partir De 2008/2009)
                    90180, ' Técnico de Estética ... (A Partir De 2008/2009)
                    90194, ' Técnico de Fabrico de Produtos Cerâmicos (Modelação) ... (A Partir De 2008/2009)
                    90195, ' Técnico de Fabrico de Produtos Cerâmicos (Moldação de Formas) ... (A Partir De 2008/2009)
                    90213, ' Técnico de Indústrias Alimentares (A Partir De 2025/2026)
                    90214, ' Técnico de Soldadura (A Partir De 2025/2026)
                    90216 ' Técnico de Jardinagem e Espaços Verdes (A Partir De 2025/2026)
                }
            }
        }
        ' The area 813 UC call that follows repeats the one in 2012.704 with the same list and
        ' arguments.
        Utils.AdicionaModuloEmFaltaDisciplinasCurso("SubSonicProvider", addDisciplinas, 6410, 2, 9, _LogVersao)

        ' AreaUC
        UpdatesProfissional.Utils.AtualizaOuCriaUCs(AREA_UC_813.ListaUCs_813_813RA146(), _LogVersao, "813", "813RA146", "Desporto", "Técnico/a de Desporto")
    End Sub

End Class
