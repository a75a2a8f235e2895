' Declares the callback signatures, snap and alignment enumerations and DXF entity structures that
' the Designer2D user control exposes, all nested in the class so they are referenced as
' Designer2D members. There is no behaviour here: these types fix the shapes of data and events
' that the rest of the designer passes around. The two dimension delegates match
' RuleBar.GetRealDimension and RuleBar.GetVirtualDimension, and Group.Paint accepts a
' DelegateGetVirtualDimension.
Namespace Designer
Partial Class Designer2D
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised with the new compass angle as a Single.
    ''' </summary>
    Public Delegate Sub CambiatoAngoloCompassEventHandler(ByVal Angolo As Single)
    ''' <summary>
    ''' Converts a value from screen units to drawing units; RuleBar.GetRealDimension has this exact
    ''' signature and multiplies by ScaleFactor / RuleStep.
    ''' </summary>
    Public Delegate Function DelegateGetRealDimension(ByVal Value As Single) As Single
    ''' <summary>
    ''' Converts a value from drawing units to screen units; RuleBar.GetVirtualDimension has this
    ''' signature and is the inverse of the real-dimension conversion.
    ''' </summary>
    Public Delegate Function DelegateGetVirtualDimension(ByVal Value As Single) As Single
    Public Delegate Sub DoubleClickEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub DragDropEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Public Delegate Sub DragEnterEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Public Delegate Sub DragOverEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

    ''' <summary>
    ''' Every member has an explicit integer value, so the numbering is not declaration order:
    ''' MAGNETICO_XY is 6 even though NESSUNO (5) comes before it. Any new member needs an unused
    ''' number above GRID's 15.
    ''' </summary>
    Public Enum ETIPOSNAP As Integer
        PUNTO = 0
        VICINO = 1
        MAGNETICO_X = 2
        MAGNETICO_Y = 3
        MEDIANO = 4
        NESSUNO = 5
        MAGNETICO_XY = 6
        NORMALE = 7
        ' named by part 016 (IG)
        CLICK = 8
        LINEA_CENTRALE = 9
        ORTOGONALE = 10
        ORTOGONALE_RING = 11
        ORTOGONALE_Y = 12
        STDPUNTO = 13
        VICINO_ORTOGONALE = 14
        ' named by part 028 (solar)
        GRID = 15
    End Enum

    ''' <summary>
    ''' Alignment modes with explicit values 0 to 10. Any new member must take a fresh value rather
    ''' than rely on position.
    ''' </summary>
    Public Enum E_ALLINEA As Integer
        SINISTRA = 0
        CENTRO = 1
        DESTRA = 2
        ' named by part 016 (IG)
        E_FILOCENTROPARETE = 3
        E_FILOLIBERO = 4
        E_FILOSXPARETE = 5
        FILO_ESTERNO = 6
        FILO_INTERNO = 7
        FILO_MEZZERIA = 8
        ' named by part 028 (solar)
        Inferiore = 9
        Punteggiata = 10
    End Enum

    Public Delegate Sub InputTastieraEventHandler(ByVal Testo As String)

    ''' <summary>
    ''' Value type describing one DXF line segment. Assigning it copies all fields, so changing a
    ''' copy does not change the original in a list or array.
    ''' </summary>
    Public Structure LineaDXF
        Public p1 As System.Drawing.PointF
        Public p2 As System.Drawing.PointF
        ''' <summary>
        ''' Spessore is the stroke width as a Single and TipoLinea is the GDI+ dash pattern, so both
        ''' can be handed directly to a Pen.
        ''' </summary>
        Public Colore As System.Drawing.Color
        Public Spessore As Single
        Public TipoLinea As System.Drawing.Drawing2D.DashStyle
        Public LayerName As String
    End Structure

    Public Delegate Sub PaintToolEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    ''' <summary>
    ''' Value type describing one DXF text entity. It is positioned at p, with AllineaV and AllineaH
    ''' as GDI+ StringAlignment values (Near, Center, Far) and Rotazione as a Single angle.
    ''' </summary>
    Public Structure TestoDXF
        Public p As System.Drawing.PointF
        Public Colore As System.Drawing.Color
        Public Font As System.Drawing.Font
        ''' <summary>
        ''' Layer and LayerName are separate string fields, and setting one does not set the other.
        ''' </summary>
        Public Layer As String
        Public AllineaV As System.Drawing.StringAlignment
        Public AllineaH As System.Drawing.StringAlignment
        Public Testo As String
        Public Rotazione As Single
        Public LayerName As String
    End Structure

    Public Delegate Sub chiediUtenteEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Carries the completed action as a BaseAction.
    ''' </summary>
    Public Delegate Sub eActionDoneEventHandler(ByVal piAction As Bralerex.XCAD2D.D2D.Entities.BaseAction)
    Public Delegate Sub eActionDoneMouseUpEventHandler(ByVal piAction As Bralerex.XCAD2D.D2D.Entities.BaseAction)
    Public Delegate Sub eAddGroupEventHandler(ByVal piName As String)
    Public Delegate Sub eBackgroundEditEventHandler()
    Public Delegate Sub eBackgroundShowEventHandler()
    Public Delegate Sub eChangeDesignerModeEventHandler(ByVal piMode As Bralerex.XCAD2D.D2D.Entities.Common.nmDesignerMode)
    Public Delegate Sub eClickEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub eCopyEventHandler()
    Public Delegate Sub eCutEventHandler()
    Public Delegate Sub eDeselectAllEventHandler()
    Public Delegate Sub eGotFocusEventHandler()
    Public Delegate Sub eIconColorClickEventHandler(ByVal elem As Bralerex.XCAD2D.D2D.Entities.Shape)
    Public Delegate Sub eIconDeleteClicKEventHandler(ByVal elem As Bralerex.XCAD2D.D2D.Entities.Shape)
    Public Delegate Sub eIconPropertyClickEventHandler(ByVal elem As Bralerex.XCAD2D.D2D.Entities.Shape)
    Public Delegate Sub eIconSoleClickEventHandler(ByVal elem As Bralerex.XCAD2D.D2D.Entities.Shape)
    ''' <summary>
    ''' Receives the raw low-level keyboard hook message together with its KBDLLHOOKSTRUCT data.
    ''' </summary>
    Public Delegate Sub eKeybordEventEventHandler(ByVal message As Bralerex.XCAD2D.D2D.Misc.KeyboardLowLevelHook.KeyboardMessage, ByVal keyboardInputInfo As Bralerex.XCAD2D.D2D.Misc.KeyboardLowLevelHook.KBDLLHOOKSTRUCT)
    Public Delegate Sub eLostFocusEventHandler()
    Public Delegate Sub eMouseDownEventHandler(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs)
    Public Delegate Sub eMouseEnterObjectEventHandler(ByVal e As Bralerex.XCAD2D.D2D.Entities.SelectedObjectEventArgs)
    Public Delegate Sub eMouseLeaveObjectEventHandler()
    Public Delegate Sub eMouseMoveEventHandler(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs)
    Public Delegate Sub eMouseSelectedObjectEventHandler(ByVal e As Bralerex.XCAD2D.D2D.Entities.SelectedObjectEventArgs)
    Public Delegate Sub eMouseUpEventHandler(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs)
    Public Delegate Sub eMouseWheelEventHandler(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs)
    Public Delegate Sub eNewPaperEventHandler()
    ''' <summary>
    ''' Receives the list of strings identifying the shapes that were just pasted.
    ''' </summary>
    Public Delegate Sub ePastedEventHandler(ByVal piShapeGuidCollection As System.Collections.Generic.List(Of String))
    Public Delegate Sub eRemoveGroupEventHandler(ByVal piName As String)
    Public Delegate Sub eRenameGroupEventHandler(ByVal piOldName As String, ByVal piNewName As String)
    ''' <summary>
    ''' The finished selection rectangle is passed as an integer Rectangle.
    ''' </summary>
    Public Delegate Sub eRettangoloSelezioneTerminatoEventHandler(ByVal w As System.Drawing.Rectangle)
    Public Delegate Sub eSelectedEventHandler()
    Public Delegate Sub eSnapDoneEventHandler(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.DrawingAction)
    Public Delegate Sub eStartStoreClickEventHandler()
    Public Delegate Sub eStartZoomEventHandler()
    ''' <summary>
    ''' Receives the whole list of stored clicks as D2DMouseEventArgs. eStoreClickEventHandler
    ''' carries a single click, and eStartStoreClickEventHandler takes no arguments.
    ''' </summary>
    Public Delegate Sub eStopStoreClickEventHandler(ByVal piClickCollection As System.Collections.Generic.List(Of Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs))
    Public Delegate Sub eStopZoomEventHandler()
    Public Delegate Sub eStoreClickEventHandler(ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs)
    Public Delegate Sub eZoomTuttoEventHandler()
    Public Delegate Sub importaSfondoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

End Class
End Namespace
