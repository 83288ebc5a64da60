''' <summary>
''' Builds a fixed table of four contiguous integer ranges covering 1 to 20, each with an Ordem rank
''' and a Positivas flag. It also formats a range's end points as text.
''' </summary>
Public Class Helpers

    ''' <summary>
    ''' Builds a new list on each call, ordered by Ordem from 0 to 3.
    ''' </summary>
    Public Shared Function GetClassesNotas() As List(Of ClassesNotas)
        Dim Resultado As New List(Of ClassesNotas)
        ' Range 0 covers 1 to 9 and is the only one with Positivas set to False.
        Resultado.Add(New ClassesNotas() With {
                                       .Gama = {1, 2, 3, 4, 5, 6, 7, 8, 9}.ToList(),
                                       .Ordem = 0,
                                       .Positivas = False
                                        })

        Resultado.Add(New ClassesNotas() With {
                                       .Gama = {10, 11, 12, 13}.ToList(),
                                       .Ordem = 1,
                                       .Positivas = True
                                        })
        Resultado.Add(New ClassesNotas() With {
                                       .Gama = {14, 15, 16, 17}.ToList(),
                                       .Ordem = 2,
                                       .Positivas = True
                                        })
        Resultado.Add(New ClassesNotas() With {
                                       .Gama = {18, 19, 20}.ToList(),
                                       .Ordem = 3,
                                       .Positivas = True
                                        })
        Return Resultado

    End Function

    Public Class ClassesNotas
        Public Property Ordem As Integer
        Public Property Gama As List(Of Integer)
        Public Property Positivas As Boolean
        Public Function Descricao() As String
            ' Reports the first and last items of Gama, so Gama must hold at least one item; for
            ' Ordem 1 this gives [10-13].
            Return "[" & Gama.Item(0) & "-" & Gama.Item(Gama.Count - 1) & "]"
        End Function
    End Class

End Class
