' Holds one curricular activity: its key, start and end dates as strings, designation and
' objectives.
Namespace DALDTOs
Public Class DTOActividadeCurricularMISI

    Property PK_ActividadeCurricularMISI As Integer
    Property Data_Inicio As String
    Property Data_Fim As String
    Property Designacao_Actividade As String
    Property Objectivos_Actividade As String


    Sub New(ByVal PKActividadeCurricularMISI As Integer, ByVal DataInicio As String, ByVal DataFim As String, ByVal DesignacaoActividade As String, ByVal ObjectivosActividade As String)
        Me.PK_ActividadeCurricularMISI = PKActividadeCurricularMISI
        ' Writing the auto-property backing fields such as _Data_Inicio has the same effect as
        ' assigning the properties, since their accessors do nothing else.
        Me._Data_Inicio = DataInicio
        Me._Data_Fim = DataFim
        Me._Designacao_Actividade = DesignacaoActividade
        Me._Objectivos_Actividade = ObjectivosActividade

    End Sub

End Class

End Namespace
