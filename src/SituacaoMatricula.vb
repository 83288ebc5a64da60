''' <summary>
''' The enrolment statuses that the maps compare by value (rows of D_SituacaoMatricula): 1 is the
''' status of a line in good standing, 3 is TR (transferido), 5 is NF (não frequência).
''' </summary>
Public Enum SituacaoMatricula
    Aprovado = 1
    Transferido = 3
    NaoFrequencia = 5
End Enum
