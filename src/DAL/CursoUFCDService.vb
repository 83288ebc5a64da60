Imports System.Reflection
Imports SubSonic

Namespace DAL
''' <summary>
''' The UFCD (short training units) side of the courses: the units' catalogue of a training area
''' (C_Cursos_UFCD_Profissional) and the removal of a school's own, unofficial course.
''' </summary>
Public Class CursoUFCDService

    ''' <summary>
    ''' Fills the catalogue of training area AreaFormacao (e.g. "213") with its units: runs the
    ''' area's catalogue steps, the classes AREA_UFCD_&lt;area&gt; and then AREA_UFCD_&lt;area&gt;_V2,
    ''' _V3 ... in order, on the main database, with VersaoAtualizacao as their log label. Each
    ''' step checks by itself what is already there, so a rerun adds nothing. An area without
    ''' steps is left as it is.
    ''' </summary>
    Public Sub CreateUFCDs(ByVal AreaFormacao As String, ByVal VersaoAtualizacao As String)
        Dim prefixo As String = "AREA_UFCD_" & AreaFormacao.Trim()
        Dim passos = GetType(CursoUFCDService).Assembly.GetTypes() _
            .Where(Function(t) t.Name = prefixo OrElse (t.Name.StartsWith(prefixo & "_V") AndAlso IsNumeric(t.Name.Substring(prefixo.Length + 2)))) _
            .OrderBy(Function(t) If(t.Name = prefixo, 0, CInt(t.Name.Substring(prefixo.Length + 2))))
        For Each passo As Type In passos
            For Each m As MethodInfo In passo.GetMethods(BindingFlags.Public Or BindingFlags.Static).Where(Function(x) x.Name.StartsWith("CriaAreaUFCD_") AndAlso x.GetParameters().Length = 2).OrderBy(Function(x) x.Name)
                m.Invoke(Nothing, New Object() {"SubSonicProvider", VersaoAtualizacao})
            Next
        Next
    End Sub

    ''' <summary>
    ''' Deletes an unofficial course (its classes are already gone): the subjects' module links
    ''' (C_ModuloDisciplina) and distributions (C_DistribuicaoCurricular) of its curricular
    ''' matrices, the matrices, and the course itself.
    ''' </summary>
    Public Sub DeleteCursoNaoOficial(ByVal IDCurso As Integer)
        Dim matrizes As List(Of Integer) = DB.Select(MatrizCurricular.Columns.Pk_MatrizCurricular).From(MatrizCurricular.Schema) _
            .Where(MatrizCurricular.Columns.Fk_Curso).IsEqualTo(IDCurso) _
            .ExecuteDataSet().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToList()
        For Each idMatriz As Integer In matrizes
            ActiveRecord(Of ModuloDisciplina).Delete(ModuloDisciplina.Columns.Fk_MatrizCurricular, idMatriz)
            ActiveRecord(Of DistribuicaoCurricular).Delete(DistribuicaoCurricular.Columns.Fk_MatrizCurricular, idMatriz)
            ActiveRecord(Of MatrizCurricular).Delete(idMatriz)
        Next
        ActiveRecord(Of Curso).Delete(IDCurso)
    End Sub

End Class
End Namespace
