Imports SubSonic

Namespace DALGESTREC
#Region " Stored Procedure Wrappers "
''' <summary>
''' Every wrapper here only builds a StoredProcedure and returns it without running it, so the
''' caller decides how to execute it and reads any output values afterwards.
''' </summary>
Public Class SPs
    ''' <summary>
	''' Creates a StoredProcedure object based on cn_BackupGestRec
	''' </summary>
    ''' <param name="Path">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function BackupGestRec(Path as String) As StoredProcedure
	    ' All wrappers look up the provider by the literal name "SubSonicProviderGestRec", so
	    ' renaming that provider in configuration means changing every call in this class.
	    dim sp as New StoredProcedure("BackupGestRec", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        ' AnsiString sends the path as non-Unicode text, so characters outside the server code
        ' page can change before the procedure sees them.
        sp.Command.AddParameter("@Path", Path, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_addtosourcecontrol
	''' </summary>
    ''' <param name="vchSourceSafeINI">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchProjectName">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchComment">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchLoginName">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Addtosourcecontrol(vchSourceSafeINI as String,vchProjectName as String,vchComment as String,vchLoginName as String,vchPassword as String) As StoredProcedure
	    ' The parameter names below must match the procedure's own parameter names exactly,
	    ' including the "@" prefix, because they are bound by name.
	    dim sp as New StoredProcedure("dt_addtosourcecontrol", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@vchSourceSafeINI", vchSourceSafeINI, DBType.AnsiString)
        sp.Command.AddParameter("@vchProjectName", vchProjectName, DBType.AnsiString)
        sp.Command.AddParameter("@vchComment", vchComment, DBType.AnsiString)
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.AnsiString)
        ' Login name and password go as plain parameter values on the command, so anything that
        ' logs the command's parameters will also record them.
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_addtosourcecontrol_U
	''' </summary>
    ''' <param name="vchSourceSafeINI">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchProjectName">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchComment">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchLoginName">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Addtosourcecontrol_U(vchSourceSafeINI as String,vchProjectName as String,vchComment as String,vchLoginName as String,vchPassword as String) As StoredProcedure
	    ' The "_u" procedures mirror the plain ones but take Unicode text, so only the DBType of
	    ' the text parameters differs between each pair.
	    dim sp as New StoredProcedure("dt_addtosourcecontrol_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        ' DBType.String sends Unicode text, unlike the AnsiString used by the non-"_u" wrapper
        ' above.
        sp.Command.AddParameter("@vchSourceSafeINI", vchSourceSafeINI, DBType.String)
        sp.Command.AddParameter("@vchProjectName", vchProjectName, DBType.String)
        sp.Command.AddParameter("@vchComment", vchComment, DBType.String)
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.String)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.String)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_adduserobject
	''' </summary>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Adduserobject() As StoredProcedure
	    ' This wrapper and a few others below pass an empty schema instead of "dbo", so their
	    ' procedure name is not schema-qualified in the same way as the rest.
	    dim sp as New StoredProcedure("dt_adduserobject", DataService.GetInstance("SubSonicProviderGestRec"), "")
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_adduserobject_vcs
	''' </summary>
    ''' <param name="vchProperty">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Adduserobject_Vcs(vchProperty as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_adduserobject_vcs", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@vchProperty", vchProperty, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_checkinobject
	''' </summary>
    ''' <param name="chObjectType">String MSSqlTypes.Char with a length of 2147483647</param>
    ''' <param name="vchObjectName">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchComment">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchLoginName">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="iVCSFlags">Nullable(Of Integer)</param>
    ''' <param name="iActionFlag">Nullable(Of Integer)</param>
    ''' <param name="txStream1">String MSSqlTypes.VarChar with a length of 2147483647</param>
    ''' <param name="txStream2">String MSSqlTypes.VarChar with a length of 2147483647</param>
    ''' <param name="txStream3">String MSSqlTypes.VarChar with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Checkinobject(chObjectType as String,vchObjectName as String,vchComment as String,vchLoginName as String,vchPassword as String,iVCSFlags as Integer?,iActionFlag as Integer?,txStream1 as String,txStream2 as String,txStream3 as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_checkinobject", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        ' AnsiStringFixedLength binds the object type as a fixed-length, non-Unicode char value.
        ' This holds even in the "_u" variants.
        sp.Command.AddParameter("@chObjectType", chObjectType, DBType.AnsiStringFixedLength)
        sp.Command.AddParameter("@vchObjectName", vchObjectName, DBType.AnsiString)
        sp.Command.AddParameter("@vchComment", vchComment, DBType.AnsiString)
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.AnsiString)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.AnsiString)
        ' Both flags are Integer?, so a caller can pass Nothing here instead of a number.
        sp.Command.AddParameter("@iVCSFlags", iVCSFlags, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@iActionFlag", iActionFlag, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@txStream1", txStream1, DBType.AnsiString)
        sp.Command.AddParameter("@txStream2", txStream2, DBType.AnsiString)
        sp.Command.AddParameter("@txStream3", txStream3, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_checkinobject_U
	''' </summary>
    ''' <param name="chObjectType">String MSSqlTypes.Char with a length of 2147483647</param>
    ''' <param name="vchObjectName">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchComment">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchLoginName">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="iVCSFlags">Nullable(Of Integer)</param>
    ''' <param name="iActionFlag">Nullable(Of Integer)</param>
    ''' <param name="txStream1">String MSSqlTypes.VarChar with a length of 2147483647</param>
    ''' <param name="txStream2">String MSSqlTypes.VarChar with a length of 2147483647</param>
    ''' <param name="txStream3">String MSSqlTypes.VarChar with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Checkinobject_U(chObjectType as String,vchObjectName as String,vchComment as String,vchLoginName as String,vchPassword as String,iVCSFlags as Integer?,iActionFlag as Integer?,txStream1 as String,txStream2 as String,txStream3 as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_checkinobject_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@chObjectType", chObjectType, DBType.AnsiStringFixedLength)
        sp.Command.AddParameter("@vchObjectName", vchObjectName, DBType.String)
        sp.Command.AddParameter("@vchComment", vchComment, DBType.String)
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.String)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.String)
        sp.Command.AddParameter("@iVCSFlags", iVCSFlags, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@iActionFlag", iActionFlag, DBType.Int32, 0 ,10)
        ' The three stream parameters stay AnsiString in this Unicode variant, so only the name,
        ' comment and login fields are sent as Unicode.
        sp.Command.AddParameter("@txStream1", txStream1, DBType.AnsiString)
        sp.Command.AddParameter("@txStream2", txStream2, DBType.AnsiString)
        sp.Command.AddParameter("@txStream3", txStream3, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_checkoutobject
	''' </summary>
    ''' <param name="chObjectType">String MSSqlTypes.Char with a length of 2147483647</param>
    ''' <param name="vchObjectName">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchComment">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchLoginName">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="iVCSFlags">Nullable(Of Integer)</param>
    ''' <param name="iActionFlag">Nullable(Of Integer)</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Checkoutobject(chObjectType as String,vchObjectName as String,vchComment as String,vchLoginName as String,vchPassword as String,iVCSFlags as Integer?,iActionFlag as Integer?) As StoredProcedure
	    dim sp as New StoredProcedure("dt_checkoutobject", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@chObjectType", chObjectType, DBType.AnsiStringFixedLength)
        sp.Command.AddParameter("@vchObjectName", vchObjectName, DBType.AnsiString)
        sp.Command.AddParameter("@vchComment", vchComment, DBType.AnsiString)
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.AnsiString)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.AnsiString)
        sp.Command.AddParameter("@iVCSFlags", iVCSFlags, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@iActionFlag", iActionFlag, DBType.Int32, 0 ,10)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_checkoutobject_U
	''' </summary>
    ''' <param name="chObjectType">String MSSqlTypes.Char with a length of 2147483647</param>
    ''' <param name="vchObjectName">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchComment">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchLoginName">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="iVCSFlags">Nullable(Of Integer)</param>
    ''' <param name="iActionFlag">Nullable(Of Integer)</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Checkoutobject_U(chObjectType as String,vchObjectName as String,vchComment as String,vchLoginName as String,vchPassword as String,iVCSFlags as Integer?,iActionFlag as Integer?) As StoredProcedure
	    dim sp as New StoredProcedure("dt_checkoutobject_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@chObjectType", chObjectType, DBType.AnsiStringFixedLength)
        sp.Command.AddParameter("@vchObjectName", vchObjectName, DBType.String)
        sp.Command.AddParameter("@vchComment", vchComment, DBType.String)
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.String)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.String)
        sp.Command.AddParameter("@iVCSFlags", iVCSFlags, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@iActionFlag", iActionFlag, DBType.Int32, 0 ,10)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_displayoaerror
	''' </summary>
    ''' <param name="iObject">Nullable(Of Integer)</param>
    ''' <param name="iresult">Nullable(Of Integer)</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Displayoaerror(iObject as Integer?,iresult as Integer?) As StoredProcedure
	    dim sp as New StoredProcedure("dt_displayoaerror", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@iObject", iObject, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@iresult", iresult, DBType.Int32, 0 ,10)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_displayoaerror_U
	''' </summary>
    ''' <param name="iObject">Nullable(Of Integer)</param>
    ''' <param name="iresult">Nullable(Of Integer)</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Displayoaerror_U(iObject as Integer?,iresult as Integer?) As StoredProcedure
	    dim sp as New StoredProcedure("dt_displayoaerror_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@iObject", iObject, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@iresult", iresult, DBType.Int32, 0 ,10)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_droppropertiesbyid
	''' </summary>
    ''' <param name="id">Nullable(Of Integer)</param>
    ''' <param name="propertyX">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Droppropertiesbyid(id as Integer?,propertyX as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_droppropertiesbyid", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@id", id, DBType.Int32, 0 ,10)
        ' The VB argument carries an X suffix, but the procedure still receives it under the name
        ' "@property". Keep the SQL name unchanged when renaming the argument.
        sp.Command.AddParameter("@property", propertyX, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_dropuserobjectbyid
	''' </summary>
    ''' <param name="id">Nullable(Of Integer)</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Dropuserobjectbyid(id as Integer?) As StoredProcedure
	    dim sp as New StoredProcedure("dt_dropuserobjectbyid", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@id", id, DBType.Int32, 0 ,10)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_generateansiname
	''' </summary>
    ''' <param name="name">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Generateansiname(name As String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_generateansiname", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        ' "@name" is declared as an output parameter, so its value comes back from the procedure
        ' after execution.
        sp.Command.AddOutputParameter("@name", DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_getobjwithprop
	''' </summary>
    ''' <param name="propertyX">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="valueX">String MSSqlTypes.VarChar with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Getobjwithprop(propertyX as String,valueX as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_getobjwithprop", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@property", propertyX, DBType.AnsiString)
        sp.Command.AddParameter("@value", valueX, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_getobjwithprop_U
	''' </summary>
    ''' <param name="propertyX">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="uvalue">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Getobjwithprop_U(propertyX as String,uvalue as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_getobjwithprop_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@property", propertyX, DBType.AnsiString)
        sp.Command.AddParameter("@uvalue", uvalue, DBType.String)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_getpropertiesbyid
	''' </summary>
    ''' <param name="id">Nullable(Of Integer)</param>
    ''' <param name="propertyX">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Getpropertiesbyid(id as Integer?,propertyX as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_getpropertiesbyid", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@id", id, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@property", propertyX, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_getpropertiesbyid_U
	''' </summary>
    ''' <param name="id">Nullable(Of Integer)</param>
    ''' <param name="propertyX">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Getpropertiesbyid_U(id as Integer?,propertyX as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_getpropertiesbyid_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@id", id, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@property", propertyX, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_getpropertiesbyid_vcs
	''' </summary>
    ''' <param name="id">Nullable(Of Integer)</param>
    ''' <param name="propertyX">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="valueX">String MSSqlTypes.VarChar with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Getpropertiesbyid_Vcs(id as Integer?,propertyX as String,valueX as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_getpropertiesbyid_vcs", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@id", id, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@property", propertyX, DBType.AnsiString)
        ' "@value" is declared output only, so the procedure fills it and the caller reads it once
        ' the command has run.
        sp.Command.AddOutputParameter("@value", DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_getpropertiesbyid_vcs_U
	''' </summary>
    ''' <param name="id">Nullable(Of Integer)</param>
    ''' <param name="propertyX">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="valueX">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Getpropertiesbyid_Vcs_U(id as Integer?,propertyX as String,valueX as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_getpropertiesbyid_vcs_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@id", id, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@property", propertyX, DBType.AnsiString)
        ' The Unicode variant returns "@value" as DBType.String, so callers get Unicode text back
        ' instead of the AnsiString of the plain version.
        sp.Command.AddOutputParameter("@value", DBType.String)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_isundersourcecontrol
	''' </summary>
    ''' <param name="vchLoginName">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="iWhoToo">Nullable(Of Integer)</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Isundersourcecontrol(vchLoginName as String,vchPassword as String,iWhoToo as Integer?) As StoredProcedure
	    dim sp as New StoredProcedure("dt_isundersourcecontrol", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.AnsiString)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.AnsiString)
        sp.Command.AddParameter("@iWhoToo", iWhoToo, DBType.Int32, 0 ,10)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_isundersourcecontrol_U
	''' </summary>
    ''' <param name="vchLoginName">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="iWhoToo">Nullable(Of Integer)</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Isundersourcecontrol_U(vchLoginName as String,vchPassword as String,iWhoToo as Integer?) As StoredProcedure
	    dim sp as New StoredProcedure("dt_isundersourcecontrol_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.String)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.String)
        sp.Command.AddParameter("@iWhoToo", iWhoToo, DBType.Int32, 0 ,10)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_removefromsourcecontrol
	''' </summary>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Removefromsourcecontrol() As StoredProcedure
	    dim sp as New StoredProcedure("dt_removefromsourcecontrol", DataService.GetInstance("SubSonicProviderGestRec"), "")
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_setpropertybyid
	''' </summary>
    ''' <param name="id">Nullable(Of Integer)</param>
    ''' <param name="propertyX">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="valueX">String MSSqlTypes.VarChar with a length of 2147483647</param>
    ''' <param name="lvalue">Byte() MSSqlTypes.VarBinary with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Setpropertybyid(id as Integer?,propertyX as String,valueX as String,lvalue as Byte()) As StoredProcedure
	    dim sp as New StoredProcedure("dt_setpropertybyid", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@id", id, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@property", propertyX, DBType.AnsiString)
        sp.Command.AddParameter("@value", valueX, DBType.AnsiString)
        ' The byte array is bound as DBType.Binary, so it is passed through as raw bytes with no
        ' text encoding.
        sp.Command.AddParameter("@lvalue", lvalue, DBType.Binary)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_setpropertybyid_U
	''' </summary>
    ''' <param name="id">Nullable(Of Integer)</param>
    ''' <param name="propertyX">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="uvalue">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="lvalue">Byte() MSSqlTypes.VarBinary with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Setpropertybyid_U(id as Integer?,propertyX as String,uvalue as String,lvalue as Byte()) As StoredProcedure
	    dim sp as New StoredProcedure("dt_setpropertybyid_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@id", id, DBType.Int32, 0 ,10)
        sp.Command.AddParameter("@property", propertyX, DBType.AnsiString)
        ' Only "@uvalue" is Unicode here. "@property" stays AnsiString as in the plain procedure.
        sp.Command.AddParameter("@uvalue", uvalue, DBType.String)
        sp.Command.AddParameter("@lvalue", lvalue, DBType.Binary)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_validateloginparams
	''' </summary>
    ''' <param name="vchLoginName">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Validateloginparams(vchLoginName as String,vchPassword as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_validateloginparams", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.AnsiString)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_validateloginparams_U
	''' </summary>
    ''' <param name="vchLoginName">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Validateloginparams_U(vchLoginName as String,vchPassword as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_validateloginparams_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.String)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.String)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_vcsenabled
	''' </summary>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Vcsenabled() As StoredProcedure
	    dim sp as New StoredProcedure("dt_vcsenabled", DataService.GetInstance("SubSonicProviderGestRec"), "")
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_verstamp006
	''' </summary>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Verstamp006() As StoredProcedure
	    dim sp as New StoredProcedure("dt_verstamp006", DataService.GetInstance("SubSonicProviderGestRec"), "")
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_verstamp007
	''' </summary>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Verstamp007() As StoredProcedure
	    dim sp as New StoredProcedure("dt_verstamp007", DataService.GetInstance("SubSonicProviderGestRec"), "")
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_whocheckedout
	''' </summary>
    ''' <param name="chObjectType">String MSSqlTypes.Char with a length of 2147483647</param>
    ''' <param name="vchObjectName">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchLoginName">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.SysName with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Whocheckedout(chObjectType as String,vchObjectName as String,vchLoginName as String,vchPassword as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_whocheckedout", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@chObjectType", chObjectType, DBType.AnsiStringFixedLength)
        sp.Command.AddParameter("@vchObjectName", vchObjectName, DBType.AnsiString)
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.AnsiString)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.AnsiString)
        return sp
    End Function  

    ''' <summary>
	''' Creates a StoredProcedure object based on dt_whocheckedout_U
	''' </summary>
    ''' <param name="chObjectType">String MSSqlTypes.Char with a length of 2147483647</param>
    ''' <param name="vchObjectName">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchLoginName">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <param name="vchPassword">String MSSqlTypes.NVarChar with a length of 2147483647</param>
    ''' <returns>StoredProcedure</returns>
    Public Shared Function Dt_Whocheckedout_U(chObjectType as String,vchObjectName as String,vchLoginName as String,vchPassword as String) As StoredProcedure
	    dim sp as New StoredProcedure("dt_whocheckedout_u", DataService.GetInstance("SubSonicProviderGestRec"), "dbo")
        sp.Command.AddParameter("@chObjectType", chObjectType, DBType.AnsiStringFixedLength)
        sp.Command.AddParameter("@vchObjectName", vchObjectName, DBType.String)
        sp.Command.AddParameter("@vchLoginName", vchLoginName, DBType.String)
        sp.Command.AddParameter("@vchPassword", vchPassword, DBType.String)
        return sp
    End Function  


End Class


#End Region
#Region " Active List Wrapper "
''' <summary>
''' For binary serialization of this collection to work, every UtilVencimento it holds must be
''' serializable as well.
''' </summary>
<Serializable()> _
Public Class UtilVencimentoCollection
    Inherits ActiveList(Of UtilVencimento, UtilVencimentoCollection)

    ''' <summary>
    ''' Filter changes this collection in place. It keeps only the items whose properties equal
    ''' every Equals condition in wheres. The result is an AND of all conditions: with wheres A = 1
    ''' and B = 2, an item with A = 1 and B = 3 is removed.
    ''' </summary>
    Public Function Filter() As UtilVencimentoCollection
        ' The loop walks from the last index down to 0, so removing an item only shifts positions
        ' already visited. With 5 items, removing index 3 leaves indices 0 to 2 untouched for the
        ' next steps.
        For i As Integer = Count - 1 To 0 Step -1
            ' The item is captured before the inner loop because it is removed by reference, not
            ' by index.
            Dim item As UtilVencimento = Me(i)
            ' With no conditions in wheres, the inner loop never runs and every item is kept.
            For Each wh As Where In wheres
                ' remove is reset for each condition, so a decision is made per condition, not
                ' accumulated across them.
                Dim remove As Boolean = False
                ' The condition's column name must match a public property name on the item's
                ' runtime type, because the value is read through reflection.
                Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(wh.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                ' Write-only properties are skipped, so a condition on such a column never removes
                ' anything.
                If (pi.CanRead) Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    ' Only Comparison.Equals is evaluated. A condition with any other comparison
                    ' leaves the item in place.
                    Select Case wh.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Object.Equals on boxed values also compares types. An Integer 5
                            ' property against a Long 5 parameter counts as different, and the
                            ' item is removed.
                            If Not val.Equals(wh.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                ' The item is removed as soon as one condition fails, so later conditions are not
                ' checked for it.
                If remove Then
                    Me.Remove(item)
                    ' Leaving the condition loop right after removal stops the same, already
                    ' removed item from being tested or removed again.
                    Exit For
                End If
            Next
        Next
        ' Returning the same instance lets calls be chained, and callers holding this collection
        ' see the filtered contents too.
        Return Me
    End Function
End Class
#End Region
End Namespace
