Option Strict On
Option Explicit On

''' <summary>The images the forms' designers use, from ImageResources.resx (blank placeholders).</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
Friend Class ImageResources

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                resourceMan = New Global.System.Resources.ResourceManager("ImageResources", GetType(ImageResources).Assembly)
            End If
            Return resourceMan
        End Get
    End Property

    Friend Shared ReadOnly Property _007_supprimer() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("_007_supprimer"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property _btnCLOSE2() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("_btnCLOSE2"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property _btnDELETE2() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("_btnDELETE2"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property _btnSAVE2() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("_btnSAVE2"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property _btnScan2() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("_btnScan2"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property _exit() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("_exit"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property about() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("about"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property AboutBackground() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("AboutBackground"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property AboutLogo() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("AboutLogo"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property add() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("add"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property AnsKey() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("AnsKey"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property background_gray() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("background_gray"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btmUP_8() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btmUP_8"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btn_Add_1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btn_Add_1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btn_Anal_1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btn_Anal_1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btn_cancel() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btn_cancel"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btn_ClearData_1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btn_ClearData_1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btn_Edit_1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btn_Edit_1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btn_Exit_1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btn_Exit_1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btn_normal() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btn_normal"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btn_ok() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btn_ok"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnAnsKey() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnAnsKey"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnBACK2() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnBACK2"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnCancel_Med2() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnCancel_Med2"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnCLEAR_BackgroundImage() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnCLEAR_BackgroundImage"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnClose32x32() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnClose32x32"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnColSel() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnColSel"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnDELETE_1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnDELETE_1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnEXIT_1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnEXIT_1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnFILEDIALOG1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnFILEDIALOG1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnOK_Std() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnOK_Std"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnSave() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnSave"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnSAVE_ALL_1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnSAVE_ALL_1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnScan() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnScan"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnSCAN_1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnSCAN_1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property btnSETANS() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("btnSETANS"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property button() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("button"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Button_CLOSE() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Button_CLOSE"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Button_DELETE() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Button_DELETE"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Button_SAVE() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Button_SAVE"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Button_SCAN() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Button_SCAN"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ButtonBackground() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("ButtonBackground"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property c4sst3() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("c4sst3"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property c9da04() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("c9da04"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property c9sav01() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("c9sav01"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property calendar_empty_512x512() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("calendar_empty_512x512"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Cancel1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Cancel1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Checked() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Checked"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property CheckList() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("CheckList"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property clear_studlist() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("clear_studlist"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ClearAll() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("ClearAll"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property [Close]() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Close"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property close24() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("close24"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property close_02() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("close_02"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property CLOSE_24x24_BMP_TORRERO8() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("CLOSE_24x24_BMP_TORRERO8"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property close_tiny() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("close_tiny"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property CloseIcon() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("CloseIcon"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property CloseImage() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("CloseImage"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property col_24() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("col_24"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property cw6l02regular() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("cw6l02regular"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property cw8ep01() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("cw8ep01"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property del() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("del"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property del_24() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("del_24"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property [Delete]() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Delete"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property delete_02() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("delete_02"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property delete_iconwave() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("delete_iconwave"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property DeleteIcon() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("DeleteIcon"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property DeleteImage() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("DeleteImage"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property deleteRecord48x48() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("deleteRecord48x48"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Dis_GroupBox() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Dis_GroupBox"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Dis_Label() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Dis_Label"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Dis_Panel() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Dis_Panel"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Edit() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Edit"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property EDITCANCEL() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("EDITCANCEL"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property EDITSAVE() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("EDITSAVE"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Escape() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Escape"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property [EXIT]() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("EXIT"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Exit1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Exit1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Exit4() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Exit4"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property exit_no() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("exit_no"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property exit_studentlist() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("exit_studentlist"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property exit_yes() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("exit_yes"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property exitNoBlue() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("exitNoBlue"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property FIRE() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("FIRE"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property GetAll() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("GetAll"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Gray() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Gray"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property greyBG() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("greyBG"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property HandOBJ() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("HandOBJ"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property HandOBJCropped() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("HandOBJCropped"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property import_students() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("import_students"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property insert35() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("insert35"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property itx() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("itx"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property LargeField() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("LargeField"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property lightBlueGradient() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("lightBlueGradient"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property lightYellowGradient() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("lightYellowGradient"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Login() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Login"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property logo_blue_big() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("logo_blue_big"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property metalmesh2() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("metalmesh2"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property MValue() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("MValue"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property new2() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("new2"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property NEWFILE() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("NEWFILE"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property OK() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("OK"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property OK1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("OK1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property page_cancel_small() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("page_cancel_small"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property page_copy_small() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("page_copy_small"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property red() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("red"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property red_small() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("red_small"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property resx() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("resx"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property save() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("save"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Save2() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Save2"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property save24() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("save24"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property save32x32() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("save32x32"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property save_03() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("save_03"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property save_1_small() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("save_1_small"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property SAVE_24x24_BMP_TORRERO8() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("SAVE_24x24_BMP_TORRERO8"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property save_tiny() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("save_tiny"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property SaveIcon() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("SaveIcon"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property SaveImage() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("SaveImage"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property sbCNC1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("sbCNC1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property sbDelRecord1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("sbDelRecord1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property sbSaveEdit1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("sbSaveEdit1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property sbStartScan1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("sbStartScan1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property scan() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("scan"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property scan_02() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("scan_02"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property SCAN_24x24_BMP_TORRERO8() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("SCAN_24x24_BMP_TORRERO8"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Scan_Field3() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Scan_Field3"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property scanFLD16() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("scanFLD16"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanIcon() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("ScanIcon"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property ScanImage() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("ScanImage"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Search() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Search"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property sesyr() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("sesyr"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property set1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("set1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property settings() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("settings"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property STAAbout() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("STAAbout"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property STACloseImage() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("STACloseImage"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Start() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Start"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property subFolder1() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("subFolder1"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tblue24() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("tblue24"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property tick_24() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("tick_24"), Global.System.Drawing.Bitmap)
        End Get
    End Property

    Friend Shared ReadOnly Property Yellow() As Global.System.Drawing.Bitmap
        Get
            Return CType(ResourceManager.GetObject("Yellow"), Global.System.Drawing.Bitmap)
        End Get
    End Property
End Class
