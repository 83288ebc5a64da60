''' <summary>
''' Codes of C_Disciplina.CodigoInternoDiscipExtra that mark a special subject. 3 is Português Língua
''' Não Materna (PLNM), the subject that the update steps 2012.623 and 2012.625 find by that code.
''' </summary>
Public Enum CodigoDiscipExtra
    DisciplinPlanoNaoMonitorizada = 3
End Enum
