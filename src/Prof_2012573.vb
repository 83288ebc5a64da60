''' <summary>
''' Update step 2012.573 creates curricular modules 13 through 25 with thirteen calls to the
''' inherited CriaNovoModuloCurricular. Run, from IUpdateBD, hands the school key to the inherited
''' MotherRun. ChildRun, an override of the base class, holds this step's own work and does not read
''' pkEscola. Version and CreatedOn give the step a fixed label and timestamp, and _LogVersao is
''' passed into every creation call.
''' </summary>
Class Prof_2012573
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Label passed as the last argument to each CriaNovoModuloCurricular call below; its number
    ''' matches Version.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.573"

    Public Overrides Function Version() As String
        Return "2012.573"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 12, 16, 13, 0, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' Modules 13 to 25 use the same value for number, code and name, with 0 and start year
        ' 1980. The fifth argument continues from 6448 used in 2012.566. The returned IDs are
        ' ignored, so nothing is linked here.
        CriaNovoModuloCurricular(13, "13", "Módulo 13", 0, 6449, 1980, _LogVersao)
        ' Each call raises the module number and the fifth argument by one together, so module N
        ' gets 6436 + N, for example 25 + 6436 = 6461.
        CriaNovoModuloCurricular(14, "14", "Módulo 14", 0, 6450, 1980, _LogVersao)
        CriaNovoModuloCurricular(15, "15", "Módulo 15", 0, 6451, 1980, _LogVersao)
        CriaNovoModuloCurricular(16, "16", "Módulo 16", 0, 6452, 1980, _LogVersao)
        CriaNovoModuloCurricular(17, "17", "Módulo 17", 0, 6453, 1980, _LogVersao)
        CriaNovoModuloCurricular(18, "18", "Módulo 18", 0, 6454, 1980, _LogVersao)
        CriaNovoModuloCurricular(19, "19", "Módulo 19", 0, 6455, 1980, _LogVersao)
        CriaNovoModuloCurricular(20, "20", "Módulo 20", 0, 6456, 1980, _LogVersao)
        CriaNovoModuloCurricular(21, "21", "Módulo 21", 0, 6457, 1980, _LogVersao)
        CriaNovoModuloCurricular(22, "22", "Módulo 22", 0, 6458, 1980, _LogVersao)
        CriaNovoModuloCurricular(23, "23", "Módulo 23", 0, 6459, 1980, _LogVersao)
        CriaNovoModuloCurricular(24, "24", "Módulo 24", 0, 6460, 1980, _LogVersao)
        CriaNovoModuloCurricular(25, "25", "Módulo 25", 0, 6461, 1980, _LogVersao)

    End Sub

End Class
