' Strongly typed access to My Project/Resources.resx, written by hand (the .NET SDK does not run
' Visual Basic's resource designer generator at build time).
Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("dllnetworkpluslabsim.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property CROSS03() As Byte()
            Get
                Return CType(ResourceManager.GetObject("CROSS03"), Byte())
            End Get
        End Property
    End Module
End Namespace
