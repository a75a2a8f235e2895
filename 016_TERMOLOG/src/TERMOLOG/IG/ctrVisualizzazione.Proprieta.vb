' Event handlers for the display-options panel of the building view. Each one reacts to a
' checkbox, trackbar, date picker or colour picker. Most of them call Registra and then either
' change the Eyeshot viewport directly and invalidate it, or raise Aggiorna so the host redraws.
' The shared flag pEsci gates most handlers, so control changes made while it is True neither
' store settings nor redraw. TreD switches between 3D work on pViewportig and 2D work on the DXF
' background of level Livello. Several handlers read ClGlobal.edificio.My_Settings_* right after
' Registra, so they depend on Registra having stored the control states first.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports devDept.Graphics
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot

Namespace TERMOLOG.IG
    Partial Public Class ctrVisualizzazione
        Inherits System.Windows.Forms.UserControl

        Public Property Modificato As Boolean
        Public Property OttimizzaPerImpianti As Boolean
        Public Property TreD As Boolean
        ''' <summary>
        ''' Index into ClGlobal.edificio.Livelli that picks the level whose DXF background the 2D
        ''' attenuation handler edits.
        ''' </summary>
        Public Property Livello As Integer
        Public Property PianoSezione As Plane


        Public Property MaxZ As Single
        Public Property MinZ As Single
        Public Property MaxX As Single
        Public Property MinX As Single
        Public Property MaxY As Single
        Public Property MinY As Single
        Public Property Raggio As Single
        Public Property Raggio_x As Single
        Public Property Raggio_y As Single

        ''' <summary>
        ''' Starts True, so every handler that tests it does nothing until it is cleared. The
        ''' sun-chart branch raises it temporarily so it can tick other checkboxes without running
        ''' their handlers.
        ''' </summary>
        Private pEsci As Boolean = True

        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' InitForm runs after InitializeComponent, once the designer controls exist.
            InitForm()
            ' Add any initialization after the InitializeComponent() call.

        End Sub


        Private Sub PanelColoreAttenuaEdificio_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarAttenuaSfondo.ValueChanged
            On Error Resume Next
            If pEsci Then Exit Sub
            Dim oc As Integer = TrackBarAttenuaSfondo.Value
            ' In 3D, attenuation is a building-wide setting. In 2D it belongs to the current
            ' level's DXF background, and nothing is stored when that level has no background.
            If TreD Then
                ClGlobal.edificio.My_Settings_AttenuaSfondo = chk2DAttenuaSfondo.Checked
                ClGlobal.edificio.My_Settings_AttenuaSfondo_Colore = oc
            Else
                If ClGlobal.edificio.Livelli(Livello).SfondoDXF IsNot Nothing Then
                    ClGlobal.edificio.Livelli(Livello).SfondoDXF.UsaColoreGrigio = chk2DAttenuaSfondo.Checked
                    ClGlobal.edificio.Livelli(Livello).SfondoDXF.ColoreGrigioAttenua = TrackBarAttenuaSfondo.Value
                End If
            End If
            ' Refreshes the slider tooltip so it shows the new value.
            mettiTooltip(TrackBarAttenuaSfondo)
            RaiseEvent Aggiorna(Me, New EventArgs())
        End Sub
        Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
            On Error Resume Next
            ' The sun is redrawn before Luci(4).Data receives the picker date. Light index 4 is
            ' the entry this panel keeps in step with the date picker.
            DisegnaSole()
            ClGlobal.edificio.Luci(4).Data = DateTimePicker1.Value
        End Sub

        Private Sub chkRighelli_CheckedChanged(sender As Object, e As EventArgs) Handles chk2DRighelli.CheckedChanged
            If pEsci Then Exit Sub
            Registra()
            RaiseEvent Aggiorna(Me, New EventArgs())
        End Sub

        Private Sub TrackBarFocale_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarFocale.ValueChanged
            On Error Resume Next
            ' Focal length only applies to the 3D camera, so the value is ignored in 2D or before
            ' a viewport exists.
            If pViewportig Is Nothing OrElse TreD = False Then Exit Sub
            pViewportig.ActiveViewport.Camera.FocalLength = TrackBarFocale.Value
            pViewportig.Invalidate()
        End Sub

        Private Sub chkTRED_AttenuaSfondo_CheckedChanged(sender As Object, e As EventArgs) Handles chk2DAttenuaSfondo.CheckedChanged
            If pEsci Then Exit Sub
            Registra()
            RaiseEvent Aggiorna(Me, New EventArgs())

        End Sub

        ''' <summary>
        ''' Runs on MouseUp rather than on value changes, so settings are stored and the scene
        ''' refreshed once when the slider is released, not at every step.
        ''' </summary>
        Private Sub TrackBar3D_MouseUp(sender As Object, e As MouseEventArgs) Handles TrackBarSemiTrasparenza.MouseUp, TrackBar3D_Separa.MouseUp

            If pEsci Then Exit Sub
            Registra()
            mettiTooltip(CType(sender, TrackBar))
            ' The transparency slider takes its own AggiornaSemitrasparenza path. The separation
            ' slider raises a full Aggiorna.
            If sender Is TrackBarSemiTrasparenza Then
                AggiornaSemitrasparenza()
            Else
                RaiseEvent Aggiorna(Me, New EventArgs())

            End If

        End Sub

        Private Sub chkTRED_Geo_CheckedChanged(sender As Object, e As EventArgs) Handles chkTRED_Geo.CheckedChanged
            If pEsci Then Exit Sub
            Registra()
            If pViewportig IsNot Nothing Then
                ' Shows or hides the compass layer from the setting Registra has just stored.
                pViewportig.Layers("direzionigeografiche").Visible = ClGlobal.edificio.My_Settings_TRED_gEO
                pViewportig.Invalidate()
            End If

        End Sub
        Private Sub chkTRED_Assonometria_CheckedChanged(sender As Object, e As EventArgs) Handles chkTRED_Assonometria.CheckedChanged
            If pEsci Then Exit Sub
            Registra()
            ' A stored projection of 0 means orthographic; any other value gives perspective.
            If ClGlobal.edificio.My_Settings_Proiezione3D = 0 Then
                pViewportig.ActiveViewport.Camera.ProjectionMode = projectionType.Orthographic
            Else
                pViewportig.ActiveViewport.Camera.ProjectionMode = projectionType.Perspective
            End If
            pViewportig.Invalidate()
        End Sub
        Private Sub chkTRED_SemiTrasp_CheckedChanged(sender As Object, e As EventArgs) Handles chkTRED_SemiTrasp.CheckedChanged
            ' The slider is enabled before the pEsci test, so it follows the checkbox even during
            ' guarded updates.
            TrackBarSemiTrasparenza.Enabled = chkTRED_SemiTrasp.Checked
            If pEsci Then Exit Sub
            Registra()
            RaiseEvent Aggiorna(Me, New EventArgs())

        End Sub

        Private Sub chkTRED_Nomi_CheckedChanged(sender As Object, e As EventArgs) Handles chk2D3DNomi.CheckedChanged
            If pEsci Then Exit Sub
            cmbQualiNomi.Enabled = chk2D3DNomi.Checked
            Registra()
            RaiseEvent Aggiorna(Me, New EventArgs())
        End Sub

        Private Sub chkTRED_AntiAlias_CheckedChanged(sender As Object, e As EventArgs) Handles chk2D3DAntiAlias.CheckedChanged, chk2D3DSunChart.CheckedChanged, chk2DAbaco.CheckedChanged
            On Error Resume Next
            If pEsci Then Exit Sub
            Registra()
            If sender Is chk2D3DSunChart Then
                ' Turning the sun chart on while both the sun light and the geographic directions
                ' are off forces both on. pEsci is raised meanwhile so their own handlers return
                ' early, and a single Registra stores all three states before the flag is
                ' restored.
                If chk2D3DSunChart.Checked AndAlso chkLuceSole.Checked = False AndAlso chkTRED_Geo.Checked = False Then
                    Dim vecchioEsci As Boolean = pEsci
                    pEsci = True
                    chkLuceSole.Checked = True
                    chkTRED_Geo.Checked = True
                    Registra()
                    pEsci = vecchioEsci
                    DisegnaSole()
                    ' Keeps light 4 dated like the picker after the sun has been drawn.
                    ClGlobal.edificio.Luci(4).Data = DateTimePicker1.Value
                End If
                If TreD Then
                    If pViewportig IsNot Nothing Then
                        pViewportig.Layers("sunchart").Visible = ClGlobal.edificio.My_Settings_SunChart
                        ' If the stored sun-chart setting is off, the sun light is unchecked as
                        ' well, outside the pEsci guard.
                        If ClGlobal.edificio.My_Settings_SunChart = False Then
                            chkLuceSole.Checked = False
                        End If
                        pViewportig.Invalidate()
                    End If
                Else
                    RaiseEvent Aggiorna(Me, New EventArgs())
                End If
            ElseIf sender Is chk2DAbaco Then
                If chk2DAbaco.Checked = True Then
                    If Programma.opzioniGenerali.legge10.WarningAbaco Then
                        Dim f As New frmAvvisoPic("Ricordati di indicare il colore della stratigrafia per distinguerla sul disegno. Puoi farlo dal menù Strutture oppure dal pannello Visualizza.", IO.Path.Combine(Programma.Folder_INI, "GIFStrutture.gif"))
                        If f.ShowDialog() = DialogResult.OK Then
                            Programma.opzioniGenerali.legge10.WarningAbaco = Not f.NonMostrare
                            OpzioniNew.Salva()
                        End If
                    End If

                    For i As Integer = 0 To ClGlobal.edificio.Layers.Count - 1
                        If (ClGlobal.edificio.Layers(i).Nome = "Coperture") OrElse ClGlobal.edificio.Layers(i).Nome = "Pavimenti" OrElse ClGlobal.edificio.Layers(i).Nome = "Soffitti" Then
                            ClGlobal.edificio.Layers(i).Visibile = False
                        End If
                    Next
                End If
                If chk2DAbaco.Checked Then
                    ' CheckBoxX2 is ticked unless colour mode 1 is already stored.
                    If ClGlobal.edificio.My_Settings_ColoriStrutture <> 1 Then
                        CheckBoxX2.Checked = True
                    End If
                End If
                ' CalcolaAbaco is raised instead of Aggiorna, whether the box was checked or
                ' unchecked.
                RaiseEvent CalcolaAbaco(Me, New EventArgs())
            Else
                RaiseEvent Aggiorna(Me, New EventArgs())
            End If
            ' In 3D, both overlay layers are re-synced with the stored settings after any of the
            ' three checkboxes changes.
            If TreD Then
                If pViewportig IsNot Nothing Then
                    pViewportig.Layers("direzionigeografiche").Visible = ClGlobal.edificio.My_Settings_TRED_gEO
                    pViewportig.Invalidate()
                End If
                If pViewportig IsNot Nothing Then
                    pViewportig.Layers("sunchart").Visible = ClGlobal.edificio.My_Settings_SunChart
                    pViewportig.Invalidate()
                End If
            End If

        End Sub

        Private Sub chkTRED_SfondoGrigio_CheckedChanged(sender As Object, e As EventArgs) Handles chk2D3DEdificioGrigio.CheckedChanged
            If pEsci Then Exit Sub
            Registra()
            RaiseEvent Aggiorna(Me, New EventArgs())

        End Sub

        Private Sub chkTREDBordi_CheckedChanged(sender As Object, e As EventArgs) Handles chkTREDBordi.CheckedChanged
            If pEsci Then Exit Sub
            Registra()
            ' Edge display follows the stored setting; IIf only wraps the Boolean as an Object.
            pViewportig.Rendered.ShowEdges = IIf(ClGlobal.edificio.My_Settings_TREDBordi, True, False)
            pViewportig.Invalidate()

        End Sub
        ''' <summary>
        ''' One handler serves three checkboxes and acts only on the layer or render option that
        ''' matches the sender.
        ''' </summary>
        Private Sub chkTRED_Ombra_CheckedChanged(sender As Object, e As EventArgs) Handles chkTRED_Ombra.CheckedChanged, chkTRED_Piani.CheckedChanged, chkTRED_Base.CheckedChanged
            If pEsci Then Exit Sub
            Registra()
            If sender Is chkTRED_Base AndAlso pViewportig IsNot Nothing Then
                pViewportig.Layers("base").Visible = ClGlobal.edificio.My_Settings_TREDBase
                pViewportig.Invalidate()
            End If
            If sender Is chkTRED_Ombra Then
                ' Shadows use a shadow map when enabled and are turned off otherwise.
                pViewportig.Rendered.ShadowMode = IIf(ClGlobal.edificio.My_Settings_TREDOmbra, shadowType.ShadowMap, shadowType.None)
                pViewportig.Invalidate()
            End If
            If sender Is chkTRED_Piani Then
                pViewportig.Layers("livelli").Visible = ClGlobal.edificio.My_Settings_TREDLivelli
                pViewportig.Invalidate()
            End If
        End Sub

        Private Sub chkTRED_Sfondo_CheckedChanged(sender As Object, e As EventArgs) Handles chk2DSfondo.CheckedChanged
            ' Background options only apply in 2D. For example, with chk2DSfondo checked and TreD
            ' False, usasfondo is True and the slider follows chk2DAttenuaSfondo; in 3D both
            ' controls are disabled.
            Dim usasfondo As Boolean = chk2DSfondo.Checked And Not TreD
            chk2DAttenuaSfondo.Enabled = usasfondo
            If usasfondo Then
                TrackBarAttenuaSfondo.Enabled = chk2DAttenuaSfondo.Checked And usasfondo
            Else
                TrackBarAttenuaSfondo.Enabled = usasfondo
            End If

            ' The enabled states above are updated even while pEsci is set; only storing and
            ' redrawing are skipped.
            If pEsci Then Exit Sub

            Registra()
            RaiseEvent Aggiorna(Me, New EventArgs())

        End Sub
        Private Sub chkTRED_Griglia_CheckedChanged(sender As Object, e As EventArgs) Handles chk2D_Griglia.CheckedChanged
            If pEsci Then Exit Sub
            Registra()
            RaiseEvent Aggiorna(Me, New EventArgs())

        End Sub

        Private Sub chkTRED_Separa_CheckedChanged(sender As Object, e As EventArgs) Handles chkTRED_Separa.CheckedChanged

            TrackBar3D_Separa.Enabled = chkTRED_Separa.Checked
            ' Enabling separation while the stored distance is 0 seeds it with 20. This happens
            ' even when pEsci is set, so the slider does not start at zero.
            If TrackBar3D_Separa.Enabled And ClGlobal.edificio.My_Settings_TREDSepara = 0 Then
                ClGlobal.edificio.My_Settings_TREDSepara = 20
            End If
            If pEsci Then Exit Sub

            Registra()
            RaiseEvent Aggiorna(Me, New EventArgs())

        End Sub

        Private Sub ColorCombControl1_SelectedColorChanged(sender As Object, e As EventArgs) Handles ColorCombControl1.SelectedColorChanged
            On Error Resume Next
            If pEsci Then Exit Sub
            ' The colour picker's Tag holds the index of the light being edited. A value of 5
            ' selects the general light-colour setting instead of an entry in Luci.
            Dim i As Integer = CInt(ColorCombControl1.Tag)
            If i = 5 Then
                ClGlobal.edificio.My_Settings_TREDColoreLuce = ColorCombControl1.SelectedColor
            Else
                ClGlobal.edificio.Luci(i).Colore = ColorCombControl1.SelectedColor
            End If
            ' The colour list is refreshed before the redraw so it shows the new colour.
            AggiornaElencoColori()
            RaiseEvent Aggiorna(Me, New EventArgs())
        End Sub

    End Class
End Namespace
