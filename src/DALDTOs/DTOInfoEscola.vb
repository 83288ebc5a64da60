' Holds two school identification strings. They are set through the constructor but stay writable
' through the public properties.
Namespace DALDTOs
    Public Class DTOInfoEscola

        Public Property _NifEscola As String
        Public Property _NomeEscolaImp As String

        Public Sub New(ByVal NifEscola As String, ByVal NomeEscolaImp As String)
            Me._NifEscola = NifEscola
            Me._NomeEscolaImp = NomeEscolaImp
        End Sub

    End Class
End Namespace
