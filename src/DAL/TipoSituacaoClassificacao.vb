Namespace DAL
''' <summary>
''' The situation of a module grade (M_LinhaMatriculaModulo.FK_SituacaoModulo) that the sheets test by
''' value: 5 is a grade not considered (NF), which the certificates and grade sheets leave out.
''' </summary>
Public Enum TipoSituacaoClassificacao
    NaoConsiderada = 5
End Enum
End Namespace
