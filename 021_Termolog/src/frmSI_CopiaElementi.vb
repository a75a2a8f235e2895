Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

''' =======================================================================================================
''' <summary>
''' Classe di gestione del form contestuale per copiare gli elementi da un terminale ad un altro.
''' </summary>
''' <remarks></remarks>
''' =======================================================================================================
Partial Public Class frmSI_CopiaElementi
    Inherits RensaTra.LogicalForm

    ' Variabili private della classe.   ''''
    ' ===============================   ''''

    ' Dizionario per le ramificazioni selezionabili.
    ' ----------------------------------------------
    Private pDizionarioRamificazioni As New Dictionary(Of Integer, cl_Ramificazione_H)  ' Dizionario delle ramificazioni possibili all'interno del SI.
    ''' <summary>
    ''' Keyed by the item index in cmbSIC and rebuilt with it in MostraSI_C. The heating dictionary
    ''' above pairs with cmbSIH the same way.
    ''' </summary>
    Private pDizionarioRamificazioniC As New Dictionary(Of Integer, cl_Ramificazione_C)


    ' Altre info.
    ' -----------
    Private idZonaTarget As Integer

    ''' Properties.
    ''' ===========

    Private ReadOnly Property idZonaSource As Integer
        Get
            If cmbZone.SelectedItem Is Nothing Then Return 0
            ' The zone id is stored as text in InfoAggiuntiva by initForm and converted back here.
            ' Example: a zone with id 3 is stored as "3" and read as 3. With no zone selected this
            ' returns 0.
            Return CInt(CType(cmbZone.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
        End Get
    End Property

    ''' <summary>
    ''' Set by the heating constructor and replaced after a copy by the reloaded branch holding the
    ''' new terminals.
    ''' </summary>
    Public Property Ramificazione_H_Target As cl_Ramificazione_H


    ''' <summary>
    ''' Refreshed from the cmbSIH selection whenever the info label is rebuilt, the copy is checked,
    ''' or the copy runs.
    ''' </summary>
    Private Ramificazione_H_Source As cl_Ramificazione_H


    ''' <summary>
    ''' Set by the cooling constructor and replaced after a copy by the reloaded branch holding the
    ''' new terminals.
    ''' </summary>
    Public Property Ramificazione_C_Target As cl_Ramificazione_C
    Private Ramificazione_C_Source As cl_Ramificazione_C


    ''' ================================================================================================
    ''' <summary>
    ''' Costruttore della classe.
    ''' </summary>
    ''' <param name="idZona">ID della zona di destinazione dei terminali da copiare.</param>
    ''' <param name="ram_H">Ramificazione di destinazione delle copie.</param>
    ''' <remarks></remarks>
    ''' ================================================================================================
    Public Sub New(ByVal idZona As Integer, ByRef ram_H As cl_Ramificazione_H)

        ' Inizializzazione dei conponenti del form.
        InitializeComponent()

        ' Salvataggio nella variabile interna.
        idZonaTarget = idZona
        ' Only the heating target is set, so the cooling target stays Nothing and the cooling half
        ' of CanCopy and Copia_Terminali_C do nothing.
        Ramificazione_H_Target = ram_H
    End Sub
    ''' <summary>
    ''' ram_C is never reassigned here, so the caller's variable does not change; the updated branch
    ''' is read back from Ramificazione_C_Target.
    ''' </summary>
    Public Sub New(ByVal idZona As Integer, ByRef ram_C As cl_Ramificazione_C)

        ' Inizializzazione dei conponenti del form.
        InitializeComponent()

        ' Salvataggio nella variabile interna.
        idZonaTarget = idZona
        Ramificazione_C_Target = ram_C
    End Sub
    ''' ================================================================================================
    ''' <summary>
    ''' Evento di caricamento del form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' ================================================================================================
    Private Sub frmSI_CopiaElementi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs after the constructor has set idZonaTarget, which initForm needs to leave the
        ' target zone out of the list.
        initForm()
    End Sub


    ''' ================================================================================================
    ''' <summary>
    ''' Evento Click sul bottone di conferma.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' ================================================================================================
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Disabilitazione della manutenzione degli errori.
        On Error Resume Next

        ' On a failed check the dialog stays open so the selection can be changed.
        If Not CanCopy() Then Exit Sub


        ' Both are called, and each exits at once unless its own target is set, so a given
        ' instance copies into one branch only.
        Copia_Terminali_H()
        Copia_Terminali_C()

        ' OK is set whenever CanCopy returned True, because under On Error Resume Next an error
        ' inside the copy does not stop execution before this line.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' ================================================================================================
    ''' <summary>
    ''' Evento click sul bottone Annulla.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' ================================================================================================
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both source lists come from the selected zone's branches, so changing the zone reloads both.
    ''' </summary>
    Private Sub cmbZone_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZone.SelectionChangeCommitted
        MostraSI_H()
        MostraSI_C()
    End Sub
    Private Sub cmbSIH_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSIH.SelectionChangeCommitted
        MostraInfo_Terminali_H()
    End Sub
    Private Sub cmbSIC_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSIC.SelectionChangeCommitted
        MostraInfo_Terminali_C()
    End Sub

    ''' <summary>
    ''' Handles both buttons, which act as a radio pair. RadioButton1 checked shows the heating
    ''' source controls, otherwise the cooling ones, which share the same position on the form.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        If RadioButton1.Checked Then
            cmbSIH.Visible = True
            lblInfo.Visible = True
            cmbSIC.Visible = False
            lblInfoC.Visible = False
        Else
            cmbSIH.Visible = False
            lblInfo.Visible = False
            cmbSIC.Visible = True
            lblInfoC.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Only index 0 (terminals) is checked: a source must be selected, and its system's Tipologia
    ''' must equal the Tipologia of the system owning the target branch.
    ''' </summary>
    Private Function CanCopy() As Boolean
        ' ====================================================================================================
        ' Funzione che controlla se i terminali selezionati sono compatibili con la destinazione. Per farlo
        ' ci basta verificare che la tipologia del SI sia coerente tra il SI sorgente e terminale ed il SI che
        ' contiene la ramificazione terminale di destinazione.
        ' ====================================================================================================

        ' Disabilitazione della manutenzione degli errori.
        On Error Resume Next

        Dim new_SI_H As cl_SistemaImpiantistico_H = Nothing
        Dim new_SI_C As cl_SistemaImpiantistico_C = Nothing
        Dim si_dest_H As cl_SistemaImpiantistico_H = Nothing
        Dim si_dest_C As cl_SistemaImpiantistico_C = Nothing


        ' The target branch kind decides which destination system collection is searched; the
        ' radio buttons decide which source collection is used.
        If Not (Ramificazione_H_Target Is Nothing) Then
            ' Select Case del tipo di elemento da copiare.
            Select Case Me.cmbCosaCopio.SelectedIndex
                Case 0
                    si_dest_H = ClGlobal.edificio.SistemiImpiantistici_H.Find(Ramificazione_H_Target.GUID_SI)
                    ' Verifichiamo se stiamo copiando i terminali tra SI omogenei.
                    If RadioButton1.Checked Then
                        ' SelectedIndex is -1 when the source zone has no active branch of this
                        ' kind.
                        If cmbSIH.SelectedIndex < 0 Then
                            MsgBox(My.Resources.Seleziona_un_elemento_da_dupli, MsgBoxStyle.Information, My.Resources.attenzione1)
                            cmbSIH.Focus()
                            Return False
                        End If
                        ' Verifichiamo se le tipologie degli impianti sorgente e destinatario sono le stesse.
                        Ramificazione_H_Source = pDizionarioRamificazioni(Me.cmbSIH.SelectedIndex)
                        new_SI_H = ClGlobal.edificio.SistemiImpiantistici_H.Find(Ramificazione_H_Source.GUID_SI)
                        If new_SI_H.Tipologia <> si_dest_H.Tipologia Then
                            MsgBox(My.Resources.Non_posso_copiare_i_terminali_, MsgBoxStyle.Information, My.Resources.attenzione1)
                            Return False
                        End If
                    Else
                        If cmbSIC.SelectedIndex < 0 Then
                            MsgBox(My.Resources.Seleziona_un_elemento_da_dupli, MsgBoxStyle.Information, My.Resources.attenzione1)
                            cmbSIC.Focus()
                            Return False
                        End If
                        ' Verifichiamo se le tipologie degli impianti sorgente e destinatario sono le stesse.
                        Ramificazione_C_Source = pDizionarioRamificazioniC(Me.cmbSIC.SelectedIndex)
                        new_SI_C = ClGlobal.edificio.SistemiImpiantistici_C.Find(Ramificazione_C_Source.GUID_SI)
                        ' With the cooling source radio set, the cooling source system's Tipologia
                        ' is compared with the heating destination system's Tipologia, because
                        ' this block runs only when the target is a heating branch.
                        If new_SI_C.Tipologia <> si_dest_H.Tipologia Then
                            MsgBox(My.Resources.Non_posso_copiare_i_terminali_, MsgBoxStyle.Information, My.Resources.attenzione1)
                            Return False
                        End If
                    End If


                ' Items other than index 0 pass without checks, and both copy methods do nothing
                ' for them, so the dialog closes with OK and nothing is copied.
                Case 1
                    ' Nessuna azione particolare per ora.
            End Select
        End If

        If Not (Ramificazione_C_Target Is Nothing) Then
            ' Select Case del tipo di elemento da copiare.
            Select Case Me.cmbCosaCopio.SelectedIndex
                Case 0
                    si_dest_C = ClGlobal.edificio.SistemiImpiantistici_C.Find(Ramificazione_C_Target.GUID_SI)
                    ' Verifichiamo se stiamo copiando i terminali tra SI omogenei.
                    If RadioButton1.Checked Then
                        If cmbSIH.SelectedIndex < 0 Then
                            MsgBox(My.Resources.Seleziona_un_elemento_da_dupli, MsgBoxStyle.Information, My.Resources.attenzione1)
                            cmbSIH.Focus()
                            Return False
                        End If
                        ' Verifichiamo se le tipologie degli impianti sorgente e destinatario sono le stesse.
                        Ramificazione_H_Source = pDizionarioRamificazioni(Me.cmbSIH.SelectedIndex)
                        new_SI_H = ClGlobal.edificio.SistemiImpiantistici_H.Find(Ramificazione_H_Source.GUID_SI)
                        If new_SI_H.Tipologia <> si_dest_C.Tipologia Then
                            MsgBox(My.Resources.Non_posso_copiare_i_terminali_, MsgBoxStyle.Information, My.Resources.attenzione1)
                            Return False
                        End If
                    Else
                        If cmbSIC.SelectedIndex < 0 Then
                            MsgBox(My.Resources.Seleziona_un_elemento_da_dupli, MsgBoxStyle.Information, My.Resources.attenzione1)
                            cmbSIC.Focus()
                            Return False
                        End If
                        ' Verifichiamo se le tipologie degli impianti sorgente e destinatario sono le stesse.
                        Ramificazione_C_Source = pDizionarioRamificazioniC(Me.cmbSIC.SelectedIndex)
                        new_SI_C = ClGlobal.edificio.SistemiImpiantistici_C.Find(Ramificazione_C_Source.GUID_SI)
                        If new_SI_C.Tipologia <> si_dest_C.Tipologia Then
                            MsgBox(My.Resources.Non_posso_copiare_i_terminali_, MsgBoxStyle.Information, My.Resources.attenzione1)
                            Return False
                        End If
                    End If
                Case 1
                    ' Nessuna azione particolare per ora.
            End Select
        End If

        Return True
    End Function
    Private Sub Copia_Terminali_H()


        ' Disabilitazione della manutenzione degli errori.
        On Error Resume Next

        ' Nothing to do when this dialog was opened for a cooling branch.
        If Ramificazione_H_Target Is Nothing Then Exit Sub

        ' The target zone's branches are reloaded from storage and edited there, and the target is
        ' matched by GUID, so Salva_Ramificazioni_2013 on this same zone object persists the
        ' change.
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        zona.Id = Me.idZonaTarget
        zona.Recupera_Ramificazioni_2013()

        ' Select Case del tipo di elemento da copiare.
        Select Case Me.cmbCosaCopio.SelectedIndex
            Case 0
                ' Verifichiamo se stiamo copiando i terminali tra SI omogenei.
                ' Verifichiamo se le tipologie degli impianti sorgente e destinatario sono le stesse.
                If RadioButton1.Checked Then
                    Ramificazione_H_Source = pDizionarioRamificazioni(Me.cmbSIH.SelectedIndex)
                    ' Ora copiamo le informazioni nelle ramificazioni "Target".
                    For i = 0 To zona.Ramificazioni_H.Count - 1
                        ' Parte di codice che individua univocamente la ramificazione di destinazione dal profondo della zona.
                        If Ramificazione_H_Target.GUID = zona.Ramificazioni_H(i).GUID Then
                            ' Essendo H
                            ' Ora cicliamo sui terminali e li copiamo uno a uno.
                            For num_t As Integer = 0 To Ramificazione_H_Source.coll_TerminaliEmissione.Count - 1
                                ' The clone gets a fresh GUID so the copy never shares its
                                ' identity with the source terminal.
                                Dim new_TermH As cl_Ramificazione_TerminaleEmissione = Ramificazione_H_Source.coll_TerminaliEmissione(num_t).Clone
                                new_TermH.GUID = System.Guid.NewGuid.ToString
                                ' Flow and return temperatures come from the target branch's
                                ' design values, not the source's, and must be set before Calcola
                                ' recomputes the terminal with them.
                                new_TermH.T_mandata = Ramificazione_H_Target.Teta_f_des
                                new_TermH.T_ritorno = Ramificazione_H_Target.Teta_r_des
                                new_TermH.Calcola(ClGlobal.E_SERVIZIO.H, zona.TempIntRiscaldamento)
                                zona.Ramificazioni_H(i).coll_TerminaliEmissione.Add(new_TermH)
                            Next
                            ' Prima di uscire dal ciclo eseguiamo la verifica dei fi.
                            zona.Ramificazioni_H(i).CalcolaFiDes()

                            ' Replaces the target with the reloaded branch that now holds the new
                            ' terminals, so a caller reading Ramificazione_H_Target after OK sees
                            ' them.
                            Ramificazione_H_Target = zona.Ramificazioni_H(i)
                            Exit For
                        End If
                    Next
                Else
                    Ramificazione_C_Source = pDizionarioRamificazioniC(Me.cmbSIC.SelectedIndex)
                    ' Ora copiamo le informazioni nelle ramificazioni "Target".
                    For i = 0 To zona.Ramificazioni_H.Count - 1
                        ' Parte di codice che individua univocamente la ramificazione di destinazione dal profondo della zona.
                        If Ramificazione_H_Target.GUID = zona.Ramificazioni_H(i).GUID Then
                            ' Essendo H
                            ' Ora cicliamo sui terminali e li copiamo uno a uno.
                            For num_t As Integer = 0 To Ramificazione_C_Source.coll_TerminaliEmissione.Count - 1
                                ' Terminals from the cooling source branch go into the heating
                                ' target branch and are computed for the heating service at the
                                ' zone's heating internal temperature, like the heating-source
                                ' case above.
                                Dim new_TermH As cl_Ramificazione_TerminaleEmissione = Ramificazione_C_Source.coll_TerminaliEmissione(num_t).Clone
                                new_TermH.GUID = System.Guid.NewGuid.ToString
                                new_TermH.T_mandata = Ramificazione_H_Target.Teta_f_des
                                new_TermH.T_ritorno = Ramificazione_H_Target.Teta_r_des
                                new_TermH.Calcola(ClGlobal.E_SERVIZIO.H, zona.TempIntRiscaldamento)
                                zona.Ramificazioni_H(i).coll_TerminaliEmissione.Add(new_TermH)
                            Next
                            ' Prima di uscire dal ciclo eseguiamo la verifica dei fi.
                            zona.Ramificazioni_H(i).CalcolaFiDes()
                            Ramificazione_H_Target = zona.Ramificazioni_H(i)
                            Exit For
                        End If
                    Next
                End If
                ' Saves every branch of the zone. If no GUID matched, the branches are saved
                ' unchanged.
                zona.Salva_Ramificazioni_2013()
            Case 1
        End Select
    End Sub
    Private Sub Copia_Terminali_C()
        ' Disabilitazione della manutenzione degli errori.
        On Error Resume Next

        ' Nothing to do when this dialog was opened for a heating branch.
        If Ramificazione_C_Target Is Nothing Then Exit Sub

        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        zona.Id = Me.idZonaTarget
        zona.Recupera_Ramificazioni_2013()

        ' Select Case del tipo di elemento da copiare.
        Select Case Me.cmbCosaCopio.SelectedIndex
            Case 0
                ' Verifichiamo se stiamo copiando i terminali tra SI omogenei.
                ' Verifichiamo se le tipologie degli impianti sorgente e destinatario sono le stesse.
                If RadioButton1.Checked Then
                    Ramificazione_H_Source = pDizionarioRamificazioni(Me.cmbSIH.SelectedIndex)
                    ' Ora copiamo le informazioni nelle ramificazioni "Target".
                    For i = 0 To zona.Ramificazioni_C.Count - 1
                        ' Parte di codice che individua univocamente la ramificazione di destinazione dal profondo della zona.
                        If Ramificazione_C_Target.GUID = zona.Ramificazioni_C(i).GUID Then
                            ' Ora cicliamo sui terminali e li copiamo uno a uno.
                            For num_t As Integer = 0 To Ramificazione_H_Source.coll_TerminaliEmissione.Count - 1
                                Dim new_TermC As cl_Ramificazione_TerminaleEmissione = Ramificazione_H_Source.coll_TerminaliEmissione(num_t).Clone
                                new_TermC.GUID = System.Guid.NewGuid.ToString
                                new_TermC.T_mandata = Ramificazione_C_Target.Teta_f_des
                                new_TermC.T_ritorno = Ramificazione_C_Target.Teta_r_des
                                ' Cooling targets are computed for the climatizzazione service at
                                ' the zone's cooling internal temperature, whichever radio picked
                                ' the source.
                                new_TermC.Calcola(ClGlobal.E_SERVIZIO.C, zona.TempIntRaffrescamento)
                                zona.Ramificazioni_C(i).coll_TerminaliEmissione.Add(new_TermC)
                            Next
                            ' Prima di uscire dal ciclo eseguiamo la verifica dei fi.
                            zona.Ramificazioni_C(i).CalcolaFiDes()
                            Ramificazione_C_Target = zona.Ramificazioni_C(i)
                            Exit For
                        End If
                    Next
                Else
                    Ramificazione_C_Source = pDizionarioRamificazioniC(Me.cmbSIC.SelectedIndex)
                    ' Ora copiamo le informazioni nelle ramificazioni "Target".
                    For i = 0 To zona.Ramificazioni_C.Count - 1
                        ' Parte di codice che individua univocamente la ramificazione di destinazione dal profondo della zona.
                        If Ramificazione_C_Target.GUID = zona.Ramificazioni_C(i).GUID Then
                            ' Ora cicliamo sui terminali e li copiamo uno a uno.
                            For num_t As Integer = 0 To Ramificazione_C_Source.coll_TerminaliEmissione.Count - 1
                                Dim new_TermC As cl_Ramificazione_TerminaleEmissione = Ramificazione_C_Source.coll_TerminaliEmissione(num_t).Clone
                                new_TermC.GUID = System.Guid.NewGuid.ToString
                                new_TermC.T_mandata = Ramificazione_C_Target.Teta_f_des
                                new_TermC.T_ritorno = Ramificazione_C_Target.Teta_r_des
                                new_TermC.Calcola(ClGlobal.E_SERVIZIO.C, zona.TempIntRaffrescamento)
                                zona.Ramificazioni_C(i).coll_TerminaliEmissione.Add(new_TermC)
                            Next
                            ' Prima di uscire dal ciclo eseguiamo la verifica dei fi.
                            zona.Ramificazioni_C(i).CalcolaFiDes()
                            Ramificazione_C_Target = zona.Ramificazioni_C(i)
                            Exit For
                        End If
                    Next
                End If
                zona.Salva_Ramificazioni_2013()
            Case 1
        End Select
    End Sub

    ''' <summary>
    ''' Zones are loaded first because MostraSI_H and MostraSI_C read the source zone from cmbZone.
    ''' </summary>
    Private Sub initForm()
        ' ====================================================================================================
        ' Funzione che inizializza le info del form.
        ' ====================================================================================================

        ' Disabilitazione della manutenzione degli errori.
        On Error Resume Next

        ' Caricamento delle zone.
        ' -----------------------
        Me.cmbZone.BeginUpdate()
        Me.cmbZone.Items.Clear()
        cmbZone.DisplayMember = "Text"

        Dim num_z As Integer = ClGlobal.prog.IstanzaProprieta.gb_numZone
        ' gb_Zone is read from 1 to gb_numZone, so it is indexed from 1 here.
        For i = 1 To num_z
            Dim zona As Termolog.Archivi.clProprietaProgetto.TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
            If zona.id = idZonaTarget Then
                Continue For
            End If
            ' The zone id travels as text in InfoAggiuntiva and is read back by idZonaSource.
            Dim item As New Strumenti.clElementoComboInfoAggiuntiva(zona.Nome, CStr(zona.id))
            cmbZone.Items.Add(item)
            zona = Nothing
        Next
        ' If the target is the only zone the list stays empty, no systems are loaded and
        ' idZonaSource returns 0.
        If cmbZone.Items.Count > 0 Then cmbZone.SelectedIndex = 0

        Me.cmbZone.EndUpdate()

        ' Carichiamo il combo con il Cosa Copiare.
        Me.cmbCosaCopio.BeginUpdate()

        ' Aggiunta dell'item "Terminali" nel combo "cosa copiare". 
        Me.cmbCosaCopio.Items.Add("Terminali")

        ' Aggiunge le tubazioni di "Distribuzione primaria" al combo.
        Me.cmbCosaCopio.Items.Add("Tubazioni distribuzione primaria")

        ' Aggiunge le tubazioni di "Distribuzione terziaria" al combo.
        Me.cmbCosaCopio.Items.Add("Tubazioni distribuzione terziaria")

        ' Aggiunge le tubazioni di "Distribuzione di utenza" al combo.
        Me.cmbCosaCopio.Items.Add("Tubazioni distribuzione di utenza")

        ' Index 0 (terminals) is the only item that CanCopy and the copy methods act on.
        Me.cmbCosaCopio.SelectedIndex = 0

        Me.cmbCosaCopio.EndUpdate()

        ' Caricamento del combo con i sistemi impiantistici.
        ' --------------------------------------------------
        If Not Me.cmbZone.SelectedIndex < 0 Then
            MostraSI_H()
            MostraSI_C()
        End If

        ' Info sui terminali selezionabili.
        ' ---------------------------------
        MostraInfo_Terminali_H()
        ' With an empty combo this just clears the label.
        MostraInfo_Terminali_C()

        ' conldizionamento al caso di impianto che anche parzialmento traggo il servizio di raffrescamento dall'impianto di Climatizzazione Invernale
        cmbSIC.Location = cmbSIH.Location
        lblInfoC.Location = lblInfo.Location
        RadioButton1.Enabled = True
        ' A cooling source can be picked only when the building has a cooling plant.
        RadioButton2.Enabled = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013
    End Sub

    ''' <summary>
    ''' The dictionary and the combo are cleared together, so keys stay equal to item indices.
    ''' </summary>
    Private Sub MostraSI_H()
        ' ====================================================================================================
        ' Funzione che appunto carica i sistemi nel combo.
        ' ====================================================================================================

        ' Disabilitazione della manutenzione degli errori.
        On Error Resume Next

        ' Rimuoviamo tutti i precedenti valori di ram target e source.
        ' ------------------------------------------------------------
        Me.pDizionarioRamificazioni.Clear()

        ' Svuotamento del combo.
        ' ----------------------
        Me.cmbSIH.BeginUpdate()
        Me.cmbSIH.Items.Clear()

        ' Caricamento dei sistemi impiantistici.
        ' --------------------------------------

        ' Estraiamo la ramificazione terminale della coll_RamificazioniH_Target
        ' del SI di destinazione per la quale eseguira' ' la duplicazione.

        ' Prima di tutto cerchiamo le ramificazioni toh...
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        zona.Id = Me.idZonaSource
        zona.Recupera_Ramificazioni_2013()
        ' ...e poi, da queste, i SI...
        For i = 0 To zona.Ramificazioni_H.Count - 1
            ' Inactive branches are skipped, so dictionary keys follow combo positions, not i.
            ' Example: branch 0 inactive and branches 1 and 2 active give keys 0→branch 1 and
            ' 1→branch 2.
            If Not zona.Ramificazioni_H(i).boolAttiva_2013 Then Continue For
            ' The combo item is the system found by the branch's GUID_SI, shown by its Nome.
            Me.cmbSIH.Items.Add(ClGlobal.edificio.SistemiImpiantistici_H.Find(zona.Ramificazioni_H(i).GUID_SI))
            ' Key is the index just given to the new combo item, so cmbSIH.SelectedIndex can be
            ' looked up directly in the dictionary.
            Me.pDizionarioRamificazioni.Add(Me.cmbSIH.Items.Count - 1, zona.Ramificazioni_H(i))
        Next
        cmbSIH.DisplayMember = "Nome"
        ' On an empty list this raises an error that On Error Resume Next passes over, leaving
        ' SelectedIndex at -1, which the later checks treat as no selection.
        Me.cmbSIH.SelectedIndex = 0

        Me.cmbSIH.EndUpdate()

        zona = Nothing

        ' Richiamiamo la funzione che info sui terminali.
        ' -----------------------------------------------
        MostraInfo_Terminali_H()
    End Sub
    ''' <summary>
    ''' The label stays empty when nothing is selected or the branch has no terminals.
    ''' </summary>
    Private Sub MostraInfo_Terminali_H()
        ' ====================================================================================================
        ' Funzione che istanzia il numero e il tipo di terminale da copiare.
        ' In riferimento al terminale correntemente selezionato.
        '
        ' PER NOME NON AGGIORNATA AL 2021
        ' ====================================================================================================

        ' Disabilitazione della manutenzione degli errori.
        On Error Resume Next

        ' Pulizia della label di info.
        ' ----------------------------
        Me.lblInfo.Text = ""

        ' Costruzione delle info aggiuntive per cio' che si seleziona sui due combo.
        ' --------------------------------------------------------------------------
        If Me.cmbSIH.SelectedIndex < 0 Then Exit Sub
        Ramificazione_H_Source = pDizionarioRamificazioni(Me.cmbSIH.SelectedIndex)

        ' Estrae il numero di terminali afferenti al SI e assegna le info alla label info.
        ' --------------------------------------------------------------------------------

        If Ramificazione_H_Source.coll_TerminaliEmissione.Count > 0 Then Me.lblInfo.Text = String.Format(My.Resources.n_terminali_da_copiare_0, Ramificazione_H_Source.coll_TerminaliEmissione.Count.ToString)

        ' Visibilita' della label info.
        ' -----------------------------
        lblInfo.Visible = RadioButton1.Checked

    End Sub


    Private Sub MostraSI_C()
        ' ====================================================================================================
        ' Funzione che appunto carica i sistemi nel combo.
        ' ====================================================================================================

        ' Disabilitazione della manutenzione degli errori.
        On Error Resume Next

        ' Rimuoviamo tutti i precedenti valori di ram target e source.
        ' ------------------------------------------------------------
        Me.pDizionarioRamificazioniC.Clear()

        ' Svuotamento del combo.
        ' ----------------------
        Me.cmbSIC.BeginUpdate()
        Me.cmbSIC.Items.Clear()

        ' Caricamento dei sistemi impiantistici.
        ' --------------------------------------

        ' Estraiamo la ramificazione terminale della coll_RamificazioniH_Target
        ' del SI di destinazione per la quale eseguira' ' la duplicazione.

        ' Prima di tutto cerchiamo le ramificazioni toh...
        Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        zona.Id = idZonaSource
        zona.Recupera_Ramificazioni_2013()
        ' ...e poi, da queste, i SI...
        For i = 0 To zona.Ramificazioni_C.Count - 1
            If Not zona.Ramificazioni_C(i).boolAttiva_2013 Then Continue For
            Me.cmbSIC.Items.Add(ClGlobal.edificio.SistemiImpiantistici_C.Find(zona.Ramificazioni_C(i).GUID_SI))
            Me.pDizionarioRamificazioniC.Add(Me.cmbSIC.Items.Count - 1, zona.Ramificazioni_C(i))
        Next
        cmbSIC.DisplayMember = "Nome"
        Me.cmbSIC.SelectedIndex = 0

        Me.cmbSIC.EndUpdate()

        zona = Nothing

        ' Richiamiamo la funzione che info sui terminali.
        ' -----------------------------------------------
        MostraInfo_Terminali_C()

    End Sub
    Private Sub MostraInfo_Terminali_C()
        ' ====================================================================================================
        ' Funzione che istanzia il numero e il tipo di terminale da copiare.
        ' In riferimento al terminale correntemente selezionato.
        '
        ' PER NOME NON AGGIORNATA AL 2021
        ' ====================================================================================================

        ' Disabilitazione della manutenzione degli errori.
        On Error Resume Next

        ' Pulizia della label di info.
        ' ----------------------------
        Me.lblInfoC.Text = ""

        ' Costruzione delle info aggiuntive per cio' che si seleziona sui due combo.
        ' --------------------------------------------------------------------------
        If Me.cmbSIC.SelectedIndex < 0 Then Exit Sub

        Ramificazione_C_Source = pDizionarioRamificazioniC(Me.cmbSIC.SelectedIndex)

        ' Estrae il numero di terminali afferenti al SI e assegna le info alla label info.
        ' --------------------------------------------------------------------------------
        If Ramificazione_C_Source.coll_TerminaliEmissione.Count > 0 Then Me.lblInfoC.Text = String.Format(My.Resources.n_terminali_da_copiare_0, Ramificazione_C_Source.coll_TerminaliEmissione.Count.ToString)

        ' Visibilita' della label info.
        ' -----------------------------
        lblInfoC.Visible = Not RadioButton1.Checked

    End Sub

End Class
