' Makes sure two annotation rows, with internal codes 5 and 6, exist in D_Averbamento. Each row is
' inserted only when no row with that code is present, so running the step again adds no
' duplicates.
Imports GalmelioMais.Core

Friend Class Prof_2012603
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.603"

    Public Overrides Function Version() As String
        Version = "2012.603"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            CreatedOn = New Date(2022, 7, 12, 10, 15, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' Each tuple holds the internal code, the abbreviation and the full text, in the column
        ' order the INSERT uses.
        Dim dados As New List(Of Tuple(Of Integer, String, String))

        dados.Add(Tuple.Create(5, "PROG", "Progride"))
        dados.Add(Tuple.Create(6, "N/PROG", "Não Progride"))

        Dim str As String = ""
        For Each dado In dados
            str = "SELECT PK_Averbamento FROM D_Averbamento WHERE (CodigoInterno = " & dado.Item1 & ") GROUP BY PK_Averbamento"

            Dim dt = SQL.Q([Shared].BdItem.SubSonicProvider, str, SQL.EmptyParam)

            ' Only a missing code triggers an insert, and an existing row is left unchanged even
            ' if its text differs.
            If dt.Rows.Count = 0 Then
                str = "INSERT INTO D_Averbamento (CodigoInterno, Abreviatura, Averbamento, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) "
                ' Both audit timestamps come from GETDATE on the server, and both creator and
                ' modifier get this step's log label.
                str &= "VALUES (" & dado.Item1 & ", '" & dado.Item2 & "', '" & dado.Item3 & "', GETDATE(), '" & _LogVersao & "', GETDATE(), '" & _LogVersao & "')"

                SQL.X([Shared].BdItem.SubSonicProvider, str, SQL.EmptyParam)

            End If

        Next

    End Sub

End Class
