''' <summary>
''' Declares a read-only view of one student record, with LoadAluno taking a processo number as the
''' only member that selects which record the properties describe.
''' </summary>
Public Interface IEntidade
#Region "Properties"
    ReadOnly Property PK_Alunos() As Integer
    ReadOnly Property Processo() As Integer
    ReadOnly Property Nome() As String
    ''' <summary>
    ''' DataNascimento is typed String, not Date, while BI and the fiscal numbers are Integer.
    ''' </summary>
    ReadOnly Property DataNascimento() As String
    ReadOnly Property Idade() As Integer
    ReadOnly Property Pai() As String
    ReadOnly Property Mae() As String
    ReadOnly Property N_Benef() As String
    ReadOnly Property Cedula() As String
    ReadOnly Property Passaporte() As String
    ReadOnly Property NIB() As String
    ReadOnly Property BI() As Integer
    ReadOnly Property NFiscal() As Integer
    ReadOnly Property NFiscalPai() As Integer
    ReadOnly Property NFiscalMae() As Integer
    ReadOnly Property Existe() As Boolean
#End Region

#Region "Functions"
    Sub LoadAluno(ByVal processo As Integer)
#End Region

End Interface
