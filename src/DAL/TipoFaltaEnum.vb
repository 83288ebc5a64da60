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
End Namespace
