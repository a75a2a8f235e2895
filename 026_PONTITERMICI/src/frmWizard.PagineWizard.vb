' Runs the wizard that defines a thermal bridge: the user picks one archetype button, and each
' later page is built or filled just before it shows, checked on Next, and on Finish turned into
' the result by Crea before the form closes with OK. Setting nomeDB starts a background load of
' the opaque-structure and material lists; when it completes, the lists go to the structures
' control, the wizard is enabled and, in edit mode, the current bridge is read back. pEsci is set
' while a Next click is being checked, and page changes are cancelled during that time. Help opens
' a tutorial PDF chosen by archetype when ConnessoInternet reports a connection, and otherwise
' shows a message for the current page. Most handlers use On Error Resume Next, so a failing step
' is skipped and the rest of the handler still runs.
Imports UI = TERMOLOG.ArchiviUI
Imports DevComponents.DotNetBar
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Grid
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.PontiTermici

Partial Public Class frmWizard
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Read only when the conditions page is about to show, to decide whether the node counts as
    ''' interior; it may be Nothing, and then the interior case does not apply.
    ''' </summary>
    Private WithEvents ctrWizard_ZNR1 As ctrWizard_ZNR


    ''' <summary>
    ''' Checked for Nothing before use; when the structure page opens and its Id1 is -1, it is given
    ''' its first structure.
    ''' </summary>
    Private WithEvents ctrWizard_CoperturaPiana1 As ctrWizard_CoperturaPiana
    ''' <summary>
    ''' Its Tipo is copied into the window control when Next is clicked on the window choice page.
    ''' </summary>
    Private WithEvents ctrWizard_TipoSerramento1 As ctrWizard_TipoSerramento




    ''' <summary>
    ''' Setting the name also starts the list load, so it must not be set again while that load is
    ''' running, because RunWorkerAsync throws when the worker is busy.
    ''' </summary>
    Public Property nomeDB As String
        Get
            Return _nomeDB
        End Get
        Set(value As String)
            _nomeDB = value
            ' The results come back in BackgroundWorker1_RunWorkerCompleted, which enables the
            ' wizard.
            BackgroundWorker1.RunWorkerAsync()
        End Set
    End Property


    ''' <summary>
    ''' InitializeComponent must run before initForm so that the controls initForm uses already
    ''' exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        initForm()
    End Sub

    ''' <summary>
    ''' Turns both '.' (46) and ',' (44) into the program's decimal separator; for example, with
    ''' Sep_Dec set to "," a typed "." arrives as ",", and a key that already matches is left alone.
    ''' </summary>
    Private Sub me_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        On Error Resume Next
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = CChar(TERMOLOG.Strumenti.Programma.Sep_Dec)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The options dialog is modal, so the standard materials are reloaded only after it closes,
    ''' and they pick up any change made there.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim ofOpzioni As New frmOpzioni
        ofOpzioni.ShowDialog()
        ofOpzioni.Dispose()
        ricaricamaterialistd()
    End Sub

    ''' <summary>
    ''' Closing with DialogResult.Ignore gives a result that differs from the OK of Finish and the
    ''' Cancel of Cancel, so the caller can tell this exit apart.
    ''' </summary>
    Private Sub btnImportaDXF_Click(sender As Object, e As EventArgs) Handles btnImportaDXF.Checked_Changed
        Me.DialogResult = Windows.Forms.DialogResult.Ignore
        Me.Close()
    End Sub

    ''' <summary>
    ''' Makes the archetype buttons act as one exclusive choice: every ctrWizard_Archetipo in
    ''' FlowLayoutPanel1 is unchecked, then only the sender is checked. The Next-page rules and the
    ''' help texts rely on at most one of them being checked.
    ''' </summary>
    Private Sub CtrWizard_Archetipo1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPareteConPilastro.Checked_Changed, btnPavimentoSuTerreno.Checked_Changed, btnSolaioBalcone.Checked_Changed, btnPareteSerramento.Checked_Changed, btnPareteSerramentoCassonetto.Checked_Changed, btnPareteInterna.Checked_Changed, btnPareteDiversa.Checked_Changed, btnPareteConSolaio.Checked_Changed, btnPareteCopertura.Checked_Changed, btnCompluvioDispluvio.Checked_Changed, btnVelux.Checked_Changed, btnAngoloSporgente.Checked_Changed, btnPareteCoperturaPiana.Checked_Changed, btnAngoloDiverso.Checked_Changed

        On Error Resume Next
        For Each mycntrl As Object In FlowLayoutPanel1.Controls
            If TypeOf mycntrl Is ctrWizard_Archetipo Then
                CType(mycntrl, ctrWizard_Archetipo).Checked = False
            End If


        Next
        CType(sender, ctrWizard_Archetipo).Tag = "A"
        CType(sender, ctrWizard_Archetipo).Checked = True
        CType(sender, ctrWizard_Archetipo).Tag = ""
        ' Choosing an archetype also moves the wizard on, so the user needs no separate Next
        ' click.
        Wizard1.NavigateNext()
        Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Builds the conditions or balcony control lazily, just before its page appears. While pEsci
    ''' is set, any page change is refused.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs) Handles Wizard1.WizardPageChanging
        On Error Resume Next
        If pEsci Then
            e.Cancel = True
            Exit Sub
        End If

        Select Case True
            Case e.NewPage Is WizardPageCC
                creaControllo_CC()
                ' The double negation is true when either window archetype or the roof window is
                ' checked, and then Muffa_ApplicaRs is switched off.
                If Not (Not btnPareteSerramento.Checked AndAlso Not btnPareteSerramentoCassonetto.Checked) OrElse btnVelux.Checked Then
                    ctrWizard_cc1.Muffa_ApplicaRs = False
                End If


                ' For floor on ground, Muffa_TipoDiCalcolo becomes 1 and Muffa_ApplicaRs is
                ' switched off, and the slab and interior-wall branch is skipped.
                If btnPavimentoSuTerreno.Checked Then
                    ctrWizard_cc1.Muffa_TipoDiCalcolo = 1
                    ctrWizard_cc1.Muffa_ApplicaRs = False
                Else
                    ' For wall-slab, balcony slab or interior wall, the same two settings apply
                    ' only when the ZNR control exists and reports InternoZNR or ZNRInterno;
                    ' otherwise the values the conditions control already holds are kept.
                    If Not (Not btnPareteConSolaio.Checked AndAlso Not btnSolaioBalcone.Checked) OrElse btnPareteInterna.Checked Then
                        Dim bInterno As Boolean = False
                        If Not ctrWizard_ZNR1 Is Nothing Then
                            bInterno = ctrWizard_ZNR1.InternoZNR OrElse ctrWizard_ZNR1.ZNRInterno
                        End If
                        If bInterno Then

                            ctrWizard_cc1.Muffa_TipoDiCalcolo = 1
                            ctrWizard_cc1.Muffa_ApplicaRs = False
                        End If
                    End If
                End If
                ' The municipality box is locked when AvviatoDaProgettistaOCertificatore is true.
                ctrWizard_cc1.txtComune.Enabled = Not AvviatoDaProgettistaOCertificatore
                ' Lets the newly created control process its pending messages before the page is
                ' displayed.
                Application.DoEvents()
            Case e.NewPage Is WizardPageBalcone
                creaControllo_Balcone()
                Application.DoEvents()
            Case e.NewPage Is WizardPageSerramento


        End Select
    End Sub

    ''' <summary>
    ''' Regenerates the description when the description control asks for it; note that the notes
    ''' page calls GeneraDescrizione with (True, True) instead.
    ''' </summary>
    Private Sub ctrWizard_Descrizione1_GeneraDescrizione(sender As Object, e As EventArgs) Handles ctrWizard_Descrizione1.GeneraDescrizione
        GeneraDescrizione(False, True)
    End Sub
    ''' <summary>
    ''' The structures control signals it is ready, which re-enables the wizard and, in edit mode,
    ''' reads the current bridge again; RunWorkerCompleted does the same two steps.
    ''' </summary>
    Private Sub ctrWizard_Strutture1_Pronto(sender As Object, e As EventArgs) Handles ctrWizard_Strutture1.Pronto
        On Error Resume Next

        pStabile = True
        Wizard1.Enabled = True
        If Modifica Then
            LeggiPonteattuale()
        End If
        Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' After the plasters are refreshed, the beam control gets the layers of the main structure.
    ''' Its start length is Spessore / 10, so a Spessore of 300 gives 30, and its offset is the
    ''' current Compenetrazione.
    ''' </summary>
    Private Sub ctrWizard_Strutture1_AggiornaIntonaci(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrWizard_Strutture1.AggiornaIntonaci
        AggiornaIntonaci()
        If Not ctrWizard_Trave1 Is Nothing Then
            ' Only positive ids are looked up, so -1 (nothing chosen) and other negative codes
            ' leave the beam unchanged.
            If ctrWizard_Strutture1.Id1 > 0 Then
                Dim op As New Opaca
                op = Globale.leOpache(ctrWizard_Strutture1.Id1)
                ctrWizard_Trave1.SetStratiParete(op)
                ctrWizard_Trave1.LtravePartenza = op.Spessore / 10
                ctrWizard_Trave1.LtravePartenzaOffset = ctrWizard_Strutture1.Compenetrazione
            End If
        End If

    End Sub

    ''' <summary>
    ''' The secondary structure (Id2) feeds two controls: for the beam it is the slab layers, and
    ''' for the balcony it is the wall layers. Each is updated only if it exists, and nothing
    ''' happens while Id2 is 0 or negative.
    ''' </summary>
    Private Sub ctrWizard_Strutture1_SelezionataStrutturaSecondaria(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrWizard_Strutture1.SelezionataStrutturaSecondaria
        On Error Resume Next
        If (Not ctrWizard_Trave1 Is Nothing OrElse Not ctrWizard_Balcone1 Is Nothing) AndAlso ctrWizard_Strutture1.Id2 > 0 Then
            Dim op As New Opaca
            op = Globale.leOpache(ctrWizard_Strutture1.Id2)
            If Not ctrWizard_Trave1 Is Nothing Then
                ctrWizard_Trave1.SetStratiSolaio(op)
                ctrWizard_Trave1.LtravePartenzaOffset = ctrWizard_Strutture1.Compenetrazione
            End If
            If Not ctrWizard_Balcone1 Is Nothing Then
                ctrWizard_Balcone1.SetStratiParete(op)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps the beam offset equal to the structure's Compenetrazione every time that value
    ''' changes.
    ''' </summary>
    Private Sub ctrWizard_Strutture1_CompenetrazioneModificata(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrWizard_Strutture1.CompenetrazioneModificata
        If Not ctrWizard_Trave1 Is Nothing Then
            ctrWizard_Trave1.LtravePartenzaOffset = ctrWizard_Strutture1.Compenetrazione
        End If
    End Sub
    ''' <summary>
    ''' The description control is created before its page shows. A new bridge gets a generated
    ''' description, while in Modifica the stored one is left untouched.
    ''' </summary>
    Private Sub WizardPageNote_BeforePageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs) Handles WizardPageNote.BeforePageDisplayed
        On Error Resume Next
        creaControllo_Descrizione()
        If Not Modifica Then
            GeneraDescrizione(True, True)
        End If
    End Sub

    ''' <summary>
    ''' Id1 = -10 together with Id3 of -10 or 0 is refused with a message, and the page does not
    ''' open.
    ''' </summary>
    Private Sub WizardPageTerreno_BeforePageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs) Handles WizardPageTerreno.BeforePageDisplayed
        On Error Resume Next
        If (ctrWizard_Strutture1.Id1 = -10 And ctrWizard_Strutture1.Id3 = -10) Or (ctrWizard_Strutture1.Id1 = -10 And ctrWizard_Strutture1.Id3 = 0) Then
            MsgBox(My.Resources.String19, vbInformation, My.Resources.Attenzione)
            e.Cancel = True
        Else
            ' The ground height is asked only when Id1 is not -10 and Id3 is not negative; for
            ' example, Id1 = 5 with Id3 = -10 gives ChiediHTerreno(False), and Id1 = -10 with Id3
            ' = 3 passes the check above and also gives False.
            If (ctrWizard_Strutture1.Id1 <> -10 AndAlso Not ctrWizard_Strutture1.Id3 < 0) Then
                ctrWizard_Terreno1.ChiediHTerreno(True)
            Else
                ctrWizard_Terreno1.ChiediHTerreno(False)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs after the page is visible: it redraws both structure previews, then the balcony preview
    ''' if that control exists, and refreshes the plasters last.
    ''' </summary>
    Private Sub WizardPageStrutturaPrincipale_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPageStrutturaPrincipale.AfterPageDisplayed
        On Error Resume Next
        ctrWizard_Strutture1.AnteprimaStruttura_uno()
        ctrWizard_Strutture1.AnteprimaStruttura_due()
        If Not ctrWizard_Balcone1 Is Nothing Then
            ctrWizard_Balcone1.AnteprimaStruttura()
        End If
        AggiornaIntonaci()
    End Sub
    ''' <summary>
    ''' pEsci keeps this handler from running again while it is active and blocks page changes in
    ''' Wizard1_WizardPageChanging. Each path that leaves the handler resets it to False; the other
    ''' checks only set e.Cancel and fall through.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        If pEsci Then Exit Sub
        pEsci = True

        If WizardPageArchetipi.IsSelected Then
            ' The three nested tests together cover all 14 archetype buttons, the same set the
            ' archetype handler listens to, so the message appears only when none of them is
            ' checked.
            If Not btnPareteConPilastro.Checked And Not btnAngoloSporgente.Checked _
                And Not btnCompluvioDispluvio.Checked And Not btnAngoloDiverso.Checked _
                And Not btnPareteDiversa.Checked And Not btnPareteCoperturaPiana.Checked Then

                If Not btnPareteConSolaio.Checked And Not btnPareteCopertura.Checked _
                                And Not btnPareteInterna.Checked Then

                    If Not btnPareteSerramentoCassonetto.Checked And Not btnPareteSerramento.Checked _
                        And Not btnPavimentoSuTerreno.Checked And Not btnSolaioBalcone.Checked _
                        And Not btnVelux.Checked Then

                        MsgBox(My.Resources.Non_hai_selezionato_il_tipo_di, MsgBoxStyle.Information, My.Resources.Attenzione)
                        e.Cancel = True
                        pEsci = False
                        Exit Sub
                    End If


                End If


            End If


            ' Runs only once an archetype is known, so the form is set up for the chosen case
            ' before the next page.
            SettaForm()
        End If


        If WizardPageSerramento.IsSelected Then
            ' A glass must be chosen; an IdVetro of 0 or below keeps the user on the page.
            If ctrWizard_Serramento1.IdVetro <= 0 Then
                MsgBox(My.Resources.Non_hai_selezionato_il_vetro, MsgBoxStyle.Information, My.Resources.Attenzione)
                e.Cancel = True
            End If

        End If

        If WizardPageSerramentoScelta.IsSelected Then
            ' Copies the chosen window type into the window control before its page shows; only
            ' Tipo 2 makes the ArchiTrave option visible, and the pictures are redrawn for the
            ' type.
            ctrWizard_Serramento1.Tipo = ctrWizard_TipoSerramento1.Tipo
            ctrWizard_Serramento1.ArchiTraveVisibile(ctrWizard_TipoSerramento1.Tipo = 2)
            ctrWizard_Serramento1.ImmaginiSerramento()
        End If

        If WizardPageStrutturaPrincipale.IsSelected Then
            ' The same Controlla check also guards Finish, so an invalid structure cannot be
            ' completed from either button.
            If Not Controlla() Then
                e.Cancel = True
            End If


        End If

        If WizardPageBalcone.IsSelected Then
            If Not ControllaBalcone() Then
                e.Cancel = True
            End If
        End If

        If WizardPageDimensioniStruttura.IsSelected Then
            ' For pillar or protruding corner, the insulation page is removed when
            ' ctrWizard_Pilastro1.Pilastro is False or one of the listed archetypes is checked.
            ' Otherwise it is put back at position 3. The Contains checks stop it from being
            ' inserted twice or removed when it is not there.
            If btnPareteConPilastro.Checked OrElse btnAngoloSporgente.Checked Then
                If Not ctrWizard_Pilastro1.Pilastro Or btnPareteCoperturaPiana.Checked Or btnPareteConSolaio.Checked Or btnSolaioBalcone.Checked Or btnPareteCopertura.Checked Then
                    If Wizard1.WizardPages.Contains(WizardPageIsolamentoStruttura) Then
                        Wizard1.WizardPages.Remove(WizardPageIsolamentoStruttura)
                    End If
                Else
                    If Not Wizard1.WizardPages.Contains(WizardPageIsolamentoStruttura) Then
                        Wizard1.WizardPages.Insert(3, WizardPageIsolamentoStruttura)
                    End If
                End If
            End If

        End If

        pEsci = False
    End Sub
    ''' <summary>
    ''' Runs after the structure page is shown. Any list still at -1 (no choice) gets its first
    ''' structure, and choices already made are kept.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged
        On Error Resume Next
        If e.NewPage Is WizardPageStrutturaPrincipale Then
            If ctrWizard_Strutture1.Id1 = -1 Then
                ctrWizard_Strutture1.selezionaprimastruttura(True)
            End If
            If ctrWizard_Strutture1.Id2 = -1 Then
                ctrWizard_Strutture1.selezionaprimastruttura(False)
            End If
            If Not ctrWizard_Balcone1 Is Nothing Then
                If ctrWizard_Balcone1.Id1 = -1 Then
                    ctrWizard_Balcone1.selezionaprimastruttura()
                End If
            End If
            If Not ctrWizard_CoperturaPiana1 Is Nothing Then
                If ctrWizard_CoperturaPiana1.Id1 = -1 Then
                    ctrWizard_CoperturaPiana1.selezionaprimastruttura()
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Finish validates with Controlla; only when that passes is the bridge built and the form
    ''' closed with OK.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        On Error Resume Next
        If WizardPageStrutturaPrincipale.IsSelected Then

        End If
        If Not Controlla() Then
            e.Cancel = True
        Else
            ' Finish before the conditions page was shown: the page is made as when it shows, so
            ' Crea reads its own values.
            If ctrWizard_cc1 Is Nothing Then Wizard1_WizardPageChanging(Wizard1, New DevComponents.DotNetBar.WizardCancelPageChangeEventArgs(Wizard1.SelectedPage, WizardPageCC, DevComponents.DotNetBar.eWizardPageChangeSource.Code))
            ' Crea runs before the form closes, so the caller finds the result ready once the
            ' dialog returns OK.
            Crea()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Closes with Cancel and creates nothing.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' On the archetype page the help is a message only. On any other page the PDF name is picked
    ''' by archetype and appended to the base path; if no archetype matches, the base path is opened
    ''' on its own.
    ''' </summary>
    Private Sub Wizard1_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.HelpButtonClick

        On Error Resume Next
        Dim sSourcePath As String = "https://guide.example/help/pontifem/"

        If WizardPageArchetipi.IsSelected Then
            MsgBox(My.Resources.Seleziona_la_tipologia_di_pont, MsgBoxStyle.Information, My.Resources.Aiuto)
        Else

            Dim strLin As String = ""
            If btnPareteConPilastro.Checked Then
                strLin = "Tutorial di ponti termici FEM - Pilastro Parete.pdf"
            Else
                If btnVelux.Checked Then
                    strLin = "Tutorial di ponti termici FEM - Lucernario.pdf"
                Else
                    If btnAngoloSporgente.Checked Then
                        strLin = "Tutorial di ponti termici FEM - Angolo fra pareti.pdf"
                    Else
                        If btnPareteCoperturaPiana.Checked Then
                            strLin = "Tutorial di ponti termici FEM - Parete - copertura piana.pdf"
                        Else
                            If btnSolaioBalcone.Checked Then
                                strLin = "Tutorial di ponti termici FEM - Parete - solaio balcone.pdf"
                            Else
                                If btnPareteConSolaio.Checked Then
                                    strLin = "Tutorial di ponti termici FEM - Parete - solaio.pdf"
                                Else
                                    If btnPareteCopertura.Checked Then
                                        strLin = "Tutorial di ponti termici FEM - Parete - copertura inclinata.pdf"
                                    Else
                                        If btnPareteInterna.Checked Then
                                            strLin = "Tutorial di ponti termici FEM - Parete esterna Parete interna.pdf"
                                        Else
                                            If btnPareteSerramento.Checked Then
                                                strLin = "Tutorial di ponti termici FEM - Serramento.pdf"
                                            Else
                                                If btnPareteSerramentoCassonetto.Checked Then
                                                    strLin = "Tutorial di ponti termici FEM - Cassonetto.pdf"
                                                Else
                                                    If btnPavimentoSuTerreno.Checked Then
                                                        strLin = "Tutorial di ponti termici FEM - Pavimento su terreno.pdf"
                                                    Else
                                                        If btnCompluvioDispluvio.Checked Then
                                                            strLin = "Tutorial di ponti termici FEM - Displuvio.pdf"
                                                        Else
                                                            If btnPareteDiversa.Checked Then
                                                                strLin = "Tutorial di ponti termici FEM - Pareti Diverse.pdf"
                                                            Else
                                                                If btnAngoloDiverso.Checked Then
                                                                    strLin = "Tutorial di ponti termici FEM - Angolo fra pareti diverse.pdf"
                                                                End If
                                                            End If

                                                        End If
                                                    End If

                                                End If

                                            End If

                                        End If

                                    End If


                                End If

                            End If

                        End If


                    End If

                End If

            End If

            sSourcePath = sSourcePath & strLin
            Dim blnveloriva As Boolean = True
            Dim sPiva As String = ""
            ' The PDF is opened only when ConnessoInternet returns True, and the handler then
            ' ends; with no connection, the messages below are shown instead.
            If TERMOLOG.Strumenti.Programma.ConnessoInternet(blnveloriva, sPiva) Then
                If sSourcePath <> "" Then
                    Process.Start(sSourcePath)
                    Exit Sub
                End If
            End If

            ' The offline help depends on the page and then on the archetype; some archetypes
            ' share the same text, such as pillar and protruding corner, or balcony slab and flat
            ' roof.
            If WizardPageStrutturaPrincipale.IsSelected Then
                If btnPareteConPilastro.Checked Then
                    MsgBox(My.Resources.Seleziona_la_struttura_della_p, MsgBoxStyle.Information, My.Resources.Aiuto)
                Else
                    If btnAngoloSporgente.Checked Then
                        MsgBox(My.Resources.Seleziona_la_struttura_della_p, MsgBoxStyle.Information, My.Resources.Aiuto)
                    Else
                        If btnSolaioBalcone.Checked Or btnPareteCoperturaPiana.Checked Then
                            MsgBox(My.Resources.Seleziona_la_struttura_della_p0, MsgBoxStyle.Information, My.Resources.Aiuto)
                        Else
                            If btnPareteConSolaio.Checked Then
                                MsgBox(My.Resources.Seleziona_la_struttura_della_p0, MsgBoxStyle.Information, My.Resources.Aiuto)
                            Else
                                If btnPareteCopertura.Checked Then
                                    MsgBox(My.Resources.Seleziona_la_struttura_della_p1, MsgBoxStyle.Information, My.Resources.Aiuto)
                                Else
                                    If btnPareteInterna.Checked Then
                                        MsgBox(My.Resources.Seleziona_la_struttura_della_p2, MsgBoxStyle.Information, My.Resources.Aiuto)
                                    Else
                                        If btnPareteSerramento.Checked Then
                                            MsgBox(My.Resources.Seleziona_la_struttura_della_p3, MsgBoxStyle.Information, My.Resources.Aiuto)
                                        Else
                                            If btnPareteSerramentoCassonetto.Checked Then
                                                MsgBox(My.Resources.Seleziona_la_struttura_della_p3, MsgBoxStyle.Information, My.Resources.Aiuto)
                                            Else
                                                If btnPavimentoSuTerreno.Checked Then
                                                    MsgBox(My.Resources.Seleziona_la_struttura_della_p4, MsgBoxStyle.Information, My.Resources.Aiuto)
                                                Else
                                                    If btnCompluvioDispluvio.Checked Then
                                                        MsgBox(My.Resources.Seleziona_la_struttura_della_c, MsgBoxStyle.Information, My.Resources.Aiuto)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            If WizardPageDimensioniStruttura.IsSelected Then
                If btnPareteConPilastro.Checked Then
                    MsgBox(My.Resources.In_questa_sezione_dello_wizard, MsgBoxStyle.Information, My.Resources.Aiuto)
                Else
                    If btnAngoloSporgente.Checked Then
                        MsgBox(My.Resources.In_questa_sezione_dello_wizard0, MsgBoxStyle.Information, My.Resources.Aiuto)
                    Else
                        If btnSolaioBalcone.Checked Or btnPareteCoperturaPiana.Checked Then
                            MsgBox(My.Resources.In_questa_sezione_dello_wizard1, MsgBoxStyle.Information, My.Resources.Aiuto)
                        Else
                            If btnPareteConSolaio.Checked Then
                                MsgBox(My.Resources.In_questa_sezione_dello_wizard2, MsgBoxStyle.Information, My.Resources.Aiuto)
                            End If
                        End If
                    End If
                End If


            End If
            If WizardPageIsolamentoStruttura.IsSelected Then
                If btnPareteConPilastro.Checked Then
                    MsgBox(My.Resources.In_questa_sezione_dello_wizard3, MsgBoxStyle.Information, My.Resources.Aiuto)
                Else
                    If btnAngoloSporgente.Checked Then
                        MsgBox(My.Resources.In_questa_sezione_dello_wizard3, MsgBoxStyle.Information, My.Resources.Aiuto)
                    End If
                End If
            End If
            If WizardPageBalcone.IsSelected Then

                MsgBox(My.Resources.Specificare_la_stratigrafia_de, MsgBoxStyle.Information, My.Resources.Aiuto)
            End If
            If WizardPageCC.IsSelected Then

                MsgBox(My.Resources.Condizioni_al_contorno_selezio, MsgBoxStyle.Information, My.Resources.Aiuto)
            End If
            If WizardPageCopertura.IsSelected Then

                MsgBox(My.Resources.Seleziona_l_angolo_di_inclinaz &
                       vbCrLf & My.Resources.Puoi_anche_specificare_la_pres,
                            MsgBoxStyle.Information, My.Resources.Aiuto)
            End If
            If WizardPageNote.IsSelected Then

                MsgBox(My.Resources.Digita_il_nome_del_ponte_termi &
                       vbCrLf & My.Resources.Puoi_anche_specificare_la_pres,
                            MsgBoxStyle.Information,
                    My.Resources.Aiuto)
            End If
            If WizardPageSerramento.IsSelected Then

                MsgBox(My.Resources.Specifica_i_parametri_che_defi &
                       vbCrLf & My.Resources.Puoi_anche_specificare_la_pres,
                            MsgBoxStyle.Information,
                   My.Resources.Aiuto)
            End If
            If WizardPageTerreno.IsSelected Then

                MsgBox(My.Resources.Specifica_i_parametri_che_defi0 &
                       vbCrLf & My.Resources.Puoi_anche_specificare_la_pres,
                       MsgBoxStyle.Information,
                    My.Resources.Aiuto)
            End If


        End If


    End Sub


    ''' <summary>
    ''' Runs on a worker thread, so it only fills the two list fields; an error there is skipped,
    ''' and the fields keep whatever they held before.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        leOpache = Globale.getListaOpache()
        iMateriali = Globale.getListaMateriali()

    End Sub



    ''' <summary>
    ''' Runs back on the form's thread once loading ends. The structures control gets the database
    ''' name, the opaque list and the project before LeggiPonteattuale runs in edit mode. Then the
    ''' wizard is enabled and the wait panel is hidden.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        pStabile = True
        ctrWizard_Strutture1.nomeDB = nomeDB
        ctrWizard_Strutture1.pOpache = leOpache
        ctrWizard_Strutture1.ProgettoCorrente = ProgettoCorrente
        If Modifica Then
            LeggiPonteattuale()
        End If
        Wizard1.Enabled = True
        PanelWait.Visible = False
        Cursor = Cursors.Arrow

    End Sub

End Class
