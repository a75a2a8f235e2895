' Reads the sustainability objects out of the 3D building model and handles the main form's side
' panel, project selector and drawing toolbar. IG_RicavaModello asks Ig1.pEdificio for the
' structures of each category (generators, charging columns, lighting, solar thermal,
' photovoltaic, green roofs). It splits each structure's semicolon-separated property string by
' position into a typed object and files it into ilProgetto.RisultatiAnte and/or RisultatiPost.
' The choice of list depends on the project phase and the item's state. The event handlers share
' the Ig1 drawing control, cmbPannello and SplitContainerMain: toolbar buttons leave 3D view and
' reset the toolbar before acting, and panel buttons pick a page and then call Pannello_Cambia.
Imports SOSTENIBILITA.ProgettoSostenibilita
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti

Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    ''' <summary> Sostenibilità: dopo aver letto le strutture del modello 3D, 
    '''           ricava gli interventi su: generatori, colonnine, illuminazione, the, fv    </summary>
    Public Sub IG_RicavaModello()
        ' Errors never stop the method; execution resumes at the next statement. An item whose
        ' property string has too few fields is still filed, with the unread properties left at
        ' their defaults.
        On Error Resume Next

        ' Holds the fields of the current structure's Proprietà.Dizionario split on ';'. Each
        ' category below reads its own positional layout; for a generator, field 0 is the type, 1
        ' the power and 3 the service code.
        Dim mydati() As String
        ' Reused for every category; each GetStrutture call replaces the list before its loop.
        Dim myStrutture As List(Of Struttura)

        'GENERATORI
        myStrutture = Ig1.pEdificio.GetStrutture(Struttura.E_TIPO_OGGETTO_DISPERSIONI.Generatore)
        For myCont As Integer = 0 To myStrutture.Count - 1
            'carica le caldaie
            mydati = myStrutture(myCont).Proprietà.Dizionario.Split(";"c)
            Dim myGen As New clSostenibilita_Generatore

            myGen.GUID = myStrutture(myCont).GUID
            myGen.Nome = myStrutture(myCont).Nome
            If myGen.Nome = "" Then myGen.Nome = myGen.DescrizioneVeloce
            ' True only when field 0 is exactly "1". The same field is read again as a number into
            ' Tipo below.
            myGen.Condensazione = mydati(0) = "1"
            myGen.Potenza = Val(mydati(1))
            ' Field 3 is a service code read by three flags: codes 0, 1, 4 and 5 heat, codes 1, 2
            ' and 4 give hot water, and codes 3, 4 and 5 cool. For example code 4 sets all three
            ' flags, code 2 only ACS and code 3 only Raffresca.
            myGen.Riscalda = mydati(3) = "0" Or mydati(3) = "1" Or mydati(3) = "4" Or mydati(3) = "5"
            myGen.ACS = mydati(3) = "1" Or mydati(3) = "2" Or mydati(3) = "4"
            myGen.Raffresca = mydati(3) = "3" Or mydati(3) = "4" Or mydati(3) = "5"
            myGen.Terminali = Val(mydati(2))
            myGen.Combustibile = mydati(5)
            myGen.Tipo = Val(mydati(0))
            ' Val returns 0 for an empty or non-numeric field, so the valve flag is then false.
            myGen.Valvola = Val(mydati(4)) <> 0
            myGen.COP = Val(mydati(6))
            myGen.EER = Val(mydati(cmbIGEDIFICIO))
            myGen.PotenzaFreddo = Val(mydati(cmbIGLIVELLI))
            myGen.TipoSonda = Val(mydati(7))
            myGen.Tipoterreno = Val(mydati(8))
            myGen.Stato = Val(mydati(9))
            ' Types 3 to 6 mark the generator as pdc; this flag decides below which efficiency
            ' figure is used.
            myGen.pdc = myGen.Tipo = 3 Or myGen.Tipo = 4 Or myGen.Tipo = 5 Or myGen.Tipo = 6
            ' Available surface is the area of the structure's drawn polygon, taken as an absolute
            ' value so it is never negative.
            myGen.Sdisponibile = Math.Abs(myStrutture(myCont).Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea())

            ' For a pdc that only cools (no heating, no ACS), the efficiency is its EER; in every
            ' other pdc case it is its COP. Example: Tipo 4 with service code 3 takes EER, with
            ' code 4 takes COP.
            If myGen.pdc Then
                If myGen.Raffresca And myGen.Riscalda = False And myGen.ACS = False Then
                    myGen.RendimentoCaldaia = myGen.EER
                Else
                    myGen.RendimentoCaldaia = myGen.COP
                End If
            Else
                ' Non-pdc generators get a fixed efficiency: 1 when condensing, otherwise 0.8.
                myGen.RendimentoCaldaia = IIf(myGen.Condensazione, 1, 0.8)      'default
            End If
            ' Type 6 is forced to give hot water only after the efficiency was chosen, so this
            ' does not change the EER/COP choice above.
            If myGen.Tipo = 6 Then myGen.ACS = True
            Dim myIntervento As New clSostenibilita_Intervento
            ' In the FaseAnte phase the single model describes the existing building. Each
            ' generator therefore goes to Ante and the result of Clone goes to Post, so the two
            ' lists do not hold the same reference.
            If ilProgetto.Sostenibilita_TipoIntervento = FasiVBA.E_FasiVBA.FaseAnte Then            'un solo MODELLO 3D
                ilProgetto.RisultatiAnte.Generatori.Add(myGen)
                ilProgetto.RisultatiPost.Generatori.Add(myGen.Clone)
            Else
                ' In other phases the state decides: 0 files the item in Ante only, 1 in Post
                ' only, 2 (replacement) in both. Any other value files it in neither list.
                Select Case myGen.Stato
                    Case 0           'installato
                        ilProgetto.RisultatiAnte.Generatori.Add(myGen)
                    Case 1          'da installare
                        ilProgetto.RisultatiPost.Generatori.Add(myGen)
                    Case 2          'sostituzione
                        ilProgetto.RisultatiAnte.Generatori.Add(myGen)
                        ilProgetto.RisultatiPost.Generatori.Add(myGen.Clone)
                End Select
            End If

        Next

        'COLONNINE
        myStrutture = Ig1.pEdificio.GetStrutture(Struttura.E_TIPO_OGGETTO_DISPERSIONI.COLONNINA)
        ' Charging columns follow the generators' filing rules, with type, state, capacity, range
        ' and average in fields 0 to 4.
        For myCont As Integer = 0 To myStrutture.Count - 1
            mydati = myStrutture(myCont).Proprietà.Dizionario.Split(";"c)
            Dim myColonnina As New clSostenibilita_Colonnina

            myColonnina.GUID = myStrutture(myCont).GUID
            myColonnina.Nome = myStrutture(myCont).Codice & " " & myStrutture(myCont).Nome
            ' The joined name always holds at least the separating space, so it is trimmed before
            ' testing for empty.
            If Trim(myColonnina.Nome) = "" Then myColonnina.Nome = myColonnina.DescrizioneVeloce
            myColonnina.Tipo = Val(mydati(0))
            myColonnina.Stato = Val(mydati(1))
            myColonnina.Capacita = Val(mydati(2))
            myColonnina.Autonomia = Val(mydati(3))
            myColonnina.Media = Val(mydati(4))
            ' foto is true only when field 5 has numeric value 1.
            myColonnina.foto = Val(mydati(5)) = 1


            'inserimento oggetto 
            If ilProgetto.Sostenibilita_TipoIntervento = FasiVBA.E_FasiVBA.FaseAnte Then            'un solo MODELLO 3D
                ilProgetto.RisultatiAnte.Colonnine.Add(myColonnina)
                ilProgetto.RisultatiPost.Colonnine.Add(myColonnina.Clone)
            Else
                Select Case myColonnina.Stato
                    Case 0           'installata
                        ilProgetto.RisultatiAnte.Colonnine.Add(myColonnina)
                    Case 1          'in installazione
                        ilProgetto.RisultatiPost.Colonnine.Add(myColonnina)
                    Case 2          'sostituita
                        ilProgetto.RisultatiAnte.Colonnine.Add(myColonnina)
                        ilProgetto.RisultatiPost.Colonnine.Add(myColonnina.Clone)
                End Select
            End If

        Next

        'ILLUMINAZIONE
        myStrutture = Ig1.pEdificio.GetStrutture(Struttura.E_TIPO_OGGETTO_DISPERSIONI.Illuminazione)
        ' Unlike the other categories, lighting ignores the state when filing: every item is added
        ' to both Ante and Post.
        For myCont As Integer = 0 To myStrutture.Count - 1
            mydati = myStrutture(myCont).Proprietà.Dizionario.Split(";"c)
            Dim myIlluminazione As New clSostenibilita_Illuminazione

            myIlluminazione.GUID = myStrutture(myCont).GUID
            myIlluminazione.Nome = myStrutture(myCont).Codice & " " & myStrutture(myCont).Nome
            If Trim(myIlluminazione.Nome) = "" Then myIlluminazione.Nome = myIlluminazione.DescrizioneVeloce
            myIlluminazione.Stato = Val(mydati(1))
            myIlluminazione.Potenza = Val(mydati(2))
            myIlluminazione.foto = Val(mydati(3)) = 1
            myIlluminazione.numero = Val(mydati(4))
            ' Field 6 is read only when the string has at least seven fields; shorter strings
            ' leave controlloAuto at its default.
            If mydati.Length > 6 Then myIlluminazione.controlloAuto = Val(mydati(6)) <> 0

            'inserimento oggetto 
            If ilProgetto.Sostenibilita_TipoIntervento = FasiVBA.E_FasiVBA.FaseAnte Then            'un solo MODELLO 3D
                ' In FaseAnte the type is always 8, whatever field 0 holds.
                myIlluminazione.Tipo = 8
            Else
                ' Field 5 equal to "1" marks relamping: the item keeps its own type from field 0.
                ' Otherwise it takes the lighting type chosen in the form.
                If mydati(5) = "1" Then                                         'relamping
                    myIlluminazione.Tipo = Val(mydati(0))
                    myIlluminazione.relamping = True
                Else
                    myIlluminazione.Tipo = ilProgetto.Sostenibilita_Luci                 'scelto nella maschera
                End If
            End If

            ' Post receives the result of Clone, not the same reference added to Ante.
            ilProgetto.RisultatiAnte.Illuminazione.Add(myIlluminazione)
            ilProgetto.RisultatiPost.Illuminazione.Add(myIlluminazione.Clone)

        Next

        'SOLARE TERMICO
        myStrutture = Ig1.pEdificio.GetStrutture(Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_SOLARE_TERMICO)
        ' Solar thermal panels use the same filing rules as generators. Note that Accumulo comes
        ' from field 3 and Servizi from field 2.
        For myCont As Integer = 0 To myStrutture.Count - 1
            mydati = myStrutture(myCont).Proprietà.Dizionario.Split(";"c)
            Dim myTherma As New clSostenibilita_SolareTh

            myTherma.GUID = myStrutture(myCont).GUID
            myTherma.Nome = myStrutture(myCont).Codice & " " & myStrutture(myCont).Nome
            If Trim(myTherma.Nome) = "" Then myTherma.Nome = myTherma.DescrizioneVeloce
            myTherma.Tipo = Val(mydati(0))
            myTherma.Stato = Val(mydati(1))
            myTherma.Accumulo = Val(mydati(3))
            myTherma.Servizi = Val(mydati(2))
            myTherma.RegCir = Val(mydati(4))
            myTherma.RegACS = Val(mydati(5))
            myTherma.numFile = Val(mydati(6))
            ' Height is fixed at 1 for every panel; it is not read from the property string.
            myTherma.altezza = 1

            ' Field 9 equal to "1" means orientation is entered by hand: tilt from field 8 and
            ' azimuth from field 7. Otherwise they come from the structure's Beta and Gamma.
            If mydati(9) = "1" Then                                   'manuale
                myTherma.inclinazione = Val(mydati(8))                'inclinazione / falda
                myTherma.azimut = Val(mydati(7))           'AZIMUT 
            Else
                myTherma.inclinazione = myStrutture(myCont).Beta 'inclinazione / falda
                myTherma.azimut = myStrutture(myCont).Gamma    'AZIMUT 
            End If


            'inserimento oggetto 
            If ilProgetto.Sostenibilita_TipoIntervento = FasiVBA.E_FasiVBA.FaseAnte Then            'un solo MODELLO 3D
                ilProgetto.RisultatiAnte.PannelliTh.Add(myTherma)
                ilProgetto.RisultatiPost.PannelliTh.Add(myTherma.Clone)
            Else
                Select Case myTherma.Stato
                    Case 0          'installata
                        ilProgetto.RisultatiAnte.PannelliTh.Add(myTherma)
                    Case 1          'in installazione
                        ilProgetto.RisultatiPost.PannelliTh.Add(myTherma)
                    Case 2          'sostituita
                        ilProgetto.RisultatiAnte.PannelliTh.Add(myTherma)
                        ilProgetto.RisultatiPost.PannelliTh.Add(myTherma.Clone)
                End Select
            End If

        Next

        'FOTOVOLTAICI
        myStrutture = Ig1.pEdificio.GetStrutture(Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO)
        ' Photovoltaic panels follow the same orientation and filing rules as the thermal panels
        ' above.
        For myCont As Integer = 0 To myStrutture.Count - 1
            mydati = myStrutture(myCont).Proprietà.Dizionario.Split(";"c)
            Dim myFotovoltaico As New clSostenibilita_SolareFv

            myFotovoltaico.GUID = myStrutture(myCont).GUID
            myFotovoltaico.Nome = myStrutture(myCont).Codice & " " & myStrutture(myCont).Nome
            If Trim(myFotovoltaico.Nome) = "" Then myFotovoltaico.Nome = myFotovoltaico.DescrizioneVeloce
            myFotovoltaico.Tipo = Val(mydati(0))
            myFotovoltaico.Stato = Val(mydati(1))
            myFotovoltaico.Connessione = Val(mydati(2))
            myFotovoltaico.ventilazione = Val(mydati(3))
            myFotovoltaico.numFile = Val(mydati(4))

            If mydati(9) = "1" Then                                 'manuale
                myFotovoltaico.inclinazione = Val(mydati(8))                'inclinazione / falda
                myFotovoltaico.azimut = Val(mydati(7))           'AZIMUT 
            Else
                myFotovoltaico.inclinazione = myStrutture(myCont).Beta 'inclinazione / falda
                myFotovoltaico.azimut = myStrutture(myCont).Gamma    'AZIMUT 
            End If


            myFotovoltaico.altezza = 1

            myFotovoltaico.Accumulo = Val(mydati(5))
            myFotovoltaico.numbatterie = Val(mydati(6))
            ' Tipo 0 to 5 sets a technology label and a fixed efficiency as a fraction; for
            ' example type 1 gives 0.13. Any other type leaves both unset.
            Select Case myFotovoltaico.Tipo
                Case 0 : myFotovoltaico.Tecnologia = "Silicio monocristallino" : myFotovoltaico.efficienza = 0.15
                Case 1 : myFotovoltaico.Tecnologia = "Silicio policristallino" : myFotovoltaico.efficienza = 0.13
                Case 2 : myFotovoltaico.Tecnologia = "Film sottile di silicio amorfo" : myFotovoltaico.efficienza = 0.06
                Case 3 : myFotovoltaico.Tecnologia = "Altri strati di film sottile" : myFotovoltaico.efficienza = 0.035
                Case 4 : myFotovoltaico.Tecnologia = "Film sottile Copper-Indium-Gallium-Diselenide" : myFotovoltaico.efficienza = 0.105
                Case 5 : myFotovoltaico.Tecnologia = "Film sottile di telluro di cadmio (CdTe)" : myFotovoltaico.efficienza = 0.095

            End Select

            'inserimento oggetto 
            If ilProgetto.Sostenibilita_TipoIntervento = FasiVBA.E_FasiVBA.FaseAnte Then            'un solo MODELLO 3D
                ilProgetto.RisultatiAnte.PannelliFv.Add(myFotovoltaico)
                ilProgetto.RisultatiPost.PannelliFv.Add(myFotovoltaico.Clone)
            Else
                Select Case myFotovoltaico.Stato
                    Case 0          'installata
                        ilProgetto.RisultatiAnte.PannelliFv.Add(myFotovoltaico)
                    Case 1          'in installazione
                        ilProgetto.RisultatiPost.PannelliFv.Add(myFotovoltaico)
                    Case 2          'sostituita
                        ilProgetto.RisultatiAnte.PannelliFv.Add(myFotovoltaico)
                        ilProgetto.RisultatiPost.PannelliFv.Add(myFotovoltaico.Clone)
                End Select
            End If

        Next

        'tetti verdi
        myStrutture = Ig1.pEdificio.GetStrutture(Struttura.E_TIPO_OGGETTO_DISPERSIONI.TETTO_VERDE)
        ' One default density is shared by every green roof; it multiplies the thickness to give
        ' the weight.
        Dim myRO As Single = 1350    'ro di default
        For myCont As Integer = 0 To myStrutture.Count - 1
            ' Structures with an empty property string are skipped before splitting, so they
            ' produce no roof.
            If myStrutture(myCont).Proprietà.Dizionario = "" Then Continue For
            mydati = myStrutture(myCont).Proprietà.Dizionario.Split(";"c)
            Dim mySpessore As Single
            Dim mySubstrato As String = String.Empty

            ' Field 5 equal to "0" means the roof is not green, so no object is created.
            If mydati(5) = "0" Then Continue For                'se "è tetto verde" no
            ' Field 6 selects the substrate, which fixes a thickness in cm and a label. Unknown
            ' codes give zero thickness and an empty label.
            Select Case CInt(mydati(6))                  'tipo di substrato
                Case 0 : mySpessore = 8 : mySubstrato = "sedum e licheni"
                Case 1 : mySpessore = 10 : mySubstrato = "erbacee perenni a piccolo sviluppo"
                Case 2 : mySpessore = 15 : mySubstrato = "grandi erbacee perenni"
                Case 3 : mySpessore = 15 : mySubstrato = "tappeti erbosi"
                Case 4 : mySpessore = 20 : mySubstrato = "arbusti di piccola taglia"
                Case 5 : mySpessore = 30 : mySubstrato = "arbusti di grande taglia"
                Case 6 : mySpessore = 50 : mySubstrato = "alberi di III grandezza"
                Case 7 : mySpessore = 80 : mySubstrato = "alberi di II grandezza"
                Case 8 : mySpessore = 100 : mySubstrato = "alberi di I grandezza"
                Case Else : mySpessore = 0
            End Select
            ' Divides by 100, so later values use metres. Example: code 2 gives 15, then 0.15, and
            ' Peso = 0.15 × 1350 = 202.5.
            mySpessore = mySpessore / 100       'cm
            Dim myTV As New clSostenibilita_TettoVerde
            myTV.GUID = myStrutture(myCont).GUID
            myTV.Peso = mySpessore * myRO
            myTV.Spessore = mySpessore
            myTV.substrato = mySubstrato
            myTV.Ro = myRO
            myTV.Nome = myStrutture(myCont).Codice
            myTV.Tipo = CInt(mydati(6))
            ' Green roofs are filed only in Post, always as a clone; nothing is added to Ante.
            ilProgetto.RisultatiPost.TettiVerdi.Add(myTV.Clone)
        Next
    End Sub

    ''' <summary>
    ''' Shows frmUtente modally and disposes it. It then refreshes the logo and redraws Ig1, so
    ''' changes made in the dialog appear.
    ''' </summary>
    Public Sub IG1_ChiediUtente(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ig1.ChiediUtente
        On Error Resume Next

        Dim myForm As New frmUtente

        myForm.ShowDialog()
        myForm.Dispose()
        IO_AggiornaLogo()
        Ig1.Aggiorna(False)
    End Sub
#Region "Gestione Pannello"

    Private Sub ctrProgetto_Chiudi(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrProgetto.Chiudi
        ' Closing the project control only collapses the right panel; nothing else is reset.
        SplitContainerMain.Panel2Collapsed = True
    End Sub

    ''' <summary>
    ''' One handler serves every panel button, and the sender picks the page index of cmbPannello.
    ''' Chiudi disables itself, hides its symbol by matching the parent's background and exits after
    ''' collapsing. Every other button re-enables Chiudi, shows the panel and calls Pannello_Cambia
    ''' directly. It must do so because setting SelectedIndex in code does not raise
    ''' SelectionChangeCommitted.
    ''' </summary>
    Private Sub btnPannello_Progetto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPannello_Progetto.Click, btnPannello_Dettagli.Click, btnPannello_Edificio.Click, btnPannello_Disegno.Click, btnPannello_Livelli.Click, btnPannello_Layers.Click, btnPannello_Chiudi.Click, btnPannello_Calcola.Click, btnPannello_Help.Click
        On Error Resume Next

        Dim sfondoControlli As Boolean

        Select Case True
            Case sender Is btnPannello_Progetto
                cmbPannello.SelectedIndex = 0
            Case sender Is btnPannello_Edificio
                cmbPannello.SelectedIndex = 1
            Case sender Is btnPannello_Dettagli
                cmbPannello.SelectedIndex = 5
            Case sender Is btnPannello_Disegno
                cmbPannello.SelectedIndex = cmbIGEDIFICIO
            Case sender Is btnPannello_Layers
                cmbPannello.SelectedIndex = cmbIGLAYERS
            Case sender Is btnPannello_Livelli
                cmbPannello.SelectedIndex = cmbIGLIVELLI
            Case sender Is btnPannello_Calcola
                ' Calcola runs before the panel is shown. The flag makes the results control
                ' refresh and take its snapshot only after Pannello_Cambia has switched the page.
                cmbPannello.SelectedIndex = cmbCALCOLO
                Calcola()
                sfondoControlli = True
            Case sender Is btnPannello_Help
                cmbPannello.SelectedIndex = cmbHELP
            Case sender Is btnPannello_Chiudi
                btnPannello_Chiudi.Enabled = False
                btnPannello_Chiudi.SymbolColor = btnPannello_Chiudi.Parent.BackColor
                SplitContainerMain.Panel2Collapsed = True
                Exit Sub
        End Select
        btnPannello_Chiudi.SymbolColor = Color.FromArgb(64, 64, 64)
        btnPannello_Chiudi.Enabled = True
        SplitContainerMain.Panel2Collapsed = False
        Pannello_Cambia()
        If sfondoControlli Then
            ctrRisultati.Refresh()
            ctrRisultati.Fotografa()
        End If
    End Sub

    Private Sub cmbPannello_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPannello.SelectionChangeCommitted
        On Error Resume Next
        ' When ModificaPendente returns true the user's selection is not applied, so the panel
        ' keeps showing the previous page.
        If ModificaPendente() Then Exit Sub
        Pannello_Cambia()
    End Sub

    Private Sub cmbPannello_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPannello.SelectedIndexChanged
        ' SelectedIndexChanged also fires when the index is set in code, so the label follows both
        ' user and button-driven changes.
        lblComboPannello.Text = cmbPannello.Text
    End Sub

#End Region

#Region "Gestione Menu selezionaprogetto"

    Private Sub ctrSelezionaProgetti_Apri(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSelezionaProgetti.Apri
        On Error Resume Next

        ' The sender's string form is used as the path of the project file to open.
        Dim myFile As String = sender.ToString()
        Dim myAllegaProgetto As Boolean = False

        Select Case myFile
            Case Else
                ' Every value goes to the Case Else branch. The interface is rearranged only when
                ' IO_Apri reports success.
                If IO_Apri(myFile, myAllegaProgetto, False) Then SelezionaProgetti_SistemaInterfaccia(False)
        End Select
    End Sub

    Private Sub ctrSelezionaProgetti_Nuovo(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSelezionaProgetti.Nuovo
        ' "N1" and "N2" both create a new project the same way; any other sender string does
        ' nothing.
        Select Case sender.ToString()
            Case "N1"
                If IO_Nuovo(False) Then SelezionaProgetti_SistemaInterfaccia(False)
            Case "N2"
                If IO_Nuovo(False) Then SelezionaProgetti_SistemaInterfaccia(False)
        End Select
    End Sub

    Private Sub ctrSelezionaProgetti_Nascondi(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrSelezionaProgetti.Nascondi
        ' Hiding the selector rearranges the interface just as a successful open does.
        SelezionaProgetti_SistemaInterfaccia(False)

    End Sub


#End Region

#Region "Gestione toolbar"

#Region "Sfondi Planimetrici"

    ''' <summary>
    ''' The three import buttons share this handler; the sender picks the file kind.
    ''' </summary>
    Private Sub btnDisegna_Sfondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisegna_Sfondo_DXF.Click, btnDisegna_Sfondo_IFC.Click, btnDisegna_Sfondo_Immagine.Click
        On Error Resume Next
        ' Imports happen outside the 3D view. Calling the 2D button's handler switches back before
        ' importing.
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)     'esce dalla 3D...
        Select Case True
            Case sender Is btnDisegna_Sfondo_DXF                'DXF
                ' Empty path and name arguments are passed to DXF_Importa, together with 1 and
                ' False.
                Ig1.DXF_Importa("", 1, False, "")
            Case sender Is btnDisegna_Sfondo_IFC                'IFC
                ' The user picks the IFC file, whose name is then passed to IFC_ImportaIFC.
                Dim myFile = ChiediIFC("", "Importa un disegno BIM")
                Ig1.IFC_ImportaIFC(myFile)
            Case sender Is btnDisegna_Sfondo_Immagine           'IMMAGINE
                ' A new SfondoDXF is passed to IMG_Importa along with the empty path.
                Dim myExif As New SfondoDXF
                Ig1.IMG_Importa("", 1, 0, 0, myExif, True)
        End Select


    End Sub

#End Region

    Private Sub PannelloComandi_Centra()
        On Error Resume Next
        ' The outer command panel is as tall as the inner one plus the amount held in cmbSOLARETH.
        PanelDisegno_Comandi.Height = PanelDisegno_Comandi2.Height + cmbSOLARETH
        ' Centres the panel vertically on Ig1: top = Ig1.Height/2 − panel height/2. For example, a
        ' 600-high Ig1 and a 200-high panel give a top of 200.
        PanelDisegno_Comandi.Location = New Point(cmbIGLIVELLI, Ig1.Height / 2 - PanelDisegno_Comandi.Height / 2)
    End Sub

    Private Sub PannelloComandi_AccendiSepegni()
        ' The structure selector and archive button are shown only while Ig1 reports an insertion
        ' that uses the archive.
        Dim myVisibile As Boolean = Ig1.Input_InInserimentoConArchivio()
        PanelDisegno_SelezionaStruttura.Visible = myVisibile
        btnDisegna_ArchvioStrutture.Visible = myVisibile
    End Sub

#Region "Gestione snaps"

    Private Sub btnDisegna_Snap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisegna_Snap.Click
        On Error Resume Next
        ' The toolbar is reset and other checks cleared before the snap button toggles its own
        ' state.
        IG_SpegniToolbar()
        IG_TogliCheck(sender)
        btnDisegna_Snap.Checked = Not btnDisegna_Snap.Checked       'devo gestirlo io perchè  non va su pulsanti "normali"
        ' The snap panel is created once, on first use, and added to Panel1; later clicks reuse
        ' it.
        If ctrPannello_Snap Is Nothing Then
            ctrPannello_Snap = New ctrPannelloComandi_Snaps
            ctrPannello_Snap.CreateControl()
            SplitContainerMain.Panel1.Controls.Add(ctrPannello_Snap)
        End If
        ctrPannello_Snap.ig1 = Ig1
        Dim myPosizId As Single = (ctrPannello_Snap.Width - btnDisegna_Snap.Width) / 2
        ' Placed just right of the command panel, level with the clicked button's top.
        ctrPannello_Snap.Location = New Point(PanelDisegno_Comandi.Left + PanelDisegno_Comandi.Width, PanelDisegno_Comandi.Top + sender.top)
        ctrPannello_Snap.New_Load()
        ctrPannello_Snap.BringToFront()
        ' Visibility follows the toggled Checked state, so a second click hides the panel.
        ctrPannello_Snap.Visible = btnDisegna_Snap.Checked

        End Sub

#End Region

#Region "Gestione grafica"

    Private Sub btnDisegna_Grafica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisegna_Grafica.Click
        On Error Resume Next
        IG_SpegniToolbar()
        IG_TogliCheck(sender)
        ' The graphics panel is created once and brought to the front only on creation.
        If ctrPannello_Grafica Is Nothing Then
            ctrPannello_Grafica = New ctrInvolucro_Grafica
            ctrPannello_Grafica.CreateControl()
            SplitContainerMain.Panel1.Controls.Add(ctrPannello_Grafica)
            ctrPannello_Grafica.BringToFront()  'il primo 
        End If
        Dim myPosizId As Single = (ctrPannello_Grafica.Width - btnDisegna_Grafica.Width) / 2
        ctrPannello_Grafica.Location = New Point(PanelDisegno_Comandi.Left + PanelDisegno_Comandi.Width, PanelDisegno_Comandi.Top + sender.top)
        ' The current structure and the ig1 reference are set before New_Load, so the panel loads
        ' the last selected structure.
        Ig1.StrutturaCorrente = Ig1.selezione_GeUltimaStrutturaSelezionata()
        ctrPannello_Grafica.ig1 = Ig1
        ctrPannello_Grafica.New_Load()
        ' Unlike the snap button, Checked is not toggled here; visibility follows whatever state
        ' the button already has.
        ctrPannello_Grafica.Visible = btnDisegna_Grafica.Checked
    End Sub

    Private Sub btnDisegna_Strutture_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisegna_ArchvioStrutture.EnabledChanged
        ' The archive button's symbol is white when enabled and gray when disabled.
        If sender.enabled Then
            sender.symbolcolor = Color.White
        Else
            sender.symbolcolor = Color.Gray
        End If
    End Sub


#End Region

#Region "Undo/Redo"

    Private Sub btnDisegna_Undo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisegna_Undo.Click
        ' The toolbar is reset before Undo, as for every drawing command.
        IG_SpegniToolbar()
        IG_TogliCheck(sender)
        Ig1.Undo()
    End Sub


    Private Sub btnDisegna_Redo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisegna_Redo.Click
        IG_SpegniToolbar()
        IG_TogliCheck(sender)
        Ig1.Redo()
    End Sub

#End Region

#Region "Trova posizone/immagini in aggetto"

    Private Sub btnDisegna_Immagine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisegna_Immagine.Click
        ' Image insertion works only in 2D, so the 3D view is left first.
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)     'esce dalla 3D...
        Ig1.Modo_Cambia(IG.E_MODO.E_INSERT_IMMAGINE)
        IG_SpegniToolbar()

    End Sub

    Private Sub btnDisegna_AggettoH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisegna_AggettoH.Click
        ' Horizontal overhang insertion also requires leaving the 3D view first.
        If btnDisegna_3D.Checked Then btnDisegna_2D_Click(btnDisegna_2D, New System.EventArgs)     'esce dalla 3D...
        Ig1.Modo_Cambia(IG.E_MODO.E_INSERT_AGGETTOH)
        IG_SpegniToolbar()

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Opens a file dialog filtered to IFC files in the projects folder. It returns the chosen file
    ''' name, or an empty string when the dialog is cancelled.
    ''' </summary>
    Public Shared Function ChiediIFC(ByVal _folder As String, ByVal _titolo As String) As String
        Dim myDialog As New OpenFileDialog   ' Esegue la finestra dialogo   

        Using myDialog
            myDialog.Title = _titolo
            myDialog.InitialDirectory = Programma.Folder_Progetti()
            myDialog.Filter = "Disegno BIM (*.IFC)|*.IFC"
            myDialog.DefaultExt = ".IFC"									        ' Valori per Default
            myDialog.CheckPathExists = True
            myDialog.FileName = ""
            myDialog.Multiselect = True
            If myDialog.ShowDialog Then
                Return myDialog.FileName
            Else
                Return ""
            End If
        End Using
    End Function

End Class
