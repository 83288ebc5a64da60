' Gives this partial class a parameterless constructor that only runs its base-class constructor.
Imports SubSonic
Imports SubSonic.Utilities
Imports SubSonic.DataProviders

Partial Public Class AREA_UFCD_213

        #Region " Constructors "

        Public Sub New()
            MyBase.New()
        End Sub

        #End Region

    End Class
