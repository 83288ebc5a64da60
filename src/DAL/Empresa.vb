' Adds shared helpers to the Empresa record that insert or update a D_Empresas row from a full
' list of column values in one call. Each helper fills a fresh record and saves it under the name
' of the current user. That name comes from the HTTP request when there is one, or from the thread
' principal otherwise.
Option Explicit On
Option Strict On

Imports System.Web.HttpContext

Namespace DAL
    Partial Public Class Empresa
        Inherits SubSonic.ActiveRecord(Of Empresa)

#Region " Insert "
        Public Shared Sub Insert(varFk_Escola As Int32, varDesignacaoSocial As String, varNif As String, varMorada As String, varFk_CodigoPostal As Int32, varTelefone As String, varEMail As String, varNaturezaJuridica As String, varActividadePrincipal As String, varCae As Int32, varObservacoes As String, varRepresentanteEmpresa As String, varCargoRepresentante As String, varCreatedOn As Date, varCreatedBy As String, varModifiedOn As Date, varModifiedBy As String)
            ' The default constructor marks the record new, so the Save below inserts a row. The
            ' database assigns PK_Empresa, so the key is never set here.
            Dim item As New Empresa()

            item.Fk_Escola = varFk_Escola
            item.DesignacaoSocial = varDesignacaoSocial
            item.Nif = varNif
            item.Morada = varMorada
            item.Fk_CodigoPostal = varFk_CodigoPostal
            item.Telefone = varTelefone
            item.EMail = varEMail
            item.NaturezaJuridica = varNaturezaJuridica
            item.ActividadePrincipal = varActividadePrincipal
            ' These parameters are plain Int32 and Date, so every assignment makes the column
            ' non-null. This helper cannot store NULL in FK_Escola, FK_CodigoPostal, CAE or the
            ' audit dates, and passing 0 stores 0.
            item.Cae = varCae
            item.Observacoes = varObservacoes
            item.RepresentanteEmpresa = varRepresentanteEmpresa
            item.CargoRepresentante = varCargoRepresentante
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy

            ' Current resolves to HttpContext.Current through the Imports. Outside a web request
            ' it is Nothing, so the user name comes from the thread principal instead.
            If Current Is Nothing Then
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            Else
                item.Save(Current.User.Identity.Name)
            End If
        End Sub

        Public Shared Sub Update(varPk_Empresa As Int32, varFk_Escola As Int32, varDesignacaoSocial As String, varNif As String, varMorada As String, varFk_CodigoPostal As Int32, varTelefone As String, varEMail As String, varNaturezaJuridica As String, varActividadePrincipal As String, varCae As Int32, varObservacoes As String, varRepresentanteEmpresa As String, varCargoRepresentante As String, varCreatedOn As Date, varCreatedBy As String, varModifiedOn As Date, varModifiedBy As String)
            ' No existing row is read. The record is built only from the arguments, and
            ' varPk_Empresa identifies which row the save targets.
            Dim item As New Empresa()

            item.Pk_Empresa = varPk_Empresa
            item.Fk_Escola = varFk_Escola
            item.DesignacaoSocial = varDesignacaoSocial
            item.Nif = varNif
            item.Morada = varMorada
            item.Fk_CodigoPostal = varFk_CodigoPostal
            item.Telefone = varTelefone
            item.EMail = varEMail
            item.NaturezaJuridica = varNaturezaJuridica
            item.ActividadePrincipal = varActividadePrincipal
            item.Cae = varCae
            item.Observacoes = varObservacoes
            item.RepresentanteEmpresa = varRepresentanteEmpresa
            item.CargoRepresentante = varCargoRepresentante
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy

            ' The default constructor marked the record new. Clearing IsNew makes Save update the
            ' row with this key instead of inserting a new row.
            item.IsNew = False

            ' Same user-name choice as Insert: request user when an HTTP context exists, thread
            ' principal otherwise.
            If Current Is Nothing Then
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            Else
                item.Save(Current.User.Identity.Name)
            End If
        End Sub

#End Region

    End Class
End Namespace
