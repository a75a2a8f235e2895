' Declares eight exception types that derive directly from Exception and add no members of their
' own, so catch blocks can tell them apart only by their type.
Option Strict On

Namespace Entities

#Region "Exceptions"

    ''' <summary>
    ''' With no constructors declared, each type gets only a parameterless one, so its instances
    ''' carry the default Exception message and no inner exception.
    ''' </summary>
    Public Class InvalidShapeXmlFormatException
        Inherits Exception
    End Class

    Public Class InvalidPolylineXmlFormatException
        Inherits Exception
    End Class

    Public Class InvalidRectangleXmlFormatException
        Inherits Exception
    End Class

    Public Class InvalidEllipseXmlFormatException
        Inherits Exception
    End Class

    Public Class InvalidSplineXmlFormatException
        Inherits Exception
    End Class

    Public Class InvalidLineXmlFormatException
        Inherits Exception
    End Class

    Public Class InvalidDesignPatternXmlFormatException
        Inherits Exception
    End Class

    Public Class InvalidD2DTextXmlFormat
        Inherits Exception
    End Class

#End Region

End Namespace
