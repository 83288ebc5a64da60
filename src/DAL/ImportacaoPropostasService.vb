' Stores and reads records that tie a class, a proposal moment and an interim flag to a meeting
' date. The same methods also reach the module lines linked to those records. Saving first looks
' up an existing record by class, moment and flag, then overwrites it and writes a change row with
' the teacher. When the date changed, saving also moves matching grade dates on linked module
' lines from the old date to the new one. Where no record or date is found, the methods return 0
' as key and 1 January 1900 as date.
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
Public Class ImportacaoPropostasService

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Returns the key and date from the first row matching class, moment and flag, or (0,
    ''' 1900-01-01) when no row matches. The interim flag goes into the SQL text as a literal 1 or
    ''' 0, not as a parameter.
    ''' </summary>
    Public Function GetImportacaoPropostas_PK_e_DataReuniao(FKTurma As Integer, FKMomentoProposta As Integer, Intercalar As Boolean) As Tuple(Of Integer, Date)

        Dim DataReuniao As Date = New Date(1900, 1, 1).Date
        Dim FKImportacao As Integer = 0

        Dim SQL = "SELECT " & ImportacaoPropostum.Pk_ImportacaoPropostaColumn.QualifiedName & ", " & ImportacaoPropostum.DataReuniaoColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.ImportacaoPropostum & " "
        SQL &= "WHERE (" & ImportacaoPropostum.Fk_TurmaColumn.QualifiedName & " = @FKTurma) AND (" & ImportacaoPropostum.Fk_MomentoPropostaColumn.QualifiedName & " = @FKMomentoProposta) AND (" & ImportacaoPropostum.PropostaIntercalarColumn.QualifiedName & " = " & If(Intercalar, 1, 0) & ") "
        Dim dt = Q(BdItem.Profissional, SQL, Parameter("FKTurma", FKTurma), Parameter("FKMomentoProposta", FKMomentoProposta))
        If dt.Rows.Count > 0 Then
            FKImportacao = dt.Rows(0).Try("Pk_ImportacaoProposta", 0)
            DataReuniao = dt.Rows(0).Try(Of Date)("DataReuniao", New Date(1900, 1, 1)).Date
        End If

        Return Tuple.Create(FKImportacao, DataReuniao.Date)
    End Function
    ''' <summary>
    ''' No 1900 fallback is applied here, so the result is whatever date the loaded entity holds for
    ''' this key.
    ''' </summary>
    Public Function GetDataReuniaoImportacaoPropostas(FKImportacaoPropostas As Integer) As Date

        Dim objItem As New ImportacaoPropostum(FKImportacaoPropostas)
        Return objItem.DataReuniao.Date

    End Function
    Public Function SaveImportacaoProposta(FKTurma As Integer, FKMomentoProposta As Integer, DataReuniao As Date, FKProfessor As Integer, UtilizadorLOG As String, AlterouDataReuniao As Boolean, EnderecoIP As String, Intercalar As Boolean) As Integer

        ' Reusing the looked-up key means a repeated save for the same class, moment and flag
        ' writes to the same record.
        Dim FKImportacao As Integer = GetImportacaoPropostas_PK_e_DataReuniao(FKTurma, FKMomentoProposta, Intercalar).Item1
        Dim DataReuniaoAntiga As Date = New Date(1900, 1, 1).Date


        Dim objItem As New ImportacaoPropostum(FKImportacao)
        ' The old date is only captured for an existing record, so for a key of 0 it stays
        ' 1900-01-01.
        If (FKImportacao > 0) Then
            DataReuniaoAntiga = objItem.DataReuniao.Date
        End If
        objItem.Fk_Turma = FKTurma
        objItem.Fk_MomentoProposta = FKMomentoProposta
        objItem.DataReuniao = DataReuniao.Date
        objItem.PropostaIntercalar = Intercalar
        objItem.Save(UtilizadorLOG)
        ' The key is read after Save so that the change row and the grade update below use the
        ' stored record's key.
        FKImportacao = objItem.Pk_ImportacaoProposta

        'ALTERACOES DESTA MESMA REUNIAO
        Dim objAcao As New ImportacaoPropostaAlteracao(0)
        ' Each call adds one change row, even when the date did not change.
        objAcao.Fk_ImportacaoProposta = FKImportacao
        objAcao.DataReuniaoAlterada = DataReuniao.Date
        objAcao.Fk_Professor = FKProfessor
        objAcao.Save(UtilizadorLOG)


        'SE ALTEROU A DATA ACTUALIZA A DATA NAS NOTAS QUE POSSUIRAM ESTA DATA
        If (AlterouDataReuniao = True) Then

            ' Both the caller's flag and a real difference between dates are required before any
            ' log is written or any grade is touched.
            If (DataReuniaoAntiga.Date <> DataReuniao.Date) Then

                If (FKImportacao > 0) Then
                    'guarda log
                    Dim objLog As New LogService
                    objLog.SaveLog("ALTEROU DATA DA REUNIAO AVALIACAO - PROPOSTAS", EnderecoIP, "Alerou a data de '" & DataReuniaoAntiga.ToShortDateString & "' para '" & DataReuniao.ToShortDateString & "' da turma PK:" & FKTurma & "", "", Nothing, UtilizadorLOG, FKImportacao)


                    Dim SQL As String = "SELECT " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " "
                    SQL &= "FROM " & Tables.LinhaMatriculaModulo & " "
                    ' Only lines that have a grade date are fetched, and the match against the old
                    ' date is checked per row below.
                    SQL &= "WHERE (" & LinhaMatriculaModulo.Fk_ImportacaoPropostaColumn.QualifiedName & " =  @PK) AND (NOT " & LinhaMatriculaModulo.DataNotaColumn.QualifiedName & " IS NULL)"


                    Dim dt As DataTable = Q(BdItem.Profissional, SQL, Parameter("PK", FKImportacao))

                    For Each row As DataRow In dt.Rows

                        Dim PKLinhaModulo As Integer = row.Try("Pk_LinhaMatriculaModulo", 0)
                        Dim objItemModulo As New LinhaMatriculaModulo(PKLinhaModulo)
                        If (objItemModulo.IsNew) Then
                            Continue For
                        Else

                            ' Lines whose grade date differs from the old meeting date are left
                            ' unchanged.
                            If (objItemModulo.DataNota.Date <> DataReuniaoAntiga.Date) Then
                                Continue For
                            Else
                                objItemModulo.DataNota = DataReuniao.Date
                                ' The user name is cut to 50 characters for this save only.
                                objItemModulo.Save(Left(UtilizadorLOG, 50))

                            End If

                        End If

                    Next

                End If

            End If

        End If

        Return FKImportacao

    End Function
    ''' <summary>
    ''' A key of 0 returns an empty list without querying. Otherwise every linked line is returned,
    ''' whether or not it has a grade date.
    ''' </summary>
    Public Function GetLinhaMatricModulosDaImportacaoProposta(FKImportacaoProposta As Integer) As List(Of Integer)
        Dim lista As New List(Of Integer)
        If (FKImportacaoProposta = 0) Then Return lista


        Dim SQL = "SELECT " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " "
        SQL &= "FROM " & Tables.LinhaMatriculaModulo & " "
        SQL &= "WHERE (" & LinhaMatriculaModulo.Fk_ImportacaoPropostaColumn.QualifiedName & " = @FKImportacaoProposta ) "
        Dim dt As DataTable = Q(BdItem.Profissional, SQL, Parameter("FKImportacaoProposta", FKImportacaoProposta))

        lista = dt.ColumnAsList("Pk_LinhaMatriculaModulo")

        Return lista

    End Function
    ''' <summary>
    ''' Follows the module line to its import record. Returns 1900-01-01 when there is no link, the
    ''' link is 0, or the record has no meeting date.
    ''' </summary>
    Public Function GetDataImportouNotaProposta(FKLinhaMatriculaModulo As Integer) As Date

        Dim objItemModulo As New LinhaMatriculaModulo(FKLinhaMatriculaModulo)
        If (objItemModulo.Fk_ImportacaoPropostaHasValue AndAlso objItemModulo.Fk_ImportacaoProposta > 0) Then
            Dim objItem As New ImportacaoPropostum(objItemModulo.Fk_ImportacaoProposta)
            If (objItem.DataReuniaoHasValue) Then Return objItem.DataReuniao.Date

            Return New Date(1900, 1, 1).Date
        Else
            Return New Date(1900, 1, 1).Date

        End If

    End Function

End Class
End Namespace
