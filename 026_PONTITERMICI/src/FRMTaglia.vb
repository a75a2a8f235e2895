' Dialog for choosing a cut line (vertical, horizontal or inclined) that is offset by a distance
' from a reference point, and for building the polygons on either side of that line. On Shown,
' Mostra loads the shared Angolo, Distanza and Tipo into the controls, and OK runs Registra to
' copy them back, so the last confirmed values carry into the next instance. The polygon
' properties read Tipo from the shared field but read distance and angle straight from the
' controls.
Imports TERMOLOG.Strumenti
Imports WW.Math
Imports WW.Math.Geometry
Public Class frmTaglia
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' These are shared across all instances and hold the last confirmed values between dialogs.
    ''' </summary>
    Public Shared Property Angolo As Double
    Public Shared Property Distanza As Double
    Public Shared Property Tipo As Integer 'orizzontale verticale inclinato 
    ''' <summary>
    ''' This is the reference point the cut is offset from, and it is set by the caller before
    ''' either polygon property is read.
    ''' </summary>
    Public Property Punto As WW.Math.Point2D

#Region "NomeClasseGenerica"
    ''' <summary>
    ''' Builds a quadrilateral covering one side of the cut line, bounded by the fixed extent
    ''' sizeLati. PoligonoDiTaglioRiflesso builds the one on the opposite side from the same cut
    ''' point.
    ''' </summary>
    Public ReadOnly Property PoligonoDiTaglio As Polygon2D
        Get
            Dim poly As New Polygon2D

            Dim sizeLati As Double = 1000
            Dim PuntoTagliato As New Point2D

            Select Case Tipo

                Case 0 ' "Verticale"
                    ' The vertical cut runs along x = Punto.X + distance, and the polygon extends
                    ' left to x = -1000. For example, Punto (10,20) with distance 5 gives the
                    ' corners (15,1020), (15,-1020), (-1000,-1020) and (-1000,1020).
                    PuntoTagliato = New Point2D(Punto.X + Convert.ToDouble(txtDistanza.Value), Punto.Y)
                    poly.Add(New Point2D(PuntoTagliato.X, PuntoTagliato.Y + sizeLati))
                    poly.Add(New Point2D(PuntoTagliato.X, -(PuntoTagliato.Y + sizeLati)))
                    poly.Add(New Point2D(-sizeLati, -(PuntoTagliato.Y + sizeLati)))
                    poly.Add(New Point2D(-sizeLati, PuntoTagliato.Y + sizeLati))
                Case 1 ' "Orizzontale"
                    ' The horizontal cut is y = Punto.Y + distance, and the polygon extends up to
                    ' y = 1000.
                    PuntoTagliato = New Point2D(Punto.X, Punto.Y + Convert.ToDouble(txtDistanza.Value))
                    poly.Add(New Point2D(PuntoTagliato.X + sizeLati, PuntoTagliato.Y))
                    poly.Add(New Point2D(-(PuntoTagliato.X + sizeLati), PuntoTagliato.Y))
                    poly.Add(New Point2D(-(PuntoTagliato.X + sizeLati), sizeLati))
                    poly.Add(New Point2D(PuntoTagliato.X + sizeLati, sizeLati))
                Case 2 ' "Inclinata"
                    Dim angoloRad As Double = Convert.ToDouble(txtAngolo.Value) * Math.PI / 180
                    Dim VersoreTaglio As New Vector2D(Math.Cos(angoloRad), Math.Sin(angoloRad))
                    ' The normal is the direction rotated 90 degrees clockwise, and the cut point
                    ' is Punto moved along it by the distance. The polygon is a 2000 by 1000
                    ' rectangle on the normal's side. For example, angle 0 gives direction (1,0)
                    ' and normal (0,-1), so the line shifts down by the distance and the polygon
                    ' lies below it.
                    Dim versoreOrtogonalTaglio As Vector2D = New Vector2D(VersoreTaglio.Y, -VersoreTaglio.X)
                    PuntoTagliato = New Point2D(Punto.X + Convert.ToDouble(txtDistanza.Value) * versoreOrtogonalTaglio.X, Punto.Y + Convert.ToDouble(txtDistanza.Value) * versoreOrtogonalTaglio.Y)
                    poly.Add(New Point2D(PuntoTagliato.X + sizeLati * VersoreTaglio.X, PuntoTagliato.Y + sizeLati * VersoreTaglio.Y))
                    poly.Add(New Point2D(PuntoTagliato.X - sizeLati * VersoreTaglio.X, PuntoTagliato.Y - sizeLati * VersoreTaglio.Y))
                    poly.Add(New Point2D(PuntoTagliato.X - sizeLati * VersoreTaglio.X + sizeLati * versoreOrtogonalTaglio.X, PuntoTagliato.Y - sizeLati * VersoreTaglio.Y + sizeLati * versoreOrtogonalTaglio.Y))
                    poly.Add(New Point2D(PuntoTagliato.X + sizeLati * VersoreTaglio.X + sizeLati * versoreOrtogonalTaglio.X, PuntoTagliato.Y + sizeLati * VersoreTaglio.Y + sizeLati * versoreOrtogonalTaglio.Y))

            End Select

            ' Reverses the vertex order when the signed area is negative, so the result never has
            ' negative area, whatever order the corners were added in. A Tipo outside 0 to 2
            ' matches no case and adds no vertices.
            If poly.GetArea() < 0 Then poly.Reverse()
            Return poly
        End Get
    End Property
    Public ReadOnly Property PoligonoDiTaglioRiflesso As Polygon2D
        Get
            Dim poly As New Polygon2D

            Dim sizeLati As Double = 1000
            Dim PuntoTagliato As New Point2D

            Select Case Tipo

                Case 0 ' "Verticale"
                    PuntoTagliato = New Point2D(Punto.X + Convert.ToDouble(txtDistanza.Value), Punto.Y)
                    poly.Add(New Point2D(PuntoTagliato.X, PuntoTagliato.Y + sizeLati))
                    poly.Add(New Point2D(PuntoTagliato.X, -(PuntoTagliato.Y + sizeLati)))
                    ' This mirrors the vertical case but extends right to x = 1000.
                    poly.Add(New Point2D(sizeLati, -(PuntoTagliato.Y + sizeLati)))
                    poly.Add(New Point2D(sizeLati, PuntoTagliato.Y + sizeLati))
                Case 1 ' "Orizzontale"
                    PuntoTagliato = New Point2D(Punto.X, Punto.Y + Convert.ToDouble(txtDistanza.Value))
                    poly.Add(New Point2D(PuntoTagliato.X + sizeLati, PuntoTagliato.Y))
                    poly.Add(New Point2D(-(PuntoTagliato.X + sizeLati), PuntoTagliato.Y))
                    ' This extends down to y = -1000, the opposite side from the horizontal case
                    ' in PoligonoDiTaglio.
                    poly.Add(New Point2D(-(PuntoTagliato.X + sizeLati), -(sizeLati)))
                    poly.Add(New Point2D(PuntoTagliato.X + sizeLati, -sizeLati))
                Case 2 ' "Inclinata"
                    Dim angoloRad As Double = Convert.ToDouble(txtAngolo.Value) * Math.PI / 180
                    Dim VersoreTaglio As New Vector2D(Math.Cos(angoloRad), Math.Sin(angoloRad))
                    Dim versoreOrtogonalTaglio As Vector2D = New Vector2D(VersoreTaglio.Y, -VersoreTaglio.X)
                    PuntoTagliato = New Point2D(Punto.X + Convert.ToDouble(txtDistanza.Value) * versoreOrtogonalTaglio.X, Punto.Y + Convert.ToDouble(txtDistanza.Value) * versoreOrtogonalTaglio.Y)
                    poly.Add(New Point2D(PuntoTagliato.X + sizeLati * VersoreTaglio.X, PuntoTagliato.Y + sizeLati * VersoreTaglio.Y))
                    poly.Add(New Point2D(PuntoTagliato.X - sizeLati * VersoreTaglio.X, PuntoTagliato.Y - sizeLati * VersoreTaglio.Y))
                    ' The far corners are offset by minus the normal, which puts this rectangle on
                    ' the other side of the same cut line.
                    poly.Add(New Point2D(PuntoTagliato.X - sizeLati * VersoreTaglio.X - sizeLati * versoreOrtogonalTaglio.X, PuntoTagliato.Y - sizeLati * VersoreTaglio.Y - sizeLati * versoreOrtogonalTaglio.Y))
                    poly.Add(New Point2D(PuntoTagliato.X + sizeLati * VersoreTaglio.X - sizeLati * versoreOrtogonalTaglio.X, PuntoTagliato.Y + sizeLati * VersoreTaglio.Y - sizeLati * versoreOrtogonalTaglio.Y))

            End Select

            If poly.GetArea() < 0 Then poly.Reverse()
            Return poly
        End Get
    End Property

    Public Sub New()

        InitializeComponent()

        initForm()
    End Sub

    Private Sub frmTaglia_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Mostra()
    End Sub

    Private Sub me_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        'Sistemo il separatore decimale per gli ambienti Windows NT in ambito internaevlarix.
        On Error Resume Next
        ' Codes 46 and 44 are the period and the comma. Either one is replaced with
        ' Programma.Sep_Dec, so both keys type the same decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If e.KeyChar.ToString.Equals(Programma.Sep_Dec()) = False Then
                e.KeyChar = CChar(Programma.Sep_Dec())
            End If
        End If
    End Sub

    Private Sub txtDistanza_GotFocus(sender As Object, e As System.EventArgs) Handles txtDistanza.GotFocus, txtAngolo.GotFocus
        On Error Resume Next
        Dim numero As NumericUpDown = sender
        ' Selects as many leading characters as the value has when formatted with two decimals, so
        ' typing replaces the number. For example, 12.5 becomes "12.50" and 5 characters are
        ' selected.
        numero.Select(0, numero.Value.ToString("0.00").Length)

    End Sub

    Private Sub cmbLineaDiTaglio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLineaDiTaglio.SelectedIndexChanged
        On Error Resume Next
        ' Angle input is used only by index 2, Inclinata.
        lblAngolo.Enabled = (cmbLineaDiTaglio.SelectedIndex = 2)
        txtAngolo.Enabled = (cmbLineaDiTaglio.SelectedIndex = 2)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub initForm()
        On Error Resume Next

        cmbLineaDiTaglio.BeginUpdate()
        cmbLineaDiTaglio.Items.Clear()
        ' The item order defines the Tipo codes 0, 1 and 2 that the polygon cases rely on.
        cmbLineaDiTaglio.Items.Add("Verticale")
        cmbLineaDiTaglio.Items.Add("Orizzontale")
        cmbLineaDiTaglio.Items.Add("Inclinata")
        cmbLineaDiTaglio.EndUpdate()
        ' Setting index 0 raises SelectedIndexChanged, which starts the form with the angle
        ' controls disabled.
        cmbLineaDiTaglio.SelectedIndex = 0
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' A NumericUpDown raises an error for a value outside its range. On Error Resume Next
        ' skips that assignment, keeps the control's current value and continues.
        txtAngolo.Value = Angolo
        txtDistanza.Value = Distanza
        cmbLineaDiTaglio.SelectedIndex = Tipo

    End Sub

    Private Sub Registra()
        On Error Resume Next
        ' Value is Decimal and is converted to Double here. This runs only from OK, so Cancel
        ' leaves the shared values unchanged.
        Angolo = txtAngolo.Value
        Distanza = txtDistanza.Value
        Tipo = cmbLineaDiTaglio.SelectedIndex

    End Sub
#End Region

End Class
