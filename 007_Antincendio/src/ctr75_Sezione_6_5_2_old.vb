' Edits the fire-resistance data of section V.6.5.2 for a car-park type and checks the chosen
' minimum resistance class against the class the section requires, showing a deroga message when
' the choice falls short. SettaSezione must run before ReLoad. It binds the section being edited
' and looks up section V.6.3, whose service risk, height classes and gross floor area ReLoad,
' SetDerogaRequisitoREI and txtCarico_Calcola read. Values flow from the section into the controls
' in ScriviCampiNelControllo and back in LeggiCampiDalControllo, which Controlla calls. Changes to
' the type, compartment, load class and resistance combos all lead to SetDerogaRequisitoREI.
Imports LOGICAL.ArchivioBase
Imports LOGICAL_Archivio.Base
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr75_Sezione_6_5_2_old
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' The five WithEvents fields raise the handlers at the bottom of the class. The two checkboxes
    ''' below have no handlers, so toggling them never re-runs the resistance check.
    ''' </summary>
    Private WithEvents cmbTipologia As CompilaCombo
    Private WithEvents cmbCompartimento As CompilaCombo
    Private WithEvents txtCarico As CompilaNumero
    Private WithEvents cmbCaricoSpecifico As CompilaCombo
    Private WithEvents cmbRequisitoREI As CompilaCombo
    Private chkIndipendenza As CompilaCheckBox
    Private chkSeparata As CompilaCheckBox

    ''' <summary>
    ''' Each deroga control is paired with its field in Aggiungi and is bound to its section and
    ''' point code in ReLoad.
    ''' </summary>
    Private derogaRequisitoREI As ctrDeroga
    Private derogaIndipendenza As ctrDeroga
    Private derogaSeparata As ctrDeroga

    ''' <summary>
    ''' Sezione is the record read and written by this control. Sezione6_3 is only read, as the
    ''' source of the service risk, the height classes and the gross floor area.
    ''' </summary>
    Private Sezione As CompilazioneSezione75_6_5_2_old
    Private Sezione6_3 As CompilazioneSezione75_6_3

    '--------------------------------------------------------------------------------
    '''<summary>inizializzazione del controllo</summary>
    Protected Overloads Overrides Sub Init_Controllo()
        ' The base initialisation runs first, before any field is created and added with Aggiungi.
        Call MyBase.Init_Controllo()

        '-----------------------------------------------------------------------------------------
        cmbTipologia = New CompilaCombo(GetType(CompilazioneSezione75_6_5_2_old.TIPO_AUTORIMESSE_old))
        cmbTipologia.Testo = "Tipologia autorimesse"
        Aggiungi(cmbTipologia)

        '-----------------------------------------------------------------------------------------
        cmbCompartimento = New CompilaCombo(GetType(CompilazioneSezione75_6_5_2_old.TIPO_COPARTIMENTI_old))
        cmbCompartimento.Testo = "Compartimenti"
        ' Compartment, load, load class and resistance class all start disabled.
        ' cmbTipologia_SelectedIndexChanged enables them only when a non-zero type is selected.
        Me.cmbCompartimento.Enabled = False
        Aggiungi(cmbCompartimento)

        '-----------------------------------------------------------------------------------------
        txtCarico = New CompilaNumero()
        txtCarico.Testo = "Carico di incendio"
        Me.txtCarico.Enabled = False
        txtCarico.UnitàDiMisura = "MJ/mq"
        ' The Calcola event of this field is handled by txtCarico_Calcola, which fills the value
        ' from the fire-load calculation dialog.
        txtCarico.AbilitaCalcolo = True
        Aggiungi(txtCarico)

        '-----------------------------------------------------------------------------------------
        cmbCaricoSpecifico = New CompilaCombo(GetType(CompilazioneSezione75_6_5_2_old.TIPO_CARICO_old))
        cmbCaricoSpecifico.Testo = "Carico di incendio specifico di progetto"
        Me.cmbCaricoSpecifico.Enabled = False
        ' The value of this combo is derived from the numeric load in txtCarico_ValueChanged.
        cmbCaricoSpecifico.Precompilato = True
        Aggiungi(cmbCaricoSpecifico)

        '-----------------------------------------------------------------------------------------
        cmbRequisitoREI = New CompilaCombo(GetType(CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old))
        cmbRequisitoREI.Testo = "Classe minima di resistenza al fuoco"
        Me.cmbRequisitoREI.Enabled = False
        derogaRequisitoREI = New ctrDeroga
        Aggiungi(cmbRequisitoREI, derogaRequisitoREI)

        '-----------------------------------------------------------------------------------------
        '2

        chkIndipendenza = New CompilaCheckBox(False)
        chkIndipendenza.Testo = "L’opera da costruzione contenente l’autosilo ha indipendenza strutturale rispetto alle altre opere da costruzione"
        Me.chkIndipendenza.Enabled = False
        derogaIndipendenza = New ctrDeroga
        Aggiungi(chkIndipendenza, derogaIndipendenza)

        '-----------------------------------------------------------------------------------------
        chkSeparata = New CompilaCheckBox(False)
        chkSeparata.Testo = "L’opera da costruzione contenente l’autosilo è separata con elementi di resistenza al fuoco almeno di classe 120"
        Me.chkSeparata.Enabled = False
        derogaSeparata = New ctrDeroga
        Aggiungi(chkSeparata, derogaSeparata)
    End Sub

    '--------------------------------------------------------------------------------
    '''<summary>sette sezione del controllo</summary>
    ''' <param name="SezioneInCompilazione"></param>
    Protected Overloads Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
        ' No On Error is active here. If Find_Codice returns Nothing, reading CompilazioneSezione
        ' raises NullReferenceException, and ReLoad then fails when it reads Sezione6_3.
        Me.Sezione6_3 = clPratica.Archivio.Sezioni.Find_Codice("V.6.3").CompilazioneSezione
    End Sub

    '--------------------------------------------------------------------------------
    '''<summary>Scrive il controllo dopo aver fatto la ReadCodice o il New</summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Both checkboxes are enabled only when section V.6.3 has service risk Rischio_326. This
        ' is evaluated once per ReLoad, not whenever V.6.3 changes.
        Me.chkIndipendenza.Enabled = Sezione6_3.ClassificazioneServizio IsNot Nothing AndAlso Sezione6_3.ClassificazioneServizio = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.Rischio_326
        'non compreso nella deroga principale
        Me.chkSeparata.Enabled = Sezione6_3.ClassificazioneServizio IsNot Nothing AndAlso Sezione6_3.ClassificazioneServizio = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.Rischio_326

        ' Carico is written before CaricoSpecifico. Any class that txtCarico_ValueChanged derives
        ' from the load is therefore replaced by the stored class.
        Call ScriviCampiNelControllo()

        ' All three deroga controls use section "V.6.5.2", with points "1", "2.g" and "2.h"
        ' respectively.
        derogaRequisitoREI.New_Load("V.6.5.2", "1")
        derogaIndipendenza.New_Load("V.6.5.2", "2.g")
        derogaSeparata.New_Load("V.6.5.2", "2.h")

    End Sub

#Region "Verifica campi compilati e registrazione"

    '------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' consente di verificare i dati presenti nel controllo
    ''' lancia l'eccezzione ClGestoreErrori.MyExcep se incontra un valore non valido
    ''' oppure setta la data richiesta alle sezioni.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        ' Fields are copied into Sezione before the base check, so the check sees what is
        ' currently on screen.
        Call LeggiCampiDalControllo()

        Return MyBase.Controlla
    End Function

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' Consente di scrivere sul DB delle Util. tutti i campi del Controllo.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub ScriviCampiNelControllo()
        ' With Resume Next, a failing assignment skips to the next field instead of aborting the
        ' load. Later fields are still written.
        On Error Resume Next
        With Sezione
            cmbTipologia.SelectedValue = .Tipologia
            cmbCompartimento.SelectedValue = .Compartimenti
            txtCarico.Value = .Carico
            cmbCaricoSpecifico.SelectedValue = .CaricoSpecifico
            cmbRequisitoREI.SelectedValue = .RequisitoREI
            chkIndipendenza.Checked = .Indipendenza
            chkSeparata.Checked = .Separata
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        'legge i campi dal controllo e li scrive nella classe

        On Error Resume Next

        With Sezione
            '-----------------------------------------------------------------------------------------
            .Tipologia = cmbTipologia.SelectedValue
            .Compartimenti = cmbCompartimento.SelectedValue
            ' CaricoNoto is set to True on every read, even when txtCarico is empty.
            .CaricoNoto = True
            .Carico = txtCarico.Value
            .CaricoSpecifico = cmbCaricoSpecifico.SelectedValue
            .RequisitoREI = cmbRequisitoREI.SelectedValue
            .Indipendenza = chkIndipendenza.Checked
            .Separata = chkSeparata.Checked

        End With

    End Sub

#End Region
    '------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' consente di verificare se esistono deroghe
    ''' da e verso i campi di questa sezione
    ''' </summary>
    Private Sub SetDerogaRequisitoREI()
        On Error Resume Next
        ' The previous message is cleared first, so any early exit leaves no stale deroga. At most
        ' one new message is set per call.
        Call cmbRequisitoREI.SettaDeroga(String.Empty)
        Dim classificazione As CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old

        ' When no type is selected, or the type is 0, the check stops after clearing the message.
        If cmbTipologia.SelectedValue Is Nothing OrElse cmbTipologia.SelectedValue = 0 Then
        Else
            'In 6.5.2
            If cmbRequisitoREI.SelectedValue Is Nothing OrElse Sezione6_3.ClassificazioneServizio Is Nothing Then Exit Sub
            With cmbRequisitoREI

                ' The comparisons below rely on the enum order R15 < R30 < … < R240. A choice
                ' below the required member is flagged.
                classificazione = .SelectedValue
                ' For Rischio_326 the minimum depends only on the load class: 1→15, 2→30, 3→45,
                ' 4→60, 5→90, 6→120, 7→180, 8→240. Class 0 has no minimum. Example: a load of 500
                ' MJ/mq gives class 3, so choosing R30 shows "Classe di resistenza minima 45".
                If Sezione6_3.ClassificazioneServizio = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.Rischio_326 Then

                    If cmbCaricoSpecifico.SelectedValue Is Nothing Then
                        ' With no load class, the 240 message is set whatever class is chosen.
                        .SettaDeroga("Classe di resistenza minima 240")
                    Else
                        Select Case cmbCaricoSpecifico.SelectedValue
                            Case 0
                            Case 1
                                If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R15 Then .SettaDeroga("Classe di resistenza minima 15")
                            Case 2
                                If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R30 Then .SettaDeroga("Classe di resistenza minima 30")
                            Case 3
                                If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R45 Then .SettaDeroga("Classe di resistenza minima 45")
                            Case 4
                                If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R60 Then .SettaDeroga("Classe di resistenza minima 60")
                            Case 5
                                If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R90 Then .SettaDeroga("Classe di resistenza minima 90")
                            Case 6
                                If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R120 Then .SettaDeroga("Classe di resistenza minima 120")
                            Case 7
                                If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R180 Then .SettaDeroga("Classe di resistenza minima 180")
                            Case 8
                                If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R240 Then .SettaDeroga("Classe di resistenza minima 240")
                            Case Else
                        End Select
                    End If
                Else
                    ' For any other service risk, type 1 uses the compartment and type 2 uses the
                    ' V.6.3 height class. Other type values are not checked.
                    Select Case cmbTipologia.SelectedValue
                        Case 1
                            If cmbCompartimento.SelectedValue Is Nothing Then Exit Sub
                            Select Case cmbCompartimento.SelectedValue
                                Case 0
                                    ' Compartment 0 requires at least R30 and compartment 1
                                    ' requires at least R60. Any other compartment value sets no
                                    ' message.
                                    If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R30 Then .SettaDeroga("Classe di resistenza minima 30")
                                Case 1
                                    If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R60 Then .SettaDeroga("Classe di resistenza minima 60")
                            End Select
                        Case 2
                            If Sezione6_3.ClassificazioneQuote Is Nothing Then Exit Sub
                            Select Case Sezione6_3.ClassificazioneQuote
                                ' B_1T2 requires at least R90, and B_3T4 or B_5T6 require at least
                                ' R60. Other height classes set no message.
                                Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.B_1T2
                                    If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R90 Then .SettaDeroga("Classe di resistenza minima 90")
                                Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.B_3T4, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.B_5T6
                                    If classificazione < CompilazioneSezione75_6_5_2_old.TIPO_REQUISITO_REI_old.R60 Then .SettaDeroga("Classe di resistenza minima 60")
                            End Select
                    End Select
                End If
            End With
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------
    Private Sub cmbTipologia_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipologia.SelectedIndexChanged
        ' The four dependent controls are enabled or disabled together, and the deroga is then
        ' recomputed. The two checkboxes are not affected here.
        If cmbTipologia.SelectedValue Is Nothing OrElse cmbTipologia.SelectedValue = 0 Then
            Me.cmbCompartimento.Enabled = False
            Me.txtCarico.Enabled = False
            Me.cmbCaricoSpecifico.Enabled = False
            Me.cmbRequisitoREI.Enabled = False
        Else
            Me.cmbCompartimento.Enabled = True
            Me.txtCarico.Enabled = True
            Me.cmbCaricoSpecifico.Enabled = True
            Me.cmbRequisitoREI.Enabled = True
        End If
        Call SetDerogaRequisitoREI()
    End Sub

    '------------------------------------------------------------------------------------------------------
    Private Sub chkAltezzaAntincendi_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCompartimento.SelectedIndexChanged
        ' This handler is wired to cmbCompartimento, so a compartment change re-runs the
        ' resistance check.
        Call SetDerogaRequisitoREI()
    End Sub

    '------------------------------------------------------------------------------------------------------
    Private Sub txtCarico_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCarico.ValueChanged
        ' Clearing the load also clears the load class.
        If Me.txtCarico.Value Is Nothing Then
            Me.cmbCaricoSpecifico.SelectedValue = Nothing
        Else
            ' The load is converted to Single, and each band includes its upper bound. For
            ' example, 200→0, 250→1, 300→1, 301→2 and 2401→8.
            Dim Scarto As Single = Me.txtCarico.Value

            Select Case Scarto
                Case Is <= 200 : cmbCaricoSpecifico.SelectedValue = 0
                Case Is <= 300 : cmbCaricoSpecifico.SelectedValue = 1
                Case Is <= 450 : cmbCaricoSpecifico.SelectedValue = 2
                Case Is <= 600 : cmbCaricoSpecifico.SelectedValue = 3
                Case Is <= 900 : cmbCaricoSpecifico.SelectedValue = 4
                Case Is <= 1200 : cmbCaricoSpecifico.SelectedValue = 5
                Case Is <= 1800 : cmbCaricoSpecifico.SelectedValue = 6
                Case Is <= 2400 : cmbCaricoSpecifico.SelectedValue = 7
                Case Else : cmbCaricoSpecifico.SelectedValue = 8
            End Select
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------
    Private Sub txtCarico_Calcola(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCarico.Calcola
        ' The surface is pre-filled from the V.6.3 gross floor area only when it is still 0.0.
        ' This change stays on the shared object even if the dialog is cancelled.
        If clPratica.Archivio.CaricoIncendio.Superficie = 0.0 AndAlso Sezione6_3.SupLordaPiano IsNot Nothing Then clPratica.Archivio.CaricoIncendio.Superficie = CSng(Sezione6_3.SupLordaPiano)
        Using fCI As New frmCalcoloCaricoIncendio(clPratica.Archivio.CaricoIncendio)
            ' Only on OK is the total qf_d_tot copied into the field, which drives the load class
            ' through txtCarico_ValueChanged, and the calculation saved with WriteOnDB.
            If fCI.ShowDialog(Me.FindForm) = DialogResult.OK Then
                Me.txtCarico.Value = clPratica.Archivio.CaricoIncendio.qf_d_tot
                clPratica.Archivio.CaricoIncendio.WriteOnDB()
            End If
        End Using
    End Sub
    '------------------------------------------------------------------------------------------------------
    Private Sub cmbRequisitoREI_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCaricoSpecifico.SelectedIndexChanged, cmbRequisitoREI.SelectedIndexChanged
        ' A single handler serves both the load-class and resistance combos, because either one
        ' changes the outcome of SetDerogaRequisitoREI.
        Call SetDerogaRequisitoREI()
    End Sub

End Class
