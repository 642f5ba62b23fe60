Namespace My.Resources

    '''<summary>TalmeLin's resources (blank placeholder images).</summary>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("TalmeLin.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property BGLabelBox02() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BGLabelBox02"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
