Namespace Entities
''' <summary>
''' Oggetto serializzabile in XML
''' </summary>
''' <remarks></remarks>
Public Interface ID2DSerializable
    ''' <summary>
    ''' Writes this object as an element into the given writer.
    ''' </summary>
    Sub Serialize(ByRef piXmlWriter As System.Xml.XmlTextWriter)
End Interface

''' <summary>
''' Entità disegnabile nel designer
''' </summary>
''' <remarks></remarks>
Public Interface IEntityBase
    ''' <summary>
    ''' True when the entity falls inside the given region, evaluated with the given graphics.
    ''' </summary>
    ReadOnly Property IsInRegion(ByVal piRegion As System.Drawing.Region, ByVal piGraphics As System.Drawing.Graphics) As Boolean
    Function GetMouseMoving(ByVal piGraphics As System.Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs
    ''' <summary>
    ''' The drawing entities apply d to each coordinate before adding the e.X and e.Y offsets.
    ''' </summary>
    Sub Paint(ByVal e As PaintEventArgs, ByVal d As Bralerex.XCAD2D.D2D.Designer.Designer2D.DelegateGetVirtualDimension)
End Interface
End Namespace
