' Names validation error kinds; unset values default to the first, SumariosAoFimDeSemana.
Namespace DALDTOs
Public Enum TipoErroValidacao
    SumariosAoFimDeSemana
    SituacaoMatriculaDiferente
    SituacaoNF3Anos
    NotaModuloInvalida
    DatasPeriodosInvalidas
    SumariosSemModulos
End Enum
End Namespace
