''' <summary>
''' Adds seven columns to M_Habilitacao through the inherited CriaCampo, all on the SubSonicProvider
''' connection and all with Nothing as the last argument. The diploma and the certificate each get a
''' document number, a document code and a VARCHAR(4000) field. One further VARCHAR(MAX) column
''' follows them. Run delegates to MotherRun, and ChildRun holds the column list grouped under the
''' existing comments.
''' </summary>
Friend Class Prof_2012601
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.601"

    Public Overrides Function Version() As String
        Version = "2012.601"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            CreatedOn = New Date(2022, 5, 17, 11, 30, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        'Diploma
        Me.CriaCampo("SubSonicProvider", "NumeroDocumentoDiploma", "M_Habilitacao", "VARCHAR(255)", Nothing)
        Me.CriaCampo("SubSonicProvider", "CodigoDocumentoDiploma", "M_Habilitacao", "VARCHAR(255)", Nothing)
        Me.CriaCampo("SubSonicProvider", "PasseJovemDiploma", "M_Habilitacao", "VARCHAR(4000)", Nothing)
        'Certificado
        Me.CriaCampo("SubSonicProvider", "NumeroDocumentoCertificado", "M_Habilitacao", "VARCHAR(255)", Nothing)
        Me.CriaCampo("SubSonicProvider", "CodigoDocumentoCertificado", "M_Habilitacao", "VARCHAR(255)", Nothing)
        Me.CriaCampo("SubSonicProvider", "PasseJovemCertificado", "M_Habilitacao", "VARCHAR(4000)", Nothing)
        'Area experiencia desenvolvida
        Me.CriaCampo("SubSonicProvider", "AreaExperienciasDesenvolvidasPIT", "M_Habilitacao", "VARCHAR(MAX)", Nothing)
    End Sub

End Class
