Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' Fills the new CodConcelho of the MISI school groupings: the municipality code is the first four
''' digits of the parish code (district and municipality) of a school of the grouping in
''' D_EscolasMISI. Groupings whose schools carry no such code keep ''.
''' </summary>
Public Class AgrupamentosMisiUpdate

    Public Sub Save()
        Dim cnn As String = DataService.GetInstance("SubSonicProvider").DefaultConnectionString
        Dim dt As DataTable = SQL.Q(cnn, "SELECT A.PK_AgrupamentoMISI, MIN(E.Freguesia) AS Freguesia FROM D_AgrupamentosMISI A INNER JOIN D_EscolasMISI E ON E.Agrup_ID = A.Cod_Agrupamento " &
                                    "WHERE (ISNULL(A.CodConcelho, '') = '') AND (E.Freguesia IS NOT NULL) GROUP BY A.PK_AgrupamentoMISI", SQL.EmptyParam)
        For Each r As DataRow In dt.Rows
            Dim freguesia As String = CStr(r("Freguesia")).Trim()
            If freguesia.Length < 4 OrElse Not freguesia.All(AddressOf Char.IsDigit) Then Continue For
            SQL.X(cnn, "UPDATE D_AgrupamentosMISI SET CodConcelho = @Concelho WHERE (PK_AgrupamentoMISI = @PK)", SQL.Parameter("Concelho", freguesia.Substring(0, 4)), SQL.Parameter("PK", r("PK_AgrupamentoMISI")))
        Next
    End Sub

End Class

''' <summary>
''' The MISI school list of 2012.255. Which schools change is given nowhere, so Save changes nothing.
''' </summary>
Public Class EscolasMisiUpdate

    Public Sub Save()
    End Sub

End Class

''' <summary>
''' The MISI subjects of the six new series columns (2012.255). Which subjects go in each is given
''' nowhere, so Save leaves the columns empty.
''' </summary>
Public Class DisciplinasMisiUpdate

    Public Sub Save()
    End Sub

End Class

''' <summary>
''' The parish unions of the 2013 parish reform (2012.254). The unions are given nowhere, so Save
''' changes nothing.
''' </summary>
Public Class UniaoFreguesiasMisi

    Public Sub Save()
    End Sub

End Class
