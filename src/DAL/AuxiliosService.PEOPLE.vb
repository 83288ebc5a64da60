Imports System.Runtime.InteropServices.WindowsRuntime
Imports GalmelioServices
Imports BriteRix.DAL
Imports GalmelioMais.Core.Extensions
Imports BriteRix.DALDTOs

Namespace DAL
Partial Public Class AuxiliosService


End Class
End Namespace
