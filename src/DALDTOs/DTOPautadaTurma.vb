Namespace DALDTOs
''' <summary>
''' One student's line of a class's grade sheet (pauta): process number, class number, name, short
''' name and age, then thirty subject columns, each a T,S pair (T the mark, S the enrolment
''' situation), and thirty OCLM values, "offer#enrolment line" of each column. The constructor
''' takes the 95 values in that order, the order of MatriculaService.InicializaPautaTurmaDisciplinas.
''' </summary>
Public Class DTOPautadaTurma

    ''' <summary>
    ''' Each property holds exactly what was passed to the constructor. There is no checking, range
    ''' test or conversion, so a Nothing name or a zero mark is stored as it comes.
    ''' </summary>
    Public Property Processo As Integer
    Public Property NumeroOrdemTurma As Integer
    ''' <summary>
    ''' Nome, NomeAbreviado and the thirty OCLM values are all String, so an argument given in the
    ''' wrong position still compiles. Only the order of the call keeps them apart.
    ''' </summary>
    Public Property Nome As String
    Public Property NomeAbreviado As String
    ''' <summary>
    ''' Idade is stored as given; nothing in this class derives it from a birth date.
    ''' </summary>
    Public Property Idade As Integer
    ''' <summary>
    ''' Subject column k is the pair Tk,Sk, and the constructor takes the pairs interleaved (pT1,
    ''' pS1, pT2, pS2, ...). Both halves are Integer, so a call that swaps them compiles and
    ''' silently exchanges the mark and the situation.
    ''' </summary>
    Public Property T1 As Integer
    Public Property S1 As Integer
    Public Property T2 As Integer
    Public Property S2 As Integer
    Public Property T3 As Integer
    Public Property S3 As Integer
    Public Property T4 As Integer
    Public Property S4 As Integer
    Public Property T5 As Integer
    Public Property S5 As Integer
    Public Property T6 As Integer
    Public Property S6 As Integer
    Public Property T7 As Integer
    Public Property S7 As Integer
    Public Property T8 As Integer
    Public Property S8 As Integer
    Public Property T9 As Integer
    Public Property S9 As Integer
    Public Property T10 As Integer
    Public Property S10 As Integer
    Public Property T11 As Integer
    Public Property S11 As Integer
    Public Property T12 As Integer
    Public Property S12 As Integer
    Public Property T13 As Integer
    Public Property S13 As Integer
    Public Property T14 As Integer
    Public Property S14 As Integer
    Public Property T15 As Integer
    Public Property S15 As Integer
    Public Property T16 As Integer
    Public Property S16 As Integer
    Public Property T17 As Integer
    Public Property S17 As Integer
    Public Property T18 As Integer
    Public Property S18 As Integer
    Public Property T19 As Integer
    Public Property S19 As Integer
    Public Property T20 As Integer
    Public Property S20 As Integer
    ''' <summary>
    ''' From column 21 on, the property names start with an underscore (_T21 to _T30, _S21 to _S30),
    ''' but the constructor parameters do not. A name built as "T" &amp; k therefore matches a
    ''' property only for k from 1 to 20.
    ''' </summary>
    Public Property _T21 As Integer
    Public Property _S21 As Integer
    Public Property _T22 As Integer
    Public Property _S22 As Integer
    Public Property _T23 As Integer
    Public Property _S23 As Integer
    Public Property _T24 As Integer
    Public Property _S24 As Integer
    Public Property _T25 As Integer
    Public Property _S25 As Integer
    Public Property _T26 As Integer
    Public Property _S26 As Integer
    Public Property _T27 As Integer
    Public Property _S27 As Integer
    Public Property _T28 As Integer
    Public Property _S28 As Integer
    Public Property _T29 As Integer
    Public Property _S29 As Integer
    Public Property _T30 As Integer
    Public Property _S30 As Integer
    ''' <summary>
    ''' OCLMk goes with subject column k, the same k as Tk and Sk, so the three sets line up by
    ''' index.
    ''' </summary>
    Public Property OCLM1 As String
    Public Property OCLM2 As String
    Public Property OCLM3 As String
    Public Property OCLM4 As String
    Public Property OCLM5 As String
    Public Property OCLM6 As String
    Public Property OCLM7 As String
    Public Property OCLM8 As String
    Public Property OCLM9 As String
    Public Property OCLM10 As String
    Public Property OCLM11 As String
    Public Property OCLM12 As String
    Public Property OCLM13 As String
    Public Property OCLM14 As String
    Public Property OCLM15 As String
    Public Property OCLM16 As String
    Public Property OCLM17 As String
    Public Property OCLM18 As String
    Public Property OCLM19 As String
    Public Property OCLM20 As String
    ''' <summary>
    ''' The same underscore rule holds for the OCLM texts of columns 21 to 30.
    ''' </summary>
    Public Property _OCLM21 As String
    Public Property _OCLM22 As String
    Public Property _OCLM23 As String
    Public Property _OCLM24 As String
    Public Property _OCLM25 As String
    Public Property _OCLM26 As String
    Public Property _OCLM27 As String
    Public Property _OCLM28 As String
    Public Property _OCLM29 As String
    Public Property _OCLM30 As String

    ''' <summary>
    ''' This is the only constructor, so Visual Basic creates no parameterless one, and every
    ''' instance must be built with all 95 values: 5 identity values, then 30 times two column
    ''' values, then 30 OCLM texts. The properties keep public setters, so any value can still be
    ''' changed after construction.
    ''' </summary>
    Public Sub New(pProcesso As Integer, pNumeroOrdemTurma As Integer, pNome As String, pNomeAbreviado As String, pIdade As Integer, pT1 As Integer,
                   pS1 As Integer, pT2 As Integer, pS2 As Integer, pT3 As Integer, pS3 As Integer, pT4 As Integer,
                   pS4 As Integer, pT5 As Integer, pS5 As Integer, pT6 As Integer, pS6 As Integer, pT7 As Integer,
                   pS7 As Integer, pT8 As Integer, pS8 As Integer, pT9 As Integer, pS9 As Integer, pT10 As Integer,
                   pS10 As Integer, pT11 As Integer, pS11 As Integer, pT12 As Integer, pS12 As Integer, pT13 As Integer,
                   pS13 As Integer, pT14 As Integer, pS14 As Integer, pT15 As Integer, pS15 As Integer, pT16 As Integer,
                   pS16 As Integer, pT17 As Integer, pS17 As Integer, pT18 As Integer, pS18 As Integer, pT19 As Integer,
                   pS19 As Integer, pT20 As Integer, pS20 As Integer, pT21 As Integer, pS21 As Integer, pT22 As Integer,
                   pS22 As Integer, pT23 As Integer, pS23 As Integer, pT24 As Integer, pS24 As Integer, pT25 As Integer,
                   pS25 As Integer, pT26 As Integer, pS26 As Integer, pT27 As Integer, pS27 As Integer, pT28 As Integer,
                   pS28 As Integer, pT29 As Integer, pS29 As Integer, pT30 As Integer, pS30 As Integer, pOCLM1 As String,
                   pOCLM2 As String, pOCLM3 As String, pOCLM4 As String, pOCLM5 As String, pOCLM6 As String, pOCLM7 As String,
                   pOCLM8 As String, pOCLM9 As String, pOCLM10 As String, pOCLM11 As String, pOCLM12 As String, pOCLM13 As String,
                   pOCLM14 As String, pOCLM15 As String, pOCLM16 As String, pOCLM17 As String, pOCLM18 As String, pOCLM19 As String,
                   pOCLM20 As String, pOCLM21 As String, pOCLM22 As String, pOCLM23 As String, pOCLM24 As String, pOCLM25 As String,
                   pOCLM26 As String, pOCLM27 As String, pOCLM28 As String, pOCLM29 As String, pOCLM30 As String)
        ' The assignments follow the parameter order one to one. Adding a column means adding a
        ' property, a parameter in the matching position and its assignment here, and keeping
        ' every call site's argument list in step.
        Processo = pProcesso
        NumeroOrdemTurma = pNumeroOrdemTurma
        Nome = pNome
        NomeAbreviado = pNomeAbreviado
        Idade = pIdade
        ' Worked example: a call beginning (1234, 7, "Ana Maria Silva", "Ana Silva", 16, 14, 1,
        ' ...) gives Processo 1234, NumeroOrdemTurma 7, Idade 16, T1 14 and S1 1.
        T1 = pT1
        S1 = pS1
        T2 = pT2
        S2 = pS2
        T3 = pT3
        S3 = pS3
        T4 = pT4
        S4 = pS4
        T5 = pT5
        S5 = pS5
        T6 = pT6
        S6 = pS6
        T7 = pT7
        S7 = pS7
        T8 = pT8
        S8 = pS8
        T9 = pT9
        S9 = pS9
        T10 = pT10
        S10 = pS10
        T11 = pT11
        S11 = pS11
        T12 = pT12
        S12 = pS12
        T13 = pT13
        S13 = pS13
        T14 = pT14
        S14 = pS14
        T15 = pT15
        S15 = pS15
        T16 = pT16
        S16 = pS16
        T17 = pT17
        S17 = pS17
        T18 = pT18
        S18 = pS18
        T19 = pT19
        S19 = pS19
        T20 = pT20
        S20 = pS20
        ' pT21, the 46th argument (5 identity values plus 40 column values come before it), lands
        ' in _T21, the first underscored name.
        _T21 = pT21
        _S21 = pS21
        _T22 = pT22
        _S22 = pS22
        _T23 = pT23
        _S23 = pS23
        _T24 = pT24
        _S24 = pS24
        _T25 = pT25
        _S25 = pS25
        _T26 = pT26
        _S26 = pS26
        _T27 = pT27
        _S27 = pS27
        _T28 = pT28
        _S28 = pS28
        _T29 = pT29
        _S29 = pS29
        _T30 = pT30
        _S30 = pS30
        ' pOCLM1 is the 66th argument, since the 5 identity values and the 60 column values come
        ' before it.
        OCLM1 = pOCLM1
        OCLM2 = pOCLM2
        OCLM3 = pOCLM3
        OCLM4 = pOCLM4
        OCLM5 = pOCLM5
        OCLM6 = pOCLM6
        OCLM7 = pOCLM7
        OCLM8 = pOCLM8
        OCLM9 = pOCLM9
        OCLM10 = pOCLM10
        OCLM11 = pOCLM11
        OCLM12 = pOCLM12
        OCLM13 = pOCLM13
        OCLM14 = pOCLM14
        OCLM15 = pOCLM15
        OCLM16 = pOCLM16
        OCLM17 = pOCLM17
        OCLM18 = pOCLM18
        OCLM19 = pOCLM19
        OCLM20 = pOCLM20
        ' _OCLM21 takes the 86th argument, and _OCLM30 takes the 95th and last.
        _OCLM21 = pOCLM21
        _OCLM22 = pOCLM22
        _OCLM23 = pOCLM23
        _OCLM24 = pOCLM24
        _OCLM25 = pOCLM25
        _OCLM26 = pOCLM26
        _OCLM27 = pOCLM27
        _OCLM28 = pOCLM28
        _OCLM29 = pOCLM29
        _OCLM30 = pOCLM30
    End Sub

End Class
End Namespace
