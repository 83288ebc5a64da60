Namespace Geral

    ''' <summary>How a module's hours are given: Total is the whole load of the module.</summary>
    Public Enum TipoDuracao
        Total = 1
    End Enum

End Namespace
