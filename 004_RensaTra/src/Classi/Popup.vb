' Shows a caller-supplied control as a floating popup. The control is placed in a borderless
' panel, and that panel is the only item hosted in a ToolStripDropDown. The dropdown and panel are
' pinned to the control's size and re-pinned whenever the control resizes. Every Show overload
' ends in Show(Point), which raises Showing before opening. The dropdown's Closed event is raised
' again with this object as sender.
Namespace Classi
''' <summary>
''' Condividere il controllo che contiene i dati 
''' </summary>
Public Class Popup
    Implements IDisposable

#Region " Proprietà Private"
    Private ReadOnly Property Controllo As Windows.Forms.Control
    Private ReadOnly Property Pannello As New Windows.Forms.Panel
    Private ReadOnly Property DropDown As New Windows.Forms.ToolStripDropDown
#End Region

#Region " Proprietà Public"
    ReadOnly Property Focused() As Boolean
        Get
            Return Me.DropDown.Focused
        End Get
    End Property

    ReadOnly Property Visible() As Boolean
        Get
            Return Me.DropDown.Visible
        End Get
    End Property

    Public Event Showing As EventHandler
    Public Shadows Event Closed As Windows.Forms.ToolStripDropDownClosedEventHandler
#End Region

#Region " Costruttori"
    ''' <summary>
    ''' The control is parented into the panel and hosted before ResizeWindow runs, so the first
    ''' sizing already covers the whole chain. CausesValidation is off, so moving focus into the
    ''' popup triggers no validation.
    ''' </summary>
    Public Sub New(ByRef UserControl As Windows.Forms.Control, ByVal autoClose As Boolean, Optional ByVal Opaco As Boolean = False)
        Pannello.Padding = Padding.Empty
        Pannello.Margin = Padding.Empty
        Pannello.TabStop = False
        Pannello.BorderStyle = BorderStyle.None
        Pannello.BackColor = Color.Transparent

        DropDown.CausesValidation = False
        DropDown.Padding = Padding.Empty
        DropDown.Margin = Padding.Empty
        If Not Opaco Then DropDown.Opacity = 0.9
        DropDown.AutoClose = autoClose
        AddHandler DropDown.Closed, AddressOf DropDown_Closed

        Controllo = UserControl
        Controllo.CausesValidation = False
        AddHandler Controllo.Resize, AddressOf ControlResize
        Pannello.Controls.Add(Controllo)

        Me.DropDown.Items.Add(New Windows.Forms.ToolStripControlHost(Me.Pannello))

        Me.ResizeWindow()
    End Sub
    Private Sub DropDown_Closed(sender As Object, e As Windows.Forms.ToolStripDropDownClosedEventArgs)
        RaiseEvent Closed(Me, e)
    End Sub
#End Region

#Region " Metodi Public"
    ''' <summary>
    ''' Unhooks Resize from the caller's control before disposing the dropdown and panel.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Controllo.Resize, AddressOf ControlResize
        DropDown.Dispose()
        Pannello.Dispose()
    End Sub

    ''' <summary>
    ''' Each offset is measured from the parent's top-left corner in screen coordinates and scaled
    ''' by the hosted control's size. With the parent at (500,300) and a 200×100 control, sinistra
    ''' gives (300,300), destra (700,300), sopra (500,200) and sotto (500,400). Errors end the call
    ''' silently.
    ''' </summary>
    Public Sub Show(ByVal parent As Windows.Forms.Control, ByVal posizione As Novità.NovitàHandler.E_POSIZIONE)
        On Error GoTo errore
        If parent Is Nothing Then Exit Sub

        Select Case posizione
            Case Novità.NovitàHandler.E_POSIZIONE.sovrapposto
                Show(parent.PointToScreen(New Point(0, 0)))
            Case Novità.NovitàHandler.E_POSIZIONE.sinistra
                Show(parent.PointToScreen(New Point(0 - Controllo.Width, 0)))
            Case Novità.NovitàHandler.E_POSIZIONE.destra
                Show(parent.PointToScreen(New Point(Controllo.Width, 0)))
            Case Novità.NovitàHandler.E_POSIZIONE.sopra
                Show(parent.PointToScreen(New Point(0, 0 - Controllo.Height)))
            Case Novità.NovitàHandler.E_POSIZIONE.sotto
                Show(parent.PointToScreen(New Point(0, Controllo.Height)))
            Case Novità.NovitàHandler.E_POSIZIONE.ND
                ' For a parent 30 pixels high this is (-1,29) locally: one pixel left of the
                ' parent, overlapping its last row.
                Show(parent.PointToScreen(New Point(-1, parent.Height - 1)))
            Case Else
                Show(parent.PointToScreen(New Point(-1, parent.Height - 1)))
        End Select

        Exit Sub
errore:
        Exit Sub
    End Sub
    Public Sub Show(ByVal parent As Windows.Forms.Control)
        On Error Resume Next
        If parent Is Nothing Then Exit Sub

        Dim punto As Point = parent.PointToScreen(New Point(-1, parent.Height - 1))
        Show(punto)
    End Sub
    Public Sub Show(ByVal location As Point)
        ' A Showing handler can resize the control here, and ControlResize then re-pins the
        ' dropdown before it opens.
        RaiseEvent Showing(Controllo, EventArgs.Empty)
        DropDown.Show(location)
    End Sub

    Public Sub Close()
        On Error GoTo errore
        DropDown.Close()

        Exit Sub
errore:
        Exit Sub
    End Sub

    ''' <summary>
    ''' Focus is set from the outside in, so the hosted control ends up holding it.
    ''' </summary>
    Public Sub Focus()
        DropDown.Focus()
        Pannello.Focus()
        Controllo.Focus()
    End Sub
#End Region

#Region " Metodi Private"
    ''' <summary>
    ''' Setting Size, MinimumSize and MaximumSize to the same value stops the dropdown and panel
    ''' from sizing away from the control.
    ''' </summary>
    Private Sub ResizeWindow()
        DropDown.Size = Controllo.Size
        DropDown.MaximumSize = Controllo.Size
        DropDown.MinimumSize = Controllo.Size

        Pannello.Size = Controllo.Size
        Pannello.MaximumSize = Controllo.Size
        Pannello.MinimumSize = Controllo.Size
    End Sub

    Private Sub ControlResize(sender As Object, e As EventArgs)
        Me.ResizeWindow()
    End Sub
#End Region

End Class
End Namespace
