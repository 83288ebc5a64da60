''' <summary>
''' Declares an update that runs for one school and exposes its creation time.
''' </summary>
Public Interface IUpdateBD
    Sub Run(ByVal pkEscola As Integer)
    ReadOnly Property CreatedOn As DateTime
End Interface
