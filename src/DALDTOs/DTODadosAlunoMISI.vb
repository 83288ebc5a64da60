' Carries one student's record for the MISI export as flat values: enrolment keys, personal and
' contact data, father, mother and EE data, and the CGASS subsidy. The one constructor takes all
' 35 values by position and copies each into its own backing field, and every property is a plain
' get and set over that field. Nothing is validated, converted or cross-checked, so whatever the
' data layer reads is exactly what the export sees. Callers cannot build an empty instance and
' fill it later, because there is no parameterless constructor.
Namespace DALDTOs
''' <summary>
''' DTO usado no estado 14-MISI para exportação de dados dos alunos para Excel/Html.
''' </summary>
''' <remarks></remarks>
Public Class DTODadosAlunoMISI

    ''' <summary>
    ''' Three integer keys: PK_Aluno, PK_Matricula and PK_Turma. Together they locate the student,
    ''' the enrolment and the class the row was read for. Unset integers default to 0, but the
    ''' constructor always assigns all three.
    ''' </summary>
    Private _PK_Aluno As Integer
    Private _PK_Matricula As Integer
    Private _PK_Turma As Integer
    Private _Nome_Aluno As String
    ''' <summary>
    ''' Numero_Processo is an Integer, while Numero_Identificacao on the next line is a String. The
    ''' String keeps the identification value exactly as given, including any leading zeros, which
    ''' an Integer would drop.
    ''' </summary>
    Private _Numero_Processo As Integer
    Private _Numero_Identificacao As String
    ''' <summary>
    ''' Tipo_Identificacao is stored as a raw integer code. Any mapping to a readable label has to
    ''' happen in the consumer.
    ''' </summary>
    Private _Tipo_Identificacao As Integer
    ''' <summary>
    ''' The birth date is kept as a String, not a Date. No parsing or formatting is done here, so
    ''' its format is whatever the caller supplied and consumers must not assume one.
    ''' </summary>
    Private _Data_Nascimento As String
    Private _Nacionalidade_Aluno As String
    Private _Naturalidade_Aluno As String
    Private _Sexo_Aluno As String
    Private _Morada_Aluno As String
    Private _Codigo_Postal As String
    Private _Telefone_Aluno As String
    Private _Email_Aluno As String

    ''' <summary>
    ''' Tem_Pai is independent of the father fields that follow it. The constructor stores those
    ''' fields whatever the flag says, so a consumer must check Tem_Pai itself before using them.
    ''' </summary>
    Private _Tem_Pai As Boolean
    Private _Naturalidade_Pai As String
    Private _Nacionalidade_Pai As String
    ''' <summary>
    ''' Formacao_Pai and Emprego_Pai are integer codes, unlike Profissao_Pai, which is free text.
    ''' The same String/Integer split repeats for the mother and the EE.
    ''' </summary>
    Private _Formacao_Pai As Integer
    Private _Profissao_Pai As String
    Private _Emprego_Pai As Integer

    ''' <summary>
    ''' The mother block mirrors the father block field by field: a Boolean presence flag followed
    ''' by the same five data fields, with the same independence from the flag.
    ''' </summary>
    Private _Tem_Mae As Boolean
    Private _Naturalidade_Mae As String
    Private _Nacionalidade_Mae As String
    Private _Formacao_Mae As Integer
    Private _Profissao_Mae As String
    Private _Emprego_Mae As Integer

    ''' <summary>
    ''' The EE block has no Boolean presence flag like Tem_Pai or Tem_Mae. In its place is the
    ''' integer Codigo_EE, stored as received with no interpretation here.
    ''' </summary>
    Private _Codigo_EE As Integer
    Private _Naturalidade_EE As String
    Private _Nacionalidade_EE As String
    Private _Formacao_EE As Integer
    Private _Profissao_EE As String
    Private _Emprego_EE As Integer

    ''' <summary>
    ''' Subsidio_CGASS is an integer and its companion Numero_SubsidioCGASS is text. Both are stored
    ''' as a pair, but nothing here requires the number to be present when the subsidy value is set.
    ''' </summary>
    Private _Subsidio_CGASS As Integer
    Private _Numero_SubsidioCGASS As String



    ''' <summary>
    ''' Every property setter overwrites its field directly. An instance can therefore be changed
    ''' after construction, and a change made by one holder of the reference is seen by all the
    ''' others.
    ''' </summary>
    Public Property PK_Aluno As Integer
        Get
            Return _PK_Aluno
        End Get
        Set(value As Integer)
            _PK_Aluno = value
        End Set
    End Property

    Public Property PK_Matricula As Integer
        Get
            Return _PK_Matricula
        End Get
        Set(value As Integer)
            _PK_Matricula = value
        End Set
    End Property

    Public Property PK_Turma As Integer
        Get
            Return _PK_Turma
        End Get
        Set(value As Integer)
            _PK_Turma = value
        End Set
    End Property

    Public Property Nome_Aluno As String
        Get
            Return _Nome_Aluno
        End Get
        Set(value As String)
            _Nome_Aluno = value
        End Set
    End Property

    Public Property Numero_Processo As Integer
        Get
            Return _Numero_Processo
        End Get
        Set(value As Integer)
            _Numero_Processo = value
        End Set
    End Property

    Public Property Numero_Identificacao As String
        Get
            Return _Numero_Identificacao
        End Get
        Set(value As String)
            _Numero_Identificacao = value
        End Set
    End Property

    Public Property Tipo_Identificacao As Integer
        Get
            Return _Tipo_Identificacao
        End Get
        Set(value As Integer)
            _Tipo_Identificacao = value
        End Set
    End Property

    Public Property Data_Nascimento As String
        Get
            Return _Data_Nascimento
        End Get
        Set(value As String)
            _Data_Nascimento = value
        End Set
    End Property

    Public Property Nacionalidade_Aluno As String
        Get
            Return _Nacionalidade_Aluno
        End Get
        Set(value As String)
            _Nacionalidade_Aluno = value
        End Set
    End Property

    Public Property Naturalidade_Aluno As String
        Get
            Return _Naturalidade_Aluno
        End Get
        Set(value As String)
            _Naturalidade_Aluno = value
        End Set
    End Property

    Public Property Sexo_Aluno As String
        Get
            Return _Sexo_Aluno
        End Get
        Set(value As String)
            _Sexo_Aluno = value
        End Set
    End Property

    Public Property Morada_Aluno As String
        Get
            Return _Morada_Aluno
        End Get
        Set(value As String)
            _Morada_Aluno = value
        End Set
    End Property

    Public Property Codigo_Postal As String
        Get
            Return _Codigo_Postal
        End Get
        Set(value As String)
            _Codigo_Postal = value
        End Set
    End Property

    Public Property Telefone_Aluno As String
        Get
            Return _Telefone_Aluno
        End Get
        Set(value As String)
            _Telefone_Aluno = value
        End Set
    End Property

    Public Property Email_Aluno As String
        Get
            Return _Email_Aluno
        End Get
        Set(value As String)
            _Email_Aluno = value
        End Set
    End Property

    Public Property Tem_Pai As Boolean
        Get
            Return _Tem_Pai
        End Get
        Set(value As Boolean)
            _Tem_Pai = value
        End Set
    End Property

    Public Property Naturalidade_Pai As String
        Get
            Return _Naturalidade_Pai
        End Get
        Set(value As String)
            _Naturalidade_Pai = value
        End Set
    End Property

    Public Property Nacionalidade_Pai As String
        Get
            Return _Nacionalidade_Pai
        End Get
        Set(value As String)
            _Nacionalidade_Pai = value
        End Set
    End Property

    Public Property Formacao_Pai As Integer
        Get
            Return _Formacao_Pai
        End Get
        Set(value As Integer)
            _Formacao_Pai = value
        End Set
    End Property

    Public Property Profissao_Pai As String
        Get
            Return _Profissao_Pai
        End Get
        Set(value As String)
            _Profissao_Pai = value
        End Set
    End Property

    Public Property Emprego_Pai As Integer
        Get
            Return _Emprego_Pai
        End Get
        Set(value As Integer)
            _Emprego_Pai = value
        End Set
    End Property

    Public Property Tem_Mae As Boolean
        Get
            Return _Tem_Mae
        End Get
        Set(value As Boolean)
            _Tem_Mae = value
        End Set
    End Property

    Public Property Naturalidade_Mae As String
        Get
            Return _Naturalidade_Mae
        End Get
        Set(value As String)
            _Naturalidade_Mae = value
        End Set
    End Property

    Public Property Nacionalidade_Mae As String
        Get
            Return _Nacionalidade_Mae
        End Get
        Set(value As String)
            _Nacionalidade_Mae = value
        End Set
    End Property

    Public Property Formacao_Mae As Integer
        Get
            Return _Formacao_Mae
        End Get
        Set(value As Integer)
            _Formacao_Mae = value
        End Set
    End Property

    Public Property Profissao_Mae As String
        Get
            Return _Profissao_Mae
        End Get
        Set(value As String)
            _Profissao_Mae = value
        End Set
    End Property

    Public Property Emprego_Mae As Integer
        Get
            Return _Emprego_Mae
        End Get
        Set(value As Integer)
            _Emprego_Mae = value
        End Set
    End Property

    Public Property Codigo_EE As Integer
        Get
            Return _Codigo_EE
        End Get
        Set(value As Integer)
            _Codigo_EE = value
        End Set
    End Property

    Public Property Naturalidade_EE As String
        Get
            Return _Naturalidade_EE
        End Get
        Set(value As String)
            _Naturalidade_EE = value
        End Set
    End Property

    Public Property Nacionalidade_EE As String
        Get
            Return _Nacionalidade_EE
        End Get
        Set(value As String)
            _Nacionalidade_EE = value
        End Set
    End Property

    Public Property Formacao_EE As Integer
        Get
            Return _Formacao_EE
        End Get
        Set(value As Integer)
            _Formacao_EE = value
        End Set
    End Property

    Public Property Profissao_EE As String
        Get
            Return _Profissao_EE
        End Get
        Set(value As String)
            _Profissao_EE = value
        End Set
    End Property

    Public Property Emprego_EE As Integer
        Get
            Return _Emprego_EE
        End Get
        Set(value As Integer)
            _Emprego_EE = value
        End Set
    End Property

    Public Property Subsidio_CGASS As Integer
        Get
            Return _Subsidio_CGASS
        End Get
        Set(value As Integer)
            _Subsidio_CGASS = value
        End Set
    End Property

    Public Property Numero_SubsidioCGASS As String
        Get
            Return _Numero_SubsidioCGASS
        End Get
        Set(value As String)
            _Numero_SubsidioCGASS = value
        End Set
    End Property


    ''' <summary>
    ''' Arguments are positional and many neighbouring parameters share a type, so swapping two of
    ''' them still compiles and silently puts data in the wrong column. Watch the order: for the
    ''' student, nationality comes before birthplace (NacionalidadeAluno, NaturalidadeAluno), but
    ''' for the father, mother and EE, birthplace comes first.
    ''' </summary>
    Public Sub New(PKAluno As Integer, PKMatricula As Integer, PKTurma As Integer,
                   NomeAluno As String, NumeroProcesso As Integer, NumeroIdentificacao As String,
                   TipoIdentificacao As Integer, DataNascimento As String,
                   NacionalidadeAluno As String, NaturalidadeAluno As String,
                   SexoAluno As String, MoradaAluno As String,
                   CodigoPostal As String, TelefoneAluno As String,
                   EmailAluno As String, TemPai As Boolean, NaturalidadePai As String,
                   NacionalidadePai As String, FormacaoPai As Integer,
                   ProfissaoPai As String, EmpregoPai As Integer,
                   TemMae As Boolean, NaturalidadeMae As String, NacionalidadeMae As String,
                   FormacaoMae As Integer, ProfissaoMae As String, EmpregoMae As Integer,
                   CodigoEE As Integer, NaturalidadeEE As String, NacionalidadeEE As String,
                   FormacaoEE As Integer, ProfissaoEE As String, EmpregoEE As Integer, SubsidioCGASS As Integer, NumeroSubsidioCGASS As String)

        ' The assignments are grouped in the same blocks as the fields: keys, identity, contact,
        ' father, mother, EE, subsidy. String arguments that are Nothing are stored as Nothing.
        _PK_Aluno = PKAluno
        _PK_Matricula = PKMatricula
        _PK_Turma = PKTurma

        _Nome_Aluno = NomeAluno
        _Numero_Processo = NumeroProcesso
        _Numero_Identificacao = NumeroIdentificacao
        _Tipo_Identificacao = TipoIdentificacao
        _Data_Nascimento = DataNascimento

        _Nacionalidade_Aluno = NacionalidadeAluno
        _Naturalidade_Aluno = NaturalidadeAluno
        _Sexo_Aluno = SexoAluno
        _Morada_Aluno = MoradaAluno
        _Codigo_Postal = CodigoPostal
        _Telefone_Aluno = TelefoneAluno
        _Email_Aluno = EmailAluno

        ' TemPai is copied without touching the father fields, so a False flag can sit next to
        ' non-empty father data.
        _Tem_Pai = TemPai
        _Naturalidade_Pai = NaturalidadePai
        _Nacionalidade_Pai = NacionalidadePai
        _Formacao_Pai = FormacaoPai
        _Profissao_Pai = ProfissaoPai
        _Emprego_Pai = EmpregoPai

        ' The mother values are copied in the same order as the father's block above, birthplace
        ' before nationality.
        _Tem_Mae = TemMae
        _Naturalidade_Mae = NaturalidadeMae
        _Nacionalidade_Mae = NacionalidadeMae
        _Formacao_Mae = FormacaoMae
        _Profissao_Mae = ProfissaoMae
        _Emprego_Mae = EmpregoMae

        ' CodigoEE is copied as received. No value of it causes the EE fields to be cleared or
        ' replaced.
        _Codigo_EE = CodigoEE
        _Naturalidade_EE = NaturalidadeEE
        _Nacionalidade_EE = NacionalidadeEE
        _Formacao_EE = FormacaoEE
        _Profissao_EE = ProfissaoEE
        _Emprego_EE = EmpregoEE

        ' These two are the last of the 35 parameters. A new field added here must be added to
        ' both the parameter list and this block, or it will stay at its default.
        _Subsidio_CGASS = SubsidioCGASS
        _Numero_SubsidioCGASS = NumeroSubsidioCGASS

    End Sub


End Class
End Namespace
