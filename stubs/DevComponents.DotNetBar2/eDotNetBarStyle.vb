' Stand-in for DevComponents.DotNetBar.eDotNetBarStyle: the drawing style of a DotNetBar control.
Namespace DevComponents.DotNetBar
    Public Enum eDotNetBarStyle
        OfficeXP
        Office2000
        VS2005
        Office2003
        Office2007
        Windows7
        Metro
        StyleManagerControlled
        Office2010
        Office2013
        OfficeMobile2014
        Windows10
        VisualStudio2012Light
        VS2008
        VS2010
        ' named by part 007 (Antincendio)
        [Default] = 15
        ' named by part 024 (PDC)
        VS2012 = 16
        ' named by part 021 (Termolog)
        Office2019 = 17
        VisualStudio2015 = 18
    End Enum
End Namespace
