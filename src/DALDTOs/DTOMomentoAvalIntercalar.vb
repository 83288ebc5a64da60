' Describes one evaluation moment: its identifier, period and semester numbers, description, date
' range and status flags, plus a list of further moments of the same type. The constructor stores
' each argument as given. The list property therefore refers to the very list the caller passed
' in, so later changes to that list show through here, and Nothing is accepted as well.
Imports System.Collections.Generic

Namespace DALDTOs
    Public Class DTOMomentoAvalIntercalar

        ''' <summary>
        ''' This key is held as a String, unlike the Integer keys in the other interim DTOs.
        ''' </summary>
        Public Property _PKMomentoAvaliacao As String
        Public Property _MomentoBasePeriodo As Integer
        Public Property _MomentoBaseSemestres As Integer
        Public Property _DescricaoMomento As String
        ''' <summary>
        ''' No check ties the two dates together, so a DataFim earlier than DataInicio is accepted.
        ''' </summary>
        Public Property _DataInicio As Date
        Public Property _DataFim As Date
        Public Property _MomentoAtivo As Boolean
        Public Property _PublicarSinteses As Boolean
        Public Property _BloquearSinteses As Boolean
        Public Property _RegistoDeMomentoBasePeriodo As Boolean
        Public Property _RegistoDeMomentoBaseSemestre As Boolean
        ''' <summary>
        ''' Holds instances of this same class, so a moment can carry a nested set of moments, and
        ''' nothing here limits the depth.
        ''' </summary>
        Public Property _ListaMomentosAvalParaSelecAluno As List(Of DTOMomentoAvalIntercalar)

        Public Sub New(PKMomentoAvaliacao As String, _
                       MomentoBasePeriodo As Integer, _
                       MomentoBaseSemestres As Integer, _
                       DescricaoMomento As String, _
                       DataInicio As Date, _
                       DataFim As Date, _
                       MomentoAtivo As Boolean, _
                       PublicarSinteses As Boolean, _
                       BloquearSinteses As Boolean, _
                       RegistoDeMomentoBasePeriodo As Boolean, _
                       RegistoDeMomentoBaseSemestre As Boolean, _
                       ListaMomentosAvalParaSelecAluno As List(Of DTOMomentoAvalIntercalar))
            Me._PKMomentoAvaliacao = PKMomentoAvaliacao
            Me._MomentoBasePeriodo = MomentoBasePeriodo
            Me._MomentoBaseSemestres = MomentoBaseSemestres
            Me._DescricaoMomento = DescricaoMomento
            Me._DataInicio = DataInicio
            Me._DataFim = DataFim
            Me._MomentoAtivo = MomentoAtivo
            Me._PublicarSinteses = PublicarSinteses
            Me._BloquearSinteses = BloquearSinteses
            Me._RegistoDeMomentoBasePeriodo = RegistoDeMomentoBasePeriodo
            Me._RegistoDeMomentoBaseSemestre = RegistoDeMomentoBaseSemestre
            Me._ListaMomentosAvalParaSelecAluno = ListaMomentosAvalParaSelecAluno
        End Sub
    End Class
End Namespace
