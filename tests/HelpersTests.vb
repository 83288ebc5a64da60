''' <summary>
''' Checks that the grade bands, taken by Ordem, cover grades 1 to 20 in sequence, read as four
''' ranges, and that only the first band counts as not positive.
''' </summary>
Public Class HelpersTests

    <Fact>
    Public Sub TheGradeBandsCoverOneToTwentyInOrder()
        Dim bandas = BriteRix.Helpers.GetClassesNotas()
        Assert.Equal(Enumerable.Range(1, 20), bandas.OrderBy(Function(b) b.Ordem).SelectMany(Function(b) b.Gama))
        Assert.Equal({"[1-9]", "[10-13]", "[14-17]", "[18-20]"}, bandas.Select(Function(b) b.Descricao()))
        Assert.False(bandas(0).Positivas)
        Assert.True(bandas.Skip(1).All(Function(b) b.Positivas))
    End Sub

End Class
