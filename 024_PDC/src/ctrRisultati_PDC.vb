' Shows the results for one heat-pump generator of the current project as a set of indicator
' controls, and lets the user attach or remove the picture shown on its energy label. The
' constructor fills every indicator with "0" placeholders through initForm. New_Load then reads
' the generator at position indice and writes its power, efficiencies, absorbed power, services,
' CO2, payback time, consumption, comfort figures and image into those controls. The picture
' handlers change only the immagine name stored on generatoreCorrente. The picture file itself
' lives in ClGlobal.folderTemp, and New_Load looks it up there by that name.
Imports TERMOLOG.Archivi.Certificazione
Imports PDC.ProgettoPDC
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Public Class ctrRisultati_PDC

    ''' <summary>
    ''' New_Load reads the generator again using this value, so set it before calling New_Load.
    ''' </summary>
    Public indice As Integer ' indica  il generatore di cui si stanno visualizzando i risultati
    ''' <summary>
    ''' Set by both the constructor and New_Load. The image handlers read and write its immagine
    ''' property.
    ''' </summary>
    Private generatoreCorrente As clWizardImpianti_Generatore
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        generatoreCorrente = frmMAIN.ilProgetto.generatori(indice)
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitializeComponent()
        initForm()

    End Sub
    ''' <summary>
    ''' Gives each indicator its title and unit, with "0" or "-" as the value until New_Load puts in
    ''' real figures.
    ''' </summary>
    Private Sub initForm()
        CtrRisultati_IndicatoreConsumo.immagine = True
        pctEtichettaEnergetica.Image = My.Resources.Resources.copertinaNew
        CtrRisultati_IndicatorePot.Titolo = "Potenza"
        CtrRisultati_IndicatorePot.Valore = "0"
        CtrRisultati_IndicatorePot.UM = "kW"
        CtrRisultati_IndicatoreSCOP.Titolo = "COP"
        CtrRisultati_IndicatoreSCOP.Valore = "0"
        CtrRisultati_IndicatoreSCOP.UM = ""
        CtrRisultati_IndicatoreSEER.Titolo = "EER"
        CtrRisultati_IndicatoreSEER.Valore = "0"
        CtrRisultati_IndicatoreSEER.UM = ""
        CtrRisultati_IndicatoreTR.Titolo = "Tempo di ritorno"
        CtrRisultati_IndicatoreTR.Valore = "0"
        CtrRisultati_IndicatoreTR.UM = "anni"
        CtrRisultati_IndicatorePotAss.Titolo = "Potenza assorbita"
        CtrRisultati_IndicatorePotAss.Valore = "0"
        CtrRisultati_IndicatorePotAss.UM = "kW"
        CtrRisultati_IndicatoreConsumo.Titolo = "Consumo"
        CtrRisultati_IndicatoreConsumo.Valore = "0"
        CtrRisultati_IndicatoreConsumo.UM = "kWh"
        CtrRisultati_IndicatoreComfortH.Valore = "-"
        CtrRisultati_IndicatoreComfortH.UM = "-"


    End Sub
    Public Sub New_Load()
        On Error Resume Next
        Dim gen As clWizardImpianti_Generatore = frmMAIN.ilProgetto.generatori(indice)
        generatoreCorrente = gen


        ' A generator that serves cooling only shows its cooling capacity. Every other mix of
        ' services shows Potenza.
        If (gen.ServeC = True And gen.ServeH = False And gen.ServeW = False) Then


            CtrRisultati_IndicatorePot.Valore = gen.PotenzaFreddo.ToString("N2")
        Else
            CtrRisultati_IndicatorePot.Valore = gen.Potenza.ToString("N2")

        End If
        ' The COP and EER shown here are the averages. The absorbed power below uses the
        ' single-value ratios instead.
        CtrRisultati_IndicatoreSCOP.Valore = gen.COPmedio.ToString("N2")
        CtrRisultati_IndicatoreSEER.Valore = gen.EERmedio.ToString("N2")

        'potenza assorbita (HP)
        If (gen.ServeC = True And gen.ServeH = False And gen.ServeW = False) Then
            ' Absorbed power is capacity divided by efficiency, e.g. 10 kW / 3.2 = 3.13 kW. With a
            ' zero or negative ratio the division is skipped and "0" is shown.
            If gen.EERsingolo > 0 Then
                CtrRisultati_IndicatorePotAss.Valore = (gen.PotenzaFreddo / gen.EERsingolo).ToString("N2")
            Else
                CtrRisultati_IndicatorePotAss.Valore = "0"
            End If
        Else
            If gen.COPsingolo > 0 Then
                CtrRisultati_IndicatorePotAss.Valore = (gen.Potenza / gen.COPsingolo).ToString("N2")
            Else
                CtrRisultati_IndicatorePotAss.Valore = "0"
            End If
        End If
        CtrRisultati_Servizi1.hoInverno = gen.ServeH
        CtrRisultati_Servizi1.hoACS = gen.ServeW
        CtrRisultati_Servizi1.hoEstate = gen.ServeC

        CtrRisultati_CO21.TotaleKgCO2 = gen.CO2Combustibile
        CtrRisultati_CO21.PosizioneIndicatore = gen.CO2Combustibile

        CtrRisultati_CO21.Percentuale = gen.CO2Combustibile

        ' The CO2 control also receives the whole generator, after its three properties have been
        ' set from CO2Combustibile.
        CtrRisultati_CO21.New_Load(gen)

        'tempo di ritorno ()
        Dim res As ValutazioneEconomica = cl15459.calcola(gen.CostoIntervento)
        ' cl15459.calcola works from the intervention cost, and its exact payback time is shown
        ' with one decimal.
        CtrRisultati_IndicatoreTR.Valore = res.DatiOutput.TempoRitornoEsatto.ToString("N1")

        'consumo (HP)
        CtrRisultati_IndicatoreConsumo.Valore = gen.Consumo.ToString("N0")


        'comfort (HP)
        Dim discomfortH As Single
        Dim discomfortE As Single
        ' The largest value is taken over every room in the project, not just the rooms this
        ' generator serves.
        For Each l In frmMAIN.ilProgetto.locali
            discomfortH = Math.Max(l.oreunderh, discomfortH)
            discomfortE = Math.Max(l.oreoverh, discomfortE)
        Next

        ' The maximum fraction is scaled to a percentage for display. For example, 0.125 becomes
        ' 12.5, which is above 10, so pallino is called with True as its first argument.
        discomfortH = CSng(discomfortH * 100.0)
        discomfortE = CSng(discomfortE * 100.0)
        If gen.ServeH = True Then
            CtrRisultati_IndicatoreComfortH.Valore = discomfortH.ToString("N1")
            CtrRisultati_IndicatoreComfortH.UM = "%"
            ' The second argument is True only when the service is active. A heating-off generator
            ' passes (False, False).
            CtrRisultati_IndicatoreComfortH.pallino((discomfortH > 10), True)
        Else
            CtrRisultati_IndicatoreComfortH.Valore = "-"
            CtrRisultati_IndicatoreComfortH.UM = "-"
            CtrRisultati_IndicatoreComfortH.pallino(False, False)
        End If
        ' The footer is set whether or not the service is active, and it shows the project's
        ' discomfort temperature.
        CtrRisultati_IndicatoreComfortH.footer = String.Format("h discomfort ({0}°C)", frmMAIN.ilProgetto.DiscomfortInT())

        If gen.ServeC = True Then
            CtrRisultati_IndicatoreComfortEST.Valore = discomfortE.ToString("N1")
            CtrRisultati_IndicatoreComfortEST.UM = "%"
            CtrRisultati_IndicatoreComfortEST.pallino((discomfortE > 10), True)
        Else
            CtrRisultati_IndicatoreComfortEST.Valore = "-"
            CtrRisultati_IndicatoreComfortEST.UM = "-"
            CtrRisultati_IndicatoreComfortEST.pallino(False, False)
        End If
        CtrRisultati_IndicatoreComfortEST.footer = String.Format("h discomfort ({0}°C)", frmMAIN.ilProgetto.DiscomfortInT())


        ' An empty name means no picture was chosen, so the default cover is shown. Otherwise the
        ' bare name is resolved inside folderTemp, which is where ChiediImmagine puts its copies.
        If gen.immagine = "" Then
            pctEtichettaEnergetica.Image = My.Resources.Resources.copertinaNew
        Else
            Dim img As String = IO.Path.Combine(ClGlobal.folderTemp, gen.immagine)

            pctEtichettaEnergetica.Image = Immagini.CaricaImmagine(img)
        End If
    End Sub

    Private Sub pctEtichettaEnergetica_Click(sender As Object, e As EventArgs) Handles pctEtichettaEnergetica.Click
        ChiediImmagine()
    End Sub

    ''' <summary>
    ''' Only the bare file name goes on the generator, so the copy in folderTemp must exist under
    ''' that name. If another file with that name is already there, it is kept and the copy
    ''' gets a numbered name, which is the one stored.
    ''' </summary>
    Private Sub ChiediImmagine()
        On Error Resume Next
        ' An empty result means the user chose nothing, and then nothing changes.
        Dim fileImmagine As String = Programma.ChiediFileImmagine("", False)
        If fileImmagine <> "" Then
            If IO.File.Exists(fileImmagine) Then
                pctEtichettaEnergetica.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(fileImmagine)
                Dim fileDest As String
                Dim nomeFile As String = IO.Path.GetFileName(fileImmagine)
                fileDest = IO.Path.Combine(ClGlobal.folderTemp, nomeFile)
                Dim n As Integer = 1
                ' The loop stops when the candidate path is the chosen file itself, ignoring case.
                ' Picking a file that is already in folderTemp therefore reuses it under its own
                ' name instead of duplicating it.
                Do While IO.File.Exists(fileDest) AndAlso Not String.Equals(fileDest, fileImmagine, StringComparison.OrdinalIgnoreCase)
                    ' Each attempt is built from the original base name, not the previous attempt.
                    ' "foto.png" becomes "foto_1.png", then "foto_2.png", and so on.
                    nomeFile = IO.Path.GetFileNameWithoutExtension(fileImmagine) & "_" & n.ToString() & IO.Path.GetExtension(fileImmagine)
                    fileDest = IO.Path.Combine(ClGlobal.folderTemp, nomeFile)
                    n += 1
                Loop
                ' The copy is skipped when the destination is the chosen file itself.
                If Not IO.File.Exists(fileDest) Then IO.File.Copy(fileImmagine, fileDest)
                ' The Tag keeps the full source path, while the generator stores only the name
                ' used in folderTemp.
                pctEtichettaEnergetica.Tag = fileImmagine
                generatoreCorrente.immagine = nomeFile
            End If
        End If
    End Sub

    Private Sub CambiaImmagineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiaImmagineToolStripMenuItem.Click
        ChiediImmagine()
    End Sub

    Private Sub EliminaImmagineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaImmagineToolStripMenuItem.Click
        pctEtichettaEnergetica.Image = My.Resources.Resources.copertinaNew
        ' Only the stored name is cleared, and any copy left in folderTemp stays on disk.
        generatoreCorrente.immagine = ""
    End Sub

    ''' <summary>
    ''' Delete is enabled only when a picture name is stored. If there is no current generator, the
    ''' item keeps its previous state.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If generatoreCorrente IsNot Nothing Then
            EliminaImmagineToolStripMenuItem.Enabled = generatoreCorrente.immagine <> ""
        End If

    End Sub
End Class
