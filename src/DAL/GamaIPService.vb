' Empty class; its Obsolete attribute with error set to True makes any reference to it fail
' compilation.
Imports SubSonic
Imports SubSonic.Utilities
Imports System
Imports GalmelioDal
Imports BriteRix.DAL
Imports System.ServiceModel.Description
Namespace DAL

<Obsolete("Este service agora está em GalmelioServices.GLOBAL_.GamaIPService", True)>
Public Class GamaIPService
End Class

End Namespace
