' Moves one radiator's data between the Radiatore object and this control's fields, and keeps the
' derived values on screen current. New_Load refills the radiator-type list when the norm in
' ilCondo has changed, then calls Mostra. Mostra copies the object into the controls with
' dataListener suspended, lays out the panels for the chosen calculation method and runs Calcola.
' Calcola silently writes the controls back through Registra, asks the radiator to recompute under
' the current norm and shows the results. The calculation-method combo index (0, 1 or 2) decides
' which fields are read, written, checked and shown in every routine here.
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Contabilizzazione
Partial Public Class ctrRadiatore
    Inherits System.Windows.Forms.UserControl

    Public Sub New_Load()

        ' Every routine here uses On Error Resume Next, so a failing statement is skipped and the
        ' rest of the routine still runs.
        On Error Resume Next
        ' A value of -1 skips the refill. Mostra stores the current norm in oldNorma at its end,
        ' so the list is rebuilt only when the norm has changed since the last display.
        If oldNorma <> -1 Then
            If oldNorma <> ilCondo.Normativa Then
                ' The 2009 norm gets one type list and any other norm gets the 2018 list; the
                ' refill comes before Mostra so the stored type index selects from the newly
                ' loaded entries.
                If ilCondo IsNot Nothing AndAlso ilCondo.Normativa = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.UNI_TS_10200_2009 Then
                    TERMOLOG.Archivi.Contabilizzazione.Radiatore.RiempiCombo_TIPO_CORPO_SCALDANTE_10200(cmbTipoRadiatoreDim)
                Else
                    TERMOLOG.Archivi.Contabilizzazione.Radiatore.RiempiCombo_TIPO_CORPO_SCALDANTE_10200_2018(cmbTipoRadiatoreDim)
                End If
            End If
        End If


        Mostra()

    End Sub

    Private Sub Mostra()

        On Error Resume Next
        ' While suspended, the value changes below are made with the listener off, and Calcola
        ' returns at once if it is reached before all fields are filled.
        dataListener.SospendiListener()

        With Radiatore

            txtCodice.Text = .Codice

            ' Mapping used throughout: POTENZA_TOTALE_AMBIENTE_CARICA is index 1 with its own
            ' field set (txta, txtb, ...), METODODIMENSIONALE is index 0, and any other method
            ' falls to index 2. Registra, Controlla and SistemaCtrRadiatori rely on the same
            ' mapping.
            If .MetodoCalcolo = TERMOLOG.Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.POTENZA_TOTALE_AMBIENTE_CARICA Then
                cmbMetodoCalcolo.SelectedIndex = 1
                txta.Value = .Larghezza
                txtb.Value = .Altezza
                txtc.Value = .Profondità
                txtEsp.Value = .Esponente442
                txtNumElem.Value = .NumeroElementi
                txtCoeff442.Value = .C
                txtQn.Value = .Qn
                txtDeltaT.Value = .DeltaT
                chkScaldasalviette.Checked = .ElementoSingolo
                lookupRadiatore.ID = .Anagrafica.IDDB
            ElseIf .MetodoCalcolo = TERMOLOG.Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.METODODIMENSIONALE Then
                cmbMetodoCalcolo.SelectedIndex = 0
                txtaDim.Value = .Larghezza
                txtbDim.Value = .Altezza
                txtcDim.Value = .Profondità
                txtCoeffDim.Value = .C
                ' NuovaNorma picks which of the two stored type indices is shown in the shared
                ' type combo.
                If ilCondo.NuovaNorma Then
                    cmbTipoRadiatoreDim.SelectedIndex = .TipologiaUNI10200_2018
                Else
                    cmbTipoRadiatoreDim.SelectedIndex = .TipologiaUNI10200
                End If
            Else
                ' Index 2 uses the same dimensional fields as index 0, plus the radiator power in
                ' txtPrad.
                cmbMetodoCalcolo.SelectedIndex = 2
                txtaDim.Value = .Larghezza
                txtbDim.Value = .Altezza
                txtcDim.Value = .Profondità
                txtCoeffDim.Value = .C
                If ilCondo.NuovaNorma Then
                    cmbTipoRadiatoreDim.SelectedIndex = .TipologiaUNI10200_2018
                Else
                    cmbTipoRadiatoreDim.SelectedIndex = .TipologiaUNI10200
                End If
                txtPrad.Value = .PotenzaRadiatore
            End If

            ' Stored values are used directly as combo indices, and Registra writes SelectedIndex
            ' back, so the combo item order and the stored values must correspond.
            cmbPosizioneValvola.SelectedIndex = .valvola.Posizione
            cmbTipologiaValvola.SelectedIndex = .valvola.Tipologia
            cmbMaterialeTuboValvola.SelectedIndex = .valvola.MaterialeTubo
            cmbDiametroTuboValvola.Text = .valvola.DiametroTubo
            ' N0 shows whole numbers with group separators, e.g. 1500.4 becomes "1,500" under an
            ' en-US culture.
            txtLunghezzaTuboValvola.Text = .valvola.LunghezzaTubo.ToString("N0")

            lookupDetentore.ID = .Detentore.Anagrafica.IDDB
            cmbPosizioneDetentore.SelectedIndex = .Detentore.Posizione
            cmbTipologiaDetentore.SelectedIndex = .Detentore.Tipologia
            cmbMaterialeTuboDetentore.SelectedIndex = .Detentore.MaterialeTubo
            cmbDiametroTuboDetentore.Text = .Detentore.DiametroTubo
            txtLunghezzaTuboDetentore.Text = .Detentore.LunghezzaTubo.ToString("N0")

            cmbTestina_Montaggio.SelectedIndex = .MontaggioTestina
            txtTestina_Altezza.Text = .AltezzaTestinadaTerra
            txtTestina_Distanza.Text = .DistanzaTestinaDalRadiatore
            lookupValvola.ID = .TestinaTermostatica.IDDB

            cmbRip_Installazione.SelectedIndex = .Ripartitore.Installazione
            cmbRip_Lettura.SelectedIndex = .Ripartitore.Lettura
            cmbRip_Sensori.SelectedIndex = .Ripartitore.SensoriTemperatura
            txtRip_h.Value = .Ripartitore.AltezzaMontaggio
            txtRip_Hmont.Value = .Ripartitore.AltezzaRealeMontaggio
            txtRip_Kc.Value = .Ripartitore.Kc
            txtRip_Kq.Value = .Ripartitore.Kq
            lookupRipartitore.ID = .Ripartitore.Anagrafica.IDDB
            txtRip_NumeroSerie.Text = .Ripartitore.Codice
            txtRip_Perc.Value = .Ripartitore.AltezzaPosizioneSulRadiatore
            txtRip_Dis.Value = .Ripartitore.DistanzaDaRadiatore

        End With

        ' Panel layout follows the method index selected above, so it must come after the combo is
        ' set.
        SistemaCtrRadiatori()

        ' Reactivating and then resetting the listener makes the freshly loaded values the
        ' baseline; Calcola below runs only because the listener is no longer suspended.
        dataListener.AttivaListener()
        dataListener.ResetListener()

        Calcola()

        ' This stored norm is what New_Load compares against on its next call.
        oldNorma = ilCondo.Normativa

    End Sub


    ''' <summary>
    ''' Silente skips Controlla and the Registrato event; Calcola uses it to push the screen values
    ''' into Radiatore before each recompute. Returns False only when there is no radiator or
    ''' validation fails.
    ''' </summary>
    Public Function Registra(Optional ByVal Silente As Boolean = False) As Boolean

        On Error Resume Next
        If Radiatore Is Nothing Then Return False
        If Not Silente AndAlso Not Controlla() Then Return False

        With Radiatore

            .Codice = txtCodice.Text
            ' Only the fields of the selected method are written; fields belonging to the other
            ' methods keep their previous values on the object.
            If cmbMetodoCalcolo.SelectedIndex = 1 Then
                .MetodoCalcolo = TERMOLOG.Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.POTENZA_TOTALE_AMBIENTE_CARICA
                .Larghezza = txta.Value
                .Altezza = txtb.Value
                .Profondità = txtc.Value
                .Esponente442 = txtEsp.Value
                .NumeroElementi = txtNumElem.Value
                .C = txtCoeff442.Value
                .Qn = txtQn.Value
                .DeltaT = txtDeltaT.Value
                .ElementoSingolo = chkScaldasalviette.Checked
                ' With no catalogue entry selected, the Anagrafica is cleared to ID 0 and empty
                ' strings rather than left as it was.
                Dim obj As Archivi.clRadiatore
                obj = lookupRadiatore.RadiatoreSelezionato
                If Not obj Is Nothing Then
                    .Anagrafica.IDDB = obj.idDB
                    .Anagrafica.Marca = obj.Marca
                    .Anagrafica.Modello = obj.Modello
                    .Anagrafica.Tipo = obj.Tipo
                Else
                    .Anagrafica.IDDB = 0
                    .Anagrafica.Marca = ""
                    .Anagrafica.Modello = ""
                    .Anagrafica.Tipo = ""
                End If
            ElseIf cmbMetodoCalcolo.SelectedIndex = 0 Then
                .MetodoCalcolo = TERMOLOG.Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.METODODIMENSIONALE
                .Larghezza = txtaDim.Value
                .Altezza = txtbDim.Value
                .Profondità = txtcDim.Value
                .C = txtCoeffDim.Value
                ' Both type indices take the same combo index, so whichever norm is active later
                ' reads the current selection.
                .TipologiaUNI10200 = cmbTipoRadiatoreDim.SelectedIndex
                .TipologiaUNI10200_2018 = cmbTipoRadiatoreDim.SelectedIndex
            Else
                .MetodoCalcolo = TERMOLOG.Archivi.Contabilizzazione.Radiatore.E_TIPO_CALCOLO.POTENZA_RADIATORE_AMBIENTE_CARICO
                .Larghezza = txtaDim.Value
                .Altezza = txtbDim.Value
                .Profondità = txtcDim.Value
                .C = txtCoeffDim.Value
                .TipologiaUNI10200 = cmbTipoRadiatoreDim.SelectedIndex
                .TipologiaUNI10200_2018 = cmbTipoRadiatoreDim.SelectedIndex
                .PotenzaRadiatore = txtPrad.Value
            End If

            Dim obj2 As Archivi.Elementi.clValvolaTermostatica
            obj2 = lookupValvola.ValvolaTermostaticaSelezionato
            If Not obj2 Is Nothing Then
                .valvola.Anagrafica.IDDB = obj2.ID
                .valvola.Anagrafica.Marca = obj2.Marca
                .valvola.Anagrafica.Modello = obj2.Modello
                .valvola.Anagrafica.Tipo = obj2.Tipo
            Else
                .valvola.Anagrafica.IDDB = 0
                .valvola.Anagrafica.Marca = ""
                .valvola.Anagrafica.Modello = ""
                .valvola.Anagrafica.Tipo = ""
            End If
            .valvola.Posizione = cmbPosizioneValvola.SelectedIndex
            .valvola.Tipologia = cmbTipologiaValvola.SelectedIndex
            .valvola.MaterialeTubo = cmbMaterialeTuboValvola.SelectedIndex
            .valvola.DiametroTubo = cmbDiametroTuboValvola.Text
            ' Text is assigned to these properties through VB's implicit conversion; an entry that
            ' cannot convert raises an error that On Error Resume Next skips, leaving the previous
            ' value.
            .valvola.LunghezzaTubo = txtLunghezzaTuboValvola.Text

            Dim obj3 As Archivi.clValvoleDetentori
            obj3 = lookupDetentore.ValvolaDetentoreSelezionato
            If Not obj3 Is Nothing Then
                .Detentore.Anagrafica.IDDB = obj3.idDB
                .Detentore.Anagrafica.Marca = obj3.Marca
                .Detentore.Anagrafica.Modello = obj3.Modello
                .Detentore.Anagrafica.Tipo = obj3.Tipo
            Else
                .Detentore.Anagrafica.IDDB = 0
                .Detentore.Anagrafica.Marca = ""
                .Detentore.Anagrafica.Modello = ""
                .Detentore.Anagrafica.Tipo = ""
            End If
            .Detentore.Posizione = cmbPosizioneDetentore.SelectedIndex
            .Detentore.Tipologia = cmbTipologiaDetentore.SelectedIndex
            .Detentore.MaterialeTubo = cmbMaterialeTuboDetentore.SelectedIndex
            .Detentore.DiametroTubo = cmbDiametroTuboDetentore.Text
            .Detentore.LunghezzaTubo = txtLunghezzaTuboDetentore.Text

            .MontaggioTestina = cmbTestina_Montaggio.SelectedIndex
            .AltezzaTestinadaTerra = txtTestina_Altezza.Text
            .DistanzaTestinaDalRadiatore = txtTestina_Distanza.Text

            ' TestinaTermostatica reads the same lookupValvola selection as the valvola block
            ' above, matching Mostra, which fills that lookup from TestinaTermostatica.IDDB.
            obj2 = Nothing
            obj2 = lookupValvola.ValvolaTermostaticaSelezionato
            If Not obj2 Is Nothing Then
                .TestinaTermostatica.IDDB = obj2.ID
                .TestinaTermostatica.Marca = obj2.Marca
                .TestinaTermostatica.Modello = obj2.Modello
                .TestinaTermostatica.Tipo = obj2.Tipo
            Else
                .TestinaTermostatica.IDDB = 0
                .TestinaTermostatica.Marca = ""
                .TestinaTermostatica.Modello = ""
                .TestinaTermostatica.Tipo = ""
            End If
            .Ripartitore.Installazione = cmbRip_Installazione.SelectedIndex
            .Ripartitore.Lettura = cmbRip_Lettura.SelectedIndex
            .Ripartitore.SensoriTemperatura = cmbRip_Sensori.SelectedIndex
            .Ripartitore.AltezzaMontaggio = txtRip_h.Value
            .Ripartitore.AltezzaRealeMontaggio = txtRip_Hmont.Value
            .Ripartitore.Kc = txtRip_Kc.Value
            .Ripartitore.Kq = txtRip_Kq.Value
            Dim obj4 As Archivi.Elementi.clRipartitore
            obj4 = lookupRipartitore.RipartitoreSelezionato
            If Not obj4 Is Nothing Then
                .Ripartitore.Anagrafica.IDDB = obj4.ID
                .Ripartitore.Anagrafica.Marca = obj4.Marca
                .Ripartitore.Anagrafica.Modello = obj4.Modello
                .Ripartitore.Anagrafica.Tipo = obj4.Tipo
            Else
                .Ripartitore.Anagrafica.IDDB = 0
                .Ripartitore.Anagrafica.Marca = ""
                .Ripartitore.Anagrafica.Modello = ""
                .Ripartitore.Anagrafica.Tipo = ""
            End If
            .Ripartitore.Codice = txtRip_NumeroSerie.Text
            .Ripartitore.AltezzaPosizioneSulRadiatore = txtRip_Perc.Value
            .Ripartitore.DistanzaDaRadiatore = txtRip_Dis.Value

        End With

        ' Resetting the listener marks the values just written as the saved state.
        dataListener.ResetListener()

        ' Registrato, with the radiator's GUID, is raised only on a validated save.
        If Not Silente Then RaiseEvent Registrato(Radiatore.GUID)

        Return True

    End Function

    ''' <summary>
    ''' Shows the panel for the selected method and sizes ExpandablePanelRadiatore to fit that panel
    ''' plus the fixed ones.
    ''' </summary>
    Private Sub SistemaCtrRadiatori()

        On Error Resume Next
        Select Case cmbMetodoCalcolo.SelectedIndex
            Case 0
                txtCoeffDim.Visible = True
                cmbTipoRadiatoreDim.Visible = True
                ' Under method 0 the power is computed, so its box is read-only; method 2 makes it
                ' editable.
                txtPrad.ReadOnly = True
                Label30.Visible = True
                Label31.Visible = True
                Label42.Visible = True
                PanelDimensionale.Height = 145
                PanelDimensionale.Visible = True
                Panel442.Visible = False
                Label3.Visible = True
                pctTipologia.Visible = True
                ' Height is the content panel plus PanelMetodo, PanelBottom, the title and a
                ' 30-pixel margin. For example, with PanelMetodo 40, PanelBottom 100 and title 26,
                ' method 0 gives 145+40+100+26+30 = 341.
                ExpandablePanelRadiatore.Height = PanelDimensionale.Height + PanelMetodo.Height + PanelBottom.Height + ExpandablePanelRadiatore.TitleHeight + 30
            Case 1
                PanelDimensionale.Visible = False
                Panel442.Visible = True
                ExpandablePanelRadiatore.Height = Panel442.Height + PanelMetodo.Height + PanelBottom.Height + ExpandablePanelRadiatore.TitleHeight + 30
            Case 2
                PanelDimensionale.Visible = True
                ' Method 2 uses a shorter dimensional panel (85 instead of 145) because its
                ' coefficient and type rows are hidden.
                PanelDimensionale.Height = 85
                Panel442.Visible = False
                Label30.Visible = False
                Label31.Visible = False
                Label42.Visible = False
                Label3.Visible = False
                pctTipologia.Visible = False
                ExpandablePanelRadiatore.Height = PanelDimensionale.Height + PanelMetodo.Height + PanelBottom.Height + ExpandablePanelRadiatore.TitleHeight + 30
                txtCoeffDim.Visible = False
                cmbTipoRadiatoreDim.Visible = False
                txtPrad.ReadOnly = False
        End Select

    End Sub

    ''' <summary>
    ''' Shows a message and focuses the offending field before returning False; returns True when
    ''' every check passes.
    ''' </summary>
    Private Function Controlla()

        On Error Resume Next
        If txtCodice.Text.Trim = "" Then
            MsgBox("Il codice del radiatore è necessario", MsgBoxStyle.Information, "Attenzione")
            txtCodice.Focus()
            Return False
        End If

        ' The uniqueness check excludes this radiator's own GUID, so resaving an unchanged code
        ' passes. The message suggests a fresh code from CodiceRadiatoreNuovo.
        If ilCondo.CodiceRadiatoreEsistente(txtCodice.Text, Radiatore.GUID) Then
            MsgBox("Il codice del radiatore esiste già. Cambialo in " & ilCondo.CodiceRadiatoreNuovo("") & ".", MsgBoxStyle.Information, "attenzione")
            txtCodice.Focus()
            Return False
        End If

        ' The Ripartitore serial must also be unused by other radiators in ilCondo.
        If ilCondo.CodiceRipartitoreEsistente(txtRip_NumeroSerie.Text, Radiatore.GUID) Then
            MsgBox("Il codice del ripartitore è già usato.", MsgBoxStyle.Information, "attenzione")
            txtRip_NumeroSerie.Focus()
            Return False
        End If

        ' A separate Radiatore holds the values, so the checks see them after the same conversions
        ' used when saving without changing the edited object.
        Dim myr As New Archivi.Contabilizzazione.Radiatore
        With myr

            If cmbMetodoCalcolo.SelectedIndex = 1 Then
                .Larghezza = txta.Value
                .Altezza = txtb.Value
                .Profondità = txtc.Value
                .Esponente442 = txtEsp.Value
                .NumeroElementi = txtNumElem.Value
                .C = txtCoeff442.Value
                .Qn = txtQn.Value
                .DeltaT = txtDeltaT.Value

                If .Esponente442 <= 0 Then
                    MsgBox("L'esponente caratteristico non è corretto", MsgBoxStyle.Information, "Attenzione")
                    txtEsp.Focus()
                    Return False
                End If

                If .NumeroElementi <= 0 Then
                    MsgBox("Il numero di elementi non è corretto", MsgBoxStyle.Information, "Attenzione")
                    txtNumElem.Focus()
                    Return False
                End If

                If .Qn <= 0 Then
                    MsgBox("La potenza caratteristica Qn non è corretta", MsgBoxStyle.Information, "Attenzione")
                    txtQn.Focus()
                    Return False
                End If

                ' DeltaT is accepted from 30 to 60 inclusive: 50 passes, while 25 and 65 fail.
                If .DeltaT < 30 Or .DeltaT > 60 Then
                    MsgBox("La temperatura di riferimento non è corretta", MsgBoxStyle.Information, "Attenzione")
                    txtDeltaT.Focus()
                    Return False
                End If
            ElseIf cmbMetodoCalcolo.SelectedIndex = 2 Then
                .Larghezza = txtaDim.Value
                .Altezza = txtbDim.Value
                .Profondità = txtcDim.Value

                .PotenzaRadiatore = txtPrad.Value
                ' Method 2 requires a positive typed power; no field is focused for this message.
                If .PotenzaRadiatore <= 0 Then
                    MsgBox("La potenza del radiatore non è corretta", MsgBoxStyle.Information, "Attenzione")
                    Return False
                End If
            ElseIf cmbMetodoCalcolo.SelectedIndex = 0 Then
                ' Method 0 copies the dimensions but applies no numeric checks.
                .Larghezza = txtaDim.Value
                .Altezza = txtbDim.Value
                .Profondità = txtcDim.Value
            End If
        End With

        Return True

    End Function

    ''' <summary>
    ''' Recomputes from the current screen values and shows the results. It is skipped while the
    ''' listener is suspended or when there is no radiator.
    ''' </summary>
    Private Sub Calcola()

        On Error Resume Next
        If dataListener IsNot Nothing AndAlso dataListener.IsSospeso Then Exit Sub
        If Radiatore Is Nothing Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        ' The silent save copies the screen into Radiatore without validation or event, so the
        ' calculation sees unsaved edits.
        Registra(True)
        Radiatore.Calcola(ilCondo.NuovaNorma)
        ' The computed Q_UNI_60 replaces the txtPrad value, also under method 2, where Registra
        ' has already stored the typed value as PotenzaRadiatore.
        txtPrad.Value = Radiatore.Q_UNI_60

        txtPTuboValvola.Value = Radiatore.valvola.Fi
        txtPTuboDetent.Value = Radiatore.Detentore.Fi
        ' The total is radiator output plus the valvola and Detentore Fi values, e.g. 1000 + 12 +
        ' 8 = 1020.
        txtPtot.Value = Radiatore.Q_UNI_60 + Radiatore.valvola.Fi + Radiatore.Detentore.Fi

        ' Radiatore.Calcola may change C, so the coefficient boxes of both methods are refreshed.
        txtCoeffDim.Value = Radiatore.C
        txtCoeff442.Value = Radiatore.C

        ' The radiator height comes from the height field of the active method's panel; any other
        ' index leaves it at 0.
        Dim [dim] As Double = 0
        Select Case cmbMetodoCalcolo.SelectedIndex
            Case 0
                [dim] = txtbDim.Value
            Case 1
                [dim] = txtb.Value
            Case 2
                [dim] = txtbDim.Value
        End Select

        Dim h As Double = txtRip_Perc.Value

        ' Real mounting height is radiator height times the percentage position divided by 100,
        ' e.g. 600 and 75 give 450.
        txtRip_Hmont.Value = [dim] * h / 100

        ' On Error Resume Next ensures this line is reached even after an error, so the wait
        ' cursor is always cleared.
        Me.Cursor = Cursors.Default
    End Sub

End Class
End Namespace
