Imports ServiceStack.Text

''' <summary>Reads the settings that a class keeps in M_Turma.DadosExtra.</summary>
Public Interface IDadosExtraTurmaService
    ''' <summary>The settings of type T in the class's DadosExtra, or new defaults when it holds none.</summary>
    Function [Get](Of T As New)(dadosExtra As String) As T
End Interface

''' <summary>
''' DadosExtra is a JSON object of JSON strings, one per kind of setting; a kind is kept under the
''' name of its type (ConfigTurmaAvaliacao, ConfigTurmaAvaliacaoSemestres).
''' </summary>
Public Class DadosExtraTurmaProfissionalService
    Implements IDadosExtraTurmaService

    Private Function [Get](Of T As New)(dadosExtra As String) As T Implements IDadosExtraTurmaService.Get
        Dim dic = JsonSerializer.DeserializeFromString(Of Dictionary(Of String, String))(dadosExtra)
        Dim valor As String = Nothing
        If dic Is Nothing OrElse Not dic.TryGetValue(GetType(T).Name, valor) Then Return New T
        Dim config = JsonSerializer.DeserializeFromString(Of T)(valor)
        Return If(config Is Nothing, New T, config)
    End Function

End Class
