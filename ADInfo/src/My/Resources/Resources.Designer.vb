Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ADInfo.Resources", GetType(Resources).Assembly)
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
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property account_mail_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("account_mail_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property account_mail_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("account_mail_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property account_mail_481() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("account_mail_481", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property alliance_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("alliance_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property alliance_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("alliance_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property book_add_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("book_add_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property book_config_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("book_config_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property book_config_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("book_config_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property book_info_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("book_info_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bounce_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bounce_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property chat_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chat_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Prinovan_ForApps() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Prinovan_ForApps", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property prinovan_logo_for_apps() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("prinovan-logo-for-apps", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property close_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("close_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property column_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("column_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property command_line_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("command_line_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property command_line_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("command_line_161", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property command_line_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("command_line_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property command_line_config_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("command_line_config_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property command_line_fav_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("command_line_fav_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property copy_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copy_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property currency_dollar_sign() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("currency_dollar_sign", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property diskette_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("diskette_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property document_save_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("document_save_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property files_config_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("files_config_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property folder_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gear_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gear_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gear_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gear_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property group_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("group_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property group_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("group_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property help_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property hijack_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hijack_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property hijack_info_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hijack_info_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property home_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("home_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property home_write_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("home_write_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property info_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("info_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property key_2_16px() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("key_2_16px", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mail_next_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mail_next_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property monitor_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("monitor_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property monitor_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("monitor_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ok_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_close_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_close_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_fav_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_fav_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_fav_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_fav_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_info_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_info_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_info_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_info_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_next_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_next_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_next_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_next_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_ok_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_ok_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_write_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_write_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property organigram_write_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("organigram_write_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property primary_key_lock_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("primary_key_lock_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property printer_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("printer_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property printer_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("printer_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property printer_next_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("printer_next_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_All_computers() As String
            Get
                Return ResourceManager.GetString("QUERY_All_computers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_All_contacts() As String
            Get
                Return ResourceManager.GetString("QUERY_All_contacts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_All_containers() As String
            Get
                Return ResourceManager.GetString("QUERY_All_containers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_All_GPOs() As String
            Get
                Return ResourceManager.GetString("QUERY_All_GPOs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_All_groups() As String
            Get
                Return ResourceManager.GetString("QUERY_All_groups", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_All_printers() As String
            Get
                Return ResourceManager.GetString("QUERY_All_printers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_All_users() As String
            Get
                Return ResourceManager.GetString("QUERY_All_users", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computer_with_specified_GUID() As String
            Get
                Return ResourceManager.GetString("QUERY_Computer_with_specified_GUID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computer_with_specified_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Computer_with_specified_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computer_with_specified_SID() As String
            Get
                Return ResourceManager.GetString("QUERY_Computer_with_specified_SID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_created_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_created_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_created_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_created_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_deleted_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_deleted_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_modified_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_modified_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_modified_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_modified_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_10() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_11() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_11", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_7() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_8() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_8_1() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_8_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_Server_2000() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_Server_2000", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_Server_2003() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_Server_2003", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_Server_2008() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_Server_2008", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_Server_2012() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_Server_2012", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_Server_2016() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_Server_2016", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_Server_2019() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_Server_2019", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_Server_2022() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_Server_2022", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_Server_2025() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_Server_2025", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_Vista() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_Vista", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_running_Windows_XP() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_running_Windows_XP", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_that_are_direct_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_that_are_direct_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_that_are_directly_or_indirectly_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_that_are_directly_or_indirectly_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_that_are_not_direct_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_that_are_not_direct_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_that_are_not_directly_or_indirectly_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_that_are_not_directly_or_indirectly_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_that_are_not_protected_from_deletion() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_that_are_not_protected_from_deletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_that_are_protected_from_deletion() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_that_are_protected_from_deletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_that_have_never_logged_on() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_that_have_never_logged_on", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_that_have_not_logged_on_for_60_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_that_have_not_logged_on_for_60_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_that_have_not_logged_on_for_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_that_have_not_logged_on_for_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_with_a_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_with_a_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_with_no_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_with_no_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_with_specified_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_with_specified_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_with_specified_operating_system() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_with_specified_operating_system", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_with_specified_operating_system_and_service_pack() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_with_specified_operating_system_and_service_pack", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_with_specified_OS_version___build_number() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_with_specified_OS_version___build_number", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_with_specified_primary_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_with_specified_primary_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Computers_without_specified_group_as_primary_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Computers_without_specified_group_as_primary_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contact_with_specified_Exchange_alias() As String
            Get
                Return ResourceManager.GetString("QUERY_Contact_with_specified_Exchange_alias", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contact_with_specified_GUID() As String
            Get
                Return ResourceManager.GetString("QUERY_Contact_with_specified_GUID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contact_with_specified_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Contact_with_specified_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contact_with_specified_primary_SMTP_address() As String
            Get
                Return ResourceManager.GetString("QUERY_Contact_with_specified_primary_SMTP_address", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contact_with_specified_SMTP_address() As String
            Get
                Return ResourceManager.GetString("QUERY_Contact_with_specified_SMTP_address", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_created_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_created_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_created_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_created_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_deleted_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_deleted_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_in_specified_company() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_in_specified_company", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_in_specified_department() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_in_specified_department", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_modified_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_modified_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_modified_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_modified_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_that_are_direct_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_that_are_direct_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_that_are_directly_or_indirectly_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_that_are_directly_or_indirectly_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_that_are_hidden_from_Exchange_address_lists() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_that_are_hidden_from_Exchange_address_lists", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_that_are_managers() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_that_are_managers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_that_are_not_direct_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_that_are_not_direct_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_that_are_not_directly_or_indirectly_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_that_are_not_directly_or_indirectly_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_that_are_not_protected_from_deletion() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_that_are_not_protected_from_deletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_that_are_protected_from_deletion() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_that_are_protected_from_deletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_with_a_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_with_a_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_with_no_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_with_no_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_with_specified_last_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_with_specified_last_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Contacts_with_specified_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Contacts_with_specified_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Container_with_specified_GUID() As String
            Get
                Return ResourceManager.GetString("QUERY_Container_with_specified_GUID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_created_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_created_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_created_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_created_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_deleted_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_deleted_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_modified_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_modified_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_modified_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_modified_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_that_are_not_protected_from_deletion() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_that_are_not_protected_from_deletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_that_are_protected_from_deletion() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_that_are_protected_from_deletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_with_GPOs_linked() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_with_GPOs_linked", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_with_less_than_X_child_objects() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_with_less_than_X_child_objects", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_with_more_than_X_child_objects() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_with_more_than_X_child_objects", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Containers_with_specified_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Containers_with_specified_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Deleted_computers() As String
            Get
                Return ResourceManager.GetString("QUERY_Deleted_computers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Deleted_contacts() As String
            Get
                Return ResourceManager.GetString("QUERY_Deleted_contacts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Deleted_containers() As String
            Get
                Return ResourceManager.GetString("QUERY_Deleted_containers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Deleted_GPOs() As String
            Get
                Return ResourceManager.GetString("QUERY_Deleted_GPOs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Deleted_groups() As String
            Get
                Return ResourceManager.GetString("QUERY_Deleted_groups", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Deleted_printers() As String
            Get
                Return ResourceManager.GetString("QUERY_Deleted_printers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Deleted_users() As String
            Get
                Return ResourceManager.GetString("QUERY_Deleted_users", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Disabled_computers() As String
            Get
                Return ResourceManager.GetString("QUERY_Disabled_computers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Disabled_users() As String
            Get
                Return ResourceManager.GetString("QUERY_Disabled_users", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Distribution_groups() As String
            Get
                Return ResourceManager.GetString("QUERY_Distribution_groups", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Domain_Local_groups() As String
            Get
                Return ResourceManager.GetString("QUERY_Domain_Local_groups", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Empty_containers() As String
            Get
                Return ResourceManager.GetString("QUERY_Empty_containers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Enabled_computers() As String
            Get
                Return ResourceManager.GetString("QUERY_Enabled_computers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Enabled_users() As String
            Get
                Return ResourceManager.GetString("QUERY_Enabled_users", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Global_groups() As String
            Get
                Return ResourceManager.GetString("QUERY_Global_groups", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_GPO_with_specified_unique_ID() As String
            Get
                Return ResourceManager.GetString("QUERY_GPO_with_specified_unique_ID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_GPOs_created_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_GPOs_created_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_GPOs_created_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_GPOs_created_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_GPOs_deleted_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_GPOs_deleted_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_GPOs_modified_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_GPOs_modified_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_GPOs_modified_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_GPOs_modified_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_GPOs_with_all_settings_disabled() As String
            Get
                Return ResourceManager.GetString("QUERY_GPOs_with_all_settings_disabled", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_GPOs_with_all_settings_enabled() As String
            Get
                Return ResourceManager.GetString("QUERY_GPOs_with_all_settings_enabled", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_GPOs_with_computer_settings_disabled() As String
            Get
                Return ResourceManager.GetString("QUERY_GPOs_with_computer_settings_disabled", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_GPOs_with_user_settings_disabled() As String
            Get
                Return ResourceManager.GetString("QUERY_GPOs_with_user_settings_disabled", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Group_with_specified_Exchange_alias() As String
            Get
                Return ResourceManager.GetString("QUERY_Group_with_specified_Exchange_alias", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Group_with_specified_GUID() As String
            Get
                Return ResourceManager.GetString("QUERY_Group_with_specified_GUID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Group_with_specified_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Group_with_specified_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Group_with_specified_primary_SMTP_address() As String
            Get
                Return ResourceManager.GetString("QUERY_Group_with_specified_primary_SMTP_address", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Group_with_specified_SID() As String
            Get
                Return ResourceManager.GetString("QUERY_Group_with_specified_SID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Group_with_specified_SMTP_address() As String
            Get
                Return ResourceManager.GetString("QUERY_Group_with_specified_SMTP_address", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_created_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_created_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_created_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_created_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_deleted_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_deleted_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_modified_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_modified_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_modified_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_modified_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_that_are_direct_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_that_are_direct_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_that_are_hidden_from_Exchange_address_lists() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_that_are_hidden_from_Exchange_address_lists", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_that_are_managers() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_that_are_managers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_that_are_not_protected_from_deletion() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_that_are_not_protected_from_deletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_that_are_protected_from_deletion() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_that_are_protected_from_deletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_that_do_not_contain_specified_member() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_that_do_not_contain_specified_member", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_used_as_primary_groups() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_used_as_primary_groups", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_with_a_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_with_a_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_with_at_least_1_member() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_with_at_least_1_member", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_with_less_than_X_members() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_with_less_than_X_members", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_with_more_than_X_members() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_with_more_than_X_members", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_with_no_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_with_no_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_with_no_members() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_with_no_members", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_with_specified_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_with_specified_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_with_specified_member() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_with_specified_member", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Groups_with_specified_SID_in_SID_History() As String
            Get
                Return ResourceManager.GetString("QUERY_Groups_with_specified_SID_in_SID_History", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printer_with_specified_GUID() As String
            Get
                Return ResourceManager.GetString("QUERY_Printer_with_specified_GUID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_created_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_created_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_created_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_created_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_deleted_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_deleted_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_in_specified_location() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_in_specified_location", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_modified_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_modified_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_modified_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_modified_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_shared_from_specified_server() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_shared_from_specified_server", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_with_specified_comment() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_with_specified_comment", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_with_specified_driver_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_with_specified_driver_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_with_specified_local_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_with_specified_local_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_with_specified_port_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_with_specified_port_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Printers_with_specified_share_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Printers_with_specified_share_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Security_groups() As String
            Get
                Return ResourceManager.GetString("QUERY_Security_groups", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Universal_groups() As String
            Get
                Return ResourceManager.GetString("QUERY_Universal_groups", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_User_with_specified_Employee_ID() As String
            Get
                Return ResourceManager.GetString("QUERY_User_with_specified_Employee_ID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_User_with_specified_Exchange_alias() As String
            Get
                Return ResourceManager.GetString("QUERY_User_with_specified_Exchange_alias", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_User_with_specified_GUID() As String
            Get
                Return ResourceManager.GetString("QUERY_User_with_specified_GUID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_User_with_specified_name() As String
            Get
                Return ResourceManager.GetString("QUERY_User_with_specified_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_User_with_specified_primary_SMTP_address() As String
            Get
                Return ResourceManager.GetString("QUERY_User_with_specified_primary_SMTP_address", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_User_with_specified_SID() As String
            Get
                Return ResourceManager.GetString("QUERY_User_with_specified_SID", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_User_with_specified_SID_in_SID_History() As String
            Get
                Return ResourceManager.GetString("QUERY_User_with_specified_SID_in_SID_History", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_User_with_specified_SMTP_address() As String
            Get
                Return ResourceManager.GetString("QUERY_User_with_specified_SMTP_address", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_User_with_specified_username() As String
            Get
                Return ResourceManager.GetString("QUERY_User_with_specified_username", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_created_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_created_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_created_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_created_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_deleted_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_deleted_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_in_specified_company() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_in_specified_company", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_in_specified_department() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_in_specified_department", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_modified_in_the_last_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_modified_in_the_last_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_modified_in_the_last_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_modified_in_the_last_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_not_using_mailbox_deleted_item_retention_defaults() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_not_using_mailbox_deleted_item_retention_defaults", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_not_using_mailbox_size_limit_defaults() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_not_using_mailbox_size_limit_defaults", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_not_using_specified_group_as_primary_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_not_using_specified_group_as_primary_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_allowed_to_dial_in() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_allowed_to_dial_in", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_direct_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_direct_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_directly_or_indirectly_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_directly_or_indirectly_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_hidden_from_Exchange_address_lists() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_hidden_from_Exchange_address_lists", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_managers() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_managers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_not_allowed_to_dial_in() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_not_allowed_to_dial_in", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_not_direct_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_not_direct_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_not_directly_or_indirectly_members_of_specified_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_not_directly_or_indirectly_members_of_specified_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_not_protected_from_deletion() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_not_protected_from_deletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_protected_from_deletion() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_protected_from_deletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_are_set_to_forward_emails_to_specified_recipient() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_are_set_to_forward_emails_to_specified_recipient", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_cannot_change_their_password() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_cannot_change_their_password", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_do_not_have_an_Outlook_2010___Lync_photo() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_do_not_have_an_Outlook_2010___Lync_photo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_do_not_require_a_password() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_do_not_require_a_password", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_have_an_Outlook_2010___Lync_photo() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_have_an_Outlook_2010___Lync_photo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_have_never_logged_on() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_have_never_logged_on", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_have_not_logged_on_for_60_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_have_not_logged_on_for_60_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_have_not_logged_on_for_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_have_not_logged_on_for_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_must_change_password_at_next_logon() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_must_change_password_at_next_logon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_require_smart_card_for_logon() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_require_smart_card_for_logon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_were_last_logged_on_by_specified_DC() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_were_last_logged_on_by_specified_DC", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_that_will_expire_in_the_next_30_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_that_will_expire_in_the_next_30_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_where_dial_in_permission_is_controlled_by_RAS_NPS() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_where_dial_in_permission_is_controlled_by_RAS_NPS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_a_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_a_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_locked_out_accounts() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_locked_out_accounts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_mailbox_deleted_item_retention_less_than_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_mailbox_deleted_item_retention_less_than_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_mailbox_in_specified_mailbox_store() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_mailbox_in_specified_mailbox_store", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_no_logon_script() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_no_logon_script", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_no_manager() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_no_manager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_passwords_stored_using_reversible_encryption() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_passwords_stored_using_reversible_encryption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_passwords_that_expire_in_the_next_5_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_passwords_that_expire_in_the_next_5_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_passwords_that_expire_in_the_next_X_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_passwords_that_expire_in_the_next_X_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_passwords_that_expired_in_the_last_5_days() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_passwords_that_expired_in_the_last_5_days", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_passwords_that_never_expire() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_passwords_that_never_expire", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_specified_description() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_specified_description", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_specified_first_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_specified_first_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_specified_last_name() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_specified_last_name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_specified_logon_script() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_specified_logon_script", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property QUERY_Users_with_specified_primary_group() As String
            Get
                Return ResourceManager.GetString("QUERY_Users_with_specified_primary_group", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property row_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("row_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sandclock_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sandclock_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sandclock_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sandclock_161", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property script_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("script_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property script_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("script_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Spiceworks_5_0_Banner() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Spiceworks_5_0_Banner", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property summary_next_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("summary_next_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property summary_next_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("summary_next_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property user_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property user_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property window_close_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("window_close_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property window_config_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("window_config_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property window_down_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("window_down_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property window_info_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("window_info_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property window_lock_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("window_lock_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property window_ok_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("window_ok_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property windows_info_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("windows_info_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property windows_up_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("windows_up_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property world_config_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("world_config_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property world_next_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("world_next_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zoom_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoom_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zoom_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoom_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
