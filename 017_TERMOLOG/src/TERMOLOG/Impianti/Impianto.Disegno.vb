' Loads and saves three groups of defaults for a plant drawing editor: the graphic defaults of the
' selected object's drawing instance, the catalog items placed by default when drawing, and the
' hydraulic calculation parameters. Each Mostra_ routine copies model values into the form
' controls, and the matching Registra_ routine reads the controls back into the model.
' MostraArchivio opens the catalog picker, stores the chosen id in Impianto, then redisplays.
' GetDatiCalcolo supplies the flow temperature and thermal drop shown by Mostra_DefaultCalcolo.
' Every routine runs under On Error Resume Next, so a failing statement is skipped and the rest
' still execute.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Partial Public Class frmDefaultGrafico
    Inherits RensaTra.LogicalForm

#Region "Defaults"
    ''' <summary>
    ''' Shows the stored defaults for the selected object's type, not its current look, because
    ''' CaricaDefault reloads the drawing instance before any control is filled.
    ''' </summary>
    Private Sub Mostra_DefaultGrafica()
        On Error Resume Next

        If oggetto IsNot Nothing Then

            ' This overwrites the instance's current settings with the defaults stored for its
            ' type, so later edits start from the saved defaults.
            oggetto.istanzaDisegno.CaricaDefault(oggetto.TipoOggetto)


            cmbRotazione.Text = oggetto.istanzaDisegno.Rotazione
            chkBloccato.Checked = oggetto.istanzaDisegno.bloccato
            ' The shift is shown with two decimals and group separators, e.g. 1234.5 becomes
            ' 1,234.50 in an English culture; Registra_DefaultGrafica parses it back with CSng
            ' under the same culture.
            txtSpostaCommentoX.Text = Format$(oggetto.istanzaDisegno.Commento_SpostaX, "#,##0.00")
            txtSpostaCommentoY.Text = Format$(oggetto.istanzaDisegno.Commento_SpostaY, "#,##0.00")


            Button5.BackColor = oggetto.istanzadisegno.colore
            Button2.BackColor = oggetto.istanzadisegno.colorelineacommento
            CheckBox10.Checked = oggetto.istanzadisegno.nasconditesto

            txtNote.Text = oggetto.istanzaDisegno.commento
            cmbSpessoreLinea.Text = oggetto.istanzaDisegno.SpessoreLineaCommento
            CheckBox2.Checked = oggetto.istanzaDisegno.lineacommento
            CheckBox1.Checked = oggetto.istanzaDisegno.RuotaCommento


            cmbSpessore.Text = oggetto.istanzaDisegno.spessorelinea


            Button6.BackColor = oggetto.istanzadisegno.coloretesto


        End If
    End Sub

    ''' <summary>
    ''' Mirrors Mostra_DefaultGrafica field by field, then persists the whole set for the object's
    ''' type; all assignments must come before SalvaDefault or the old values would be stored.
    ''' </summary>
    Private Sub Registra_DefaultGrafica()
        On Error Resume Next

        If oggetto IsNot Nothing Then

            ' If the text is not a number, CSng raises, the error is skipped, and the property
            ' keeps its previous value.
            oggetto.istanzaDisegno.Rotazione = CSng(cmbRotazione.Text)
            oggetto.istanzaDisegno.bloccato = chkBloccato.Checked
            oggetto.istanzaDisegno.Commento_SpostaX = CSng(txtSpostaCommentoX.Text)
            oggetto.istanzaDisegno.Commento_SpostaY = CSng(txtSpostaCommentoY.Text)


            oggetto.istanzaDisegno.commento = txtNote.Text
            oggetto.istanzadisegno.nasconditesto = CheckBox10.Checked
            oggetto.istanzaDisegno.SpessoreLineaCommento = cmbSpessoreLinea.Text
            oggetto.istanzaDisegno.lineacommento = CheckBox2.Checked
            oggetto.istanzaDisegno.RuotaCommento = CheckBox1.Checked

            oggetto.istanzaDisegno.spessorelinea = cmbSpessore.Text
            oggetto.istanzaDisegno.colore = Button5.BackColor
            oggetto.istanzadisegno.colorelineacommento = Button2.BackColor
            oggetto.istanzadisegno.coloretesto = Button6.BackColor

            ' Saving is keyed by object type, so every object of that type picks up these defaults
            ' on its next CaricaDefault.
            CType(oggetto.istanzadisegno, TERMOLOG.Archivi.clClasseBaseDisegno).SalvaDefault(oggetto.tipooggetto)
        End If


    End Sub
#End Region

    ''' <summary>
    ''' Each default catalog item is loaded by its stored id; Text gets a readable label and Tag
    ''' keeps the id as a string, which is what Registra_DefaultDisegno reads back.
    ''' </summary>
    Private Sub Mostra_DefaultDisegno()
        On Error Resume Next
        txtFabbmc.Value = Impianto.default_fabb_mc
        ' Capture radius and spline tension are stored as fractions and shown multiplied by 100,
        ' e.g. 0.15 shows as 15; the save routine divides by 100.
        txtRaggiocattura.Value = Impianto.RaggioCattura * 100
        txtTensione.Value = Impianto.TensioneSpline * 100.0

        Dim gen As New Archivi.Elementi.Generatore
        ' The generator is read through the database name, unlike the other items, which read by
        ' id alone.
        gen.RetrieveFromId(Programma.Nome_db, Impianto.default_id_generatore)

        txtGen.Text = gen.ToString
        txtGen.Tag = gen.Id.ToString


        Dim coll As New clCollettore
        coll.readFromDB(Impianto.default_id_collettore)
        txtColl.Text = coll.ToString & " " & coll.DiametroCommerciale
        txtColl.Tag = coll.idDB.ToString

        Dim tubo As New clTubo
        tubo.readFromDB(Impianto.default_id_tubo1)
        txtT1.Text = tubo.Tipo & " " & tubo.Diametro
        txtT1.Tag = tubo.idDB.ToString

        Dim rad As New clRadiatore
        rad.readFromDB(Impianto.default_id_radiatore)
        txtRad.Text = rad.ToString
        txtRad.Tag = rad.idDB.ToString


        Dim vent As New clVentilconvettore
        vent.readFromDB(Impianto.default_id_ventilo)
        txtVent.Text = vent.ToString
        txtVent.Tag = vent.idDB.ToString

        Dim pann As New clPannello
        pann.readFromDB(Impianto.default_id_pannello)
        txtPann.Text = pann.ToString
        txtPann.Tag = pann.idDB.ToString

        Dim tubo2 As New clTubo
        tubo2.readFromDB(Impianto.default_id_tubo2)
        txtT2.Text = tubo2.Tipo & " " & tubo2.Diametro
        txtT2.Tag = tubo2.idDB.ToString



        Dim val As New Archivi.Elementi.clValvolaTermostatica
        val.readFromDB(Impianto.default_id_valvola)
        txtVal.Text = val.Marca & " " & val.Modello
        txtVal.Tag = val.ID.ToString


        Dim det As New clValvoleDetentori
        det.readFromDB(Impianto.default_id_detentore)
        txtDet.Text = det.Marca & " " & det.Modello
        txtDet.Tag = det.idDB.ToString


    End Sub

    ''' <summary>
    ''' Reverses Mostra_DefaultDisegno: percentages are divided by 100 and ids come from the
    ''' controls' Tags, so a Tag not refreshed after a selection would save the old id.
    ''' </summary>
    Private Sub Registra_DefaultDisegno()
        On Error Resume Next
        Impianto.TensioneSpline = CDbl(txtTensione.Value) / 100
        Impianto.RaggioCattura = CDbl(txtRaggiocattura.Value) / 100

        Impianto.default_fabb_mc = txtFabbmc.Value
        Impianto.default_id_generatore = CInt(txtGen.Tag)
        Impianto.default_id_collettore = CInt(txtColl.Tag)
        Impianto.default_id_tubo1 = CInt(txtT1.Tag)
        Impianto.default_id_tubo2 = CInt(txtT2.Tag)
        Impianto.default_id_radiatore = CInt(txtRad.Tag)
        Impianto.default_id_ventilo = CInt(txtVent.Tag)
        Impianto.default_id_pannello = CInt(txtPann.Tag)

        Impianto.default_id_valvola = CInt(txtVal.Tag)
        Impianto.default_id_detentore = CInt(txtDet.Tag)


    End Sub

    ''' <summary>
    ''' Opens the catalog view in selection mode positioned on the current id; on OK the returned id
    ''' goes into the default slot matching the view type.
    ''' </summary>
    Private Sub MostraArchivio(ByVal tipoOggetto As frmView.E_VIEW, ByVal id As Integer)
        On Error Resume Next


        Dim ris As New frmView(tipoOggetto)
        ris.Id = id
        ris.Seleziona = True
        If ris.ShowDialog() = Windows.Forms.DialogResult.OK Then

            'ora che ho eseguito la selezione inserisco il pezzo
            Select Case tipoOggetto
                Case frmView.E_VIEW.COLLETTORI
                    Impianto.default_id_collettore = ris.Id

                Case frmView.E_VIEW.TUBI
                    ' pSec decides whether the chosen pipe becomes the second or the first default
                    ' pipe.
                    If pSec Then
                        Impianto.default_id_tubo2 = ris.Id

                    Else
                        Impianto.default_id_tubo1 = ris.Id
                    End If

                Case frmView.E_VIEW.GENERATORI
                    Impianto.default_id_generatore = ris.Id

                Case frmView.E_VIEW.VENTILOCONVETTORI
                    Impianto.default_id_ventilo = ris.Id

                Case frmView.E_VIEW.RADIATORI
                    Impianto.default_id_radiatore = ris.Id

                Case frmView.E_VIEW.PANNELLO
                    Impianto.default_id_pannello = ris.Id

                Case frmView.E_VIEW.VALVOLE_TERMOSTATICHE
                    ' In this view the sign of the returned id tells valve from lockshield: 12
                    ' sets valve 12, -7 sets lockshield 7, and 0 changes nothing.
                    If ris.Id > 0 Then
                        Impianto.default_id_valvola = ris.Id
                    End If
                    If ris.Id < 0 Then
                        Impianto.default_id_detentore = Math.Abs(ris.Id)
                    End If
                Case frmView.E_VIEW.VALVOLE_DETENTORI
                    ' Only negative ids are accepted here, stored as their absolute value, e.g. -4
                    ' becomes 4.
                    If ris.Id < 0 Then
                        Impianto.default_id_detentore = Math.Abs(ris.Id)
                    End If
            End Select


        End If

        ' Runs even when the dialog is cancelled, so the labels and Tags always match Impianto
        ' before Registra_DefaultDisegno reads them.
        Mostra_DefaultDisegno()

    End Sub

#Region "defaultCalcolo"

    ''' <summary>
    ''' Takes the values from the first collector in the plant; if there is none, from the first
    ''' generator; if neither exists, both ByRef arguments keep whatever the caller passed in.
    ''' </summary>
    Public Sub GetDatiCalcolo(ByRef TMandata As Single, ByRef deltaT As Single)

        On Error Resume Next
        Dim trovato As Boolean = False

        For i As Int16 = 0 To ClGlobal.impi.collOggetti.Count - 1
            If ClGlobal.impi.collOggetti(i).isCollettore Then
                deltaT = ClGlobal.impi.collOggetti(i).istanzaDisegno.DeltaTemp
                TMandata = ClGlobal.impi.collOggetti(i).istanzaDisegno.Tf
                trovato = True

                Exit For
            End If

        Next

        ' The generator is searched only when no collector was found, so a collector's values take
        ' precedence.
        If Not trovato Then
            'cerco il generatore
            For i As Int16 = 0 To ClGlobal.impi.collOggetti.Count - 1
                If ClGlobal.impi.collOggetti(i).isGeneratore Then
                    deltaT = ClGlobal.impi.collOggetti(i).istanzaDisegno.DeltaTemp
                    TMandata = ClGlobal.impi.collOggetti(i).istanzaDisegno.Tf
                    Exit For

                End If

            Next

        End If
    End Sub

    ''' <summary>
    ''' The locals start at 0, and a 0 from GetDatiCalcolo is treated as not found, so the plant's
    ''' own values are shown instead.
    ''' </summary>
    Private Sub Mostra_DefaultCalcolo()
        On Error Resume Next
        Dim TMandata As Single
        Dim DeltaT As Single

        GetDatiCalcolo(TMandata, DeltaT)

        ' Zero plant values get defaults first, e.g. with no collector or generator and TMandata
        ' at 0, the field shows 50.00.
        If Impianto.TMandata = 0 Then Impianto.TMandata = 50
        If Impianto.DeltaT = 0 Then Impianto.DeltaT = 10

        If Impianto.VmediaPrincipale = 0 Then Impianto.VmediaPrincipale = 1
        If Impianto.VmediaAnelli = 0 Then Impianto.VmediaAnelli = 1

        If TMandata = 0 Then
            txtTempMandata.Text = Format$(Impianto.TMandata, "#,##0.00")
        Else
            txtTempMandata.Text = Format$(TMandata, "#,##0.00")
        End If
        If DeltaT = 0 Then
            txtSaltoTermico.Text = Format$(Impianto.DeltaT, "#,##0.00")
        Else
            txtSaltoTermico.Text = Format$(DeltaT, "#,##0.00")
        End If

        txtCapacitaAggiuntive.Text = Format$(Impianto.CapacitaAggiuntive, "#,##0.00")
        txtMaggiorazioneBattente.Text = Format$(Impianto.MaggiorazioneBattente, "#,##0.00")
        txtDistanzaVasoValvola.Text = Format$(Impianto.DistanzaVasoValvola, "#,##0.00")
        txtHIdrostatica.Text = Format$(Impianto.AltezzaIdrostatica, "0.00")
        txtPressioneSicurezza.Text = Format$(Impianto.PressioneSicurezza, "0.00")

        ' The average velocities shown come from the application settings, not from Impianto, and
        ' Registra_DefaultCalcolo writes both places.
        txtCircuitoPrinc.Text = Format$(Global.My.Settings.Vmedia1, "#,##0.00")
        txtAnelli.Text = Format$(Global.My.Settings.Vmedia2, "#,##0.00")
        chkVelocita.Checked = Impianto.VerificaV
        txtMin.Text = Format$(Impianto.VelocitaMin, "#,##0.00")
        txtMax.Text = Format$(Impianto.VelocitaMax, "#,##0.00")

        ' Index 0 means use the preset diameters and 1 means otherwise; saving maps back with
        ' SelectedIndex = 0.
        cmbVelocita.SelectedIndex = IIf(Impianto.UsaDiametriImpostati, 0, 1)
        txtTEsterna.Text = Impianto.TempEsternaProgetto.ToString("N1")
        chk442.Checked = Impianto.Usa442
    End Sub

    Private Sub Registra_DefaultCalcolo()
        On Error Resume Next

        Impianto.VmediaPrincipale = CSng(txtCircuitoPrinc.Text)
        Impianto.VmediaAnelli = CSng(txtAnelli.Text)

        Global.My.Settings.Vmedia1 = CSng(txtCircuitoPrinc.Text)
        Global.My.Settings.Vmedia2 = CSng(txtAnelli.Text)
        ' The third velocity setting is reset to 0 on every save.
        Global.My.Settings.Vmedia3 = 0
        Impianto.TMandata = CSng(txtTempMandata.Text)
        Impianto.DeltaT = CSng(txtSaltoTermico.Text)
        Impianto.CapacitaAggiuntive = CSng(txtCapacitaAggiuntive.Text)
        Impianto.MaggiorazioneBattente = CSng(txtMaggiorazioneBattente.Text)
        Impianto.DistanzaVasoValvola = CSng(txtDistanzaVasoValvola.Text)
        Impianto.AltezzaIdrostatica = CSng(txtHIdrostatica.Text)
        Impianto.PressioneSicurezza = CSng(txtPressioneSicurezza.Text)
        Impianto.VerificaV = chkVelocita.Checked

        If chkVelocita.Checked Then
            ' Minimum and maximum velocities are only updated while verification is checked;
            ' otherwise the previous values are kept.
            Impianto.VelocitaMin = txtMin.Text
            Impianto.VelocitaMax = txtMax.Text
        End If
        Impianto.UsaDiametriImpostati = cmbVelocita.SelectedIndex = 0

        ' The old value is kept to detect a real change: with a 0.01 tolerance, -5 to -5.004 is
        ' ignored, while -5 to -7 writes -7 into every room.
        Dim teOld As Double = Impianto.TempEsternaProgetto

        Impianto.TempEsternaProgetto = CSng(txtTEsterna.Text)
        If Math.Abs(teOld - Impianto.TempEsternaProgetto) > 0.01 Then
            'aggiorno tutti i locali
            For i As Integer = 0 To Impianto.collLocali.Count - 1
                Impianto.collLocali(i).TempEsterna = Impianto.TempEsternaProgetto
            Next
        End If

        'anche per i generatori
        For i As Integer = 0 To Impianto.collOggetti.Count - 1
            ' Every generator is given the plant's flow temperature and thermal drop, so
            ' GetDatiCalcolo returns these saved values when no collector exists.
            If Impianto.collOggetti(i).isGeneratore Then
                Dim gen As TERMOLOG.Archivi.clGeneratore = CType(Impianto.collOggetti(i), TERMOLOG.Archivi.clGeneratore)
                gen.istanzaDisegno.Tf = Impianto.TMandata
                gen.istanzaDisegno.DeltaTemp = Impianto.DeltaT
            End If
        Next
        Impianto.Usa442 = chk442.Checked
    End Sub
#End Region

    ''' <summary>
    ''' Turns the whole form into a progress display sized to the plant's object count; DoEvents
    ''' lets the panel paint before the long work that follows.
    ''' </summary>
    Private Sub PreparaStat()
        On Error Resume Next
        'imposto tutta la form
        PanelProgress.Dock = DockStyle.Fill

        ProgressBar1.Maximum = ClGlobal.impi.collOggetti.Count
        ProgressBar1.Value = 0
        PanelProgress.Visible = True
        Application.DoEvents()
    End Sub
End Class
End Namespace
