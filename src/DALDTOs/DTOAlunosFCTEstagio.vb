' Describes one internship placement of a student's FCT enrolment. It links to that enrolment
' through _FKMatriculaAlunoFCT and carries the company, monitor and orientador as keys plus names.
' All values are assigned by the constructor into public auto-properties.
Namespace DALDTOs
Public Class DTOAlunosFCTEstagio
    Public Property _PKMatriculaAlunoFCTEstagio As Integer
    Public Property _FKMatriculaAlunoFCT As Integer
    Public Property _FKEmpresa As Integer
    Public Property _NomeEmpresa As String
    Public Property _FKMonitor As Integer
    Public Property _NomeMonitor As String
    ''' <summary>
    ''' Each person is kept with both a full name and a shortened name. Both come from the caller;
    ''' the short form is never computed from the full one.
    ''' </summary>
    Public Property _NomeMonitorReduzido As String
    Public Property _FKOrientador As Integer
    Public Property _NomeOrientador As String
    Public Property _NomeOrientadorReduzido As String

    ''' <summary>
    ''' Arguments follow the property order exactly: for company, monitor and orientador, the key
    ''' always comes before its name(s).
    ''' </summary>
    Public Sub New(PKMatriculaAlunoFCTEstagio As Integer, FKMatriculaAlunoFCT As Integer, FKEmpresa As Integer, NomeEmpresa As String, FKMonitor As Integer, NomeMonitor As String, NomeMonitorReduzido As String, FKOrientador As Integer, NomeOrientador As String, NomeOrientadorReduzido As String)
        _PKMatriculaAlunoFCTEstagio = PKMatriculaAlunoFCTEstagio
        _FKMatriculaAlunoFCT = FKMatriculaAlunoFCT
        _FKEmpresa = FKEmpresa
        _NomeEmpresa = NomeEmpresa
        _FKMonitor = FKMonitor
        _NomeMonitor = NomeMonitor
        _NomeMonitorReduzido = NomeMonitorReduzido
        _FKOrientador = FKOrientador
        _NomeOrientador = NomeOrientador
        _NomeOrientadorReduzido = NomeOrientadorReduzido
    End Sub
End Class
End Namespace
