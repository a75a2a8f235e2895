' Places a directional sun light in an Eyeshot viewport from the site latitude, the picked date
' and hour, and the building orientation, and marks it with a yellow sphere; it also tunes entity
' opacity, trackbar tooltips and colour legend rows. DisegnaSole reads the shared building lights,
' using index 4 for the sun and 0–3 for the others. It relies on its sphere being the last entity,
' so it can remove it on the next call. Every routine runs under On Error Resume Next, so a
' failing statement is skipped and the rest still runs.
Imports TERMOLOG.Archivi
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.ComponentModel.Design
Imports RensaTra


Namespace TERMOLOG.IG
Partial Public Class ctrVisualizzazione
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each delegate has the plain sender/EventArgs shape; DisegnaSole raises AggiornaAltezza when
    ''' the sun is on.
    ''' </summary>
    Public Delegate Sub AccendiLayersCopertureEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub AccendiLayersCopertureLocaliEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub AccendiTuttiLayersEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub AggiornaAltezzaEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub AggiornaColoriEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub AggiornaConZoomFitEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub AggiornaEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub AggiornaLuciEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub AggiornaLuciVereEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub CalcolaAbacoEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub RipristinaStileEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub SpostaPuntoEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub UpdateLivelloEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub VisualizzaSoloPianoCorrenteEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub VisualizzaSoloPianoCorrenteOFFEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    '<<<<<<<<<<<<<<<SOLE>>>>>>>>>>>>>
    Public Sub DisegnaSole()
        ' An error continues at the next statement, so a failure can leave the lights only partly
        ' updated instead of stopping the routine.
        On Error Resume Next

        If pViewportig Is Nothing Then Exit Sub

        pViewportig.Light5.Active = ClGlobal.edificio.Luci(4).Attiva
        ' The old sun sphere is removed only while it is still the last entity; on an empty list
        ' the index error is skipped.
        If TypeOf pViewportig.Entities(pViewportig.Entities.Count - 1) Is Joint Then pViewportig.Entities.RemoveAt(pViewportig.Entities.Count - 1)
        ' With the sun off the four other lights take their stored states; with it on they are all
        ' switched off.
        If ClGlobal.edificio.Luci(4).Attiva = 0 Then
            pViewportig.Light1.Active = ClGlobal.edificio.Luci(0).Attiva
            pViewportig.Light2.Active = ClGlobal.edificio.Luci(1).Attiva
            pViewportig.Light3.Active = ClGlobal.edificio.Luci(2).Attiva
            pViewportig.Light4.Active = ClGlobal.edificio.Luci(3).Attiva
        Else
            pViewportig.Light1.Active = 0
            pViewportig.Light2.Active = 0
            pViewportig.Light3.Active = 0
            pViewportig.Light4.Active = 0
            RaiseEvent AggiornaAltezza(Me, New EventArgs)

            pViewportig.Light5.Position = New Point3D(20, 20, 20)
            pViewportig.Light5.Type = lightType.Directional


            pViewportig.Light5.Stationary = False


            Dim s As New TERMOLOG.Archivi.Solare.clSole(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale)
            ' The day number is the month's value from Ennesimo_GiornoDellAnno plus the day minus
            ' one.
            Dim Alfa As Single = s.Alfa(s.Ennesimo_GiornoDellAnno(DateTimePicker1.Value.Month) + DateTimePicker1.Value.Day - 1, DateTimePicker1.Value.Hour)
            ' The orientation is in degrees; for example 90 adds PI/2, about 1.5708 radians.
            Alfa = Alfa + ClGlobal.edificio.AngoloOrientamento * PI / 180
            Dim Beta As Single = s.Beta(s.Ennesimo_GiornoDellAnno(DateTimePicker1.Value.Month) + DateTimePicker1.Value.Day - 1, DateTimePicker1.Value.Hour)

            ' A non-positive Beta would give Z at or below zero, so nothing is drawn; the old
            ' sphere is already gone.
            If Beta <= 0 Then Exit Sub

            Dim senAlfa As Single = Sin(Alfa)
            Dim CosAlfa As Single = -Cos(Alfa)

            Dim Z As Single = Raggio * Sin(Beta)
            ' The expression equals Raggio·|cos Beta|·|cos Alfa|, so the horizontal part has
            ' length Raggio·cos Beta.
            Dim Y As Single = (Raggio * Sqrt((1 - (Sin(Beta) ^ 2)) / (1 + (Tan(Alfa) ^ 2))))
            Dim x As Single = Y * Tan(Alfa)

            ' x takes the sign of sin Alfa and Y the sign of -cos Alfa; for Alfa 0, Y =
            ' -Raggio·cos Beta and x = 0.
            If (senAlfa > 0 And x < 0) Or (senAlfa < 0 And x > 0) Then x = -x
            If (CosAlfa > 0 And Y < 0) Or (CosAlfa < 0 And Y > 0) Then Y = -Y

            ' Tan near PI/2 can overflow and give NaN, so the light is left unchanged in that
            ' case.
            If Not Single.IsNaN(x) AndAlso Not Single.IsNaN(Y) Then
                If Single.IsNaN(Z) Then Exit Sub
                pViewportig.Light5.Direction = New Vector3D(x, Y, Z)
                ' The vector points from the centre to the sun; Normalize and Negate make it unit
                ' length and point it back toward the centre.
                pViewportig.Light5.Direction.Normalize()
                pViewportig.Light5.Direction.Negate()

                ' Only the horizontal position is shifted by Raggio_x and Raggio_y; Z stays
                ' unchanged.
                x = x + Raggio_x
                Y = Y + Raggio_y

                pViewportig.Light5.Position = New Point3D(x, Y, Z)
                pViewportig.Light5.Color = ClGlobal.edificio.Luci(4).Colore

                ' The sphere's radius is Raggio/30, so a Raggio of 300 gives 10. It is added last
                ' so the next call can find it.
                Dim sfera As New Joint(x, Y, Z, Raggio / 30, 4)
                sfera.ColorMethod = colorMethodType.byEntity
                sfera.Color = Color.Yellow


                pViewportig.Entities.Add(sfera)
                pViewportig.Invalidate()
            End If

        End If

    End Sub

    Private Sub mettiTooltip(ByVal tracca As TrackBar)
        On Error Resume Next

        ' The trackbar range 0–255 becomes a fraction; 128 gives about 0.502, shown by P0 as
        ' "50%".
        Dim valore As Single = tracca.Value / 255
        ToolTip1.SetToolTip(tracca, valore.ToString("P0"))

    End Sub

    Private Sub AggiornaSemitrasparenza()
        On Error Resume Next

        Dim alphachannel As New Color
        Dim alpha As Integer = ClGlobal.edificio.My_Settings_TREDOpacità
        For Each ent As Entity In pViewportig.Entities
            alphachannel = ent.Color
            ' Only alpha changes and RGB is kept; an alpha outside 0–255 makes FromArgb fail, so
            ' the entity keeps its colour.
            alphachannel = Color.FromArgb(alpha, alphachannel.R, alphachannel.G, alphachannel.B)
            ent.Color = alphachannel
        Next
        pViewportig.Invalidate()

    End Sub

    ''' <summary>
    ''' The first numero legend rows are shown; 3 shows rows 1–3 and hides 4–7, 0 or less hides all,
    ''' and 7 or more shows all.
    ''' </summary>
    Private Sub Spegni(ByVal numero As Integer)
        On Error Resume Next

        lblColore1.Visible = numero >= 1
        pctColore1.Visible = numero >= 1

        lblColore2.Visible = numero >= 2
        pctColore2.Visible = numero >= 2

        lblColore3.Visible = numero >= 3
        pctColore3.Visible = numero >= 3

        lblColore4.Visible = numero >= 4
        pctColore4.Visible = numero >= 4

        lblColore5.Visible = numero >= 5
        pctColore5.Visible = numero >= 5

        lblColore6.Visible = numero >= 6
        pctColore6.Visible = numero >= 6

        lblColore7.Visible = numero >= 7
        pctColore7.Visible = numero >= 7

    End Sub

    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxX1.CheckedChanged

    End Sub


End Class
End Namespace
