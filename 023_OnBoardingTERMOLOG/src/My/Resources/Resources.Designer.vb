' The part's My.Resources: the two images of the wizard (Resources.resx), read through one ResourceManager.
Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("OnBoardingTERMOLOG.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property logoTRM() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("logoTRM"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property onboarding() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("onboarding"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
