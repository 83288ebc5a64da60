Imports SubSonic

Namespace DAL

End Namespace
