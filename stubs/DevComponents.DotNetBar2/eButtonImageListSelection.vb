' Stand-in for DevComponents.DotNetBar.eButtonImageListSelection: the image list a button takes its image from.
Namespace DevComponents.DotNetBar
    Public Enum eButtonImageListSelection
        NotSet
        [Default] = 1
    End Enum
End Namespace
