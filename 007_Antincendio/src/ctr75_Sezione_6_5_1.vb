' Edits a CompilazioneSezione75_6_5_1 record: a material performance level combo and a
' load-bearing structures checkbox, each paired with a ctrDeroga. The panel also reads the V.6.3
' section. Its service classification enables the checkbox, and its activity classification,
' together with the chosen level, decides whether the performance deroga is shown. SettaSezione
' must run before ReLoad and before any combo change, because both use Sezione6_3.
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione

Public Class ctr75_Sezione_6_5_1
    Inherits ctrCompilazioneBase

#Region " -- PROPRIETA'  -- "

    Private WithEvents cmbPrestazione As CompilaCombo
    Private chkStrutturePortanti As CompilaCheckBox
    'Deroga
    Dim derogaPrestazione As ctrDeroga
    Dim derogaStrutturePortanti As ctrDeroga

    '********** PROPRIETA'
    Dim Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_1
    ''' <summary>
    ''' Read-only here. It is looked up by the code "V.6.3" each time a section is set.
    ''' </summary>
    Dim Sezione6_3 As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3

#End Region

#Region " -- EVENTI -- "
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        'Aggiungi tutti i controlli su CmCompilazione

        'Prestazione
        Me.cmbPrestazione = New CompilaCombo(GetType(TIPO_PRESTAZIONE_MATERIALI))
        Me.cmbPrestazione.Testo = "Livello di prestazione"
        Me.derogaPrestazione = New ctrDeroga
        Me.Aggiungi(Me.cmbPrestazione, Me.derogaPrestazione)

        'Check
        Me.chkStrutturePortanti = New CompilaCheckBox(False)
        Me.chkStrutturePortanti.Testo = "Strutture portanti e separanti le attività realizzate con materiali del gruppo GM0 di reazione al fuoco"
        ' Starts disabled. ReLoad decides whether to enable it.
        Me.chkStrutturePortanti.Enabled = False
        Me.derogaStrutturePortanti = New ctrDeroga
        Me.Aggiungi(Me.chkStrutturePortanti, Me.derogaStrutturePortanti)

    End Sub
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
        Me.Sezione6_3 = clPratica.Archivio.Sezioni.Find_Codice("V.6.3").CompilazioneSezione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Enabled only when the service class is set and equals IMS_Impatto_Significativo. A
        ' Nothing value or any other class leaves it disabled.
        Me.chkStrutturePortanti.Enabled = Me.Sezione6_3.ClassificazioneServizio IsNot Nothing AndAlso Me.Sezione6_3.ClassificazioneServizio = TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO.IMS_Impatto_Significativo

        'Imposta il contenuto dei controlli
        Me.ScriviCampiNelControllo()

        ' Each derogation is identified by the section code plus its position, "1" for performance
        ' and "2" for load-bearing structures.
        Me.derogaPrestazione.New_Load("V.6.5.1", "1")
        Me.derogaStrutturePortanti.New_Load("V.6.5.1", "2")
    End Sub
    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
#End Region

#Region " -- METODI -- "
    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Me.sezione
            Me.cmbPrestazione.SelectedValue = .Prestazione
            Me.chkStrutturePortanti.Checked = .StrutturePortanti
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        'è gestito sugli errori
        On Error Resume Next

        With Me.sezione
            .Prestazione = Me.cmbPrestazione.SelectedValue
            .StrutturePortanti = Me.chkStrutturePortanti.Checked
        End With
    End Sub
#End Region

    Private Sub cmbClassificazioneServizio_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPrestazione.SelectedIndexChanged
        ' Shown only when level II is selected and the V.6.3 activity class is Attivita_780_1. For
        ' example, choosing II while the activity class is still Nothing keeps the deroga hidden.
        If Me.cmbPrestazione.SelectedValue Is Nothing OrElse Me.Sezione6_3.ClassificazioneAttivita Is Nothing Then
            Me.derogaPrestazione.Visible = False
        Else
            Me.derogaPrestazione.Visible = Me.cmbPrestazione.SelectedValue = TIPO_PRESTAZIONE_MATERIALI.II AndAlso Me.Sezione6_3.ClassificazioneAttivita = TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3.TIPO_CLASSE_ATTIVITA.Attivita_780_1
        End If
    End Sub
End Class
