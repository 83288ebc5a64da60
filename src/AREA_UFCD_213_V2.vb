Imports InovarServices
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ServiceModel
Imports SqlRepository
Imports SisoDb
Imports GalmelioMais.Core.Common.IoC
Imports GalmelioMais.Core.Common
Partial Public Class AREA_UFCD_213_V2

End Class
