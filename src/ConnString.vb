Imports SubSonic

Namespace SubSonicHelper

    ''' <summary>Connection strings of the SubSonic providers, by the names the callers use.</summary>
    Public Class ConnString

        Public Class SubsonicProviderHelpers

            ''' <summary>The main database (SubSonicProvider).</summary>
            Public Shared ReadOnly Property ProfissionalOld As String
                Get
                    Return DataService.GetInstance("SubSonicProvider").DefaultConnectionString
                End Get
            End Property

            ''' <summary>The identification database (SubSonicProviderIdentificacao).</summary>
            Public Shared ReadOnly Property Ident As String
                Get
                    Return DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString
                End Get
            End Property

        End Class

    End Class

End Namespace
