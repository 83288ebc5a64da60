Imports GalmelioServices
Imports BriteRix.ProfissionaisDAL
Imports GalmelioMais.Core.Extensions
Imports Utils = BriteRix.Utils

''' <summary>
''' Update step that reassigns modules to the science subject each one belongs to, in a single
''' helper call.
''' </summary>
Class Prof_2012694
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Tag handed to the helper call, so rows it writes can be traced to update 2012.694.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.694"

    Public Overrides Function Version() As String
        Return "2012.694"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 7, 7, 22, 0, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        '--------------------------------------------------------------------------------
        '            Correção de disciplinas F de PE e Q e Psicologia  (19 de março)
        '--------------------------------------------------------------------------------
        '   F de PE e Q (referência ID Módulos) -> Química (23) | Física e Química (200)
        '      1008, 1015, 1023, 1086, 1297, 1313, 1315, 1482, 1511, 1512, 1661, 1741
        '   F de PE e Q (referência ID Módulos) -> Química (23) | Física e Química (200)
        '      1012, 1485, 1727, 1739
        '   F de  (referência ID Módulos) -> Psicologia (22) | Psicologia (201)
        '      1005, 1014, 1025, 1027, 1040, 1043, 1044, 1052, 1054,1300, 1314, 1501, 1510, 1513, 1514, 1728
        '   F de  (referência ID Módulos) -> Geografia (5) | Geografia (37)
        '     1004, 1026
        Dim modulosCorrecao As Dictionary(Of Disciplina, List(Of Integer))

        ' Keys are the target subjects; each list holds the codes handed to
        ' CorrigeModulosDeDisciplinaCurso for that subject. The initializer adds entries through
        ' Dictionary.Add, so naming the same subject twice throws when the step runs instead of
        ' merging the lists.
        modulosCorrecao = New Dictionary(Of Disciplina, List(Of Integer)) From {
            {
                Disciplina.FisicaEQuimica,
                New List(Of Integer) From {
                    90149, ' Módulo 1008, ficha 1008
                    90154, ' Módulo 1015, ficha 1015
                    90155, ' Módulo 1023, ficha 1023
                    90158, ' Módulo 1086, ficha 1086
                    90161, ' Módulo 1297, ficha 1297
                    90192, ' Módulo 1313, ficha 1313
                    90193, ' Módulo 1315, ficha 1315
                    90200, ' Módulo 1482, ficha 1482
                    90201, ' Módulo 1511, ficha 1511
                    90202, ' Módulo 1512, ficha 1512
                    90204, ' Módulo 1661, ficha 1661
                    90205  ' Módulo 1741, ficha 1741
                }
            },
            {
                Disciplina.Quimica,
                New List(Of Integer) From {
                    90151, ' Módulo 1012, ficha 1012
                    90180, ' Módulo 1485, ficha 1485
                    90194, ' Módulo 1727, ficha 1727
                    90195  ' Módulo 1739, ficha 1739
                }
            },
            {
                Disciplina.Psicologia,
                New List(Of Integer) From {
                    90148, ' Módulo 1005, ficha 1005
                    90153, ' Módulo 1014, ficha 1014
                    90162, ' Módulo 1025, ficha 1025
                    90165, ' Módulo 1027, ficha 1027
                    90168, ' Módulo 1040, ficha 1040
                    90177, ' Módulo 1043, ficha 1043
                    90178, ' Módulo 1044, ficha 1044
                    90197, ' Módulo 1300, ficha 1300
                    90203  ' Módulo 1728, ficha 1728
                }
            },
            {
                Disciplina.Geografia,
                New List(Of Integer) From {
                    90152, ' Módulo 1004, ficha 1004
                    90156  ' Módulo 1026, ficha 1026
                }
            }
                                                                        }

        ' All four subjects are handled in one call. Each code appears in only one list, so no
        ' code is given two target subjects.
        Utils.CorrigeModulosDeDisciplinaCurso("SubSonicProvider",
                                              modulosCorrecao,
                                              False,
                                              Me._LogVersao)


    End Sub

End Class
