' Carries one individual support-lesson summary together with its absence records, schedule hours
' and two numbering flags. The full constructor fills every property at once, while the empty one
' leaves them at defaults for callers to set one by one. DataInicio and DataTermo are rebuilt on
' each call from the stored day and hour strings, so they follow later changes to those
' properties.
Imports System.Collections.Generic
Imports GalmelioMais.Core

Namespace DALDTOs
Public Class DTOSumarioApoioIndividual
    Public Property Pk_SumarioApoio As Integer
    Public Property DataSumario As Date
    Public Property DataSumarioTexto As String
    Public Property Fk_TempoLectivo As Integer
    Public Property NumeroSumario As Integer
    Public Property DescricaoSumario As String
    Public Property DataGravacao As Date
    Public Property Grupo As String

    Public Property Fk_Professor As Integer
    Public Property Fk_Disciplina As Integer

    Public Sub New(PKSumarioApoio As Integer, DataSumario As Date, DataSumarioTexto As String, FKTempoLectivo As Integer, NumeroSumario As Integer, DescricaoSumario As String, DataGravacao As Date, Grupo As String, FKProfessor As Integer, FKDisciplina As Integer, listaFaltas As List(Of DTOSumarioFaltaApoio), semNum As Boolean, semNumGestao As Boolean, horaInicio As String, horaTermo As String)
        Pk_SumarioApoio = PKSumarioApoio
        Me.DataSumario = DataSumario
        Me.DataSumarioTexto = DataSumarioTexto
        Fk_TempoLectivo = FKTempoLectivo
        Me.NumeroSumario = NumeroSumario
        Me.DescricaoSumario = DescricaoSumario
        Me.DataGravacao = DataGravacao
        Me.Grupo = Grupo

        Me.Fk_Professor = FKProfessor
        Me.Fk_Disciplina = FKDisciplina
        ' Keeps the caller's list instance, so items added to that list afterwards also appear
        ' here.
        Me.ListaFaltas = listaFaltas
        Me.SemNumeracao = semNum
        Me.NumeracaoCanceladaPelaGestao = semNumGestao
        Me.HoraInicio = horaInicio
        Me.HoraTermo = horaTermo

    End Sub

    ''' <summary>
    ''' Leaves ListaFaltas and all strings Nothing, integers 0 and dates Date.MinValue, so
    ''' HoraInicio and HoraTermo must be set before DataInicio or DataTermo is used.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Property ListaFaltas As List(Of DTOSumarioFaltaApoio)
    Public Property HoraInicio As String
    Public Property HoraTermo As String

    Public Function DataInicio() As Date
        ' Only the calendar day of DataSumario is kept, dropping any time part, before HoraInicio
        ' is passed to AddTime.
        Return DataSumario.Date.AddTime(HoraInicio)
    End Function

    Public Function DataTermo() As Date
        Return DataSumario.Date.AddTime(HoraTermo)
    End Function

    Public Property SemNumeracao As Boolean
    Public Property NumeracaoCanceladaPelaGestao As Boolean
End Class

End Namespace
