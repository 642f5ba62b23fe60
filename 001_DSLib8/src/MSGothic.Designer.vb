Option Strict On
Option Explicit On


'''<summary>
'''  A strongly-typed resource class for frmPrompt's strings (MSGothic.resx).
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class MSGothic

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                resourceMan = New Global.System.Resources.ResourceManager("DSLib8.MSGothic", GetType(MSGothic).Assembly)
            End If
            Return resourceMan
        End Get
    End Property

    Friend Shared ReadOnly Property Arial_Narrow() As String
        Get
            Return ResourceManager.GetString("Arial_Narrow")
        End Get
    End Property

    Friend Shared ReadOnly Property GroupBox2() As String
        Get
            Return ResourceManager.GetString("GroupBox2")
        End Get
    End Property

    Friend Shared ReadOnly Property Overview() As String
        Get
            Return ResourceManager.GetString("Overview")
        End Get
    End Property

    Friend Shared ReadOnly Property GroupBox2_ToolTip() As String
        Get
            Return ResourceManager.GetString("GroupBox2_ToolTip")
        End Get
    End Property

    Friend Shared ReadOnly Property Microsoft_Sans_Serif() As String
        Get
            Return ResourceManager.GetString("Microsoft_Sans_Serif")
        End Get
    End Property

    Friend Shared ReadOnly Property txtB() As String
        Get
            Return ResourceManager.GetString("txtB")
        End Get
    End Property

    Friend Shared ReadOnly Property OverviewText() As String
        Get
            Return ResourceManager.GetString("OverviewText")
        End Get
    End Property

    Friend Shared ReadOnly Property txtb_ToolTip() As String
        Get
            Return ResourceManager.GetString("txtb_ToolTip")
        End Get
    End Property

    Friend Shared ReadOnly Property Arial_Narrow2() As String
        Get
            Return ResourceManager.GetString("Arial_Narrow2")
        End Get
    End Property

    Friend Shared ReadOnly Property Label3() As String
        Get
            Return ResourceManager.GetString("Label3")
        End Get
    End Property

    Friend Shared ReadOnly Property MustInstallPrompt() As String
        Get
            Return ResourceManager.GetString("MustInstallPrompt")
        End Get
    End Property

    Friend Shared ReadOnly Property Arial_Narrow1() As String
        Get
            Return ResourceManager.GetString("Arial_Narrow1")
        End Get
    End Property

    Friend Shared ReadOnly Property txtLic() As String
        Get
            Return ResourceManager.GetString("txtLic")
        End Get
    End Property

    Friend Shared ReadOnly Property MICROSOFT_TIMES_NEW_ROMAN() As String
        Get
            Return ResourceManager.GetString("MICROSOFT_TIMES_NEW_ROMAN")
        End Get
    End Property

    Friend Shared ReadOnly Property Sisyphus_SH_Bold() As String
        Get
            Return ResourceManager.GetString("Sisyphus_SH_Bold")
        End Get
    End Property

    Friend Shared ReadOnly Property Sisyphus_SH_Text() As String
        Get
            Return ResourceManager.GetString("Sisyphus_SH_Text")
        End Get
    End Property

    Friend Shared ReadOnly Property btnInstall() As String
        Get
            Return ResourceManager.GetString("btnInstall")
        End Get
    End Property

    Friend Shared ReadOnly Property InstallLicense() As String
        Get
            Return ResourceManager.GetString("InstallLicense")
        End Get
    End Property

    Friend Shared ReadOnly Property Install_License_Tooltip() As String
        Get
            Return ResourceManager.GetString("Install_License_Tooltip")
        End Get
    End Property

    Friend Shared ReadOnly Property Sisyphus_SH_Text1() As String
        Get
            Return ResourceManager.GetString("Sisyphus_SH_Text1")
        End Get
    End Property

    Friend Shared ReadOnly Property btnClose() As String
        Get
            Return ResourceManager.GetString("btnClose")
        End Get
    End Property

    Friend Shared ReadOnly Property Close1() As String
        Get
            Return ResourceManager.GetString("Close1")
        End Get
    End Property

    Friend Shared ReadOnly Property MICROSOFT() As String
        Get
            Return ResourceManager.GetString("MICROSOFT")
        End Get
    End Property

    Friend Shared ReadOnly Property frmPromptFrm() As String
        Get
            Return ResourceManager.GetString("frmPromptFrm")
        End Get
    End Property

    Friend Shared ReadOnly Property frmPrompt_vb() As String
        Get
            Return ResourceManager.GetString("frmPrompt_vb")
        End Get
    End Property

    Friend Shared ReadOnly Property Missing_License_File() As String
        Get
            Return ResourceManager.GetString("Missing_License_File")
        End Get
    End Property

    Friend Shared ReadOnly Property DS3001_lic() As String
        Get
            Return ResourceManager.GetString("DS3001_lic")
        End Get
    End Property

    Friend Shared ReadOnly Property The_license_file_has_been_successfully_copied() As String
        Get
            Return ResourceManager.GetString("The_license_file_has_been_successfully_copied")
        End Get
    End Property

    Friend Shared ReadOnly Property Success() As String
        Get
            Return ResourceManager.GetString("Success")
        End Get
    End Property

    Friend Shared ReadOnly Property Copying_Failed() As String
        Get
            Return ResourceManager.GetString("Copying_Failed")
        End Get
    End Property

    Friend Shared ReadOnly Property Error_() As String
        Get
            Return ResourceManager.GetString("Error_")
        End Get
    End Property

    Friend Shared ReadOnly Property Backslash() As String
        Get
            Return ResourceManager.GetString("Backslash")
        End Get
    End Property

    Friend Shared ReadOnly Property Backslash1() As String
        Get
            Return ResourceManager.GetString("Backslash1")
        End Get
    End Property

    Friend Shared ReadOnly Property Forwardslash() As String
        Get
            Return ResourceManager.GetString("Forwardslash")
        End Get
    End Property

    Friend Shared ReadOnly Property Forwardslash1() As String
        Get
            Return ResourceManager.GetString("Forwardslash1")
        End Get
    End Property
End Class
