' Manages the energy bills of the building or of one housing unit, and offers an Energy Gap view
' that can be printed to a Word document. The mostrabollette flag records which of the two
' controls is in front, and the two tab buttons swap them. Every operation works on a unit GUID:
' it is empty when heating is centralized, and otherwise it is taken from the UnitàImmobiliare
' chosen in cmbUI. The toolbar buttons share one click handler that branches on the sender. After
' changing bills, that handler usually reloads the bills control with New_Load(True). Printing
' shows a progress dialog on a second thread while the document is built.
Imports DevComponents.Editors.DateTimeAdv
Imports RensaTra
Imports System.Threading
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Public Class frmEnergyGap_Bollette

    ''' <summary>
    ''' True while the bills control is in front. It starts True because Load paints the bills tab
    ''' white, and it lets a click on the tab that is already active skip the swap.
    ''' </summary>
    Private mostrabollette As Boolean = True

    ''' <summary>
    ''' Inizializzo il form
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()

    End Sub

    ''' <summary>
    ''' Inizializzo il form
    ''' </summary>
    Private Sub initForm()

        ' Any failing step is skipped and the rest still run. For example, with an empty unit
        ' list, setting SelectedIndex to 0 raises an error and the assignment is passed over.
        On Error Resume Next

        ' Charts start hidden, and btnMostraGrafici turns them on later.
        CtrCentraliBollette1.CtrBollette1.MostraGrafici(False)

        Tooltip_CreaSuper(btnAggiungi, "AGGIUNGI", My.Resources.Aggiungi_una_bolletta, Nothing)
        Tooltip_CreaSuper(btnBiOraria, "BIORARIA", "Attiva/disattiva le bollette in fascia bi-oraria", Nothing)
        Tooltip_CreaSuper(btnCancellaTutto, "NUOVO", My.Resources.Elimina_tutte_le_registrazioni, Nothing)
        Tooltip_CreaSuper(btnDuplica, "DUPLICA", My.Resources.Duplica_la_bolletta_selezionat, Nothing)
        Tooltip_CreaSuper(btnElimina, "ELIMINA", My.Resources.Elimina_la_bolletta_selezionat, Nothing)
        Tooltip_CreaSuper(btnEsporta, "ESPORTA", "Esporta le bollette dei consumi in formato Excel compatibile", Nothing)
        Tooltip_CreaSuper(btnImporta, "IMPORTA", "Importa le bollette dei consumi da file in formato Excel compatibile", Nothing)
        Tooltip_CreaSuper(btnStampa, "STAMPA", "Compila un documento che descrive l'Energy Gap", Nothing)
        Tooltip_CreaSuper(btnMostraGrafici, "GRAFICI", "Mostra/nascondi i grafici del consumo di combustibile", Nothing)

        ' The unit selector is only needed when heating is handled per unit.
        PanelUI.Visible = Not ClGlobal.edificio.CENTRALIZZATO_Riscaldamento

        ' The items are UnitàImmobiliare objects shown by Nome. Other handlers cast SelectedItem
        ' back to this type to read its GUID.
        cmbUI.Items.AddRange(ClGlobal.edificio.UnitàImmobiliari.ToArray)
        cmbUI.DisplayMember = "Nome"
        cmbUI.SelectedIndex = 0

        CtrCentraliBollette1.Semplificato = True

        ' The print toolbar stays hidden until the Energy Gap tab is shown.
        PanelToolbarStampa.Visible = False

    End Sub

    Private Sub frmEnergyGap_Bollette_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        On Error Resume Next

        btnTabBollette.BackColor = Color.White

        ' The first unit is used here to match the SelectedIndex of 0 set in initForm, so the
        ' combo and the bills control start on the same unit.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            CtrCentraliBollette1.guidUI = ""
        Else
            CtrCentraliBollette1.guidUI = ClGlobal.edificio.UnitàImmobiliari(0).GUID
        End If

        ' Loads after a unit change pass False, while loads after edits to the bills pass True.
        CtrCentraliBollette1.New_Load(False)

        CtrCentraliBollette1.SplitContainerBollette.SplitterDistance = 250

    End Sub

#Region "Routine Energy Gap Bollette"

    ''' <summary>
    ''' Gestisco lo spegnimento/accensione
    ''' </summary>
    Private Sub btnCancellaTutto_EnabledChanged(sender As Object, e As EventArgs) Handles btnStampa.EnabledChanged, btnMostraGrafici.EnabledChanged, btnImporta.EnabledChanged, btnEsporta.EnabledChanged, btnElimina.EnabledChanged, btnDuplica.EnabledChanged, btnBiOraria.EnabledChanged, btnCancellaTutto.EnabledChanged, btnAggiungi.EnabledChanged
        On Error Resume Next
        ' The sender is typed Object, so enabled and SymbolColor are resolved at run time by late
        ' binding.
        If sender.enabled Then
            sender.SymbolColor = Strumenti.CostantiColori.NERO80
        Else
            sender.SymbolColor = Color.Silver
        End If
    End Sub

    ''' <summary>
    ''' Gestisco l'evento CLICK
    ''' </summary>
    Private Sub btnCancellaTutto_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click, btnDuplica.Click, btnElimina.Click, btnEsporta.Click, btnImporta.Click, btnStampa.Click, btnCancellaTutto.Click

        ' Select Case True runs the first Case whose expression is True, so each branch matches
        ' one button instance.
        Select Case True

            Case sender Is btnCancellaTutto
                CancellaTutto()

            Case sender Is btnElimina
                If Not CtrCentraliBollette1.CanDelete Then
                    MsgBox(My.Resources.non_posso_effettuare_questa_operazione, MsgBoxStyle.Information, "Attenzione")
                    Exit Sub
                End If
                ' When Controllo is Nothing the row deletion is skipped, but New_Load still runs.
                CtrCentraliBollette1.Controllo?.Riga_Elimina()
                CtrCentraliBollette1.New_Load(True)


            Case sender Is btnEsporta
                If Not CtrCentraliBollette1.CanModify Then
                    ' Export needs CanModify, and the message adds the hint from seleziona_comb.
                    MsgBox(My.Resources.non_posso_effettuare_questa_operazione & ": " & My.Resources.seleziona_comb.ToLower, MsgBoxStyle.Information, "Attenzione")
                    Exit Sub
                End If
                CtrCentraliBollette1.Controllo?.Esporta()

            Case sender Is btnImporta
                ' The import dialog is disposed on leaving the Using block. Its bills are imported
                ' only on OK and when a Controllo exists, and the import is followed by a reload
                ' and a redraw of the chart.
                Using frm As New frmImportaBolletta
                    If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If CtrCentraliBollette1.Controllo IsNot Nothing Then
                            CtrCentraliBollette1.Controllo.Importa(frm.bollette)
                            CtrCentraliBollette1.New_Load(True)
                            CtrCentraliBollette1.Grafico()
                        End If

                    End If
                End Using

            Case sender Is btnAggiungi
                If Not CtrCentraliBollette1.CanModify Then
                    MsgBox(My.Resources.non_posso_effettuare_questa_operazione, MsgBoxStyle.Information, "Attenzione")
                    Exit Sub
                End If
                ' Adding goes through Bollette_Bulk on the control itself rather than through
                ' Controllo.
                CtrCentraliBollette1.Bollette_Bulk()

            Case sender Is btnDuplica

                If Not CtrCentraliBollette1.CanDuplicate Then
                    MsgBox(My.Resources.non_posso_effettuare_questa_operazione, MsgBoxStyle.Information, "Attenzione")
                    Exit Sub
                End If
                CtrCentraliBollette1.Controllo?.Riga_Duplica()

                CtrCentraliBollette1.New_Load(True)

            Case sender Is btnStampa

                ' A per-unit print needs a chosen unit, because its GUID is read from cmbUI.
                If Not ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso cmbUI.SelectedItem Is Nothing Then
                    MsgBox(My.Resources.non_posso_effettuare_questa_operazione, MsgBoxStyle.Information, "Attenzione")
                    Exit Sub
                End If

                ' The progress dialog runs on its own thread so it keeps showing while st.stampa
                ' blocks this one. It is ended by t.Abort once stampa returns or fails, so nothing
                ' else closes it.
                Dim t As New Threading.Thread(AddressOf mostraProgressThread)
                t.Start()

                '-----------------------------------------------------------------------
                '
                ' STAMPA ENERGY GAP
                '
                '-----------------------------------------------------------------------

                Dim st As New clStampaEnergyGAP
                Dim NomeFileOutput As String = ""
                Dim NomeFileOutputCOPY As String = ""
                Dim FormatoFileOutput As String

                ' {0} takes today's date as dd-MM-yyyy and {1} takes a counter from 1 to 100. If
                ' names _1 and _2 already exist in folderTemp, the loop stops at _3.
                FormatoFileOutput = IO.Path.Combine(ClGlobal.folderTemp, "EnergyGAP_{0}_{1}.docx")

                Try
                    Dim i As Integer
                    For i = 1 To 100
                        ' If all 100 names exist, the loop ends with NomeFileOutput set to the
                        ' _100 name.
                        NomeFileOutput = String.Format(FormatoFileOutput, Now.ToString("dd-MM-yyyy"), i.ToString)
                        If Not IO.File.Exists(NomeFileOutput) Then
                            Exit For
                        End If
                    Next
                    ' The copy keeps the same file name but goes to the system temp folder, and
                    ' the copy is the file that gets opened.
                    NomeFileOutputCOPY = IO.Path.GetFileName(NomeFileOutput)

                    NomeFileOutputCOPY = IO.Path.Combine(IO.Path.GetTempPath, NomeFileOutputCOPY)

                    ' This is reached only when the loop found no free name, and it clears the
                    ' _100 file before stampa writes it again.
                    If IO.File.Exists(NomeFileOutput) Then IO.File.Delete(NomeFileOutput)

                    Dim uiguid As String
                    If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                        uiguid = ""
                    Else
                        uiguid = CType(cmbUI.SelectedItem, Archivi.Edificio.UnitàImmobiliare).GUID
                    End If
                    ' The unit GUID follows the same rule as in Load and in the tab switch.
                    st.stampa(NomeFileOutput, uiguid)

                Finally
                    ' Finally ends the progress thread whether stampa returns or throws. With no
                    ' Catch, an exception then leaves this handler.
                    t.Abort()
                End Try

                ' The file is opened only if stampa created it. The copy overwrites any older file
                ' with the same name, and Process.Start opens it with the app registered for
                ' .docx.
                If IO.File.Exists(NomeFileOutput) Then
                    IO.File.Copy(NomeFileOutput, NomeFileOutputCOPY, True)
                    If IO.File.Exists(NomeFileOutputCOPY) Then
                        Process.Start(NomeFileOutputCOPY)
                    End If

                End If

        End Select


    End Sub

    ''' <summary>
    ''' Deletes all bills. Its own resume-next handling, which the other buttons run without.
    ''' </summary>
    Private Sub CancellaTutto()

        On Error Resume Next

        If CtrCentraliBollette1.Controllo IsNot Nothing Then
            With CtrCentraliBollette1.Controllo
                ' Confirmation is asked only when bills exist, so with no bills Nuovo runs without
                ' a prompt.
                If .HoBollette AndAlso MsgBox(My.Resources.Elimino_tutte_le_bollette_regi, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then Exit Sub
                .Nuovo()
            End With

            CtrCentraliBollette1.New_Load(True)
        End If

    End Sub

    ''' <summary>
    ''' Gestisco l'evento CheckedChanged del bottone
    ''' </summary>
    Private Sub btnBiOraria_CheckedChanged(sender As Object, e As EventArgs) Handles btnBiOraria.CheckedChanged
        On Error Resume Next
        ' The handler runs after Checked has already changed, and both checks below leave the
        ' bills untouched when they fail.
        If Not CtrCentraliBollette1.CanModify Then
            MsgBox(My.Resources.non_posso_effettuare_questa_operazione & ": " & My.Resources.seleziona_comb.ToLower, MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If

        If CtrCentraliBollette1.Controllo IsNot Nothing Then
            With CtrCentraliBollette1.Controllo
                ' The bi-hourly tariff applies only to the electric energy category.
                If .Bollette.Categoria <> clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA Then
                    MsgBox("La tariffa bioraria è disponibile solo per l'energia elettrica", MsgBoxStyle.Information, "Attenzione")
                    Exit Sub
                End If

                ' The flag is set on Controllo and on each existing bill, so old and new bills
                ' follow the same setting.
                .FasciaBiOraria = btnBiOraria.Checked

                For i = 0 To .Bollette.Count - 1
                    .Bollette(i).FasciaBiOraria = btnBiOraria.Checked
                Next
            End With
        End If

        CtrCentraliBollette1.New_Load(True)

    End Sub

    Private Sub btnMostraGrafici_Click(sender As Object, e As EventArgs) Handles btnMostraGrafici.Click
        ' The button's Checked state is passed straight through as the show/hide choice.
        CtrCentraliBollette1.CtrBollette1.MostraGrafici(btnMostraGrafici.Checked)
    End Sub

    Private Sub btnTabBollette_Click(sender As Object, e As EventArgs) Handles btnTabBollette.Click, btnTABEnergyGap.Click
        On Error Resume Next

        Select Case True
            Case sender Is btnTabBollette
                If Not mostrabollette Then
                    btnTabBollette.BackColor = Color.White
                    btnTABEnergyGap.BackColor = Color.FromArgb(192, 192, 192)
                    CtrCentraliBollette1.BringToFront()
                    mostrabollette = True

                End If
            Case sender Is btnTABEnergyGap

                If mostrabollette Then

                    btnTabBollette.BackColor = Color.FromArgb(192, 192, 192)
                    btnTABEnergyGap.BackColor = Color.White
                    ' The bills control's Registra is called before the Energy Gap control is
                    ' loaded for the current unit.
                    CtrCentraliBollette1.Registra()
                    Dim uiguid As String
                    If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                        uiguid = ""
                    Else
                        uiguid = CType(cmbUI.SelectedItem, Archivi.Edificio.UnitàImmobiliare).GUID
                    End If
                    CtrEnergyGap1.New_Load(uiguid)
                    CtrEnergyGap1.BringToFront()
                    mostrabollette = False
                End If

        End Select
        ' These run on every tab click, even when the tab was already active. Only the bills tab
        ' enables the command toolbar, and only the Energy Gap tab shows the print toolbar.
        PanelToolbarComandi.Enabled = sender Is btnTabBollette
        PanelToolbarStampa.Visible = sender Is btnTABEnergyGap

    End Sub

    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next
        ' SelectionChangeCommitted fires only on a user choice. It reloads the bills of the chosen
        ' unit with the same False flag used at Load.
        If cmbUI.SelectedItem Is Nothing Then Exit Sub
        CtrCentraliBollette1.guidUI = CType(cmbUI.SelectedItem, Archivi.Edificio.UnitàImmobiliare).GUID
        CtrCentraliBollette1.New_Load(False)

    End Sub

    ''' <summary>
    ''' This runs on the worker thread started for printing. ShowDialog blocks that thread in its
    ''' own message loop, and with Cancel disabled the user cannot close the dialog, so it lasts
    ''' until the thread is aborted.
    ''' </summary>
    Private Sub mostraProgressThread()
        Dim frm As New frmStatus
        frm.Stato = "Stampa in corso..."
        frm.StatoVisibile = True
        frm.AnnullaAbilitato = False
        frm.RendiMarquee()
        frm.BringToFront()
        frm.ShowDialog()
    End Sub

#End Region

End Class
