' Stand-in for DevComponents.DotNetBar.eStyle: the look a StyleManager gives the controls.
Namespace DevComponents.DotNetBar
    Public Enum eStyle
        Office2007Blue
        Office2007Silver
        Office2007Black
        Office2007VistaGlass
        Office2010Silver
        Windows7Blue
        Metro
        Office2010Blue
        Office2010Black
        VisualStudio2010Blue
        Office2013
        VisualStudio2012Light
        VisualStudio2012Dark
        OfficeMobile2014
        Office2016
    End Enum
End Namespace
