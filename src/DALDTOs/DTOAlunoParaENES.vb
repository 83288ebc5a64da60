' Holds a student's identity document and name and validates them as they are set. The NumBI and
' Nome setters replace or annotate bad input with a quoted message and raise a per-field error
' flag, and TemErros combines both flags. The document check reads IDTipoDoc and TipoDoc, so the
' constructor sets those two before NumBI. Changing the type afterwards does not re-run the check.
Namespace DALDTOs
    Public Class DTOAlunoParaENES
        Public Property IDTipoDoc As Integer
        Public Property TipoDoc As String
        Public Property IDAluno As Integer
        Public Property Processo As Integer
        Public Property Turma As String
        Public Property IDTurma As Integer

        ''' <summary>
        ''' A type id of 1 selects the BI length rule and 5 the CC rule. Both feed BIorCC.
        ''' </summary>
        Private ReadOnly Property _E_BI As Boolean
            Get
                Return IDTipoDoc = 1
            End Get
        End Property

        Private ReadOnly Property _E_CC As Boolean
            Get
                Return IDTipoDoc = 5
            End Get
        End Property

        ''' <summary>
        ''' This is an exact, case-sensitive text match on TipoDoc. It is the only accepted type
        ''' that is not chosen by id, and it has no length rule.
        ''' </summary>
        Private ReadOnly Property _E_NumInterno As Boolean
            Get
                Return TipoDoc = "Nº Interno"
            End Get
        End Property

        Public ReadOnly Property BIorCC As Boolean
            Get
                Return _E_BI OrElse _E_CC
            End Get
        End Property

        Private _NumeroDocIdent As String
        Private _NumeroDocIdentComErros As Boolean
        ''' <summary>
        ''' Despite its name, this returns the document error flag, not the number. The number text
        ''' is read through NumBI.
        ''' </summary>
        Public ReadOnly Property NumeroDocIdent As Boolean
            Get
                Return _NumeroDocIdentComErros
            End Get
        End Property

        Public Property NumBI As String
            Get
                Return _NumeroDocIdent
            End Get
            Set(value As String)
                ' The checks run in order: empty, then unsupported type, then length. For example,
                ' type 1 with "12345" (5 trimmed characters, under 7) stores "12345", a line break
                ' and "'BI inválido'", and sets the flag.
                If String.IsNullOrWhiteSpace(value) Then
                    _NumeroDocIdent = "'campo vazio'"
                    _NumeroDocIdentComErros = True
                ElseIf Me.BIorCC = False AndAlso _E_NumInterno = False Then
                    _NumeroDocIdent = value & vbCrLf & "'Tipo de ID inválido'"
                    _NumeroDocIdentComErros = True
                ElseIf _E_BI AndAlso value.Trim.Length < 7 Then
                    _NumeroDocIdent = value & vbCrLf & "'BI inválido'"
                    _NumeroDocIdentComErros = True
                ElseIf _E_CC AndAlso value.Trim.Length < 8 Then
                    _NumeroDocIdent = value & vbCrLf & "'CC inválido'"
                    _NumeroDocIdentComErros = True
                Else
                    _NumeroDocIdent = value
                    _NumeroDocIdentComErros = False
                End If
            End Set
        End Property

        Private _NomeComErros As Boolean
        Public ReadOnly Property NomeComErros As Boolean
            Get
                Return _NomeComErros
            End Get
        End Property

        Private _Nome As String
        Public Property Nome As String
            Get
                Return _Nome
            End Get
            Set(value As String)
                ' Trim turns Nothing into "", so a missing name is flagged the same way as a blank
                ' one.
                _NomeComErros = Trim(value) = ""
                If _NomeComErros Then
                    _Nome = "'campo vazio'"
                Else
                    ' ValidateNome takes value ByRef and may append a message to it. The annotated
                    ' text is what gets stored in _Nome.
                    If Not ValidateNome(value) Then
                        _NomeComErros = True
                    End If
                    _Nome = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' This is true if either the document or the name failed its check.
        ''' </summary>
        Public Function TemErros() As Boolean
            Return _NumeroDocIdentComErros OrElse _
                    _NomeComErros
        End Function

        Private Function ValidateNome(ByRef value As String) As Boolean
            Dim str As String = Trim(value)
            ' Compares the spaces in the trimmed name with the count of non-empty words minus one.
            ' For "Ana  Silva" there are 2 spaces but the words are Ana and Silva, giving 1
            ' separator, so the name fails. "Ana Silva" gives 1 and 1 and passes.
            Dim numEspacos As Integer = (From c As Char In str
                               Where c = " ").Count
            Dim nomes = Split(Trim(value), " ")
            Dim numSeparadores As Integer = (From n As String
                                In nomes
                                Where Trim(n) <> "").Count - 1

            If numEspacos <> numSeparadores Then
                value = Trim(value) & vbCrLf & "'não pode deixar mais de um espaço entre nomes'"
                Return False
            End If

            Return True
        End Function

        Public Sub New(pkTipoDoc As Integer, designacaoTipoDoc As String, docIdent As String, nomeAluno As String, pkAluno As Integer, numeroProcesso As Integer, designacaoTurma As String, pkTurma As Integer)
            Me.IDTurma = pkTurma
            Me.IDTipoDoc = pkTipoDoc
            Me.TipoDoc = designacaoTipoDoc
            ' NumBI must be assigned after IDTipoDoc and TipoDoc, because its setter reads both.
            Me.NumBI = docIdent
            Me.Nome = nomeAluno
            Me.IDAluno = pkAluno
            Me.Processo = numeroProcesso
            Me.Turma = designacaoTurma
        End Sub
    End Class
End Namespace
