Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Xml.Serialization


Namespace DALIDENT
#Region "Table Struct"
Partial Public Class IdentAluno
      Inherits ActiveRecord(Of IdentAluno)
#Region ".ctors and Default Settings"
#End Region
#Region "Schema and Query Accessor     "
    Partial Public Structure Columns
        ''' <summary>
        ''' Each field holds the column name as the table spells it. The case varies from field to
        ''' field ("NOME", "Deslocado", "ID_Naturalidade"), so code that builds queries should use
        ''' these fields rather than retype the names.
        ''' </summary>
        Public Shared Pk_IdentAluno As String = "PK_IdentAluno"
        ''' <summary>
        ''' The fields are Public Shared and not Const or ReadOnly, so an assignment to one anywhere
        ''' in the program changes the name that every later reader of that field gets.
        ''' </summary>
        Public Shared Nome As String = "NOME"
        Public Shared Pai As String = "PAI"
        Public Shared Mae As String = "MAE"
        Public Shared Sexo As String = "SEXO"
        Public Shared Nascimento As String = "NASCIMENTO"
        Public Shared Bi As String = "BI"
        Public Shared Data_Bi As String = "DATA_BI"
        Public Shared Residencia As String = "RESIDENCIA"
        Public Shared TELEFONE1 As String = "TELEFONE1"
        Public Shared TELEFONE2 As String = "TELEFONE2"
        Public Shared TELEFONE3 As String = "TELEFONE3"
        Public Shared Fax As String = "FAX"
        Public Shared Email As String = "EMAIL"
        ''' <summary>
        ''' From here on, most names stop being all upper case. "Deslocado" and "Tempo_Percurso"
        ''' keep the mixed case shown, so a case-sensitive match against the field's own name can
        ''' fail where a match against its value succeeds.
        ''' </summary>
        Public Shared Deslocado As String = "Deslocado"
        Public Shared Tempo_Percurso As String = "Tempo_Percurso"
        Public Shared N_Benef As String = "N_BENEF"
        Public Shared Fotografia As String = "FOTOGRAFIA"
        Public Shared Id_Servico_Social As String = "ID_Servico_Social"
        Public Shared Id_Naturalidade As String = "ID_Naturalidade"
        Public Shared Id_Nacionalidade As String = "ID_Nacionalidade"
        Public Shared Id_Codigo_Postal As String = "ID_Codigo_Postal"
        ''' <summary>
        ''' The string ends in "deficiencia" with a lower-case d, while the field name has an
        ''' upper-case D. Codigo_Transporte below has the same difference, so the field name and its
        ''' value are not interchangeable where case matters.
        ''' </summary>
        Public Shared Codigo_Deficiencia As String = "Codigo_deficiencia"
        Public Shared Codigo_Transporte As String = "Codigo_transporte"
        Public Shared Codigo_Nivel_Pai As String = "Codigo_Nivel_Pai"
        Public Shared Codigo_Nivel_Mae As String = "Codigo_Nivel_Mae"
        Public Shared Codigo_Socio_Pai As String = "Codigo_Socio_Pai"
        Public Shared Codigo_Socio_Mae As String = "Codigo_Socio_Mae"
        Public Shared Id_Utilizador As String = "ID_Utilizador"
        Public Shared Id_Posto As String = "ID_Posto"
        ''' <summary>
        ''' Data_Alt and Hora_Alt name two separate columns, so code that sets or reads one of them
        ''' has to handle the other on its own.
        ''' </summary>
        Public Shared Data_Alt As String = "Data_Alt"
        Public Shared Hora_Alt As String = "Hora_Alt"
        Public Shared Id_GrupoCultural As String = "ID_GrupoCultural"
        Public Shared Id_NaturalidadePais As String = "ID_NaturalidadePais"
        Public Shared Observ As String = "Observ"
        Public Shared Telemovel As String = "Telemovel"
        Public Shared Id_Arquivo As String = "ID_Arquivo"
        Public Shared Codigo_Prof_Pai As String = "Codigo_Prof_Pai"
        Public Shared Codigo_Prof_Mae As String = "Codigo_Prof_Mae"
        Public Shared Passaporte As String = "Passaporte"
        Public Shared Cedula As String = "Cedula"
        Public Shared NElementosAgregado As String = "NElementosAgregado"
        Public Shared NFiscal As String = "NFiscal"
        Public Shared NFiscalPAI As String = "NFiscalPAI"
        Public Shared NFiscalMAE As String = "NFiscalMAE"
        ''' <summary>
        ''' Many fields from here on come in pairs ending in Pai and Mae, and each field of a pair
        ''' holds its own column name. Using one field where its partner was meant still gives a
        ''' valid column, so nothing signals the wrong choice.
        ''' </summary>
        Public Shared Id_Nacionalidade_Pai As String = "ID_Nacionalidade_Pai"
        Public Shared Id_Nacionalidade_Mae As String = "ID_Nacionalidade_Mae"
        Public Shared Id_Freguesia_Residencia As String = "ID_Freguesia_Residencia"
        Public Shared Id_SituacaoEmp_Pai As String = "ID_SituacaoEmp_Pai"
        Public Shared Id_SituacaoEmp_Mae As String = "ID_SituacaoEmp_Mae"
        Public Shared Id_Naturalidade_Mae As String = "ID_Naturalidade_Mae"
        Public Shared Id_Naturalidade_Pai As String = "ID_Naturalidade_Pai"
        Public Shared Falecido_Pai As String = "Falecido_Pai"
        Public Shared Falecido_Mae As String = "Falecido_Mae"
        Public Shared SubsidioEntidade As String = "SubsidioEntidade"
        Public Shared SubsidioNumero As String = "SubsidioNumero"
        Public Shared Nib As String = "NIB"
        Public Shared Email_Pai As String = "EMAIL_Pai"
        Public Shared Email_Mae As String = "EMAIL_Mae"
        Public Shared Telemovel_Pai As String = "Telemovel_Pai"
        Public Shared Telemovel_Mae As String = "Telemovel_Mae"
        Public Shared Id_TipoDocIdent As String = "ID_TipoDocIdent"
        Public Shared NArquivoMorto As String = "NArquivoMorto"
        Public Shared OutroDocIdent As String = "OutroDocIdent"
        Public Shared NumeroProcesso As String = "NumeroProcesso"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared BoletimVacinasActualizado As String = "BoletimVacinasActualizado"
        Public Shared DataProximaVacina As String = "DataProximaVacina"
        Public Shared ValidadeDocIdent As String = "ValidadeDocIdent"
        Public Shared EntidadeEmpregadoraPai As String = "EntidadeEmpregadoraPai"
        Public Shared EntidadeEmpregadoraMae As String = "EntidadeEmpregadoraMae"
        Public Shared Iban As String = "IBAN"
        Public Shared Swift_Bic As String = "SWIFT_BIC"
        ''' <summary>
        ''' Id_Freguesia_Residencia_Antiga is its own column, separate from Id_Freguesia_Residencia
        ''' above, and the two can hold different values.
        ''' </summary>
        Public Shared Id_Freguesia_Residencia_Antiga As String = "ID_Freguesia_Residencia_Antiga"
        Public Shared Fk_Provincia As String = "FK_Provincia"
        Public Shared Fk_Municipio As String = "FK_Municipio"
        Public Shared Fk_Comuna As String = "FK_Comuna"
        Public Shared Fk_ProvinciaResidencia As String = "FK_ProvinciaResidencia"
        Public Shared Fk_MunicipioResidencia As String = "FK_MunicipioResidencia"
        Public Shared Fk_ComunaResidencia As String = "FK_ComunaResidencia"
        Public Shared NomeAbreviado As String = "NomeAbreviado"
        Public Shared NumIDAngola As String = "NumIDAngola"
        Public Shared Residencia2 As String = "Residencia2"
        Public Shared NumIDAngolaPai As String = "NumIDAngolaPai"
        Public Shared NumIDAngolaMae As String = "NumIDAngolaMae"
        ''' <summary>
        ''' These six fields form three On/By pairs: Created, Modified and Deleted.
        ''' </summary>
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared DeletedOn As String = "DeletedOn"
        Public Shared DeletedBy As String = "DeletedBy"
        Public Shared ApelidoDoAluno As String = "ApelidoDoAluno"
        Public Shared MoradaPai As String = "MoradaPai"
        Public Shared MoradaMae As String = "MoradaMae"
        Public Shared CP4Pai As String = "CP4Pai"
        Public Shared CP4Mae As String = "CP4Mae"
        Public Shared CP3Pai As String = "CP3Pai"
        Public Shared CP3Mae As String = "CP3Mae"
        Public Shared CPLocalidadePai As String = "CPLocalidadePai"
        Public Shared CPLocalidadeMae As String = "CPLocalidadeMae"
        Public Shared NumSigo As String = "NumSigo"
        Public Shared Fk_ProvinciaPai As String = "FK_ProvinciaPai"
        Public Shared Fk_ProvinciaMae As String = "FK_ProvinciaMae"
        Public Shared Fk_MunicipioPai As String = "FK_MunicipioPai"
        Public Shared Fk_MunicipioMae As String = "FK_MunicipioMae"
        Public Shared Fk_ComunaPai As String = "FK_ComunaPai"
        Public Shared Fk_ComunaMae As String = "FK_ComunaMae"
        Public Shared DataNascimento_Pai As String = "DataNascimento_Pai"
        Public Shared DataNascimento_Mae As String = "DataNascimento_Mae"
        Public Shared DocIdent_Pai As String = "DocIdent_Pai"
        Public Shared DocIdent_Mae As String = "DocIdent_Mae"
        Public Shared SexoPai As String = "SexoPai"
        Public Shared SexoMae As String = "SexoMae"
        Public Shared IdTipoDocPai As String = "IdTipoDocPai"
        Public Shared IdTipoDocMae As String = "IdTipoDocMae"
        ''' <summary>
        ''' The field name has mixed case, but the column string is all upper case, "ID_IGEFE".
        ''' Id_E360, Id_Siga and Macau_Dsedj below follow the same pattern.
        ''' </summary>
        Public Shared Id_Igefe As String = "ID_IGEFE"
        Public Shared EmailInstitucional As String = "EmailInstitucional"
        Public Shared EmailInstitucionalPai As String = "EmailInstitucionalPai"
        Public Shared EmailInstitucionalMae As String = "EmailInstitucionalMae"
        Public Shared MaeAntigaAluna As String = "MaeAntigaAluna"
        Public Shared PaiAntigoAluno As String = "PaiAntigoAluno"
        Public Shared MaeNomeSolteira As String = "MaeNomeSolteira"
        Public Shared NissPai As String = "NissPai"
        Public Shared SnsPai As String = "SnsPai"
        Public Shared NissMae As String = "NissMae"
        Public Shared SnsMae As String = "SnsMae"
        Public Shared NumUnicoMISI As String = "NumUnicoMISI"
        Public Shared MyBrivozaID As String = "MyBrivozaID"
        Public Shared CartaoAlunoCor As String = "CartaoAlunoCor"
        Public Shared Id_E360 As String = "ID_E360"
        Public Shared Id_Siga As String = "ID_SIGA"
        Public Shared Macau_Bir As String = "Macau_BIR"
        Public Shared Macau_BIRValidade As String = "Macau_BIRValidade"
        Public Shared Macau_Dsedj As String = "Macau_DSEDJ"
        ''' <summary>
        ''' AnonimizarIgefe is the last column listed, so a loop that builds a column list from
        ''' these fields must reach this field to be complete.
        ''' </summary>
        Public Shared AnonimizarIgefe As String = "AnonimizarIgefe"
    End Structure
#End Region
End Class
#End Region
#Region "Collection Class"


''' <summary>
''' LigacaoUtilizadorProfessorCollection class.
''' </summary>
<Serializable()> _
Public Class LigacaoUtilizadorProfessorCollection
    Inherits ActiveList(Of LigacaoUtilizadorProfessor, LigacaoUtilizadorProfessorCollection)
    ''' <summary>
    ''' Narrows the list in memory against the Where clauses already added to it, without querying
    ''' the database again. The clauses combine as AND, so an item stays only if it matches every
    ''' Equals clause. The list itself is changed and returned, so no separate filtered copy exists.
    ''' </summary>
    Public Function Filter() As LigacaoUtilizadorProfessorCollection
        ' Walking from the last index down means removing an item never shifts the positions still
        ' to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            ' The item is read once, before the clause loop, so every clause tests the same object
            ' and the removal below acts on that object rather than on whatever now sits at index
            ' i.
            Dim item As LigacaoUtilizadorProfessor = Me(i)
            ' wheres holds the clauses already added to this list. If it is empty, no item is
            ' removed and Filter returns the list as it was.
            For Each whereClause As [Where] In wheres
                ' The flag is reset for each clause, so only the clause being tested decides the
                ' removal. For example, with clauses A = 1 and B = 2, an item where A is 1 and B
                ' is 3 passes the first clause and then fails on the second.
                Dim remove = False
                ' The clause's ColumnName is looked up by reflection as a public property name,
                ' ignoring case. A clause that names no property has no effect here.
                Dim p As Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                ' A property that exists but cannot be read is treated the same as a missing
                ' property, so the clause is skipped for this item.
                If p IsNot Nothing AndAlso p.CanRead Then
                    ' Equals clauses expect this value not to be Nothing. If the property holds
                    ' Nothing, the val.Equals call below runs on Nothing, raises
                    ' NullReferenceException, and Filter stops partway with some items already
                    ' removed.
                    Dim val As Object = p.GetValue(item, Nothing)
                    ' Only Equals comparisons can remove an item, and a clause with any other
                    ' comparison has no effect here.
                    Select Case whereClause.Comparison
                        ' Comparison is SubSonic's enumeration. Only its Equals member is handled,
                        ' so clauses such as GreaterThan or Like keep the item whatever its value.
                        Case Comparison.Equals
                            ' Object.Equals on a boxed value also compares the type. An Integer
                            ' property of 5 against a ParameterValue of 5L is not equal, so that
                            ' item is dropped.
                            If Not val.Equals(whereClause.ParameterValue) Then
                                ' One failed Equals clause is enough to remove the item, because
                                ' the clauses combine as AND.
                                remove = True
                            End If
                    End Select
                End If
                ' The removal happens inside the clause loop, right after the failing clause, so
                ' any clauses after it are never checked for this item.
                If remove Then
                    ' The removal happens in place and changes the list itself, so a dropped item
                    ' comes back only if the collection is loaded again. Because the loop runs in
                    ' reverse, indices below i are unaffected. For example, with Count 3, removing
                    ' the item at index 2 leaves indices 1 and 0 valid for the next passes.
                    Me.Remove(item)
                    ' The item is already gone, so the remaining clauses need not be checked for
                    ' it.
                    Exit For
                End If
            Next
        Next
        ' Returning the same list lets the call be chained after the clauses are added.
        Return Me
    End Function
End Class
#End Region
End Namespace
