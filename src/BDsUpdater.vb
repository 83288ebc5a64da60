Imports System.Reflection

''' <summary>
''' Runs this library's update steps (the IUpdateBD classes) for one school, each once, in the order
''' of their CreatedOn. A step that throws is reported in Erro, one line per failed step.
''' </summary>
Public Class BDsUpdater

    Private ReadOnly _IDEscola As Integer

    ''' <summary>What failed in the last Run: one line per step, empty when every step ran.</summary>
    Public Property Erro As String = ""

    Public Sub New(ByVal IDEscola As Integer)
        _IDEscola = IDEscola
    End Sub

    ''' <summary>
    ''' The steps of this library, one instance per class, ordered by CreatedOn.
    ''' </summary>
    Public Shared Function DaPassos() As List(Of IUpdateBD)
        Return (From t In GetType(BDsUpdater).Assembly.GetTypes()
                Where GetType(IUpdateBD).IsAssignableFrom(t) AndAlso t.IsClass AndAlso Not t.IsAbstract
                Select DirectCast(Activator.CreateInstance(t, True), IUpdateBD)) _
               .OrderBy(Function(p) p.CreatedOn).ThenBy(Function(p) p.GetType().Name).ToList()
    End Function

    ''' <summary>
    ''' Runs the steps created in year DesdeAno or later (0: all steps). ParaNoPrimeiroErro stops
    ''' at the first step that fails; otherwise the later steps still run.
    ''' </summary>
    Public Sub Run(ByVal DesdeAno As Integer, ByVal ParaNoPrimeiroErro As Boolean)
        Erro = ""
        ' The schema helpers that are no step (CriaTabelasHabilitacao and the like: no version, a
        ' Run of their own) make what the steps rely on, so they run first, each time.
        For Each t In GetType(BDsUpdater).Assembly.GetTypes().Where(Function(x) GetType(AtualizacaoHelper).IsAssignableFrom(x) AndAlso Not x.IsAbstract AndAlso Not GetType(IUpdateBD).IsAssignableFrom(x))
            Try
                t.GetMethod("Run", Type.EmptyTypes).Invoke(Activator.CreateInstance(t, True), Nothing)
            Catch ex As Exception
                Erro &= t.Name & ": " & ex.GetBaseException().Message & vbCrLf
            End Try
        Next
        For Each passo In DaPassos()
            If passo.CreatedOn.Year < DesdeAno Then Continue For
            Try
                passo.Run(_IDEscola)
            Catch ex As Exception
                Erro &= passo.GetType().Name & ": " & ex.GetBaseException().Message & vbCrLf
                If ParaNoPrimeiroErro Then Exit For
            End Try
        Next
    End Sub

End Class
