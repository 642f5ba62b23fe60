Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DSLib8.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property fontName() As String
            Get
                Return ResourceManager.GetString("fontName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ButtonURL() As String
            Get
                Return ResourceManager.GetString("ButtonURL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ButtonURL_text() As String
            Get
                Return ResourceManager.GetString("ButtonURL_text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property gbURL() As String
            Get
                Return ResourceManager.GetString("gbURL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property gbURL_text() As String
            Get
                Return ResourceManager.GetString("gbURL_text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tips() As String
            Get
                Return ResourceManager.GetString("tips", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextBox3() As String
            Get
                Return ResourceManager.GetString("TextBox3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txt14() As String
            Get
                Return ResourceManager.GetString("txt14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label3() As String
            Get
                Return ResourceManager.GetString("Label3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lbl23() As String
            Get
                Return ResourceManager.GetString("lbl23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property gbLic() As String
            Get
                Return ResourceManager.GetString("gbLic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property gbLic_text() As String
            Get
                Return ResourceManager.GetString("gbLic_text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextBox2() As String
            Get
                Return ResourceManager.GetString("TextBox2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sTest16a() As String
            Get
                Return ResourceManager.GetString("sTest16a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Label1() As String
            Get
                Return ResourceManager.GetString("Label1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupBox1() As String
            Get
                Return ResourceManager.GetString("GroupBox1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property txtLic() As String
            Get
                Return ResourceManager.GetString("txtLic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property icon0() As String
            Get
                Return ResourceManager.GetString("icon0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLP() As String
            Get
                Return ResourceManager.GetString("frmLP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmLP_text() As String
            Get
                Return ResourceManager.GetString("frmLP_text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property urlLic() As String
            Get
                Return ResourceManager.GetString("urlLic", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
