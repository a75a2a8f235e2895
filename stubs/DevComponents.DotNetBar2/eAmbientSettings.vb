' Stand-in for DevComponents.DotNetBar.eAmbientSettings: which ambient settings a control takes from the style manager.
Namespace DevComponents.DotNetBar
    <Flags>
    Public Enum eAmbientSettings
        None = 0
        ColorTable = 1
        ChildControls = 2
        Font = 4
        All = 7
        ' named by 021's designers (the thermal-bridge window, the archive viewer)
        EnableStyles = 8
        ColorScheme = 16
        ' named by part 021 (Termolog)
        BackColor = 32
        ForeColor = 64
        Colors = 96
        ' named by 021's window dialog
        [Default] = 128
        Both = 256
    End Enum
End Namespace
