' Holds one entry of a student's dossier linked to an enrolment through FK_MatriculaFCTPAP:
' registration date, subject, file name and an attached file as bytes. Values are supplied once
' through the constructor and then read or replaced through field-backed properties.
Namespace DALDTOs
Public Class DTODossierAlunoFCTPAP

    ''' <summary>
    ''' All six values are required; there is no parameterless constructor, so an entry cannot be
    ''' built field by field from scratch.
    ''' </summary>
    Public Sub New(PKDossierAluno As Integer, FKMatriculaFCTPAP As Integer, DataRegisto As String, AssuntoRegisto As String, NomeFicheiro As String, FicheiroAnexo As Byte())
        _PK_DossierAluno = PKDossierAluno
        _FK_MatriculaFCTPAP = FKMatriculaFCTPAP
        _Data_Registo = DataRegisto
        _Assunto_Registo = AssuntoRegisto
        _Nome_Ficheiro = NomeFicheiro
        ' The attachment array is stored by reference, so the caller and this object share the
        ' same bytes; a Nothing attachment is kept as Nothing.
        _Ficheiro_Anexo = FicheiroAnexo
    End Sub

    Private _PK_DossierAluno As Integer
    Public Property PK_DossierAluno() As Integer
        Get
            Return _PK_DossierAluno
        End Get
        Set(ByVal value As Integer)
            _PK_DossierAluno = value
        End Set
    End Property

    Private _FK_MatriculaFCTPAP As Integer
    Public Property FK_MatriculaFCTPAP() As Integer
        Get
            Return _FK_MatriculaFCTPAP
        End Get
        Set(ByVal value As Integer)
            _FK_MatriculaFCTPAP = value
        End Set
    End Property

    ''' <summary>
    ''' Data_Registo is a String, so date comparisons or sorting on it follow text order, not
    ''' calendar order, unless the caller converts it first.
    ''' </summary>
    Private _Data_Registo As String
    Public Property Data_Registo() As String
        Get
            Return _Data_Registo
        End Get
        Set(ByVal value As String)
            _Data_Registo = value
        End Set
    End Property

    Private _Assunto_Registo As String
    Public Property Assunto_Registo() As String
        Get
            Return _Assunto_Registo
        End Get
        Set(ByVal value As String)
            _Assunto_Registo = value
        End Set
    End Property

    Private _Nome_Ficheiro As String
    Public Property Nome_Ficheiro() As String
        Get
            Return _Nome_Ficheiro
        End Get
        Set(ByVal value As String)
            _Nome_Ficheiro = value
        End Set
    End Property

    Private _Ficheiro_Anexo As Byte()
    Public Property Ficheiro_Anexo() As Byte()
        Get
            Return _Ficheiro_Anexo
        End Get
        Set(ByVal value As Byte())
            _Ficheiro_Anexo = value
        End Set
    End Property

End Class
End Namespace
