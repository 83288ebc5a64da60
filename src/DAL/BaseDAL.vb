Namespace DAL
''' <summary>The base of the data services (ImpressoesServiceNew derives from it); the services call no member of it.</summary>
Public MustInherit Class BaseDAL
End Class
End Namespace
