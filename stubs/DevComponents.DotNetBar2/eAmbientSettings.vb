' Stand-in for DevComponents.DotNetBar.eAmbientSettings: which ambient settings a control takes from the style manager.
Namespace DevComponents.DotNetBar
    <Flags>
    Public Enum eAmbientSettings
        None = 0
        ColorTable = 1
        ChildControls = 2
        Font = 4
        All = 7
        ' named by part 021 (Termolog)
        BackColor = 8
        ForeColor = 16
        Colors = 24
    End Enum
End Namespace
