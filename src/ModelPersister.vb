Imports ServiceStack.Text

''' <summary>
''' Keeps the models that take long to build (the class management map, the gender chart data) in
''' the SisoDb store as JSON, one per key supplement (the type's name and the school year), so that
''' Load finds them again without rebuilding them.
''' </summary>
Friend NotInheritable Class ModelPersister

    Private Sub New()
    End Sub

    ''' <summary>One stored model: its Guid, its key supplement and its JSON.</summary>
    Public Class ModeloGuardado
        Public Property Id As Integer
        Public Property Guid As Guid
        Public Property KeySuplement As String
        Public Property Json As String
    End Class

    ''' <summary>The models stored under the key supplement, by their Guid; empty when there are none.</summary>
    Public Shared Function GetModels(Of T)(keySuplement As String) As Dictionary(Of Guid, T)
        Using session = SisoDB.GetSession
            Return session.Query(Of ModeloGuardado)().Where(Function(m) m.KeySuplement = keySuplement).ToDictionary(Function(m) m.Guid, Function(m) JsonSerializer.DeserializeFromString(Of T)(m.Json))
        End Using
    End Function

    ''' <summary>Stores the model under the key supplement with the given Guid, replacing what that key held.</summary>
    Public Shared Sub UpsertWithKeySuplement(Of T)(model As T, id As Guid, keySuplement As String)
        Using session = SisoDB.GetSession
            Dim guardado = session.Query(Of ModeloGuardado)().Where(Function(m) m.KeySuplement = keySuplement).FirstOrDefault
            If guardado Is Nothing Then
                session.Insert(New ModeloGuardado With {.Guid = id, .KeySuplement = keySuplement, .Json = JsonSerializer.SerializeToString(model)})
            Else
                guardado.Guid = id
                guardado.Json = JsonSerializer.SerializeToString(model)
                session.Update(guardado)
            End If
        End Using
    End Sub

End Class
