Namespace DAL
''' <summary>
''' The kinds of absence (D_TipoFalta.PK_TipoFalta, TempoTipoFalta.FK_TipoFalta) that recoveries
''' count: 1 unjustified (I) and 4 justified (J); 2, 3 and 5 are material, disciplinary and
''' punctuality.
''' </summary>
Public Enum TipoFaltaEnum As Integer
    Injustificada = 1
    Material = 2
    Disciplinar = 3
    Justificada = 4
    Pontualidade = 5
End Enum

''' <summary>
''' The same keys under the names FaltasService.AssiduidadeAluno counts by, as .AssiduidadeTurno counts 1, 3 and 4: the
''' unjustified (1), the disciplinary (3) and the justified that a recovery makes up (4).
''' </summary>
Public Enum EnumTipoFalta As Integer
    Faltas = TipoFaltaEnum.Injustificada
    FaltasJustificadas = TipoFaltaEnum.Disciplinar
    FaltasRecupera = TipoFaltaEnum.Justificada
End Enum
End Namespace
