' Drives the input wizard of this form, where one page at a time is shown inside
' PanelInputInterno2 and each page control is created the first time it is needed. A tab click
' marks its button active, sets CtrStepper1.nStep and pLastPannello, then calls
' CtrStepper1_GoToStep. That method hides every page, creates and loads the one for the step,
' stores it in ctrOggetto, makes it visible and calls its sistema and Pannello_Cambia. The back
' events of the pages and the calculation page's GoToTab event go through btnTabDati_Click, so
' every page change follows that same path. Shared state is ctrOggetto (the current page),
' pLastPannello (zero-based page index, read by the resize layout), pMaiCalcolato and pnocalcolo;
' a file-command overlay and a help flag file are handled at the end.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.IO
Imports RensaTra
Imports System.Linq
Partial Public Class frmMAIN
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Each page's Indietro event moves to the page one step earlier: structures to main data,
    ''' dispersions to structures, generators to dispersions, rooms to generators, terminals to
    ''' rooms, calculation to terminals. The target page is shown here and then btnTabDati_Click is
    ''' called for its tab. That call sets the stepper and runs CtrStepper1_GoToStep, so the same
    ''' page is selected and loaded a second time there.
    ''' </summary>
    Private Sub ctrDatiPrincipali1_Indietro(sender As Object, e As System.EventArgs) Handles ctrInputDatiStrutture1.Indietro, _
             ctrInputDatiDispersioni1.Indietro, _
             ctrInputLocali.Indietro, _
             ctrInputGeneratori.Indietro, _
             ctrInputTerminali.Indietro, _
             ctrOutputCalcolo.Indietro
        SpegniTutto()

        ' Select Case on True runs the first Case whose Boolean expression is True, so each Case
        ' tests which control raised the event.
        Dim modo As Boolean = True
        Select Case modo
            Case sender Is ctrInputDatiStrutture1
                ' Main data needs no CreaControllo call; ctrInputDatiPrincipali is used as it
                ' stands.
                ctrInputDatiPrincipali.BringToFront()
                ctrOggetto = ctrInputDatiPrincipali
                pLastPannello = 0
                btnTabDati_Click(btnTabDati, EventArgs.Empty)
            Case sender Is ctrInputDatiDispersioni1
                CreaControllo(Of ctrStruttureNew)(ctrInputDatiStrutture1)
                ctrInputDatiStrutture1.BringToFront()
                ctrOggetto = ctrInputDatiStrutture1
                pLastPannello = 1
                btnTabDati_Click(btnTabStrutture, EventArgs.Empty)

            Case sender Is ctrInputGeneratori
                ' The dispersions page has its structure list refreshed and its contents cleared
                ' on each return, so it reflects edits made on the structures page.
                CreaControllo(Of ctrDispersioniGriglia)(ctrInputDatiDispersioni1)
                ctrInputDatiDispersioni1.AggiornaStrutture()
                ctrInputDatiDispersioni1.Pulisci()
                ctrInputDatiDispersioni1.BringToFront()
                ctrOggetto = ctrInputDatiDispersioni1
                pLastPannello = 2
                btnTabDati_Click(btnTabInvolucro, EventArgs.Empty)
            Case sender Is ctrInputLocali
                CreaControllo(Of ctrWizardImpianti_Centrale)(ctrInputGeneratori)
                ctrInputGeneratori.BringToFront()
                ctrInputGeneratori.New_Load()

                ctrOggetto = ctrInputGeneratori
                pLastPannello = 3
                btnTabDati_Click(btnTabPDC, EventArgs.Empty)
            Case sender Is ctrInputTerminali
                CreaControllo(Of ctrLocali)(ctrInputLocali)
                ctrInputLocali.New_Load()
                ctrInputLocali.BringToFront()
                ctrOggetto = ctrInputLocali
                pLastPannello = 4
                btnTabDati_Click(btnTabProfili, EventArgs.Empty)
            Case sender Is ctrOutputCalcolo
                CreaControllo(Of ctrWizardImpianti_Terminali)(ctrInputTerminali)
                ctrInputTerminali.BringToFront()
                ctrInputTerminali.New_load()
                ctrOggetto = ctrInputTerminali
                pLastPannello = 5

                btnTabDati_Click(btnTabTerminali, EventArgs.Empty)
            ' For a sender not listed, ctrOggetto keeps its previous page, and the lines below
            ' show that page again after SpegniTutto hid it.
            Case Else
        End Select
        ctrOggetto.visible = True
        ' DoEvents lets the newly visible page process pending layout and paint messages before
        ' sistema runs on it.
        System.Windows.Forms.Application.DoEvents()
        ctrOggetto.sistema()

        Pannello_Cambia()
    End Sub
    ''' <summary>
    ''' Hides every child of PanelInputInterno2 except ctrStepper instances, so the stepper stays on
    ''' screen while pages switch. On Error Resume Next makes a failing child skip to the next
    ''' statement instead of stopping the loop.
    ''' </summary>
    Private Sub SpegniTutto()
        On Error Resume Next
        For k = 0 To PanelInputInterno2.Controls.Count - 1
            If TypeOf (PanelInputInterno2.Controls(k)) Is ctrStepper Then Continue For
            PanelInputInterno2.Controls(k).Visible = False
        Next
    End Sub
    ''' <summary>
    ''' Clears the page fields, which makes the next CreaControllo call for each page build a new
    ''' instance. The old controls are not removed from PanelInputInterno2.Controls by this method.
    ''' </summary>
    Private Sub DistruggiTutto()
        On Error Resume Next
        If Not (ctrInputDatiStrutture1 Is Nothing) Then
            ctrInputDatiStrutture1 = Nothing
        End If
        If Not ctrInputDatiDispersioni1 Is Nothing Then
            ctrInputDatiDispersioni1 = Nothing
        End If
        If Not ctrInputLocali Is Nothing Then
            ctrInputLocali = Nothing
        End If
        If Not ctrInputGeneratori Is Nothing Then
            ctrInputGeneratori = Nothing
        End If
        If Not ctrInputTerminali Is Nothing Then
            ctrInputTerminali = Nothing
        End If
        If Not ctrOutputCalcolo Is Nothing Then
            ctrOutputCalcolo = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Creates a page only when the field passed in is Nothing. obj is only tested for Nothing; the
    ''' field to assign is picked by matching the lowercased full name of T. For example, T =
    ''' ctrLocali gives "pdc.ctrlocali", so ctrInputLocali is created, docked to fill, added to the
    ''' panel and loaded. A T outside the PDC namespace matches no Case, and nothing is created.
    ''' </summary>
    Private Sub CreaControllo(Of T)(obj As Object)
        If Not (obj Is Nothing) Then Return
        Dim modo As Boolean = True

        Select Case modo
            Case (GetType(T).ToString.ToLower = "pdc.ctrcalcolo")
                ctrOutputCalcolo = New ctrCalcolo()
                ctrOutputCalcolo.Dock = DockStyle.Fill
                PanelInputInterno2.Controls.Add(ctrOutputCalcolo)
                ' folderTemp is assigned before New_Load so the page already has the temporary
                ' folder while it loads.
                ctrOutputCalcolo.folderTemp = TERMOLOG.Archivi.ClGlobal.folderTemp
                ctrOutputCalcolo.New_Load()
            Case (GetType(T).ToString.ToLower = "pdc.ctrdispersionigriglia")
                ctrInputDatiDispersioni1 = New ctrDispersioniGriglia()
                ctrInputDatiDispersioni1.Dock = DockStyle.Fill
                PanelInputInterno2.Controls.Add(ctrInputDatiDispersioni1)
                ctrInputDatiDispersioni1.New_Load()
            Case (GetType(T).ToString.ToLower = "pdc.ctrstrutturenew")
                ctrInputDatiStrutture1 = New ctrStruttureNew()
                ctrInputDatiStrutture1.Dock = DockStyle.Fill
                PanelInputInterno2.Controls.Add(ctrInputDatiStrutture1)
                ctrInputDatiStrutture1.New_Load()
            Case (GetType(T).ToString.ToLower = "pdc.ctrlocali")
                ctrInputLocali = New ctrLocali()
                ctrInputLocali.Dock = DockStyle.Fill
                PanelInputInterno2.Controls.Add(ctrInputLocali)
                ctrInputLocali.New_Load()
            Case (GetType(T).ToString.ToLower = "pdc.ctrwizardimpianti_centrale")
                ctrInputGeneratori = New ctrWizardImpianti_Centrale()
                ctrInputGeneratori.Dock = DockStyle.Fill
                PanelInputInterno2.Controls.Add(ctrInputGeneratori)
                ctrInputGeneratori.New_Load()
            Case (GetType(T).ToString.ToLower = "pdc.ctrwizardimpianti_terminali")
                ctrInputTerminali = New ctrWizardImpianti_Terminali()
                ctrInputTerminali.Dock = DockStyle.Fill
                PanelInputInterno2.Controls.Add(ctrInputTerminali)
                ctrInputTerminali.New_load()
        End Select


    End Sub

    ''' <summary>
    ''' Keeps the back and forward buttons on the left and right edges of PanelInput, centred
    ''' vertically. The Double result of / is converted to Integer on assignment; with a panel
    ''' height of 400 and a button height of 50, Top is 200 - 25 = 175.
    ''' </summary>
    Private Sub frmMAIN_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize

        On Error Resume Next
        btnIndietro.Left = 0
        btnIndietro.Top = PanelInput.Height / 2 - btnIndietro.Height / 2
        ' The back button is hidden on the first page, where pLastPannello is 0.
        btnIndietro.Visible = pLastPannello > 0

        btnAvanti.Left = PanelInput.Width - btnAvanti.Width
        btnAvanti.Top = PanelInput.Height / 2 - btnAvanti.Height / 2
        btnAvanti.Visible = True
    End Sub

    ''' <summary>
    ''' Forwards the arrow buttons to the current page's own goback and goforward, so the page
    ''' decides what back and forward mean. On Error Resume Next ignores the click if ctrOggetto is
    ''' Nothing or lacks the member.
    ''' </summary>
    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click, _
       btnAvanti.Click
        On Error Resume Next
        Select Case True

            Case sender Is btnIndietro
                ctrOggetto.goback()

            Case sender Is btnAvanti
                ctrOggetto.goforward()

            Case Else

        End Select
    End Sub


    ''' <summary>
    ''' The step number is read from CtrStepper1.nStep, not from sender; btnTabDati_Click calls this
    ''' method with Nothing.
    ''' </summary>
    Private Sub CtrStepper1_GoToStep(sender As System.Object, e As System.EventArgs) Handles CtrStepper1.GoToStep
        Dim n As Integer = CtrStepper1.nStep

        SpegniTutto()

        ' Step 7 is the calculation page, which uses a silver background;
        ' ctrOutputCalcolo_VisibleChanged sets the same colours.
        If n = 7 Then
            PanelInputInterno2.BackColor = Color.Silver
        Else
            PanelInputInterno2.BackColor = Color.White
        End If

        Dim modo As Boolean = True

        Select Case modo

            Case n = 1
                ctrInputDatiPrincipali.BringToFront()
                ctrOggetto = ctrInputDatiPrincipali
                pLastPannello = 0

            Case n = 2
                CreaControllo(Of ctrStruttureNew)(ctrInputDatiStrutture1)
                ctrInputDatiStrutture1.BringToFront()
                ctrOggetto = ctrInputDatiStrutture1
                pLastPannello = 1
            ' This step leaves pLastPannello unchanged. When reached through btnTabDati_Click it
            ' already holds 2, set there as nStep - 1.
            Case n = 3
                CreaControllo(Of ctrDispersioniGriglia)(ctrInputDatiDispersioni1)
                ctrInputDatiDispersioni1.AggiornaStrutture()
                ctrInputDatiDispersioni1.Pulisci()
                ctrInputDatiDispersioni1.BringToFront()
                ' The structure selector is reset and reloaded on every entry to this step.
                ctrInputDatiDispersioni1.CtrSelettoreStrutture1.Reset()
                ctrInputDatiDispersioni1.CtrSelettoreStrutture1.New_Load()
                ctrOggetto = ctrInputDatiDispersioni1
            Case n = 4
                CreaControllo(Of ctrWizardImpianti_Centrale)(ctrInputGeneratori)
                ctrInputGeneratori.New_Load()
                ctrInputGeneratori.BringToFront()

                ctrOggetto = ctrInputGeneratori
                pLastPannello = 3
            Case n = 5
                CreaControllo(Of ctrLocali)(ctrInputLocali)
                ctrInputLocali.New_Load()
                ctrInputLocali.BringToFront()
                ctrOggetto = ctrInputLocali
                pLastPannello = 4
            Case n = 6
                CreaControllo(Of ctrWizardImpianti_Terminali)(ctrInputTerminali)
                ctrInputTerminali.BringToFront()
                ctrInputTerminali.New_load()
                ctrOggetto = ctrInputTerminali
                pLastPannello = 5


            ' Global variables are prepared before the calculation page works with them. The
            ' calculation runs only when pnocalcolo is False and Abilitazione_Test returns False;
            ' when the test returns True, a demo message is shown instead.
            Case n = 7
                CreaControllo(Of ctrCalcolo)(ctrOutputCalcolo)
                ctrOutputCalcolo.BringToFront()

                PreparaVariabiliGlobali()

                ctrOutputCalcolo.Visible = True

                If Not pnocalcolo Then
                    If Not Abilitazione_Test() Then
                        ' pMaiCalcolato is True until the Calcolato event arrives, and it is
                        ' passed to every run of the calculation.
                        ctrOutputCalcolo.Calcolo(pMaiCalcolato)
                    Else
                        Programma.MessaggioDEMO("")
                    End If
                End If

                ctrOggetto = ctrOutputCalcolo
                pLastPannello = 6
            ' A step outside 1 to 7 leaves ctrOggetto as it was, and that page is shown again
            ' below.
            Case Else

        End Select


        ctrOggetto.visible = True
        System.Windows.Forms.Application.DoEvents()
        ctrOggetto.sistema()
        Pannello_Cambia()
    End Sub

    ''' <summary>
    ''' Handles every tab except File and Aiuto. It first resets all tab buttons to the inactive
    ''' grey, sets their Tag to False and hides their panels. It then marks the clicked tab: white
    ''' colour, Tag True and panel visible. The Tag value is what the MouseEnter and MouseLeave
    ''' handlers use to leave the active tab alone.
    ''' </summary>
    Private Sub btnTabDati_Click(sender As Object, e As EventArgs) Handles _
          btnTabDati.Click, _
          btnTabStrutture.Click, _
          btnTabInvolucro.Click, _
          btnTabPDC.Click, _
          btnTabProfili.Click, _
          btnTabTerminali.Click, _
          btnTabCalcolo.Click, _
          btnTabStampa.Click


        Dim activecolor As Color = Color.White
        Dim inactivecolor As Color = Color.FromArgb(240, 240, 240)

        btnTabFile.BackColor = inactivecolor
        btnTabFile.Tag = False
        pnlTabFile.Visible = False

        btnTabDati.BackColor = inactivecolor
        btnTabDati.Tag = False
        pnlTabDati.Visible = False

        btnTabStrutture.BackColor = inactivecolor
        btnTabStrutture.Tag = False
        pnlTabStrutture.Visible = False

        btnTabInvolucro.BackColor = inactivecolor
        btnTabInvolucro.Tag = False
        pnlTabInvolucro.Visible = False

        btnTabPDC.BackColor = inactivecolor
        btnTabPDC.Tag = False
        pnlTabPDC.Visible = False

        btnTabProfili.BackColor = inactivecolor
        btnTabProfili.Tag = False
        pnlTabProfili.Visible = False

        btnTabTerminali.BackColor = inactivecolor
        btnTabTerminali.Tag = False
        pnlTabTerminali.Visible = False


        btnTabCalcolo.BackColor = inactivecolor
        btnTabCalcolo.Tag = False
        pnlTabCalcolo.Visible = False

        btnTabStampa.BackColor = inactivecolor
        btnTabStampa.Tag = False
        pnlTabStampa.Visible = False

        ' The help button is only recoloured; it has no Tag or panel to reset.
        btnTabAiuto.BackColor = inactivecolor


        ' ModificaPendente runs before the new step is chosen.
        ModificaPendente()

        Dim modo As Boolean = True
        Select Case modo

            Case sender Is btnTabDati
                btnTabDati.BackColor = activecolor
                btnTabDati.Tag = True
                pnlTabDati.Visible = True
                CtrStepper1.nStep = 1


            Case sender Is btnTabStrutture
                btnTabStrutture.BackColor = activecolor
                btnTabStrutture.Tag = True
                pnlTabStrutture.Visible = True
                CtrStepper1.nStep = 2

            Case sender Is btnTabInvolucro
                btnTabInvolucro.BackColor = activecolor
                btnTabInvolucro.Tag = True
                pnlTabInvolucro.Visible = True

                CtrStepper1.nStep = 3

            Case sender Is btnTabPDC
                btnTabPDC.BackColor = activecolor
                btnTabPDC.Tag = True
                pnlTabPDC.Visible = True
                CtrStepper1.nStep = 4


            Case sender Is btnTabProfili
                btnTabProfili.BackColor = activecolor
                btnTabProfili.Tag = True
                pnlTabProfili.Visible = True
                CtrStepper1.nStep = 5

            Case sender Is btnTabTerminali
                btnTabTerminali.BackColor = activecolor
                btnTabTerminali.Tag = True
                pnlTabTerminali.Visible = True
                CtrStepper1.nStep = 6

            Case sender Is btnTabCalcolo
                btnTabCalcolo.BackColor = activecolor
                btnTabCalcolo.Tag = True
                pnlTabCalcolo.Visible = True
                CtrStepper1.nStep = 7

            ' Printing is not a wizard step. It prepares the globals and shows the print dialog.
            ' On OK it opens relazionepdc.docx from the temporary folder with its associated
            ' program, but only if that file exists. The Return calls skip the step change, so the
            ' current page stays on screen while the Stampa tab is highlighted.
            Case sender Is btnTabStampa
                btnTabStampa.BackColor = activecolor
                btnTabStampa.Tag = True
                pnlTabStampa.Visible = True

                PreparaVariabiliGlobali()
                Using s As New frmStampa()
                    If s.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim s1 As String = Path.Combine(ClGlobal.folderTemp, "relazionepdc.docx")
                        If Not File.Exists(s1) Then
                            Return
                        End If
                        System.Diagnostics.Process.Start(s1)
                    End If
                End Using
                Return
            ' Any other sender leaves nStep as it was, so the lines below enter the current step
            ' again.
            Case Else

        End Select


        ' pLastPannello is the zero-based form of the step; for example, Profili sets nStep 5,
        ' giving pLastPannello 4.
        pLastPannello = CtrStepper1.nStep - 1
        CtrStepper1_GoToStep(Nothing, EventArgs.Empty)

        ' Only the Involucro tab can show the dispersions help, and only while
        ' Aiuto_getDispersioni returns True.
        If (Not sender Is btnTabInvolucro) Then Return
        If (Aiuto_getDispersioni()) Then
            Dim f As New frmAiutoDispersioni
            f.ShowDialog()
            f.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Hover preview: an inactive tab turns slightly darker and shows its panel. sender is
    ''' late-bound, and a Tag of Nothing converts to False, so a button that was never tagged counts
    ''' as inactive.
    ''' </summary>
    Private Sub btnTabTerminali_MouseEnter(sender As Object, e As EventArgs) Handles _
        btnTabFile.MouseEnter, _
        btnTabDati.MouseEnter, _
        btnTabStrutture.MouseEnter, _
        btnTabInvolucro.MouseEnter, _
        btnTabPDC.MouseEnter, _
        btnTabProfili.MouseEnter, _
        btnTabTerminali.MouseEnter, _
        btnTabCalcolo.MouseEnter, _
        btnTabStampa.MouseEnter

        On Error Resume Next
        If sender.tag Then Return
        sender.BackColor = Color.FromArgb(238, 238, 238)

        Select Case True

            Case sender Is btnTabFile
                pnlTabFile.Visible = True

            Case sender Is btnTabDati
                pnlTabDati.Visible = True

            Case sender Is btnTabStrutture
                pnlTabStrutture.Visible = True

            Case sender Is btnTabInvolucro
                pnlTabInvolucro.Visible = True

            Case sender Is btnTabPDC
                pnlTabPDC.Visible = True

            Case sender Is btnTabProfili
                pnlTabProfili.Visible = True

            Case sender Is btnTabTerminali
                pnlTabTerminali.Visible = True

            Case sender Is btnTabCalcolo
                pnlTabCalcolo.Visible = True

            Case sender Is btnTabStampa
                pnlTabStampa.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' Reverses the hover preview on inactive tabs, restoring the 240 grey used for inactive
    ''' buttons and hiding the panel. The active tab, whose Tag is True, is skipped.
    ''' </summary>
    Private Sub btnTabTerminali_MouseLeave(sender As Object, e As EventArgs) Handles btnTabFile.MouseLeave, _
        btnTabDati.MouseLeave, _
        btnTabStrutture.MouseLeave, _
        btnTabInvolucro.MouseLeave, _
        btnTabPDC.MouseLeave, _
        btnTabProfili.MouseLeave, _
        btnTabTerminali.MouseLeave, _
        btnTabCalcolo.MouseLeave, _
        btnTabStampa.MouseLeave
        On Error Resume Next
        If sender.tag Then Return
        sender.BackColor = Color.FromArgb(240, 240, 240)

        Select Case True

            Case sender Is btnTabFile
                pnlTabFile.Visible = False

            Case sender Is btnTabDati
                pnlTabDati.Visible = False

            Case sender Is btnTabStrutture
                pnlTabStrutture.Visible = False

            Case sender Is btnTabInvolucro
                pnlTabInvolucro.Visible = False

            Case sender Is btnTabPDC
                pnlTabPDC.Visible = False

            Case sender Is btnTabProfili
                pnlTabProfili.Visible = False

            Case sender Is btnTabTerminali
                pnlTabTerminali.Visible = False

            Case sender Is btnTabCalcolo
                pnlTabCalcolo.Visible = False

            Case sender Is btnTabStampa
                pnlTabStampa.Visible = False

        End Select

    End Sub

    ''' <summary>
    ''' Keeps the panel background silver while the calculation page is visible and white otherwise,
    ''' whichever path changed its visibility.
    ''' </summary>
    Private Sub ctrOutputCalcolo_VisibleChanged(sender As Object, e As EventArgs) Handles _
        ctrOutputCalcolo.VisibleChanged

        If ctrOutputCalcolo.Visible Then
            PanelInputInterno2.BackColor = Color.Silver
        Else
            PanelInputInterno2.BackColor = Color.White
        End If

        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub btnFileNuovo_Click(sender As Object, e As EventArgs) Handles btnFileNuovo.Click
        IO_Nuovo(False)
    End Sub

    Private Sub btnFileApri_Click(sender As Object, e As EventArgs) Handles btnFileApri.Click
        Dim s1 As String = ""
        ' An empty path is passed to IO_Apri.
        IO_Apri(s1, False, False)
    End Sub

    ''' <summary>
    ''' Opens the file chosen in frmApriFile, read from its nomefile, and disposes the dialog after
    ''' use. On Error Resume Next means an error skips to the next statement.
    ''' </summary>
    Private Sub btnFileRecenti_Click(sender As Object, e As EventArgs) Handles btnFileRecenti.Click
        On Error Resume Next
        Dim s As New frmApriFile()
        If s.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim s1 As String = s.nomefile
            IO_Apri(s1, False, False)
        End If
        s.Dispose()

    End Sub

    Private Sub btnFileSalva_Click(sender As Object, e As EventArgs) Handles btnFileSalva.Click
        IO_Salva(False, False)
    End Sub

    Private Sub btnFileSalvaConNome_Click(sender As Object, e As EventArgs) Handles btnFileSalvaConNome.Click
        IO_Salva(True, False)
    End Sub

#Region "barra laterale File"

    ''' <summary>
    ''' The full-window file overlay is created once, sized to the form at that moment, and added to
    ''' the form's own Controls. After that it is reloaded and brought to the front on every click.
    ''' </summary>
    Private Sub btnTabFile_Click(sender As Object, e As EventArgs) Handles btnTabFile.Click
        If ctrComandi1 Is Nothing Then

            ctrComandi1 = New ctrComandiFile()
            Me.Controls.Add(ctrComandi1)
            ctrComandi1.Location = New Drawing.Point(0, 0)
            ctrComandi1.Size = New Drawing.Size(Me.Width, Me.Height)

        End If
        ctrComandi1.Visible = True
        ctrComandi1.New_Load()
        ctrComandi1.BringToFront()

    End Sub

    ''' <summary>
    ''' Each overlay command hides the overlay and pumps messages so it disappears first. It then
    ''' raises the matching button's click, so the same handler runs as for a direct click.
    ''' </summary>
    Private Sub ctrComandi1_Apri(sender As Object, e As EventArgs) Handles ctrComandi1.Apri

        ctrComandi1.Visible = False
        System.Windows.Forms.Application.DoEvents()
        btnFileApri.RaiseClick()

    End Sub

    Private Sub ctrComandi1_Nuovo(sender As Object, e As EventArgs) Handles ctrComandi1.Nuovo

        ctrComandi1.Visible = False
        System.Windows.Forms.Application.DoEvents()
        btnFileNuovo.RaiseClick()

    End Sub

    Private Sub ctrComandi1_Salva(sender As Object, e As EventArgs) Handles ctrComandi1.Salva

        ctrComandi1.Visible = False
        System.Windows.Forms.Application.DoEvents()
        btnFileSalva.RaiseClick()
    End Sub

    Private Sub ctrComandi1_Esporta(sender As Object, e As EventArgs) Handles ctrComandi1.Esporta

        ctrComandi1.Visible = False
        System.Windows.Forms.Application.DoEvents()
        IO_Esporta()
    End Sub

    Private Sub ctrComandi1_SalvaConNome(sender As Object, e As EventArgs) Handles ctrComandi1.SalvaConNome

        ctrComandi1.Visible = False
        System.Windows.Forms.Application.DoEvents()
        btnFileSalvaConNome.RaiseClick()
    End Sub

    Private Sub ctrComandi1_Recenti(sender As Object, e As EventArgs) Handles ctrComandi1.Recenti

        ctrComandi1.Visible = False
        System.Windows.Forms.Application.DoEvents()
        btnFileRecenti.RaiseClick()
    End Sub

    ''' <summary>
    ''' The recent file path arrives as sender.ToString. An empty string or a path that does not
    ''' exist ends the handler without opening anything.
    ''' </summary>
    Private Sub ctrComandi1_ApriRecente(sender As Object, e As EventArgs) Handles ctrComandi1.ApriRecente
        On Error Resume Next

        ctrComandi1.Visible = False
        System.Windows.Forms.Application.DoEvents()

        Dim s1 As String = sender.ToString

        If s1 = "" Then
            Return
        End If
        If Not File.Exists(s1) Then
            Return
        End If
        IO_Apri(s1, False, False)

    End Sub

    ''' <summary>
    ''' When the calculation is refused, the form returns to the last pressed tab. This happens only
    ''' while pMaiCalcolato is still True and that tab is not Calcolo itself.
    ''' </summary>
    Private Sub ctrOutputCalcolo_RifiutatoCalcolo(sender As Object, e As EventArgs) Handles _
        ctrOutputCalcolo.RifiutatoCalcolo
        If pLastPulsante Is Nothing Then Return
        If Not pLastPulsante Is btnTabCalcolo Then
            If pMaiCalcolato Then btnTabDati_Click(pLastPulsante, e)

        End If
    End Sub

    ''' <summary>
    ''' After a successful calculation pMaiCalcolato becomes False, which stops the redirect above.
    ''' </summary>
    Private Sub ctrOutputCalcolo_Calcolato(sender As Object, e As EventArgs) Handles ctrOutputCalcolo.Calcolato
        pMaiCalcolato = False
    End Sub

    ''' <summary>
    ''' The calculation page names the tab it wants as a string in sender. Only "profili",
    ''' "terminali" and "strutture" are acted on; any other string is ignored.
    ''' </summary>
    Private Sub ctrOutputCalcolo_GoToTab(sender As Object, e As EventArgs) Handles ctrOutputCalcolo.GoToTab
        On Error Resume Next
        Select Case sender.ToString
            Case "profili"
                btnTabDati_Click(btnTabProfili, e)
            Case "terminali"
                btnTabDati_Click(btnTabTerminali, e)
            Case "strutture"
                btnTabDati_Click(btnTabStrutture, e)

        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Toggles the help panel; SymbolBox1 only hides it.
    ''' </summary>
    Private Sub btnTabAiuto_Click(sender As Object, e As EventArgs) Handles btnTabAiuto.Click
        PanelAiuto.Visible = Not PanelAiuto.Visible
    End Sub

    ''' <summary>
    ''' Help for dispersions is shown while the flag file is absent; the file's presence alone turns
    ''' it off, whatever it contains.
    ''' </summary>
    Public Shared Function Aiuto_getDispersioni() As Boolean
        On Error Resume Next
        Dim filecfg As String = Path.Combine(Programma.Folder_INI, "pdcsmart_help_dispersioni.txt")
        If Not File.Exists(filecfg) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True writes the flag file, which suppresses the help; False deletes it, so
    ''' Aiuto_getDispersioni returns True again. On Error Resume Next lets an I/O error skip to the
    ''' next statement.
    ''' </summary>
    Public Shared Function Aiuto_setDispersioni(valore As Boolean) As Boolean
        On Error Resume Next
        Dim filecfg As String = Path.Combine(Programma.Folder_INI, "pdcsmart_help_dispersioni.txt")
        If valore Then
            File.WriteAllText(filecfg, "1")
        Else
            If File.Exists(filecfg) Then
                File.Delete(filecfg)
            End If

        End If

    End Function

    Private Sub PanelAiuto_Paint(sender As Object, e As PaintEventArgs) Handles PanelAiuto.Paint
    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click
        PanelAiuto.Visible = False
    End Sub

    ''' <summary>
    ''' Disposes the components container when called with disposing True; the Finally block makes
    ''' sure the base form is disposed even if that throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
