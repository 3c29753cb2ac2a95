Namespace My.Resources

    'The strongly typed resources of My Project/Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Application_Firewall.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ApplicationFirewallNew() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("ApplicationFirewallNew"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ApplicationFirewallNewLaunching() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("ApplicationFirewallNewLaunching"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property warnsound() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("warnsound")
            End Get
        End Property
    End Module
End Namespace
