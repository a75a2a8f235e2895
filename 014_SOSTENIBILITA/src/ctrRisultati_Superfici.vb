Imports TERMOLOG.Archivi.ClGlobal

''' <summary>
''' Riquadro dei risultati con le superfici e il volume dell'involucro (RisultatiPost), in testa ai risultati.
''' </summary>
Public Class ctrRisultati_Superfici
    Inherits System.Windows.Forms.UserControl

    Private WithEvents CtrRisultati_Header1 As New ctrRisultati_Header
    Private ReadOnly Tabella As New TableLayoutPanel With {.Dock = DockStyle.Top, .ColumnCount = 2, .AutoSize = True}

    Public Sub New()
        Me.Controls.Add(Tabella)
        CtrRisultati_Header1.Dock = DockStyle.Top
        Me.Controls.Add(CtrRisultati_Header1)
        CalcolaLayout()
    End Sub

    Public Sub CalcolaLayout()
        Me.Height = CtrRisultati_Header1.Height + Tabella.Height
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        CtrRisultati_Header1.New_Load()
        CtrRisultati_Header1.Titolo = "Superfici"

        Dim r As ProgettoSostenibilita.clSostenibilita_Risultati = frmMain.ilProgetto.RisultatiPost
        Tabella.SuspendLayout()
        Tabella.Controls.Clear()
        Riga("Superficie utile", r.Sutile, "m²")
        Riga("Volume", r.Volume, "m³")
        Riga("Pareti", r.supPar, "m²")
        Riga("Aperture", r.supAp, "m²")
        Riga("Coperture", r.supCop, "m²")
        Riga("Pavimenti", r.supPav, "m²")
        Tabella.ResumeLayout()
        CalcolaLayout()
    End Sub

    Private Sub Riga(ByVal nome As String, ByVal valore As Single, ByVal um As String)
        Tabella.Controls.Add(New Label With {.Text = nome, .AutoSize = True})
        Tabella.Controls.Add(New Label With {.Text = valore.ToString("N2") & " " & um, .AutoSize = True})
    End Sub

    Public Sub Fotografa()
        On Error Resume Next
        Dim fileChart As String = System.IO.Path.Combine(folderTemp, "immagini\ris_sup.png")
        Dim bm As New Bitmap(Me.Width, Me.Height)
        Me.DrawToBitmap(bm, New Rectangle(0, 0, Me.Width, Me.Height))
        bm.Save(fileChart, System.Drawing.Imaging.ImageFormat.Png)
        bm.Dispose()
    End Sub

    Private Sub CtrRisultati_Header1_Toggle(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrRisultati_Header1.Toggle
        If Me.Height > (CtrRisultati_Header1.Height + 10) Then
            Me.Tag = Me.Height
            Me.Height = CtrRisultati_Header1.Height
        ElseIf Me.Tag IsNot Nothing Then
            Me.Height = CInt(Me.Tag)
        End If
    End Sub
End Class
