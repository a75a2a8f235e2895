' This control shows the fields of a CompilazioneSezione75_6_5_2 record and writes user edits back
' into it. SettaSezione must run first: it stores that record and fetches the V.6.3 section
' record, and the loading, checking and event code all use both. ReLoad copies record values into
' the controls, and Controlla copies them back before the base check. Event handlers enable the
' dependent fields, turn the numeric fire load into a band, open a calculation dialog, and set a
' deroga message when the chosen REI class is below a minimum.
Imports LOGICAL_Archivio.Base
Imports TERMOLOG.Archivi.Antincendio


Public Class ctr75_Sezione_6_5_2
    Inherits ctrCompilazioneBase

#Region " Controlli "

    ''' <summary>
    ''' The WithEvents fields have handlers below. cmbCaricoSpecifico has no handler, and
    ''' txtCarico_ValueChanged fills it from the numeric load.
    ''' </summary>
    Private WithEvents chkIsolate As CompilaCheckBox
    Private WithEvents cmbTipologia As CompilaCombo
    Private WithEvents chkAltezzaAntincendi As CompilaCheckBox
    Private WithEvents txtCarico As CompilaNumero
    Private cmbCaricoSpecifico As CompilaCombo
    Private WithEvents cmbRequisitoREI As CompilaCombo

    Private derogaRequisitoREI As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        'Inizializzazione
        chkIsolate = New CompilaCheckBox()
        chkIsolate.Testo = "Autorimesse isolate"

        Aggiungi(chkIsolate)

        cmbTipologia = New CompilaCombo(GetType(CompilazioneSezione75_6_5_2.TIPO_AUTORIMESSE))
        cmbTipologia.Testo = "Tipologia autorimesse"

        Aggiungi(cmbTipologia)

        chkAltezzaAntincendi = New CompilaCheckBox()
        chkAltezzaAntincendi.Testo = "Altezza antincendi dell'opera da costruzione di cui fa parte l'autorimessa > 24m"
        ' The four dependent controls start disabled, and only chkIsolate_CheckedChanged turns
        ' them on.
        chkAltezzaAntincendi.Enabled = False

        Aggiungi(chkAltezzaAntincendi)

        txtCarico = New CompilaNumero()
        txtCarico.Testo = "Carico di incendio"
        txtCarico.Enabled = False
        txtCarico.UnitàDiMisura = "MJ/mq"
        ' With AbilitaCalcolo set, the field raises Calcola, which txtCarico_Calcola handles by
        ' opening the fire-load calculation dialog.
        txtCarico.AbilitaCalcolo = True

        Aggiungi(txtCarico)

        cmbCaricoSpecifico = New CompilaCombo(GetType(CompilazioneSezione75_6_5_2.TIPO_CARICO))
        cmbCaricoSpecifico.Testo = "Carico di incendio specifico di progetto"
        cmbCaricoSpecifico.Enabled = False
        cmbCaricoSpecifico.Precompilato = True

        Aggiungi(cmbCaricoSpecifico)

        cmbRequisitoREI = New CompilaCombo(GetType(CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI))
        cmbRequisitoREI.Testo = "Classe minima di resistenza al fuoco"
        cmbRequisitoREI.Enabled = False

        derogaRequisitoREI = New ctrDeroga()

        ' The deroga control is added with the REI combo and is loaded in ReLoad with the section
        ' code "V.6.5.2" and "1".
        Aggiungi(cmbRequisitoREI, derogaRequisitoREI)

    End Sub

#End Region

#Region " Dichiarazioni "

    Private Sezione As CompilazioneSezione75_6_5_2
    Private Sezione6_3 As CompilazioneSezione75_6_3

#End Region

#Region " Procedure e funzioni del controllo "

    ''' <summary>
    ''' Sezione6_3 holds the V.6.3 service and quote classifications that SetDerogaRequisitoREI
    ''' reads, and the SupLordaPiano value that txtCarico_Calcola uses as a default surface.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
        Sezione6_3 = clPratica.Archivio.Sezioni.Find_Codice("V.6.3").CompilazioneSezione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' The controls are filled from Sezione before the deroga control is loaded.
        ScriviCampiNelControllo()

        derogaRequisitoREI.New_Load("V.6.5.2", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean

        ' The record is updated from the controls first, and the base class result is then
        ' returned unchanged.
        LeggiCampiDalControllo()

        Return MyBase.Controlla 'Ha la precedenza il controllo testuale fatto dalla classe base
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

#End Region

#Region " Procedure Locali "

    Private Sub ScriviCampiNelControllo()
        ' With On Error Resume Next, a failing assignment is skipped and the remaining fields are
        ' still copied.
        On Error Resume Next
        With Sezione
            chkIsolate.Checked = .Isolate
            cmbTipologia.SelectedValue = .Tipologia
            chkAltezzaAntincendi.Checked = .AltezzaAntincendi
            txtCarico.Value = .Carico
            cmbCaricoSpecifico.SelectedValue = .CaricoSpecifico
            cmbRequisitoREI.SelectedValue = .RequisitoREI
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Isolate = chkIsolate.Checked
            .Tipologia = cmbTipologia.SelectedValue
            .AltezzaAntincendi = chkAltezzaAntincendi.Checked
            ' CaricoNoto is set to True on every read-back, even when txtCarico is empty.
            .CaricoNoto = True
            .Carico = txtCarico.Value
            .CaricoSpecifico = cmbCaricoSpecifico.SelectedValue
            .RequisitoREI = cmbRequisitoREI.SelectedValue
        End With
    End Sub

    Private Sub SetDerogaRequisitoREI()
        On Error Resume Next
        ' Any earlier message is cleared first, so each early exit below leaves no deroga shown.
        cmbRequisitoREI.SettaDeroga(String.Empty)
        ' The check needs all four values, the REI class, the tipologia and both V.6.3
        ' classifications, and sets no message when any of them is missing.
        If Not cmbRequisitoREI.SelectedValue.HasValue OrElse Not cmbTipologia.SelectedValue.HasValue OrElse Not Sezione6_3.ClassificazioneServizio.HasValue OrElse Not Sezione6_3.ClassificazioneQuote.HasValue Then Exit Sub
        ' Service class IV gets no minimum REI requirement here.
        If Sezione6_3.ClassificazioneServizio.Value = CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.ClasseServizioIV Then Exit Sub
        ' The minimum is checked by comparing enum values, so it depends on the REI members being
        ' ordered from weakest to strongest. For example, with Strutture_interrate, quote class
        ' C1_C2_o_C3 and the height box unchecked, any class below R30 gives "minima 30".
        Dim ReiSel As CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI = cmbRequisitoREI.SelectedValue
        Select Case cmbTipologia.SelectedValue
            Case CompilazioneSezione75_6_5_2.TIPO_AUTORIMESSE.Strutture_interrate
                Select Case Sezione6_3.ClassificazioneQuote.Value
                    Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.ClasseQuoteC1_C2_o_C3
                        If chkAltezzaAntincendi.Checked Then
                            If ReiSel < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R60 Then cmbRequisitoREI.SettaDeroga("Classe di resistenza minima 60")
                        Else
                            If ReiSel < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R30 Then cmbRequisitoREI.SettaDeroga("Classe di resistenza minima 30")
                        End If
                    Case Else
                        If ReiSel < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R60 Then cmbRequisitoREI.SettaDeroga("Classe di resistenza minima 60")
                End Select
            ' For Strutture_fuori_terra, quote classes A1 and B need 90 when the height box is
            ' checked and 60 otherwise, and every other quote class needs 90. A tipologia outside
            ' these two cases sets no message.
            Case CompilazioneSezione75_6_5_2.TIPO_AUTORIMESSE.Strutture_fuori_terra
                Select Case Sezione6_3.ClassificazioneQuote.Value
                    Case CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.ClasseQuoteA1, CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE.ClasseQuoteB
                        If chkAltezzaAntincendi.Checked Then
                            If ReiSel < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R90 Then cmbRequisitoREI.SettaDeroga("Classe di resistenza minima 90")
                        Else
                            If ReiSel < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R60 Then cmbRequisitoREI.SettaDeroga("Classe di resistenza minima 60")
                        End If
                    Case Else
                        If ReiSel < CompilazioneSezione75_6_5_2.TIPO_REQUISITO_REI.R90 Then cmbRequisitoREI.SettaDeroga("Classe di resistenza minima 90")
                End Select
        End Select
    End Sub


    Private Sub chkIsolate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsolate.CheckedChanged
        ' Only an explicit False enables the dependent fields. Both a checked box and an unset
        ' (Nothing) value disable them.
        If chkIsolate.Checked.HasValue AndAlso Not chkIsolate.Checked.Value Then
            chkAltezzaAntincendi.Enabled = True
            txtCarico.Enabled = True
            cmbCaricoSpecifico.Enabled = True
            cmbRequisitoREI.Enabled = True
        Else
            chkAltezzaAntincendi.Enabled = False
            txtCarico.Enabled = False
            cmbCaricoSpecifico.Enabled = False
            cmbRequisitoREI.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Changes to tipologia, the height box and the REI class each re-run the deroga check. A
    ''' change to chkIsolate does not.
    ''' </summary>
    Private Sub cmbTipologia_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipologia.SelectedIndexChanged
        SetDerogaRequisitoREI()
    End Sub
    Private Sub chkAltezzaAntincendi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAltezzaAntincendi.CheckedChanged
        SetDerogaRequisitoREI()
    End Sub

    Private Sub txtCarico_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCarico.ValueChanged
        ' An empty load clears the band, so the band never stays stale after the number is
        ' deleted.
        If Not txtCarico.Value.HasValue Then
            cmbCaricoSpecifico.SelectedValue = Nothing
            Exit Sub
        End If
        With txtCarico.Value
            ' Each band includes its upper limit: 200 gives qfd_200, 250 gives qfd_300, and
            ' anything above 2400, such as 2500, gives qfd_oltre_2400.
            If .Value <= 200.0F Then
                cmbCaricoSpecifico.SelectedValue = CompilazioneSezione75_6_5_2.TIPO_CARICO.qfd_200
            ElseIf .Value <= 300.0F Then
                cmbCaricoSpecifico.SelectedValue = CompilazioneSezione75_6_5_2.TIPO_CARICO.qfd_300
            ElseIf .Value <= 450.0F Then
                cmbCaricoSpecifico.SelectedValue = CompilazioneSezione75_6_5_2.TIPO_CARICO.qfd_450
            ElseIf .Value <= 600.0F Then
                cmbCaricoSpecifico.SelectedValue = CompilazioneSezione75_6_5_2.TIPO_CARICO.qfd_600
            ElseIf .Value <= 900.0F Then
                cmbCaricoSpecifico.SelectedValue = CompilazioneSezione75_6_5_2.TIPO_CARICO.qfd_900
            ElseIf .Value <= 1200.0F Then
                cmbCaricoSpecifico.SelectedValue = CompilazioneSezione75_6_5_2.TIPO_CARICO.qfd_1200
            ElseIf .Value <= 1800.0F Then
                cmbCaricoSpecifico.SelectedValue = CompilazioneSezione75_6_5_2.TIPO_CARICO.qfd_1800
            ElseIf .Value <= 2400.0F Then
                cmbCaricoSpecifico.SelectedValue = CompilazioneSezione75_6_5_2.TIPO_CARICO.qfd_2400
            Else
                cmbCaricoSpecifico.SelectedValue = CompilazioneSezione75_6_5_2.TIPO_CARICO.qfd_oltre_2400
            End If
        End With
    End Sub



    Private Sub txtCarico_Calcola(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCarico.Calcola
        ' A surface of zero is treated as not yet entered and is filled from the V.6.3
        ' SupLordaPiano when that value exists. Otherwise it stays zero.
        If clPratica.Archivio.CaricoIncendio.Superficie = 0.0F Then
            If Sezione6_3.SupLordaPiano.HasValue Then clPratica.Archivio.CaricoIncendio.Superficie = Sezione6_3.SupLordaPiano.Value
        End If
        ' The dialog works on the archive's shared CaricoIncendio object. Only when it closes with
        ' OK is the total qf_d_tot copied into the field and the object written to the database.
        Using f As New frmCalcoloCaricoIncendio(clPratica.Archivio.CaricoIncendio)
            If f.ShowDialog(Me.FindForm) = DialogResult.OK Then
                txtCarico.Value = clPratica.Archivio.CaricoIncendio.qf_d_tot
                clPratica.Archivio.CaricoIncendio.WriteOnDB()
            End If
        End Using
    End Sub

    Private Sub cmbRequisitoREI_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRequisitoREI.SelectedIndexChanged
        Call SetDerogaRequisitoREI()
    End Sub

#End Region

End Class
