Imports System.Data.SqlClient
Imports System.Threading
Imports System.Web.Configuration
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports UpdatesProfissional

Class Prof_2012716
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Function Version() As String
        Return "2012.716"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 10, 21, 12, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Adiciona coluna FK_PaisEmissorDoc para armazenar o nacionalidade do documento de identificacao
        If CriaCampo("SubSonicProvider", "FK_PaisEmissorDoc", "D_EncarregadoEducacao", "INT NULL", Nothing) Then
            ' Se a coluna acabou de ser criada e é uma escola portuguesa, definir como Portugal por defeito
            ' (os tipos 1 - CC, 4 - Autorização de residencia, 5 - Titulo de residencia são para Portugal)
            If EscolaDePortugal() Then
                ' Only rows with document types 1, 4 or 5 are set. Every other guardian row keeps
                ' NULL in the new INT NULL column. Because this sits inside the creation check, a
                ' re-run never overwrites values saved later.
                SQL.X(BdItem.COMUM, "UPDATE D_EncarregadoEducacao SET FK_PaisEmissorDoc = 620 WHERE TipoDocumentoIdentificacao IN (1, 4, 5)", SQL.EmptyParam)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any culture that is not Brazilian Portuguese or Mexican Spanish counts as Portugal.
    ''' </summary>
    Private Shared Function EscolaDePortugal() As Boolean
        Dim uiCulture As String = ""

        ' An error reading the globalization section is swallowed, and the current thread's UI
        ' culture is used instead.
        Try
            Dim config = TryCast(WebConfigurationManager.GetSection("system.web/globalization"), GlobalizationSection)
            If config IsNot Nothing Then
                uiCulture = config.UICulture
            End If
        Catch
            ' Erro ao ler a secção de globalização, não faz nada
        End Try

        If String.IsNullOrEmpty(uiCulture) Then
            uiCulture = Thread.CurrentThread.CurrentUICulture.Name
        End If
        uiCulture = uiCulture.ToLower()

        ' This is a lowercase substring test. "pt-BR" gives False, while "pt-PT" or "en-US" give
        ' True. An empty culture name also gives True.
        Return Not (uiCulture.Contains("pt-br") OrElse uiCulture.Contains("es-mx"))
    End Function
End Class
