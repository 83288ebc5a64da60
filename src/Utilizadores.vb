' Holds before-and-after records of professor user accounts and reads back a persisted snapshot of
' them. Historico pairs each original and new professor ID, user ID, login and password with the
' method, origin application, profile list and the professor's name and email; BigDataForMP
' bundles a list of these with a query string, and GetSerializedModel loads a BigDataForMP stored
' under the key Profissional-Utilizadores through ModelPersister.
Imports BriteRix.Database
Imports SubSonic
Imports GalmelioUpdater.API

Public Class Utilizadores
    Dim cnnP As String
    Dim lHistoria As New List(Of Historico)
    Dim Equivalencia As New Dictionary(Of Integer, Integer)

    Dim ExisteTabela_PCalendarioReunioesProfissional As Boolean = False
    Public Class Historico
        ''' <summary>
        ''' The thirteen values are positional, with Integers and Strings side by side, so swapping
        ''' two arguments still compiles.
        ''' </summary>
        Public Sub New(ByVal IDProfessorOriginal As Integer, ByVal IDProfessorNovo As Integer, ByVal LogInOriginal As String, ByVal LogInNovo As String, ByVal PasswordOriginal As String, ByVal PasswordNova As String, ByVal Metodo As String, ByVal IDUtilizadorOriginal As Integer, ByVal IDUtilizadorNovo As Integer, ByVal AplicacaoOrigem As String, ByVal ListaPerfis As String, ByVal NomeProfessor As String, ByVal EmailProfessor As String)
            Me.IDProfessorOriginal = IDProfessorOriginal
            Me.IDProfessorNovo = IDProfessorNovo
            Me.LogInOriginal = LogInOriginal
            Me.LogInNovo = LogInNovo
            Me.PasswordOriginal = PasswordOriginal
            Me.PasswordNova = PasswordNova
            Me.Metodo = Metodo
            Me.IDUtilizadorOriginal = IDUtilizadorOriginal
            Me.IDUtilizadorNovo = IDUtilizadorNovo
            Me.AplicacaoOrigem = AplicacaoOrigem
            Me.ListaPerfis = ListaPerfis
            Me.NomeProfessor = NomeProfessor
            Me.EmailProfessor = EmailProfessor
        End Sub
        Public Property IDProfessorOriginal As Integer
        Public Property IDProfessorNovo As Integer
        Public Property LogInOriginal As String
        Public Property LogInNovo As String
        Public Property PasswordOriginal As String
        Public Property PasswordNova As String
        Public Property Metodo As String
        Public Property IDUtilizadorOriginal As Integer
        Public Property IDUtilizadorNovo As Integer
        Public Property AplicacaoOrigem As String
        Public Property ListaPerfis As String
        Public Property NomeProfessor As String
        Public Property EmailProfessor As String
    End Class
    Private Class UtilizadorAlunos
        Public Sub New(ByVal LogIn As String, ByVal ID As Integer, ByVal Password As String, ByVal Perfis As String)
            Me.LogIn = LogIn
            Me.ID = ID
            Me.Password = Password
            Me.Perfis = Perfis
        End Sub
        Public Property LogIn As String
        Public Property ID As Integer
        Public Property Password As String
        Public Property Perfis As String
    End Class

    Public Class BigDataForMP
        ''' <summary>
        ''' The list reference given is stored as is, so later changes to that list show through the
        ''' Historico property.
        ''' </summary>
        Public Sub New(ByVal Historico As List(Of Utilizadores.Historico), ByVal Query As String)
            Me.Historico = Historico
            Me.Query = Query
        End Sub
        Public Property Historico As List(Of Utilizadores.Historico)
        Public Property Query As String
    End Class

    Public Function GetSerializedModel() As BigDataForMP
        ' FirstOrDefault takes the first stored model, or Nothing when the key has none, so
        ' callers must handle Nothing.
        Return ModelPersister.GetModels(Of BigDataForMP)("Profissional-Utilizadores").Values.FirstOrDefault
    End Function
End Class
