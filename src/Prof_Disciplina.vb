' Small data holders for course setup. DisciplinasContext groups subject names with a map from
' integer keys to integer lists, DiscCientifica pairs a subject with whole hours, and Modulo holds
' a module key, its order and hours that may be fractional.
Imports System.Data.SqlClient

Public Class DisciplinasContext
    Public ReadOnly ListaDisciplinas As List(Of String)
    Public ReadOnly ListaDiscModulos As Dictionary(Of Integer, List(Of Integer))

    ''' <summary>
    ''' Starts with empty collections, so a default instance needs no null checks.
    ''' </summary>
    Public Sub New()
        ListaDisciplinas = New List(Of String)()
        ListaDiscModulos = New Dictionary(Of Integer, List(Of Integer))()
    End Sub

    ''' <summary>
    ''' Stores the given instances, not copies, so later changes by the caller show here; ReadOnly
    ''' only blocks reassigning the fields.
    ''' </summary>
    Public Sub New(listaDisciplinas As List(Of String), listaDiscModulos As Dictionary(Of Integer, List(Of Integer)))
        Me.ListaDisciplinas = listaDisciplinas
        Me.ListaDiscModulos = listaDiscModulos
    End Sub
End Class

Public Class DiscCientifica
    Public ReadOnly Disc As Disciplina
    Public ReadOnly Horas As Integer

    Public Sub New(disc As Disciplina, horas As Integer)
        Me.Disc = disc
        Me.Horas = horas
    End Sub
End Class

Public Class Modulo
    Public ReadOnly PkModulo As Integer
    Public ReadOnly Ordem As Integer
    Public ReadOnly Horas As Double

    Public Sub New(pkModulo As Integer, ordem As Integer, horas As Double)
        Me.PkModulo = pkModulo
        Me.Ordem = ordem
        Me.Horas = horas
    End Sub
End Class
