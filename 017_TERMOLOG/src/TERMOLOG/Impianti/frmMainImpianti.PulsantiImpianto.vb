' Hosts the ribbon handlers for the plant-design part of the main form. Drawing buttons show a
' quick-help panel and switch the Ig1 drawing control into a capture mode, while dialog buttons
' edit Ig1's plant and building and then refresh the view. Compatibilita_verifica converts panels
' stored without a depth flag into a layered floor structure. It builds that structure from three
' archive materials (finish, screed and sub-panel layer) made by the CreaMateriale functions, then
' calls CreaPavimento, which reuses a matching archive floor or writes a new one. The last
' handlers react to Ig1 events for the plant room, the municipality and result navigation.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Grafica
Imports TERMOLOG.IG

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Controlli"

#End Region

#Region "Ribbon"

    ''' <summary>
    ''' Both tube buttons show the same help and check the parent btnImpianto_Tubo. The only
    ''' difference is the capture mode: primary emitters here, secondary emitters in the handler
    ''' below.
    ''' </summary>
    Private Sub btnImpianto_Tubo_Normale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Tubo_Normale.Click
        On Error Resume Next
        frmHelpFast.GetHelp("Disegna un tubo<br/><br/>1. Clicca in sequenza i vertici del tubo con un <b>CLIC SINISTRO</b>" &
                            "<br/>2. Concludi con <b>CLIC DESTRO</b><br/>3. <b>Ctrl+Z</b> per eliminare l'ultimo punto inserito", frmHelpFast.E_HELP.IMPIANTI_DISEGNA_TUBO, True)
        Ig1.Modo_Cambia(IG.IG.E_MODO.DISEGNO_EMETTITORI)
        btnImpianto_Tubo.Checked = True
    End Sub

    Private Sub btnImpianto_Tubo_Normale_Sec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Tubo_Normale_Sec.Click
        On Error Resume Next
        frmHelpFast.GetHelp("Disegna un tubo<br/><br/>1. Clicca in sequenza i vertici del tubo con un <b>CLIC SINISTRO</b>" &
            "<br/>2. Concludi con <b>CLIC DESTRO</b><br/>3. <b>Ctrl+Z</b> per eliminare l'ultimo punto inserito", frmHelpFast.E_HELP.IMPIANTI_DISEGNA_TUBO, True)
        Ig1.Modo_Cambia(IG.IG.E_MODO.DISEGNO_EMETTITORI_SECONDARIA)
        btnImpianto_Tubo.Checked = True
    End Sub

    ''' <summary>
    ''' Passes the ribbon's sender and arguments unchanged to IG_OpzioniEmettitori.
    ''' </summary>
    Private Sub btnImpianto_Tubo_Opzioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Tubo_Opzioni.Click
        IG_OpzioniEmettitori(sender, e)
    End Sub


    Private Sub btnImpianto_Locale_PerPunti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Locale_PerPunti.Click
        frmHelpFast.GetHelp("Definisce un locale per punti<br/><br/>1. Clicca in sequenza i vertici del locale<br/>" &
            "2. Ctrl+Z per eliminare l'ultimo punto inserito", frmHelpFast.E_HELP.IMPIANTI_DEFINISCI_LOCALE_PER_PUNTI, True)
        Ig1.Modo_Cambia(IG.IG.E_MODO.DISEGNO_LOCALE)
    End Sub

    Private Sub btnImpianto_Locale_PuntoInterno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Locale_PuntoInterno.Click
        frmHelpFast.GetHelp("Definisce un locale tramite un punto interno<br/><br/>1. Clicca un punto interno al locale", frmHelpFast.E_HELP.IMPIANTI_DEFINISCI_LOCALE_PER_PUNTO_INTERNO, True)
        Ig1.Modo_Cambia(IG.IG.E_MODO.DISEGNO_LOCALE_PER_PUNTO_INTERNO)
    End Sub

    Private Sub btnImpianto_Locale_DXF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Locale_DXF.Click
        frmHelpFast.GetHelp("Definisce un locale tramite un punto interno tramite le linee dello sfondo<br/><br/>1. Clicca un punto interno al locale", frmHelpFast.E_HELP.IMPIANTI_DEFINISCI_LOCALE_PER_PUNTO_INTERNO_DXF, True)
        ' Unlike the other room buttons, this one does not call Modo_Cambia. It hands control
        ' directly to Ig1's DXF routine, which builds the room from the background lines.
        Ig1.DXF_FromDXFToLocale()
    End Sub

    ''' <summary>
    ''' Marks the project modified, then opens the room heat-loss dialog for the current level. The
    ''' dialog receives that level's GUID.
    ''' </summary>
    Private Sub btnImpianto_Locale_Dispersioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Locale_Dispersioni.Click
        On Error Resume Next

        pModificato = True
        controllaChiaveNelProgramma()
        Dim frm As New TERMOLOG.Impianti.frmCalcoloDispersioniLocali(FolderTemp, Ig1.pImpianto, Ig1.pEdificio, Ig1.pEdificio.Livelli(Ig1.Livelli_LivelloCorrente()).GUID, "")
        frm.Owner = Me
        frm.ShowDialog()
        ' Names, the plant and both views are re-synchronised after the dialog closes, because the
        ' dialog edits Ig1's plant and building in place.
        ArmonizzaNomiLocali()
        Ig1.pImpianto.Armonizza()
        Ig1.Aggiorna()
        Ig1.Edificio_AggiornaControlli()

        ''ricarica la videata
        If frm.Tag = "ricarica" Then
            frm.Dispose()
            ' When the closed dialog sets its Tag to "ricarica", it is reopened exactly once with
            ' the same arguments and followed by the same refresh. A second "ricarica" from the
            ' reopened dialog is not acted on.
            frm = New TERMOLOG.Impianti.frmCalcoloDispersioniLocali(FolderTemp, Ig1.pImpianto, Ig1.pEdificio, Ig1.pEdificio.Livelli(Ig1.Livelli_LivelloCorrente()).GUID, "")
            frm.Owner = Me
            frm.ShowDialog()
            ArmonizzaNomiLocali()
            Ig1.pImpianto.Armonizza()
            Ig1.Aggiorna()
            Ig1.Edificio_AggiornaControlli()
        End If
        frm.Dispose()
    End Sub


    Private Sub btnDisegno_Opzioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisegno_Opzioni.Click
        On Error Resume Next
        Dim dlg As New frmDefaultGrafico
        dlg.Impianto = Ig1.pImpianto
        dlg.CalcoloImpianto = Ig1.pCalcoliImpianto
        dlg.ShowDialog()
        dlg.Dispose()
        ' The view is redrawn whatever the dialog result, since the dialog edits Ig1's plant and
        ' calculation objects directly.
        Ig1.Aggiorna()
    End Sub

    Private Sub btnImpianto_Disegna_Ruota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Disegna_Ruota.Click
        IG_Ruota()
    End Sub

    ''' <summary>
    ''' Returns an archive floor named nome. It reuses the stored record only if its R is within
    ''' 0.001 of R and two of its layers match mA and mB. Otherwise it saves a new record under a
    ''' free name, built from the three layers mA, mB and mC. profondita is in metres.
    ''' </summary>
    Private Function CreaPavimento(nome As String, ByVal R As Double, mA As Archivi.Elementi.Materiale, mB As Archivi.Elementi.Materiale, mC As Archivi.Elementi.Materiale, profondita As Double) As Archivi.Elementi.Opaca
        On Error Resume Next
        Dim uguale As Boolean
        Dim Pavimento = New Archivi.Elementi.Opaca
        Pavimento.RetrieveFromDescrizione(Programma.Nome_db, nome, False)
        ' An Id above zero means a record with this description exists. If none exists, uguale
        ' stays False and a new floor is written under the original name.
        If Pavimento.Id > 0 Then
            If Math.Abs(Pavimento.R - R) < 0.001 Then uguale = True
            If uguale Then
                Dim ix As Integer

                '' porta l'indice sullo strato da confrontare
                Select Case Pavimento.TipoOpaca
                    ' This picks which stored layer is compared with mA. For BASESP1/BASESP2, the
                    ' last layer is used, or the one before it when the last has Tipo 0. Example:
                    ' four layers with the last at Tipo 0 gives ix = 2. For SPALLASP1 and every
                    ' other type, ix starts at 0.
                    Case Opaca.E_TIPO.BASESP1, Opaca.E_TIPO.BASESP2 ''due materiali
                        ix = Pavimento.Materiali.Count - 1
                        If Pavimento.Materiali(ix).Tipo = 0 Then ix = ix - 1
                    ' ix is still 0 here, so this moves past a first layer of Tipo 0 to index 1.
                    Case Opaca.E_TIPO.SPALLASP1  ''due materiali con intonaco da non tenere in considerazione

                        If Pavimento.Materiali(ix).Tipo = 0 Then ix = ix + 1
                End Select

                If Math.Abs(mA.Lambda - Pavimento.Materiali(ix).Lambda) > 0.001 Then uguale = False
                If Math.Abs(mA.Spessore - Pavimento.Materiali(ix).Spessore) > 0.001 Then uguale = False

                Dim lambdaB As Double
                ' profondita is converted to millimetres and reduced by 1 to read the layer just
                ' above that depth. For example, 0.075 m probes 74 mm. The comparison is skipped
                ' when no layer is found there.
                Dim mB1 As Materiale = Pavimento.getMaterialeAt(1000 * profondita - 1)
                If Not IsNothing(mB1) Then
                    lambdaB = mB1.Lambda
                    If Math.Abs(mB.Lambda - lambdaB) > 0.001 Then uguale = False
                    If Math.Abs(mB.Spessore - mB1.Spessore) > 0.001 Then uguale = False
                End If
            End If

            ''verifica se è già presente un record con il nome usato
            Dim lista As List(Of String) = clCollezioneOpache.GetListaNomi(Programma.Nome_db)

            If Not uguale Then
                '' svuota collezione strati e li aggiunge nuovamente
                Pavimento.Materiali.Clear()
                ' This tries " (1)" through " (100)" and takes the first name not in the archive
                ' list. Example: if "X" and "X (1)" exist, nome becomes "X (2)". If all 100 are
                ' taken, nome stays unchanged.
                Dim Nuovonome$ = nome
                For i = 1 To 100
                    Nuovonome = nome & String.Format(" ({0})", i.ToString)
                    If Not lista.Contains(Nuovonome) Then
                        nome = Nuovonome
                        Exit For
                    End If
                Next i
            End If
        End If

        If Not uguale Then
            Pavimento.Nome = nome
            Pavimento.Percorso = "IMPIANTI\Pavimenti"
            Pavimento.Visibile = True
            Pavimento.Autore = Abilitazione.CodiceClienteStrong
            Pavimento.Tipo = "Pavimento"
            Pavimento.DisperdeVerso = "Esterno"
            Pavimento.Disposizione = "Orizzontale"
            ' Layers are added only to an empty list. The mismatch branch guarantees this by
            ' clearing the list, so the record always ends with mA, mB and mC in that order.
            If Pavimento.Materiali.Count = 0 Then
                Pavimento.Materiali.Add(mA)
                Pavimento.Materiali.Add(mB)
                Pavimento.Materiali.Add(mC)
            End If
            Pavimento.CalcolaU()
            ' The code is derived from the GUID, so each written floor gets its own code even when
            ' names repeat.
            Pavimento.Codice = "IMPIANTI" & Pavimento.GUID
            Pavimento.Anno_Struttura = Now.Year
            Pavimento.writeOnDB(Programma.Nome_db, True, False)
        End If
        Return Pavimento
    End Function

    ''' <summary>
    ''' Looks up a screed material by a name that encodes lambda rounded to three decimals, and
    ''' creates it only if absent. Example: lambda 1.41421 looks up "IMPIANTI - Massetto
    ''' lambda=1.414". Str always uses a period and a leading space for positive values, and that
    ''' space is trimmed.
    ''' </summary>
    Private Function CreaMaterialeInArchivio2(lambda As Double, spessore As Double) As Archivi.Elementi.Materiale
        On Error Resume Next
        Dim mat = New Archivi.Elementi.Materiale
        Dim nome As String = "IMPIANTI - Massetto lambda=" & Str(Math.Round(lambda, 3)).Trim
        mat.RetrieveFromName(Programma.Nome_db, nome)
        If mat.Id = 0 Then
            mat.Nome = nome
            mat.Capacita = 1
            mat.Ro = 1600
            mat.Lambda = lambda
            mat.LambdaM = lambda
            ' The thickness arrives in metres and is stored rounded to millimetres, for example
            ' 0.067 becomes 67. It is set only when the record is created, so callers that need a
            ' specific thickness overwrite it afterwards.
            mat.Spessore = Math.Round(spessore * 1000)
            mat.Simbolo = 1
            mat.ColoreFill = &HFFF5F5F5
            mat.TipoFill = 8
            mat.ColoreLinea = &HFF808080
            mat.Tipo = 8
            mat.Categoria = "Calcestruzzo (materiale sfuso)"
            mat.Norma = "IMPIANTI"
            mat.MuA = 3.33
            mat.MuU = 3.33

            mat.Visibile = True
            mat.Autore = Abilitazione.CodiceClienteStrong
            mat.writeOnDB(Programma.Nome_db, False, False)
        End If
        Return mat
    End Function

    ''' <summary>
    ''' Creates or reuses a sub-panel layer whose thermal resistance equals resistenza. The name
    ''' encodes R rounded to three decimals.
    ''' </summary>
    Private Function CreaMaterialeSottoPannelloInArchivio(resistenza As Double) As Archivi.Elementi.Materiale
        On Error Resume Next
        Dim mat = New Archivi.Elementi.Materiale
        Dim nome As String = "IMPIANTI - Sotto pannello R=" & Str(Math.Round(resistenza, 3)).Trim
        mat.RetrieveFromName(Programma.Nome_db, nome)
        If mat.Id = 0 Then
            mat.Nome = nome
            mat.Capacita = 1
            mat.Ro = 1800
            mat.Spessore = 200
            ' With a fixed thickness of 200 mm, or 0.2 m, lambda = 0.2 / R gives back R =
            ' thickness / lambda. Example: R = 0.5 gives lambda 0.4.
            mat.Lambda = 0.2 / resistenza
            mat.LambdaM = 0.2 / resistenza

            mat.Simbolo = 13
            mat.ColoreFill = &HFFF5F5F5
            mat.TipoFill = 8
            mat.Tipo = 9
            mat.Categoria = "Strutture orizzontali di laterocemento o con blocchi di calcestruzzo alleggerito"
            mat.ColoreLinea = &HFF000000

            mat.Norma = "IMPIANTI"
            mat.MuA = 0
            mat.MuU = 999999

            mat.Visibile = True
            mat.Autore = Abilitazione.CodiceClienteStrong
            mat.writeOnDB(Programma.Nome_db, False, False)
        End If
        Return mat
    End Function

    ''' <summary>
    ''' Crea un materiale in archivio per il pavimento specificato
    ''' </summary>
    Private Function CreaMaterialeInArchivio(pav As String, spessore As Double) As Archivi.Elementi.Materiale
        Dim Materiale = New Archivi.Elementi.Materiale

        Dim Nome$
        Dim lambda As Double
        Dim ro As Double
        Dim Capacita As Double
        Dim MuA As Double
        Dim MuU As Double
        Dim RivVecchio As E_RIVESTIMENTO_VECCHIO

        ' The comparison is case-insensitive. Only these nine names select a coating, and the
        ' second Select maps each coating to its physical properties and archive name.
        Select Case pav.ToLower

            Case "ceramica" : RivVecchio = E_RIVESTIMENTO_VECCHIO.CERAMICA
            Case "cotto" : RivVecchio = E_RIVESTIMENTO_VECCHIO.COTTO
            Case "gomma" : RivVecchio = E_RIVESTIMENTO_VECCHIO.GOMMA
            Case "granito" : RivVecchio = E_RIVESTIMENTO_VECCHIO.GRANITO
            Case "linoleum" : RivVecchio = E_RIVESTIMENTO_VECCHIO.LINOLEUM
            Case "marmo" : RivVecchio = E_RIVESTIMENTO_VECCHIO.MARMO
            Case "moquette" : RivVecchio = E_RIVESTIMENTO_VECCHIO.MOQUETTE
            Case "parquet" : RivVecchio = E_RIVESTIMENTO_VECCHIO.PARQUET
            Case "pvc per pavimenti" : RivVecchio = E_RIVESTIMENTO_VECCHIO.PVC

        End Select

        '' imposta il tipo di materiale
        Select Case RivVecchio
            Case E_RIVESTIMENTO_VECCHIO.CERAMICA

                Nome = "IMPIANTI - Ceramica"
                lambda = 1.0
                ro = 2300
                Capacita = 0.84
                MuU = 300000
                MuA = 0

            Case E_RIVESTIMENTO_VECCHIO.COTTO

                Nome = "IMPIANTI - Cotto"
                lambda = 0.9
                ro = 1800
                Capacita = 0.83
                MuA = 10
                MuU = 10
            Case E_RIVESTIMENTO_VECCHIO.GOMMA
                Nome = "IMPIANTI - Gomma"
                lambda = 0.28
                ro = 1200
                Capacita = 1.4
                MuA = 10000
                MuU = 10000
            Case E_RIVESTIMENTO_VECCHIO.GRANITO

                Nome = "IMPIANTI - Granito"
                lambda = 3.2
                ro = 2500
                Capacita = 1
                MuU = 20000
                MuA = 20000
            Case E_RIVESTIMENTO_VECCHIO.LINOLEUM
                Nome = "IMPIANTI - Linoleum"

                lambda = 0.18
                ro = 1200
                Capacita = 1.4
                MuA = 1000
                MuU = 800
            Case E_RIVESTIMENTO_VECCHIO.MARMO
                Nome = "IMPIANTI - Marmo"
                lambda = 3.4
                ro = 2700
                Capacita = 1
                MuA = 10000
                MuU = 10000
            Case E_RIVESTIMENTO_VECCHIO.MOQUETTE
                Nome = "IMPIANTI - Moquette"
                lambda = 0.09
                ro = 200
                Capacita = 1
                MuU = 10
                MuA = 10
            Case E_RIVESTIMENTO_VECCHIO.PARQUET
                Nome = "IMPIANTI - Parquet"
                lambda = 0.2
                ro = 1000
                Capacita = 1.7
                MuA = 77
                MuU = 77
            Case E_RIVESTIMENTO_VECCHIO.PVC
                Nome = "IMPIANTI - PVC"
                lambda = 0.23
                ro = 1390
                Capacita = 0.9
                MuA = 50000
                MuU = 50000
        End Select

        ' There is one archive record per coating name, so every panel with the same coating
        ' shares it. The properties below are written only the first time.
        Materiale.RetrieveFromName(Programma.Nome_db, Nome)
        If Materiale.Id = 0 Then
            Materiale.Nome = Nome

            Materiale.Capacita = Capacita
            Materiale.Ro = ro
            Materiale.Lambda = lambda
            Materiale.LambdaM = lambda
            Materiale.Spessore = Math.Round(spessore * 1000)
            Materiale.Simbolo = 4
            Materiale.ColoreFill = &HFFFFF79E
            Materiale.Tipo = 32
            Materiale.Categoria = "Piastrelle (Altro)"
            Materiale.TipoFill = 8
            Materiale.ColoreLinea = &HFF000000
            Materiale.Norma = "IMPIANTI"
            Materiale.MuA = MuA
            Materiale.MuU = MuU

            Materiale.Visibile = True
            Materiale.Autore = Abilitazione.CodiceClienteStrong
            Materiale.writeOnDB(Programma.Nome_db, False, False)
        End If

        Return Materiale

    End Function

    ''' <summary>
    ''' Converts each panel whose HoProf is False into a layered floor record and stores that
    ''' record's Id on the panel. Panels with HoProf keep their data, except that a depth above 1 is
    ''' divided by 1000, so 75 becomes 0.075.
    ''' </summary>
    Private Sub Compatibilita_verifica()
        On Error Resume Next
        Dim pan As Archivi.clPannello
        Dim elementiDaAggiornare = 0
        ' This first pass only counts the panels to convert, so the progress bar is created only
        ' when there is work. Its count must use the same HoProf test as the second loop.
        For ix = 0 To Ig1.pImpianto.collOggetti.Count - 1
            If Ig1.pImpianto.collOggetti(ix).isPannello Then
                pan = Ig1.pImpianto.collOggetti(ix)
                If Not pan.HoProf Then
                    elementiDaAggiornare += 1
                End If
            End If
        Next
        Dim statusBar As frmStatus
        If elementiDaAggiornare > 0 Then
            statusBar = New Strumenti.frmStatus
            statusBar.AnnullaAbilitato = False
            ' One step per panel to convert, plus one. The second loop advances once for each
            ' panel converted.
            statusBar.Maximum = elementiDaAggiornare + 1
            statusBar.Show()
            Application.DoEvents()
        End If

        For ix = 0 To Ig1.pImpianto.collOggetti.Count - 1
            If Ig1.pImpianto.collOggetti(ix).isPannello Then
                pan = Ig1.pImpianto.collOggetti(ix)

                If Not (statusBar Is Nothing) Then
                    statusBar.Text = My.Resources.Aggiornamento_del_progetto
                    statusBar.Refresh()
                    Application.DoEvents()
                End If

                If Not pan.HoProf Then
                    ' The depth is finish thickness plus screed thickness, both in metres.
                    pan.Profondità = pan.Sp + pan.Sm
                    ' De is divided by 1000 and added to the screed thickness. Example: Sm 0.05
                    ' with De 17 gives a screed layer of 0.067 m, or 67 mm.
                    Dim lambdaTubo = pan.De / 1000
                    Dim mPav = CreaMaterialeInArchivio(pan.Pavimento, pan.Sp)
                    ' Overwritten after retrieval because a reused archive material keeps its
                    ' stored thickness.
                    mPav.Spessore = 1000 * pan.Sp
                    Dim mMas = CreaMaterialeInArchivio2(pan.LambdaM, pan.Sm + (lambdaTubo))
                    mMas.Spessore = 1000 * (pan.Sm + lambdaTubo)
                    Dim mSot = CreaMaterialeSottoPannelloInArchivio(pan.Rs)
                    Dim nome = "IMPIANTI - {0} {1} - Massetto {2} - Struttura R={3}"
                    nome = String.Format(nome, pan.Pavimento, (pan.Sp * 1000).ToString("N0"), ((pan.Sm + (lambdaTubo)) * 1000).ToString("N0"), Str(Math.Round(pan.Rs, 3)).Trim)
                    ' This is the R passed to CreaPavimento for matching. Example: Rs 0.5, Rp
                    ' 0.02, screed 0.067 m and LambdaM 1.2 give 0.5 + 0.02 + 0.0558 = 0.5758.
                    Dim u_sforante = pan.Rs + pan.Rp + ((pan.Sm + lambdaTubo) / pan.LambdaM)

                    ' The depth is passed so that CreaPavimento can compare the screed layer lying
                    ' just above it.
                    Dim PaVSof = CreaPavimento(nome, u_sforante, mPav, mMas, mSot, pan.Profondità)

                    pan.idPaVSofCop = PaVSof.Id

                    If Not (statusBar Is Nothing) Then
                        statusBar.Avanza(1)
                        Application.DoEvents()
                    End If
                Else
                    '' compatibilità
                    If pan.Profondità > 1 Then pan.Profondità /= 1000
                End If

            End If

        Next

        If Not (statusBar Is Nothing) Then statusBar.Dispose()
    End Sub


    Private Sub Ig1_drawArea(sender As Object, e As EventArgs) Handles Ig1.drawArea
        ' The Tag holds "A" only while Checked is being set, so code reacting to that change can
        ' tell it was set from here. It is cleared immediately afterwards.
        btnImpianto_Pannello_Esecutivo.Tag = "A"
        btnImpianto_Pannello_Esecutivo.Checked = True
        btnImpianto_Pannello_Esecutivo.Tag = ""
    End Sub

    ''' <summary>
    ''' Visualizza il tubo selezionato nella lista dei risultati
    ''' </summary>
    ''' <param name="sender">Griglia dei risultati</param>
    Private Sub ctrRisultatiCalcolo1_VisualizzaElemento(ByVal sender As Object, ByVal e As TERMOLOG.Strumenti.EventArgsImpianti) Handles ctrRisultatiCalcolo1.VisualizzaElemento
        On Error Resume Next
        ' e.id is used as an index into collOggetti. The view moves to that object's level, zooms
        ' to fit and then opens the calculation tab.
        Dim livello = Ig1.pImpianto.collOggetti(e.id).istanzaDisegno.Livello
        Ig1.Livelli_Goto(livello)
        Ig1.Zoom_Tutto()
        TABCalcolo.RaiseClick()
    End Sub
    Private Sub Ig1_ImpostaCentrale(sender As Object, e As EventArgs) Handles Ig1.ImpostaCentrale
        On Error Resume Next
        Dim Frm As New frmCentrale
        ' Flow temperature and temperature difference are copied to the plant only when the dialog
        ' is confirmed with OK.
        If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Ig1.pImpianto.TMandata = Frm.TMandata
            Ig1.pImpianto.DeltaT = Frm.DeltaT
        End If
    End Sub
    Private Sub Ig1_ImpostaComune(sender As Object, e As EventArgs) Handles Ig1.ImpostaComune
        On Error Resume Next
        Dim tp = ImpostaComune(Ig1.pImpianto)
        ' ImpostaComune returns -1000 on cancel, so values of -20 or below are not copied. On OK,
        ' the shared function has already stored the temperature, and this line stores it again
        ' formatted with two decimals.
        If tp > -20 Then Ig1.pImpianto.TempEsternaProgetto = tp.ToString("N2")
    End Sub
    ''' <summary>
    ''' Pre-fills the municipality dialog from the plant. On OK, it writes the three fields back,
    ''' relying on implicit text-to-number conversion, and returns the design temperature. On
    ''' cancel, it returns the sentinel -1000.
    ''' </summary>
    Public Shared Function ImpostaComune(Impianto As Archivi.clImpianto2) As Double
        On Error Resume Next
        Dim Frm As New frmComune
        Frm.cmbComune.Text = Impianto.Impianto_Comune
        Frm.txtTProg.Text = Impianto.TempEsternaProgetto.ToString("0.0")
        Frm.txtTh.Text = Impianto.Altezza.ToString("0.0")
        If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Impianto.Impianto_Comune = Frm.cmbComune.Text
            Impianto.TempEsternaProgetto = Frm.txtTProg.Text
            Impianto.Altezza = Frm.txtTh.Text
            Frm.Dispose()
            ' Converting through "0.0" rounds the result to one decimal. For example, -5.27 is
            ' returned as -5.3.
            Return Impianto.TempEsternaProgetto.ToString("0.0")
        Else
            Frm.Dispose()
            Return -1000
        End If
    End Function

#End Region

End Class

End Namespace
