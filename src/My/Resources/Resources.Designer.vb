Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ConfigurazioneDB.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_createdb() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_createdb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_createuser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_createuser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_dropdb() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_dropdb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_AnyDataInTables() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_AnyDataInTables", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Applications_CreateApplication() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Applications_CreateApplication", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_CheckSchemaVersion() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_CheckSchemaVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_ChangePasswordQuestionAndAnswer() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_ChangePasswordQuestionAndAnswer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_CreateUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_CreateUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_FindUsersByEmail() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_FindUsersByEmail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_FindUsersByName() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_FindUsersByName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_GetAllUsers() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_GetAllUsers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_GetNumberOfUsersOnline() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_GetNumberOfUsersOnline", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_GetPassword() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_GetPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_GetPasswordWithFormat() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_GetPasswordWithFormat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_GetUserByEmail() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_GetUserByEmail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_GetUserByName() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_GetUserByName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_GetUserByUserId() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_GetUserByUserId", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_ResetPassword() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_ResetPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_SetPassword() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_SetPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_UnlockUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_UnlockUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_UpdateUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_UpdateUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Membership_UpdateUserInfo() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Membership_UpdateUserInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Paths_CreatePath() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Paths_CreatePath", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Personalization_GetApplicationId() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Personalization_GetApplicationId", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationAdministration_DeleteAllState() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationAdministration_DeleteAllState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationAdministration_FindState() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationAdministration_FindState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationAdministration_GetCountOfState() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationAdministration_GetCountOfState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationAdministration_ResetSharedState() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationAdministration_ResetSharedState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationAdministration_ResetUserState() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationAdministration_ResetUserState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationAllUsers_GetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationAllUsers_GetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationAllUsers_ResetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationAllUsers_ResetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationAllUsers_SetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationAllUsers_SetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationPerUser_GetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationPerUser_GetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationPerUser_ResetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationPerUser_ResetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_PersonalizationPerUser_SetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_PersonalizationPerUser_SetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Profile_DeleteInactiveProfiles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Profile_DeleteInactiveProfiles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Profile_DeleteProfiles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Profile_DeleteProfiles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Profile_GetNumberOfInactiveProfiles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Profile_GetNumberOfInactiveProfiles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Profile_GetProfiles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Profile_GetProfiles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Profile_GetProperties() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Profile_GetProperties", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Profile_SetProperties() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Profile_SetProperties", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_RegisterSchemaVersion() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_RegisterSchemaVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Roles_CreateRole() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Roles_CreateRole", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Roles_DeleteRole() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Roles_DeleteRole", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Roles_GetAllRoles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Roles_GetAllRoles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Roles_RoleExists() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Roles_RoleExists", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Setup_RemoveAllRoleMembers() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Setup_RemoveAllRoleMembers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Setup_RestorePermissions() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Setup_RestorePermissions", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_UnRegisterSchemaVersion() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_UnRegisterSchemaVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Users_CreateUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Users_CreateUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_Users_DeleteUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_Users_DeleteUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_UsersInRoles_AddUsersToRoles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_UsersInRoles_AddUsersToRoles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_UsersInRoles_FindUsersInRole() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_UsersInRoles_FindUsersInRole", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_UsersInRoles_GetRolesForUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_UsersInRoles_GetRolesForUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_UsersInRoles_GetUsersInRoles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_UsersInRoles_GetUsersInRoles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_UsersInRoles_IsUserInRole() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_UsersInRoles_IsUserInRole", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_UsersInRoles_RemoveUsersFromRoles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_UsersInRoles_RemoveUsersFromRoles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_aspnet_WebEvent_LogEvent() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_aspnet_WebEvent_LogEvent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_AnyDataInTables() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_AnyDataInTables", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Applications_CreateApplication() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Applications_CreateApplication", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_CheckSchemaVersion() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_CheckSchemaVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_ChangePasswordQuestionAndAnswer() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_ChangePasswordQuestionAndAnswer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_CreateUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_CreateUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_FindUsersByEmail() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_FindUsersByEmail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_FindUsersByName() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_FindUsersByName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_GetAllUsers() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_GetAllUsers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_GetNumberOfUsersOnline() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_GetNumberOfUsersOnline", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_GetPassword() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_GetPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_GetPasswordWithFormat() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_GetPasswordWithFormat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_GetUserByEmail() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_GetUserByEmail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_GetUserByName() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_GetUserByName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_GetUserByUserId() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_GetUserByUserId", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_ResetPassword() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_ResetPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_SetPassword() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_SetPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_UnlockUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_UnlockUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_UpdateUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_UpdateUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Membership_UpdateUserInfo() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Membership_UpdateUserInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Paths_CreatePath() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Paths_CreatePath", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Personalization_GetApplicationId() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Personalization_GetApplicationId", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationAdministration_DeleteAllState() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationAdministration_DeleteAllState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationAdministration_FindState() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationAdministration_FindState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationAdministration_GetCountOfState() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationAdministration_GetCountOfState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationAdministration_ResetSharedState() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationAdministration_ResetSharedState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationAdministration_ResetUserState() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationAdministration_ResetUserState", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationAllUsers_GetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationAllUsers_GetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationAllUsers_ResetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationAllUsers_ResetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationAllUsers_SetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationAllUsers_SetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationPerUser_GetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationPerUser_GetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationPerUser_ResetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationPerUser_ResetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_PersonalizationPerUser_SetPageSettings() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_PersonalizationPerUser_SetPageSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Profile_DeleteInactiveProfiles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Profile_DeleteInactiveProfiles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Profile_DeleteProfiles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Profile_DeleteProfiles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Profile_GetNumberOfInactiveProfiles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Profile_GetNumberOfInactiveProfiles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Profile_GetProfiles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Profile_GetProfiles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Profile_GetProperties() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Profile_GetProperties", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Profile_SetProperties() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Profile_SetProperties", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_RegisterSchemaVersion() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_RegisterSchemaVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Roles_CreateRole() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Roles_CreateRole", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Roles_DeleteRole() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Roles_DeleteRole", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Roles_GetAllRoles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Roles_GetAllRoles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Roles_RoleExists() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Roles_RoleExists", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Setup_RemoveAllRoleMembers() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Setup_RemoveAllRoleMembers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Setup_RestorePermissions() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Setup_RestorePermissions", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_UnRegisterSchemaVersion() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_UnRegisterSchemaVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Users_CreateUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Users_CreateUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_Users_DeleteUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_Users_DeleteUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_UsersInRoles_AddUsersToRoles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_UsersInRoles_AddUsersToRoles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_UsersInRoles_FindUsersInRole() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_UsersInRoles_FindUsersInRole", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_UsersInRoles_GetRolesForUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_UsersInRoles_GetRolesForUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_UsersInRoles_GetUsersInRoles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_UsersInRoles_GetUsersInRoles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_UsersInRoles_IsUserInRole() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_UsersInRoles_IsUserInRole", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_UsersInRoles_RemoveUsersFromRoles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_UsersInRoles_RemoveUsersFromRoles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_aspnet_WebEvent_LogEvent() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_aspnet_WebEvent_LogEvent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_allarmiattivi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_allarmiattivi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_appconf() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_appconf", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_azioni() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_azioni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_canaligruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_canaligruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_comandi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_comandi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_confcanali() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_confcanali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_confinterfaccia() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_confinterfaccia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_confseriali() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_confseriali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_confsinottici() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_confsinottici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_confuscite() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_confuscite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_confvis() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_confvis", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_criticitaallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_criticitaallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_etichette() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_etichette", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_gestionedb() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_gestionedb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_gruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_gruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_interventimanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_interventimanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_labelsinottici() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_labelsinottici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_listamail() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_listamail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_listanumerisms() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_listanumerisms", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_log() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_log", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_mailgruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_mailgruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_notificamanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_notificamanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_riepilogoingressi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_riepilogoingressi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_ripetizioneallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_ripetizioneallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_scadenzemanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_scadenzemanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_smsgruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_smsgruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_statomanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_statomanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_storicoallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_storicoallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_tempallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_tempallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_uscitegruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_uscitegruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_utenti() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_utenti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_utentigruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_utentigruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_insert_webserverlinks() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_insert_webserverlinks", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_allarmiattivi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_allarmiattivi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_azione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_azione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_cal_confcanali() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_cal_confcanali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_cal_confuscite() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_cal_confuscite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_comando() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_comando", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_man_confcanali() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_man_confcanali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_man_confuscite() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_man_confuscite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_notificamanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_notificamanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_riepilogoallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_riepilogoallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_scadenzamanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_scadenzamanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_drop_update_utente() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_drop_update_utente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_allarmiattivi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_allarmiattivi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_appconf() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_appconf", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_azioni() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_azioni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_canaligruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_canaligruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_comandi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_comandi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_confcanali() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_confcanali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_confinterfaccia() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_confinterfaccia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_confseriali() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_confseriali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_confsinottici() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_confsinottici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_confuscite() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_confuscite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_confvis() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_confvis", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_criticitaallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_criticitaallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_etichette() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_etichette", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_gestionedb() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_gestionedb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_gruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_gruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_interventimanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_interventimanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_labelsinottici() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_labelsinottici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_listamail() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_listamail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_listanumerisms() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_listanumerisms", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_log() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_log", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_mailgruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_mailgruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_notificamanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_notificamanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_riepilogoingressi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_riepilogoingressi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_ripetizioneallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_ripetizioneallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_scadenzemanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_scadenzemanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_smsgruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_smsgruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_statomanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_statomanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_storicoallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_storicoallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_tempallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_tempallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_uscitegruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_uscitegruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_utenti() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_utenti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_utentigruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_utentigruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_insert_webserverlinks() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_insert_webserverlinks", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_allarmiattivi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_allarmiattivi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_azione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_azione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_cal_confcanali() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_cal_confcanali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_cal_confuscite() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_cal_confuscite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_comando() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_comando", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_man_confcanali() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_man_confcanali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_man_confuscite() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_man_confuscite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_notificamanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_notificamanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_riepilogoallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_riepilogoallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_scadenzamanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_scadenzamanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_sp_update_utente() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_sp_update_utente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_allarmiattivi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_allarmiattivi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_appconf() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_appconf", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_Applications() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_Applications", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_Membership() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_Membership", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_Paths() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_Paths", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_PersonalizationAllUsers() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_PersonalizationAllUsers", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_PersonalizationPerUser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_PersonalizationPerUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_Profile() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_Profile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_Roles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_Roles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_SchemaVersions() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_SchemaVersions", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_Users() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_Users", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_UsersInRoles() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_UsersInRoles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_aspnet_WebEvent_Events() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_aspnet_WebEvent_Events", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_azioni() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_azioni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_canaligruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_canaligruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_comandi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_comandi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_confcanali() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_confcanali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_confinterfaccia() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_confinterfaccia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_confseriali() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_confseriali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_confsinottici() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_confsinottici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_confuscite() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_confuscite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_confvisualizza() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_confvisualizza", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_criticitaallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_criticitaallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_driversdata() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_driversdata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_etichette() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_etichette", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_gestionedb() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_gestionedb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_gruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_gruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_interventimanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_interventimanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_labelsinottici() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_labelsinottici", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_listadispositivi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_listadispositivi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_listamail() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_listamail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_listanumerisms() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_listanumerisms", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_log() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_log", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_mailgruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_mailgruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_notificamanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_notificamanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_riepilogoingressi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_riepilogoingressi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_ripetizioneallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_ripetizioneallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_scadenzemanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_scadenzemanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_smsgruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_smsgruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_statomanutenzione() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_statomanutenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_storicoallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_storicoallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_tempallarmi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_tempallarmi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_uscitegruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_uscitegruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_utenti() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_utenti", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_utentigruppi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_utentigruppi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_Config_tab_webserverlinks() As String
            Get
                Return ResourceManager.GetString("Ceamtf_Config_tab_webserverlinks", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_createdb() As String
            Get
                Return ResourceManager.GetString("Ceamtf_createdb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_createuser() As String
            Get
                Return ResourceManager.GetString("Ceamtf_createuser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_dropdb() As String
            Get
                Return ResourceManager.GetString("Ceamtf_dropdb", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_sp_drop_get_blocco() As String
            Get
                Return ResourceManager.GetString("Ceamtf_sp_drop_get_blocco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_sp_drop_get_tempo() As String
            Get
                Return ResourceManager.GetString("Ceamtf_sp_drop_get_tempo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_sp_drop_insert_blocco() As String
            Get
                Return ResourceManager.GetString("Ceamtf_sp_drop_insert_blocco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_sp_drop_insert_misure() As String
            Get
                Return ResourceManager.GetString("Ceamtf_sp_drop_insert_misure", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_sp_drop_update_blocco() As String
            Get
                Return ResourceManager.GetString("Ceamtf_sp_drop_update_blocco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_sp_get_blocco() As String
            Get
                Return ResourceManager.GetString("Ceamtf_sp_get_blocco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_sp_get_tempo() As String
            Get
                Return ResourceManager.GetString("Ceamtf_sp_get_tempo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_sp_insert_blocco() As String
            Get
                Return ResourceManager.GetString("Ceamtf_sp_insert_blocco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_sp_insert_misure() As String
            Get
                Return ResourceManager.GetString("Ceamtf_sp_insert_misure", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_sp_update_blocco() As String
            Get
                Return ResourceManager.GetString("Ceamtf_sp_update_blocco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_tab_blocchi() As String
            Get
                Return ResourceManager.GetString("Ceamtf_tab_blocchi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ceamtf_tab_misure() As String
            Get
                Return ResourceManager.GetString("Ceamtf_tab_misure", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property createuser() As String
            Get
                Return ResourceManager.GetString("createuser", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
