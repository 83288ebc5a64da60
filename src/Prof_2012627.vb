' Adds a fixed set of curricular modules to each curricular matrix whose discipline has
' CodigoInternoDiscipExtra '3', skipping modules that matrix already has. ChildRun reads the
' existing module-matrix links from the configuration database, then looks up nine module IDs by
' internal code and pairs each with a value from 1 to 9. For each distinct matrix, every resolved
' module that is not linked to it is inserted with the version label.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioUpdater.API

Class Prof_2012627
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Log label passed with every insert, so the rows can be traced to this update.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao " & "2012.627"

    Public Overrides Function Version() As String
        Return "2012.627"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            CreatedOn = New Date(2023, 7, 19, 17, 30, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' The subquery picks matrices by discipline flag. The outer query lists the modules
        ' already attached to them, which is the set checked before inserting.
        Dim _Cmd As String = "Select fk_modulocurricular, fk_matrizcurricular from C_ModuloDisciplina where fk_matrizcurricular in (SELECT distinct c_matrizcurricular.pk_matrizcurricular  "
        _Cmd += "FROM  C_MatrizCurricular INNER JOIN C_Disciplina ON C_MatrizCurricular.FK_Disciplina = C_Disciplina.PK_Disciplina INNER JOIN C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
        _Cmd += "WHERE (C_Disciplina.CodigoInternoDiscipExtra = '3')) "

        Dim _tabela As DataTable = SQL.Q(BdItem.BdConfiguracao, _Cmd)
        ' With no matching matrix there is nothing to add, so the module lookups are skipped as
        ' well.
        If _tabela.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim _PK_Geografia As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6943)
        Dim _PK_Historia As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6944)
        Dim _PK_Filosofia As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6945)

        Dim _PK_Biologia_Geologia As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6946)
        Dim _PK_Geologia As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6947)
        Dim _PK_Matematica As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6948)
        Dim _PK_Fisico_Quimica As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6949)
        Dim _PK_Biologia As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6950)
        Dim _PK_Fisica As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6951)

        ' Maps module ID to the value 1–9 passed on insert. Only IDs above zero go in, and Add
        ' throws if two codes resolve to the same ID.
        Dim _Lista As New Dictionary(Of Integer, Integer)
        If _PK_Geografia > 0 Then
            _Lista.Add(_PK_Geografia, 1)
        End If
        If _PK_Historia > 0 Then
            _Lista.Add(_PK_Historia, 2)
        End If
        If _PK_Filosofia > 0 Then
            _Lista.Add(_PK_Filosofia, 3)
        End If
        If _PK_Biologia_Geologia > 0 Then
            _Lista.Add(_PK_Biologia_Geologia, 4)
        End If
        If _PK_Geologia > 0 Then
            _Lista.Add(_PK_Geologia, 5)
        End If
        If _PK_Matematica > 0 Then
            _Lista.Add(_PK_Matematica, 6)
        End If
        If _PK_Fisico_Quimica > 0 Then
            _Lista.Add(_PK_Fisico_Quimica, 7)
        End If
        If _PK_Biologia > 0 Then
            _Lista.Add(_PK_Biologia, 8)
        End If
        If _PK_Fisica > 0 Then
            _Lista.Add(_PK_Fisica, 9)
        End If

        ' Example: if matrix 12 already links to the first two resolved modules, only the
        ' remaining resolved modules are inserted for it.
        For Each _Matriz As Integer In _tabela.Distinct("fk_matrizcurricular").ToList
            For Each _ModuloExiste As Integer In _Lista.Keys
                ' Filters the rows already in memory, so an empty result means this module is not
                ' yet on the matrix.
                Dim _auxTabela = _tabela.Select("fk_matrizcurricular = " & _Matriz & " AND fk_modulocurricular = " & _ModuloExiste & "")
                If _auxTabela.Length = 0 Then
                    If _ModuloExiste <> 0 Then
                        Actualizacoes_Funcoes2.InsereModuloComMatriz(_Matriz, _Lista.Item(_ModuloExiste), "", "", 0, 1, _ModuloExiste, _LogVersao)
                    End If
                End If
            Next
        Next
    End Sub

End Class
