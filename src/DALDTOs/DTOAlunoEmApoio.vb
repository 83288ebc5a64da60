Namespace DALDTOs
    ''' <summary>
    ''' DTO (class) que representa um Aluno que está em Apoio
    ''' </summary>
    ''' <remarks>Já faz referencia ao seu processo, dados pessoais e da turma/disciplina que está</remarks>
    Public Class DTOAlunoEmApoio
        ''' <summary>
        ''' Identificador único da Entrada de Aluno que está em Apoio
        ''' </summary>
        Public Property PK_Aluno_Em_Apoio As Integer

        ''' <summary>
        ''' Identificador único do Processo do aluno
        ''' </summary>
        Public Property Processo As Integer

        ''' <summary>
        ''' Identificador de Aluno
        ''' </summary>
        Public Property FK_Aluno As Integer

        ''' <summary>
        ''' Nome completo de Aluno
        ''' </summary>
        Public Property Nome_Aluno As String

        ''' <summary>
        ''' Identificador do professor que informou do aluno em apoio
        ''' </summary>
        Public Property FK_Professor As Integer

        ''' <summary>
        ''' Identificador da Disciplina que deu origem ao aluno em apoio
        ''' </summary>
        Public Property FK_Disciplina As Integer

        ''' <summary>
        ''' Designação da Disciplina que deu origem ao aluno em apoio
        ''' </summary>
        Public Property Disciplina As String

        ''' <summary>
        ''' Designação do grupo a que pertence a turma
        ''' </summary>
        Public Property Grupo As String

        ''' <summary>
        ''' Indica se o aluno está ou não a Frequentar
        ''' </summary>
        Public Property Frequenta As Boolean

        ''' <summary>
        ''' Designação da Escolar Original de ingressão do aluno em apoio
        ''' </summary>
        Public Property Escola As String

        ''' <summary>
        ''' Identificador único da Turma original de ingressão do aluno em apoio
        ''' </summary>
        Public Property FK_Turma As Integer

        ''' <summary>
        ''' Designação da Turma original de ingressão do aluno em apoio
        ''' </summary>
        Public Property Turma As String

        ''' <summary>
        ''' Identificador única da Matrícula associada ao aluno em apoio e original de ingressão
        ''' </summary>
        Public Property FK_Matricula As Integer

        ''' <summary>
        ''' Identificador única da Linha de Matrícula associada ao aluno em apoio e original de ingressão
        ''' </summary>
        Public Property FK_LinhaMatricula As Integer

        ''' <summary>
        ''' Data de entrada do aluno na escola como Aluno em Apoio
        ''' </summary>
        Public Property DataEntrada As Date?

        ''' <summary>
        ''' Data de termino do Apoio do aluno na Escola
        ''' </summary>
        Public Property DataDeTermo As Date?


        ''' <summary>
        ''' This property is filled by the constructor. Its numMatricula parameter comes between
        ''' dataEntrada and dataTermo, which is not the order the properties are declared in.
        ''' </summary>
        Public Property NumMatricula As Integer

        ''' <summary>
        ''' Construtor
        ''' </summary>
        ''' <param name="PKAlunoEmApoio">Identificador único da Entrada de Aluno que está em Apoio</param>
        ''' <param name="Processo">Identificador único do Processo do aluno</param>
        ''' <param name="FKAluno">Identificador de Aluno</param>
        ''' <param name="NomeAluno">Nome completo de Aluno</param>
        ''' <param name="FKProfessor">Identificador do professor que informou do aluno em apoio</param>
        ''' <param name="FKDisciplina">Identificador da Disciplina que deu origem ao aluno em apoio</param>
        ''' <param name="Disciplina">Designação da Disciplina que deu origem ao aluno em apoio</param>
        ''' <param name="Grupo">Designação do grupo a que pertence a turma</param>
        ''' <param name="Frequenta">Indica se o aluno está ou não a Frequentar</param>
        ''' <param name="Escola">Designação da Escolar Original de ingressão do aluno em apoio</param>
        ''' <param name="FKTurma">Identificador único da Turma original de ingressão do aluno em apoio</param>
        ''' <param name="Turma">Designação da Turma original de ingressão do aluno em apoio</param>
        ''' <param name="FKMatricula">Identificador única da Matrícula associada ao aluno em apoio e original de ingressão</param>
        ''' <param name="FKLinhaMatricula">Identificador única da Linha de Matrícula associada ao aluno em apoio e original de ingressão</param>
        ''' <param name="dataEntrada">Data de entrada do aluno na escola como Aluno em Apoio</param>
        ''' <param name="dataTermo">Data de termino do Apoio do aluno na Escola</param>
        Public Sub New(PKAlunoEmApoio As Integer, Processo As Integer, FKAluno As Integer, NomeAluno As String, FKProfessor As Integer, FKDisciplina As Integer, Disciplina As String,
                       Grupo As String, Frequenta As Boolean, Escola As String, FKTurma As Integer, Turma As String, FKMatricula As Integer, FKLinhaMatricula As Integer,
                       dataEntrada As Date?, numMatricula As Integer, dataTermo As Date?)
            ' Arguments are positional, and FKTurma, FKMatricula, FKLinhaMatricula and the other
            ' ids sit next to each other as Integers. A swapped pair compiles and is stored
            ' without error. Values are stored as given: no id is checked, strings may be empty,
            ' and both dates may be Nothing.
            Me.PK_Aluno_Em_Apoio = PKAlunoEmApoio
            ' Me. is needed on this line and wherever the parameter has the property's name
            ' (Processo, Disciplina, Grupo, Frequenta, Escola, Turma). Without it the parameter
            ' would be assigned to itself and the property would keep its default.
            Me.Processo = Processo
            Me.FK_Aluno = FKAluno
            Me.Nome_Aluno = NomeAluno
            Me.FK_Professor = FKProfessor
            Me.FK_Disciplina = FKDisciplina
            Me.Disciplina = Disciplina
            Me.Grupo = Grupo
            Me.Frequenta = Frequenta
            Me.Escola = Escola
            Me.FK_Turma = FKTurma
            Me.Turma = Turma
            Me.FK_Matricula = FKMatricula
            Me.FK_LinhaMatricula = FKLinhaMatricula
            Me.DataEntrada = dataEntrada
            Me.DataDeTermo = dataTermo
            Me.NumMatricula = numMatricula
        End Sub
    End Class
End Namespace
