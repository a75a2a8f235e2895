Namespace TERMOLOG.IG
    ''' <summary>
    ''' A level of the building, new or being changed: its name and heights (net height, floor and ceiling slab), where
    ''' it goes among the others (on top, or in the place of a level that moves up), and, for a new level, whether it takes
    ''' a copy of the current level's structures and background.
    ''' </summary>
    Public Class frmEdificio_Livello
        Inherits Form

        Public Property Impianto As Archivi.clImpianto2
        Public Property Edificio As Archivi.Edificio.Edificio
        Public Property Livello As Archivi.Edificio.Livello
        ''' <summary>The index of the level selected when the form opened (the one copied).</summary>
        Public Property Livello_Corrente As Integer
        Public Property InModifica As Boolean

        Public ReadOnly chkCopiaSfondo As New CheckBox With {.Text = "Copia lo sfondo del livello corrente", .AutoSize = True}
        Public ReadOnly chkCopiaStrutture As New CheckBox With {.Text = "Copia le strutture del livello corrente", .AutoSize = True}

        Private ReadOnly pOttimizzaPerImpianti As Boolean
        Private ReadOnly txtNome As New TextBox With {.Width = 180}
        Private ReadOnly numHNetta As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 100, .Increment = 0.05D}
        Private ReadOnly numHPav As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 10, .Increment = 0.05D}
        Private ReadOnly numHSof As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 10, .Increment = 0.05D}
        Private ReadOnly cmbPosizione As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 180}

        Public Sub New(ottimizzaPerImpianti As Boolean)
            pOttimizzaPerImpianti = ottimizzaPerImpianti
            Text = "Livello"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            Dim p As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
            For Each coppia In {New KeyValuePair(Of String, Control)("Nome", txtNome), New KeyValuePair(Of String, Control)("Altezza netta [m]", numHNetta),
                                New KeyValuePair(Of String, Control)("Spessore pavimento [m]", numHPav), New KeyValuePair(Of String, Control)("Spessore solaio [m]", numHSof),
                                New KeyValuePair(Of String, Control)("Posizione", cmbPosizione)}
                p.Controls.Add(New Label With {.Text = coppia.Key, .AutoSize = True})
                p.Controls.Add(coppia.Value)
            Next
            p.Controls.Add(chkCopiaStrutture)
            p.SetColumnSpan(chkCopiaStrutture, 2)
            p.Controls.Add(chkCopiaSfondo)
            p.SetColumnSpan(chkCopiaSfondo, 2)
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            p.Controls.Add(ok)
            p.Controls.Add(annulla)
            AcceptButton = ok
            CancelButton = annulla
            Controls.Add(p)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            AddHandler ok.Click, AddressOf Conferma
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If Livello Is Nothing Then Return
            txtNome.Text = Livello.Nome
            numHNetta.Value = CDec(Math.Max(0, Math.Min(100, Livello.hNetta)))
            numHPav.Value = CDec(Math.Max(0, Math.Min(10, Livello.hPav)))
            numHSof.Value = CDec(Math.Max(0, Math.Min(10, Livello.hSof)))
            cmbPosizione.Items.Add("In cima")
            If Edificio IsNot Nothing AndAlso Not InModifica Then
                For Each l In Edificio.Livelli
                    cmbPosizione.Items.Add("Al posto di " & l.Nome)
                Next
            End If
            cmbPosizione.SelectedIndex = 0
            cmbPosizione.Enabled = Not InModifica
            chkCopiaStrutture.Visible = Not InModifica
            chkCopiaSfondo.Visible = Not InModifica AndAlso Not pOttimizzaPerImpianti
        End Sub

        ''' <summary>True when the new level goes on top of the others.</summary>
        Public ReadOnly Property Ultimo As Boolean
            Get
                Return cmbPosizione.SelectedIndex <= 0
            End Get
        End Property

        ''' <summary>The index the new level takes when it does not go on top.</summary>
        Public ReadOnly Property Posizione As Integer
            Get
                Return Math.Max(0, cmbPosizione.SelectedIndex - 1)
            End Get
        End Property

        Private Sub Conferma(sender As Object, e As EventArgs)
            Livello.Nome = txtNome.Text
            Livello.hNetta = numHNetta.Value
            Livello.hPav = numHPav.Value
            Livello.hSof = numHSof.Value
            If InModifica OrElse Edificio Is Nothing OrElse Livello_Corrente < 0 OrElse Livello_Corrente >= Edificio.Livelli.Count Then Return
            Dim sorgente = Edificio.Livelli(Livello_Corrente)
            If chkCopiaStrutture.Checked Then
                For Each s As Archivi.ElementiGrafici.Struttura In sorgente.Strutture
                    Livello.Strutture.Add(CType(s.Clone(), Archivi.ElementiGrafici.Struttura))
                Next
            End If
            If chkCopiaSfondo.Checked AndAlso sorgente.SfondoDXF IsNot Nothing Then Livello.SfondoDXF = CType(sorgente.SfondoDXF.Clone(), Archivi.DXF.SfondoDXF)
        End Sub
    End Class
End Namespace
