Imports Galmelio.MOD.Classes.DTO
Imports System.Data.SqlClient
Imports Galmelio.MOD.Classes
Imports BriteRix.UPDATES_SCRIPTS
Imports Galmelio.MOD.Classes.BO
Imports SisoDb
Imports BriteRix.Pendencias_Disciplinas_PlanosEstudo_dal
Imports GalmelioServices.UOW.SISO

Partial Public Class Actualizacoes_Scripts_Disciplinas
End Class
