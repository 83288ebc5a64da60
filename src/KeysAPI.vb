''' <summary>
''' Gives each disciplina an explicit integer value instead of a position, so conversions to and
''' from Integer depend on these exact numbers, and reordering members changes none of them.
''' </summary>
Public Enum Disciplina
    Portugues = 578
    InglesContin = 399
    FrancesContin = 331
    EspanholContin = 274
    AlemaoContin = 17
    InglesInic = 401
    FrancesInic = 333
    EspanholInic = 275
    AlemaoInic = 20
    AreaIntegracao = 63
    EducacaoFisica = 241
    TIC = 810
    Matematica = 461
    FisicaEQuimica = 316
    EstudoMovimento = 870
    Psicologia = 631
    HistoriaCulturaArtes = 376
    GeometriaDescritiva = 354
    Biologia = 81
    Quimica = 641
    Geografia = 345
    Sociologia = 693
    Fisica = 314
    Economia = 234
    PsicologiaSociologia = 634
    BiologiaEGeologia = 83
    Direito = 219
    TeoriaAnaliseMusical = 876
    FisicaDoSom = 877
    Dramaturgia = 228
    FCT = 323
End Enum

''' <summary>
''' TipoTurma is Friend, so only this assembly can use it; NaoAplicavel is 0, the value an unset
''' TipoTurma holds.
''' </summary>
Friend Enum TipoTurma
    NaoAplicavel = 0
    Basico = 1
    Secundario = 2
    Cef = 3
End Enum

Namespace DAL
''' <summary>
''' Each Views structure holds one Integer field, x, and sits in its own namespace, so the repeated
''' name does not clash.
''' </summary>
Public Structure Views
    Public x As Integer
End Structure
End Namespace

Namespace DALGESTREC
Public Structure Views
    Public x As Integer
End Structure
End Namespace

Namespace DALIDENT
Public Structure Views
    Public x As Integer
End Structure
End Namespace

Namespace DALIMAGENS
Public Structure Views
    Public x As Integer
End Structure
End Namespace

Namespace DALMiretec
Public Structure Views
    Public x As Integer
End Structure
End Namespace
