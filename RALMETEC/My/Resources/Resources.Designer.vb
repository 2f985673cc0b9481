Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RALMETEC.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property add2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property AdminLogin() As String
            Get
                Return ResourceManager.GetString("AdminLogin", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AdminLogout() As String
            Get
                Return ResourceManager.GetString("AdminLogout", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_Cancel() As String
            Get
                Return ResourceManager.GetString("Allg_Cancel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_Ende() As String
            Get
                Return ResourceManager.GetString("Allg_Ende", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_InsertVar() As String
            Get
                Return ResourceManager.GetString("Allg_InsertVar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_Ok() As String
            Get
                Return ResourceManager.GetString("Allg_Ok", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_ProfilSpeichern() As String
            Get
                Return ResourceManager.GetString("Allg_ProfilSpeichern", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_RightClick() As String
            Get
                Return ResourceManager.GetString("Allg_RightClick", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_Speichern() As String
            Get
                Return ResourceManager.GetString("Allg_Speichern", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_TestOk() As String
            Get
                Return ResourceManager.GetString("Allg_TestOk", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_Warnung() As String
            Get
                Return ResourceManager.GetString("Allg_Warnung", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_Weiter() As String
            Get
                Return ResourceManager.GetString("Allg_Weiter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Allg_Zurück() As String
            Get
                Return ResourceManager.GetString("Allg_Zurück", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property android() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("android", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Barcode() As String
            Get
                Return ResourceManager.GetString("Barcode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Barcodetyp() As String
            Get
                Return ResourceManager.GetString("Barcodetyp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_add_circle_outline_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_add_circle_outline_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_cloud_queue_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_cloud_queue_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_error_outline_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_error_outline_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_folder_open_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_folder_open_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_keyboard_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_keyboard_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_location_on_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_location_on_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_report_problem_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_report_problem_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_report_problem_red_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_report_problem_red_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_star_border_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_star_border_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_star_rate_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_star_rate_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_undo_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_undo_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property baseline_web_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("baseline_web_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bw_terminal_check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bw_terminal_check", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bw_terminal_info() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bw_terminal_info", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ce_download() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ce_download", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ce_upload() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ce_upload", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property cffilter_run() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cffilter_run", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("check", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Clab() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Clab", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property client_network() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("client_network", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property column() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("column", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Com_Port() As String
            Get
                Return ResourceManager.GetString("Com_Port", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property config_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("config_bg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property cs1504() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cs1504", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CS3000() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CS3000", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CS4070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CS4070", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property DBConnection1() As String
            Get
                Return ResourceManager.GetString("DBConnection1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DBConnection2() As String
            Get
                Return ResourceManager.GetString("DBConnection2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property del() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("del", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Demo1() As String
            Get
                Return ResourceManager.GetString("Demo1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Demomode() As String
            Get
                Return ResourceManager.GetString("Demomode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property disk_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("disk_blue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Dock100x100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dock100x100", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property document_into() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("document_into", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Dropbox() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dropbox", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property dropbox_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dropbox_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property earth_triangle_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("earth_triangle_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property edit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property environment_network() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("environment_network", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Err_AddOnCheckInit() As String
            Get
                Return ResourceManager.GetString("Err_AddOnCheckInit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_AddOnInit() As String
            Get
                Return ResourceManager.GetString("Err_AddOnInit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Allg() As String
            Get
                Return ResourceManager.GetString("Err_Allg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Battery() As String
            Get
                Return ResourceManager.GetString("Err_Battery", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Beenden1() As String
            Get
                Return ResourceManager.GetString("Err_Beenden1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Beenden2() As String
            Get
                Return ResourceManager.GetString("Err_Beenden2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Beenden3() As String
            Get
                Return ResourceManager.GetString("Err_Beenden3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_bei() As String
            Get
                Return ResourceManager.GetString("Err_bei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Cloud1() As String
            Get
                Return ResourceManager.GetString("Err_Cloud1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Cloud2() As String
            Get
                Return ResourceManager.GetString("Err_Cloud2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Cloud3() As String
            Get
                Return ResourceManager.GetString("Err_Cloud3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_DataSend1() As String
            Get
                Return ResourceManager.GetString("Err_DataSend1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_DataSend2() As String
            Get
                Return ResourceManager.GetString("Err_DataSend2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_DataSend3() As String
            Get
                Return ResourceManager.GetString("Err_DataSend3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Db1() As String
            Get
                Return ResourceManager.GetString("Err_Db1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Db2() As String
            Get
                Return ResourceManager.GetString("Err_Db2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Db3() As String
            Get
                Return ResourceManager.GetString("Err_Db3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Demo1() As String
            Get
                Return ResourceManager.GetString("Err_Demo1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Excel1() As String
            Get
                Return ResourceManager.GetString("Err_Excel1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Excel2() As String
            Get
                Return ResourceManager.GetString("Err_Excel2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Export1() As String
            Get
                Return ResourceManager.GetString("Err_Export1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_File_Delete() As String
            Get
                Return ResourceManager.GetString("Err_File_Delete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_FileExist() As String
            Get
                Return ResourceManager.GetString("Err_FileExist", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_FileExist2() As String
            Get
                Return ResourceManager.GetString("Err_FileExist2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_FileImport1() As String
            Get
                Return ResourceManager.GetString("Err_FileImport1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_FileImport2() As String
            Get
                Return ResourceManager.GetString("Err_FileImport2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_FileImport3() As String
            Get
                Return ResourceManager.GetString("Err_FileImport3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_FileSave1() As String
            Get
                Return ResourceManager.GetString("Err_FileSave1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_FileSave2() As String
            Get
                Return ResourceManager.GetString("Err_FileSave2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_FileSave3() As String
            Get
                Return ResourceManager.GetString("Err_FileSave3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Ftp1() As String
            Get
                Return ResourceManager.GetString("Err_Ftp1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Ftp2() As String
            Get
                Return ResourceManager.GetString("Err_Ftp2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Ftp3() As String
            Get
                Return ResourceManager.GetString("Err_Ftp3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Ftp4() As String
            Get
                Return ResourceManager.GetString("Err_Ftp4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Hash1() As String
            Get
                Return ResourceManager.GetString("Err_Hash1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Hash2() As String
            Get
                Return ResourceManager.GetString("Err_Hash2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Hash3() As String
            Get
                Return ResourceManager.GetString("Err_Hash3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Import1() As String
            Get
                Return ResourceManager.GetString("Err_Import1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Import2() As String
            Get
                Return ResourceManager.GetString("Err_Import2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Import3() As String
            Get
                Return ResourceManager.GetString("Err_Import3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Iwr1() As String
            Get
                Return ResourceManager.GetString("Err_Iwr1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Iwr2() As String
            Get
                Return ResourceManager.GetString("Err_Iwr2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Iwr3() As String
            Get
                Return ResourceManager.GetString("Err_Iwr3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Iwr4() As String
            Get
                Return ResourceManager.GetString("Err_Iwr4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Iwr5() As String
            Get
                Return ResourceManager.GetString("Err_Iwr5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Iwr6() As String
            Get
                Return ResourceManager.GetString("Err_Iwr6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Iwr7() As String
            Get
                Return ResourceManager.GetString("Err_Iwr7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Iwr8() As String
            Get
                Return ResourceManager.GetString("Err_Iwr8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Keyboard1() As String
            Get
                Return ResourceManager.GetString("Err_Keyboard1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Keyboard2() As String
            Get
                Return ResourceManager.GetString("Err_Keyboard2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Keyboard3() As String
            Get
                Return ResourceManager.GetString("Err_Keyboard3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Liz1() As String
            Get
                Return ResourceManager.GetString("Err_Liz1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Liz2() As String
            Get
                Return ResourceManager.GetString("Err_Liz2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Liz3() As String
            Get
                Return ResourceManager.GetString("Err_Liz3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Mail1() As String
            Get
                Return ResourceManager.GetString("Err_Mail1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Mail2() As String
            Get
                Return ResourceManager.GetString("Err_Mail2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Mail3() As String
            Get
                Return ResourceManager.GetString("Err_Mail3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_NoLiz() As String
            Get
                Return ResourceManager.GetString("Err_NoLiz", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Param1() As String
            Get
                Return ResourceManager.GetString("Err_Param1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Param2() As String
            Get
                Return ResourceManager.GetString("Err_Param2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Param3() As String
            Get
                Return ResourceManager.GetString("Err_Param3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Param4() As String
            Get
                Return ResourceManager.GetString("Err_Param4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Print1() As String
            Get
                Return ResourceManager.GetString("Err_Print1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Profil1() As String
            Get
                Return ResourceManager.GetString("Err_Profil1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Profil2() As String
            Get
                Return ResourceManager.GetString("Err_Profil2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Profil3() As String
            Get
                Return ResourceManager.GetString("Err_Profil3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Profil4() As String
            Get
                Return ResourceManager.GetString("Err_Profil4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Profile1() As String
            Get
                Return ResourceManager.GetString("Err_Profile1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Profile2() As String
            Get
                Return ResourceManager.GetString("Err_Profile2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Rechte1() As String
            Get
                Return ResourceManager.GetString("Err_Rechte1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Rechte2() As String
            Get
                Return ResourceManager.GetString("Err_Rechte2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Rechte3() As String
            Get
                Return ResourceManager.GetString("Err_Rechte3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_RightGuest() As String
            Get
                Return ResourceManager.GetString("Err_RightGuest", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerCfg1() As String
            Get
                Return ResourceManager.GetString("Err_ScannerCfg1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerCfg2() As String
            Get
                Return ResourceManager.GetString("Err_ScannerCfg2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerCheckCommu() As String
            Get
                Return ResourceManager.GetString("Err_ScannerCheckCommu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerCheckInit() As String
            Get
                Return ResourceManager.GetString("Err_ScannerCheckInit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerClose() As String
            Get
                Return ResourceManager.GetString("Err_ScannerClose", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerCommu() As String
            Get
                Return ResourceManager.GetString("Err_ScannerCommu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerDel1() As String
            Get
                Return ResourceManager.GetString("Err_ScannerDel1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerDel2() As String
            Get
                Return ResourceManager.GetString("Err_ScannerDel2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerEmpfang1() As String
            Get
                Return ResourceManager.GetString("Err_ScannerEmpfang1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerEmpfang2() As String
            Get
                Return ResourceManager.GetString("Err_ScannerEmpfang2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerEmpfang3() As String
            Get
                Return ResourceManager.GetString("Err_ScannerEmpfang3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerEmpfang4() As String
            Get
                Return ResourceManager.GetString("Err_ScannerEmpfang4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerInit() As String
            Get
                Return ResourceManager.GetString("Err_ScannerInit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerOpen() As String
            Get
                Return ResourceManager.GetString("Err_ScannerOpen", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerParam() As String
            Get
                Return ResourceManager.GetString("Err_ScannerParam", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerPortNotConnected() As String
            Get
                Return ResourceManager.GetString("Err_ScannerPortNotConnected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerPortNotFound() As String
            Get
                Return ResourceManager.GetString("Err_ScannerPortNotFound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScannerPortNotSupported() As String
            Get
                Return ResourceManager.GetString("Err_ScannerPortNotSupported", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_ScTime() As String
            Get
                Return ResourceManager.GetString("Err_ScTime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Start() As String
            Get
                Return ResourceManager.GetString("Err_Start", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Sync1() As String
            Get
                Return ResourceManager.GetString("Err_Sync1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Sync2() As String
            Get
                Return ResourceManager.GetString("Err_Sync2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Sync3() As String
            Get
                Return ResourceManager.GetString("Err_Sync3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Web1() As String
            Get
                Return ResourceManager.GetString("Err_Web1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Web2() As String
            Get
                Return ResourceManager.GetString("Err_Web2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Web3() As String
            Get
                Return ResourceManager.GetString("Err_Web3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_Web4() As String
            Get
                Return ResourceManager.GetString("Err_Web4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_WrongPassword() As String
            Get
                Return ResourceManager.GetString("Err_WrongPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Err_WrongPasswords() As String
            Get
                Return ResourceManager.GetString("Err_WrongPasswords", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property errorImg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("errorImg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property fingerprint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fingerprint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Assi1() As String
            Get
                Return ResourceManager.GetString("fMain_Assi1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Debug1() As String
            Get
                Return ResourceManager.GetString("fMain_Debug1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Debug2() As String
            Get
                Return ResourceManager.GetString("fMain_Debug2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Export1() As String
            Get
                Return ResourceManager.GetString("fMain_Export1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Export2() As String
            Get
                Return ResourceManager.GetString("fMain_Export2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_FileImport1() As String
            Get
                Return ResourceManager.GetString("fMain_FileImport1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Import1() As String
            Get
                Return ResourceManager.GetString("fMain_Import1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log() As String
            Get
                Return ResourceManager.GetString("fMain_Log", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log1() As String
            Get
                Return ResourceManager.GetString("fMain_Log1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log10() As String
            Get
                Return ResourceManager.GetString("fMain_Log10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log11() As String
            Get
                Return ResourceManager.GetString("fMain_Log11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log12() As String
            Get
                Return ResourceManager.GetString("fMain_Log12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log13() As String
            Get
                Return ResourceManager.GetString("fMain_Log13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log14() As String
            Get
                Return ResourceManager.GetString("fMain_Log14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log15() As String
            Get
                Return ResourceManager.GetString("fMain_Log15", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log16() As String
            Get
                Return ResourceManager.GetString("fMain_Log16", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log17() As String
            Get
                Return ResourceManager.GetString("fMain_Log17", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log18() As String
            Get
                Return ResourceManager.GetString("fMain_Log18", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log19() As String
            Get
                Return ResourceManager.GetString("fMain_Log19", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log2() As String
            Get
                Return ResourceManager.GetString("fMain_Log2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log20() As String
            Get
                Return ResourceManager.GetString("fMain_Log20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log21() As String
            Get
                Return ResourceManager.GetString("fMain_Log21", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log22() As String
            Get
                Return ResourceManager.GetString("fMain_Log22", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log23() As String
            Get
                Return ResourceManager.GetString("fMain_Log23", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log3() As String
            Get
                Return ResourceManager.GetString("fMain_Log3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log4() As String
            Get
                Return ResourceManager.GetString("fMain_Log4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log5() As String
            Get
                Return ResourceManager.GetString("fMain_Log5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log6() As String
            Get
                Return ResourceManager.GetString("fMain_Log6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log7() As String
            Get
                Return ResourceManager.GetString("fMain_Log7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log8() As String
            Get
                Return ResourceManager.GetString("fMain_Log8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Log9() As String
            Get
                Return ResourceManager.GetString("fMain_Log9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_NoStart() As String
            Get
                Return ResourceManager.GetString("fMain_NoStart", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Polling1() As String
            Get
                Return ResourceManager.GetString("fMain_Polling1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Polling2() As String
            Get
                Return ResourceManager.GetString("fMain_Polling2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Polling3() As String
            Get
                Return ResourceManager.GetString("fMain_Polling3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Polling4() As String
            Get
                Return ResourceManager.GetString("fMain_Polling4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Polling5() As String
            Get
                Return ResourceManager.GetString("fMain_Polling5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Polling6() As String
            Get
                Return ResourceManager.GetString("fMain_Polling6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Print1() As String
            Get
                Return ResourceManager.GetString("fMain_Print1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ProfilDel1() As String
            Get
                Return ResourceManager.GetString("fMain_ProfilDel1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ProfilDel2() As String
            Get
                Return ResourceManager.GetString("fMain_ProfilDel2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ProfilLoad1() As String
            Get
                Return ResourceManager.GetString("fMain_ProfilLoad1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ProfilNew() As String
            Get
                Return ResourceManager.GetString("fMain_ProfilNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Restore1() As String
            Get
                Return ResourceManager.GetString("fMain_Restore1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Save1() As String
            Get
                Return ResourceManager.GetString("fMain_Save1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Save2() As String
            Get
                Return ResourceManager.GetString("fMain_Save2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Save3() As String
            Get
                Return ResourceManager.GetString("fMain_Save3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Save4() As String
            Get
                Return ResourceManager.GetString("fMain_Save4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScAction() As String
            Get
                Return ResourceManager.GetString("fMain_ScAction", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScConfigLoad1() As String
            Get
                Return ResourceManager.GetString("fMain_ScConfigLoad1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScConfigLoad2() As String
            Get
                Return ResourceManager.GetString("fMain_ScConfigLoad2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScConfigReceive1() As String
            Get
                Return ResourceManager.GetString("fMain_ScConfigReceive1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScConfigReceive2() As String
            Get
                Return ResourceManager.GetString("fMain_ScConfigReceive2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScConfigSave1() As String
            Get
                Return ResourceManager.GetString("fMain_ScConfigSave1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScConfigSave2() As String
            Get
                Return ResourceManager.GetString("fMain_ScConfigSave2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScConfigSend1() As String
            Get
                Return ResourceManager.GetString("fMain_ScConfigSend1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScConfigSend2() As String
            Get
                Return ResourceManager.GetString("fMain_ScConfigSend2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScDel1() As String
            Get
                Return ResourceManager.GetString("fMain_ScDel1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_ScTime1() As String
            Get
                Return ResourceManager.GetString("fMain_ScTime1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo1() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo10() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo11() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo12() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo13() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo2() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo3() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo4() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo5() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo6() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo7() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo8() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_SendTo9() As String
            Get
                Return ResourceManager.GetString("fMain_SendTo9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Started() As String
            Get
                Return ResourceManager.GetString("fMain_Started", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Tooltip1() As String
            Get
                Return ResourceManager.GetString("fMain_Tooltip1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Tooltip2() As String
            Get
                Return ResourceManager.GetString("fMain_Tooltip2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Tooltip3() As String
            Get
                Return ResourceManager.GetString("fMain_Tooltip3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Tooltip4() As String
            Get
                Return ResourceManager.GetString("fMain_Tooltip4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Tooltip5() As String
            Get
                Return ResourceManager.GetString("fMain_Tooltip5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Tooltip6() As String
            Get
                Return ResourceManager.GetString("fMain_Tooltip6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview1() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview10() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview11() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview12() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview13() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview14() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview15() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview15", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview16() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview16", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview17() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview17", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview18() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview18", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview19() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview19", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview2() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview20() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview21() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview21", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview22() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview22", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview3() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview31() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview32() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview32", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview33() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview33", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview34() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview34", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview4() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview5() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview6() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview7() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview8() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property fMain_Treeview9() As String
            Get
                Return ResourceManager.GetString("fMain_Treeview9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property folder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property folder_triangle_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_triangle_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property folder1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Format_BZP() As String
            Get
                Return ResourceManager.GetString("Format_BZP", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Format_CloudContainer() As String
            Get
                Return ResourceManager.GetString("Format_CloudContainer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property formatInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("formatInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip1() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip10() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip11() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip12() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip13() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip14() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip15() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip15", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip16() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip16", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip17() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip17", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip2() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip3() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip4() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip5() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip6() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip7() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmFieldProperties_Tooltip9() As String
            Get
                Return ResourceManager.GetString("frmFieldProperties_Tooltip9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmLicScanner1() As String
            Get
                Return ResourceManager.GetString("frmLicScanner1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmLicScanner2() As String
            Get
                Return ResourceManager.GetString("frmLicScanner2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmLicScanner3() As String
            Get
                Return ResourceManager.GetString("frmLicScanner3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmLicScanner4() As String
            Get
                Return ResourceManager.GetString("frmLicScanner4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmLicScanner5() As String
            Get
                Return ResourceManager.GetString("frmLicScanner5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmLicScanner6() As String
            Get
                Return ResourceManager.GetString("frmLicScanner6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmLicScanner7() As String
            Get
                Return ResourceManager.GetString("frmLicScanner7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmLicScanner8() As String
            Get
                Return ResourceManager.GetString("frmLicScanner8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmManually1() As String
            Get
                Return ResourceManager.GetString("frmManually1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmManually2() As String
            Get
                Return ResourceManager.GetString("frmManually2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmRegOnline_scanner() As String
            Get
                Return ResourceManager.GetString("frmRegOnline_scanner", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmRegOnline_ws() As String
            Get
                Return ResourceManager.GetString("frmRegOnline_ws", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmRegPc1() As String
            Get
                Return ResourceManager.GetString("frmRegPc1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmRegPc2() As String
            Get
                Return ResourceManager.GetString("frmRegPc2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmRegPc3() As String
            Get
                Return ResourceManager.GetString("frmRegPc3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmRegPc4() As String
            Get
                Return ResourceManager.GetString("frmRegPc4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmRegScanner1() As String
            Get
                Return ResourceManager.GetString("frmRegScanner1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmRegScanner2() As String
            Get
                Return ResourceManager.GetString("frmRegScanner2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmRegScanner3() As String
            Get
                Return ResourceManager.GetString("frmRegScanner3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property frmRegScanner4() As String
            Get
                Return ResourceManager.GetString("frmRegScanner4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property gear() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gear", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property goBusy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("goBusy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property goGlow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("goGlow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property goPoll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("goPoll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property goStart() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("goStart", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property goStart_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("goStart_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property goStart_24x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("goStart_24x24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property goStart_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("goStart_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_account_balance_wallet_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_account_balance_wallet_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_autorenew_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_autorenew_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_check_black_24dp_2x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_check_black_24dp_2x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_file_download_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_file_download_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_file_upload_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_file_upload_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_file_upload_black_24dp_1x1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_file_upload_black_24dp_1x1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_folder_open_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_folder_open_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_format_list_bulleted_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_format_list_bulleted_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_grid_on_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_grid_on_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_highlight_off_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_highlight_off_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_info_outline_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_info_outline_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_keyboard_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_keyboard_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_language_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_language_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_mail_outline_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_mail_outline_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_phonelink_ring_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_phonelink_ring_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_playlist_play_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_playlist_play_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_print_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_print_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_print_black_24dp_1x1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_print_black_24dp_1x1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_restore_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_restore_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_save_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_save_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_straighten_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_straighten_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_unarchive_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_unarchive_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ic_update_black_24dp_1x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ic_update_black_24dp_1x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ralmetec_scanDelete_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ralmetec_scanDelete_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ralmetec_scanReceive_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ralmetec_scanReceive_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ralmetec_scanSend_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ralmetec_scanSend_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions1() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions10() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions11() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions12() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions13() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions14() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions15() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions15", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions16() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions16", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions17() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions17", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions18() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions18", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions19() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions19", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions2() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions20() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions21() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions21", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions22() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions22", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions23() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions23", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions24() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions24", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions25() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions25", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions26() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions26", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions27() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions27", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions28() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions28", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions29() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions29", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions3() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions30() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions30", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions31() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions32() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions32", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions33() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions33", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions34() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions34", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions35() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions35", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions36() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions36", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions37() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions37", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions38() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions38", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions39() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions39", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions4() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions40() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions40", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions41() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions41", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions42() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions42", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions43() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions43", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions44() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions44", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions45() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions45", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions46() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions46", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions47() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions47", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions48() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions48", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions49() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions49", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions5() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions50() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions50", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions51() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions51", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions52() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions52", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions53() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions53", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions54() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions54", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions55() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions55", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions56() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions56", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions57() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions57", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions58() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions58", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions59() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions59", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions6() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions7() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions8() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property RALMETECFunctions9() As String
            Get
                Return ResourceManager.GetString("RALMETECFunctions9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property identWERK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("identWERK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property KeineFrageHinterlegt() As String
            Get
                Return ResourceManager.GetString("KeineFrageHinterlegt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property keyboard_key() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("keyboard_key", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property keyboard_key_triangle_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("keyboard_key_triangle_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Logo_Head1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Head1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property lupe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lupe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property mail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mail", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property mail_triangle_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mail_triangle_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property media_pause() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("media_pause", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property media_play() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("media_play", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property media_play_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("media_play_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property media_play1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("media_play1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property media_step_forward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("media_step_forward", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property monitor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("monitor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_down_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nav_down_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_down_left_red() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nav_down_left_red", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_left_red() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nav_left_red", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_refresh_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nav_refresh_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_right_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nav_right_blue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_right_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nav_right_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_undo_yellow2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nav_undo_yellow2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_up_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nav_up_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property nav_up_right_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nav_up_right_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property opn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Opn2002() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Opn2002", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property papierkorb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("papierkorb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pda_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pda_add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pda_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pda_delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pda_out() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pda_out", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pencil2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pencil2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pfeil() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pfeil", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property pfeil_links() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pfeil_links", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property phone_call() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("phone_call", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("print", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property printer_triangle_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("printer_triangle_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property save() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property save16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PELNERO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PELNERO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property scanner() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scanner", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Seriennummer() As String
            Get
                Return ResourceManager.GetString("Seriennummer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property server_triangle_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("server_triangle_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property sharp_add_circle_outline_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sharp_add_circle_outline_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property sharp_create_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sharp_create_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property sharp_highlight_off_black_24dp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sharp_highlight_off_black_24dp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property skin_ex() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("skin_ex", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property skin_exHeader1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("skin_exHeader1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property smartScanndy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("smartScanndy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property stopImg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stopImg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Sync_Batch() As String
            Get
                Return ResourceManager.GetString("Sync_Batch", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property text_align_justified() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("text_align_justified", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property uc_assi_Com1() As String
            Get
                Return ResourceManager.GetString("uc_assi_Com1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_assi_Com2() As String
            Get
                Return ResourceManager.GetString("uc_assi_Com2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_assi_Com3() As String
            Get
                Return ResourceManager.GetString("uc_assi_Com3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_assi_Com4() As String
            Get
                Return ResourceManager.GetString("uc_assi_Com4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_CF_Scanner1() As String
            Get
                Return ResourceManager.GetString("uc_CF_Scanner1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_CF_Scanner2() As String
            Get
                Return ResourceManager.GetString("uc_CF_Scanner2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_CF_Scanner3() As String
            Get
                Return ResourceManager.GetString("uc_CF_Scanner3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Fields1() As String
            Get
                Return ResourceManager.GetString("uc_DE_Fields1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Fields2() As String
            Get
                Return ResourceManager.GetString("uc_DE_Fields2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Fields3() As String
            Get
                Return ResourceManager.GetString("uc_DE_Fields3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Fields4() As String
            Get
                Return ResourceManager.GetString("uc_DE_Fields4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Fields5() As String
            Get
                Return ResourceManager.GetString("uc_DE_Fields5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Fields6() As String
            Get
                Return ResourceManager.GetString("uc_DE_Fields6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Fields7() As String
            Get
                Return ResourceManager.GetString("uc_DE_Fields7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Fields8() As String
            Get
                Return ResourceManager.GetString("uc_DE_Fields8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID1() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID10() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID11() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID2() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID3() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID4() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID5() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID6() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID7() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID8() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_HID9() As String
            Get
                Return ResourceManager.GetString("uc_DE_HID9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Import1() As String
            Get
                Return ResourceManager.GetString("uc_DE_Import1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Import2() As String
            Get
                Return ResourceManager.GetString("uc_DE_Import2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Import4() As String
            Get
                Return ResourceManager.GetString("uc_DE_Import4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Import5() As String
            Get
                Return ResourceManager.GetString("uc_DE_Import5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Import6() As String
            Get
                Return ResourceManager.GetString("uc_DE_Import6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Import7() As String
            Get
                Return ResourceManager.GetString("uc_DE_Import7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Lookup1() As String
            Get
                Return ResourceManager.GetString("uc_DE_Lookup1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Lookup2() As String
            Get
                Return ResourceManager.GetString("uc_DE_Lookup2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Lookup3() As String
            Get
                Return ResourceManager.GetString("uc_DE_Lookup3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Lookup4() As String
            Get
                Return ResourceManager.GetString("uc_DE_Lookup4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Lookup5() As String
            Get
                Return ResourceManager.GetString("uc_DE_Lookup5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Lookup6() As String
            Get
                Return ResourceManager.GetString("uc_DE_Lookup6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Lookup7() As String
            Get
                Return ResourceManager.GetString("uc_DE_Lookup7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DE_Lookup8() As String
            Get
                Return ResourceManager.GetString("uc_DE_Lookup8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_DB1() As String
            Get
                Return ResourceManager.GetString("uc_DS_DB1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_DB2() As String
            Get
                Return ResourceManager.GetString("uc_DS_DB2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_DB3() As String
            Get
                Return ResourceManager.GetString("uc_DS_DB3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_DB4() As String
            Get
                Return ResourceManager.GetString("uc_DS_DB4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_File1() As String
            Get
                Return ResourceManager.GetString("uc_DS_File1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Ftp1() As String
            Get
                Return ResourceManager.GetString("uc_DS_Ftp1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Keyboard1() As String
            Get
                Return ResourceManager.GetString("uc_DS_Keyboard1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Keyboard2() As String
            Get
                Return ResourceManager.GetString("uc_DS_Keyboard2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Keyboard3() As String
            Get
                Return ResourceManager.GetString("uc_DS_Keyboard3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Keyboard4() As String
            Get
                Return ResourceManager.GetString("uc_DS_Keyboard4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Keyboard5() As String
            Get
                Return ResourceManager.GetString("uc_DS_Keyboard5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Keyboard6() As String
            Get
                Return ResourceManager.GetString("uc_DS_Keyboard6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Keyboard7() As String
            Get
                Return ResourceManager.GetString("uc_DS_Keyboard7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Keyboard8() As String
            Get
                Return ResourceManager.GetString("uc_DS_Keyboard8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Mail1() As String
            Get
                Return ResourceManager.GetString("uc_DS_Mail1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Print1() As String
            Get
                Return ResourceManager.GetString("uc_DS_Print1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Print2() As String
            Get
                Return ResourceManager.GetString("uc_DS_Print2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Print3() As String
            Get
                Return ResourceManager.GetString("uc_DS_Print3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Print4() As String
            Get
                Return ResourceManager.GetString("uc_DS_Print4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Print5() As String
            Get
                Return ResourceManager.GetString("uc_DS_Print5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Print6() As String
            Get
                Return ResourceManager.GetString("uc_DS_Print6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Print7() As String
            Get
                Return ResourceManager.GetString("uc_DS_Print7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Print8() As String
            Get
                Return ResourceManager.GetString("uc_DS_Print8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_DS_Web1() As String
            Get
                Return ResourceManager.GetString("uc_DS_Web1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Action() As String
            Get
                Return ResourceManager.GetString("uc_EB_Action", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Action1() As String
            Get
                Return ResourceManager.GetString("uc_EB_Action1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Action2() As String
            Get
                Return ResourceManager.GetString("uc_EB_Action2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Action3() As String
            Get
                Return ResourceManager.GetString("uc_EB_Action3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Action4() As String
            Get
                Return ResourceManager.GetString("uc_EB_Action4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Action5() As String
            Get
                Return ResourceManager.GetString("uc_EB_Action5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Action6() As String
            Get
                Return ResourceManager.GetString("uc_EB_Action6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Action7() As String
            Get
                Return ResourceManager.GetString("uc_EB_Action7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Profil() As String
            Get
                Return ResourceManager.GetString("uc_EB_Profil", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Scanner() As String
            Get
                Return ResourceManager.GetString("uc_EB_Scanner", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Skin1() As String
            Get
                Return ResourceManager.GetString("uc_EB_Skin1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EB_Skin2() As String
            Get
                Return ResourceManager.GetString("uc_EB_Skin2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EX_Dropbox_State_False() As String
            Get
                Return ResourceManager.GetString("uc_EX_Dropbox_State_False", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_EX_Dropbox_State_True() As String
            Get
                Return ResourceManager.GetString("uc_EX_Dropbox_State_True", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_HID_Info() As String
            Get
                Return ResourceManager.GetString("uc_HID_Info", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_HID_InfoPos() As String
            Get
                Return ResourceManager.GetString("uc_HID_InfoPos", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Login1() As String
            Get
                Return ResourceManager.GetString("uc_Login1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Login2() As String
            Get
                Return ResourceManager.GetString("uc_Login2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Login3() As String
            Get
                Return ResourceManager.GetString("uc_Login3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Login4() As String
            Get
                Return ResourceManager.GetString("uc_Login4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort1() As String
            Get
                Return ResourceManager.GetString("uc_PollPort1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort10() As String
            Get
                Return ResourceManager.GetString("uc_PollPort10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort11() As String
            Get
                Return ResourceManager.GetString("uc_PollPort11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort2() As String
            Get
                Return ResourceManager.GetString("uc_PollPort2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort3() As String
            Get
                Return ResourceManager.GetString("uc_PollPort3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort4() As String
            Get
                Return ResourceManager.GetString("uc_PollPort4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort5() As String
            Get
                Return ResourceManager.GetString("uc_PollPort5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort6() As String
            Get
                Return ResourceManager.GetString("uc_PollPort6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort7() As String
            Get
                Return ResourceManager.GetString("uc_PollPort7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort8() As String
            Get
                Return ResourceManager.GetString("uc_PollPort8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_PollPort9() As String
            Get
                Return ResourceManager.GetString("uc_PollPort9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_ScanTest1() As String
            Get
                Return ResourceManager.GetString("uc_ScanTest1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_ScanTest2() As String
            Get
                Return ResourceManager.GetString("uc_ScanTest2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_ScanTest3() As String
            Get
                Return ResourceManager.GetString("uc_ScanTest3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_ScanTest4() As String
            Get
                Return ResourceManager.GetString("uc_ScanTest4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_ScanTest5() As String
            Get
                Return ResourceManager.GetString("uc_ScanTest5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_ScanTest6() As String
            Get
                Return ResourceManager.GetString("uc_ScanTest6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Allg1() As String
            Get
                Return ResourceManager.GetString("uc_Set_Allg1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License1() As String
            Get
                Return ResourceManager.GetString("uc_Set_License1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License10() As String
            Get
                Return ResourceManager.GetString("uc_Set_License10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License11() As String
            Get
                Return ResourceManager.GetString("uc_Set_License11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License12() As String
            Get
                Return ResourceManager.GetString("uc_Set_License12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License13() As String
            Get
                Return ResourceManager.GetString("uc_Set_License13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License14() As String
            Get
                Return ResourceManager.GetString("uc_Set_License14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License15() As String
            Get
                Return ResourceManager.GetString("uc_Set_License15", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License16() As String
            Get
                Return ResourceManager.GetString("uc_Set_License16", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License17() As String
            Get
                Return ResourceManager.GetString("uc_Set_License17", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License2() As String
            Get
                Return ResourceManager.GetString("uc_Set_License2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License3() As String
            Get
                Return ResourceManager.GetString("uc_Set_License3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License4() As String
            Get
                Return ResourceManager.GetString("uc_Set_License4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License5() As String
            Get
                Return ResourceManager.GetString("uc_Set_License5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License6() As String
            Get
                Return ResourceManager.GetString("uc_Set_License6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License7() As String
            Get
                Return ResourceManager.GetString("uc_Set_License7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License8() As String
            Get
                Return ResourceManager.GetString("uc_Set_License8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_License9() As String
            Get
                Return ResourceManager.GetString("uc_Set_License9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Profile1() As String
            Get
                Return ResourceManager.GetString("uc_Set_Profile1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Profile2() As String
            Get
                Return ResourceManager.GetString("uc_Set_Profile2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Proxy1() As String
            Get
                Return ResourceManager.GetString("uc_Set_Proxy1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Proxy2() As String
            Get
                Return ResourceManager.GetString("uc_Set_Proxy2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Scanner1() As String
            Get
                Return ResourceManager.GetString("uc_Set_Scanner1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Scanner2() As String
            Get
                Return ResourceManager.GetString("uc_Set_Scanner2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Scanner3() As String
            Get
                Return ResourceManager.GetString("uc_Set_Scanner3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Scanner4() As String
            Get
                Return ResourceManager.GetString("uc_Set_Scanner4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Webshop1() As String
            Get
                Return ResourceManager.GetString("uc_Set_Webshop1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Set_Webshop2() As String
            Get
                Return ResourceManager.GetString("uc_Set_Webshop2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Sync_Files1() As String
            Get
                Return ResourceManager.GetString("uc_Sync_Files1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Sync_Files2() As String
            Get
                Return ResourceManager.GetString("uc_Sync_Files2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Sync_Files3() As String
            Get
                Return ResourceManager.GetString("uc_Sync_Files3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Sync_Files4() As String
            Get
                Return ResourceManager.GetString("uc_Sync_Files4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property uc_Sync_Files5() As String
            Get
                Return ResourceManager.GetString("uc_Sync_Files5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property undo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property usb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("usb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property VarInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VarInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Warnung() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Warnung", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property winService_NotInstalled() As String
            Get
                Return ResourceManager.GetString("winService_NotInstalled", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property winService_Running() As String
            Get
                Return ResourceManager.GetString("winService_Running", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Zeitstempel() As String
            Get
                Return ResourceManager.GetString("Zeitstempel", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
