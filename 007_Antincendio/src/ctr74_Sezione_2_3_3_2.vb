Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_3_3_2
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' Declared WithEvents so its CheckedChanged handler can enable or disable listCaratteristiche
    ''' and cmbREI.
    ''' </summary>
    Private WithEvents chkAlloggiamenti As CompilaCheckBox
    Private listCaratteristiche As CompilaScelta
    Private cmbREI As CompilaCombo

    ''' <summary>
    ''' Declared WithEvents so its handler can enable or disable the four checkboxes below it.
    ''' </summary>
    Private WithEvents chkCanalizzazioni As CompilaCheckBox
    Private chkGiunti As CompilaCheckBox
    Private chkAerati As CompilaCheckBox
    Private chkReteTagliafiamma As CompilaCheckBox
    Private chkPianoCampagna As CompilaCheckBox

    Private derogaCaratteristiche As ctrDeroga
    Private derogaREI As ctrDeroga
    Private derogaGiunti As ctrDeroga
    Private derogaAerati As ctrDeroga
    Private derogaReteTagliafiamma As ctrDeroga
    Private derogaPianoCampagna As ctrDeroga

    ''' <summary>
    ''' Set by SettaSezione through an implicit conversion from the base section type, which fails
    ''' at run time if the object passed is not a CompilazioneSezione74_2_3_3_2.
    ''' </summary>
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_2_3_3_2


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        chkAlloggiamenti = New CompilaCheckBox()
        chkAlloggiamenti.Testo = "Alloggiamenti Antincendio presenti"
        Me.Aggiungi(chkAlloggiamenti)

        listCaratteristiche = New CompilaScelta(GetType(CompilazioneSezione74_2_3_3_2.TIPO_ALLOGGIAMENTI))
        listCaratteristiche.Testo = "Caratteristiche alloggiamenti"
        ' All dependents start disabled and stay so until a master checkbox handler enables them.
        listCaratteristiche.Enabled = False
        derogaCaratteristiche = New ctrDeroga()
        Me.Aggiungi(listCaratteristiche, derogaCaratteristiche)


        cmbREI = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI))
        cmbREI.Testo = "Resistenza al fuoco"
        cmbREI.Enabled = False
        derogaREI = New ctrDeroga()
        Me.Aggiungi(cmbREI, derogaREI)

        chkCanalizzazioni = New CompilaCheckBox()
        chkCanalizzazioni.Testo = "Canalizzazioni presenti"
        Me.Aggiungi(chkCanalizzazioni)

        chkGiunti = New CompilaCheckBox(True)
        chkGiunti.Testo = "Presenza di giunti meccanici"
        chkGiunti.Enabled = False
        derogaGiunti = New ctrDeroga()
        Me.Aggiungi(chkGiunti, derogaGiunti)

        chkAerati = New CompilaCheckBox(False)
        chkAerati.Testo = "Alloggiamenti permanentemente aerati verso l'esterno con apertura alle due estremità"
        chkAerati.Enabled = False
        derogaAerati = New ctrDeroga()
        Me.Aggiungi(chkAerati, derogaAerati)

        chkReteTagliafiamma = New CompilaCheckBox(False)
        chkReteTagliafiamma.Testo = "Apertura di aerazione alla quota più bassa con rete tagliafiamma"
        chkReteTagliafiamma.Enabled = False
        derogaReteTagliafiamma = New ctrDeroga()
        Me.Aggiungi(chkReteTagliafiamma, derogaReteTagliafiamma)

        chkPianoCampagna = New CompilaCheckBox(False)
        chkPianoCampagna.Testo = "Apertura di aerazione alla quota più bassa ubicata a quota superiore al piano di campagna"
        chkPianoCampagna.Enabled = False
        derogaPianoCampagna = New ctrDeroga()
        Me.Aggiungi(chkPianoCampagna, derogaPianoCampagna)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaCaratteristiche.New_Load("2.3.3.2", "1.b")
        derogaREI.New_Load("2.3.3.2", "1.c")
        derogaGiunti.New_Load("2.3.3.2", "2.e")
        derogaAerati.New_Load("2.3.3.2", "2.f")
        derogaReteTagliafiamma.New_Load("2.3.3.2", "2.g")
        derogaPianoCampagna.New_Load("2.3.3.2", "2.h")
    End Sub

    ''' <summary>
    ''' Sezione is updated from the controls first, so the base check sees what the user entered
    ''' rather than the values last loaded.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Under Resume Next a failing assignment is skipped, so the fields after it are still
        ' written.
        On Error Resume Next
        With Sezione
            chkAlloggiamenti.Checked = .Alloggiamenti
            listCaratteristiche.Value = .Caratteristiche
            cmbREI.SelectedValue = .REI
            chkCanalizzazioni.Checked = .Canalizzazioni
            chkGiunti.Checked = .Giunti
            chkAerati.Checked = .Aerati
            chkReteTagliafiamma.Checked = .ReteTagliafiamma
            chkPianoCampagna.Checked = .PianoCampagna
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()

        On Error Resume Next

        ' Disabled controls are still read. A dependent value therefore stays in Sezione after its
        ' master checkbox is cleared.
        With Sezione
            .Alloggiamenti = chkAlloggiamenti.Checked
            .Caratteristiche = listCaratteristiche.Value
            .REI = cmbREI.SelectedValue
            .Canalizzazioni = chkCanalizzazioni.Checked
            .Giunti = chkGiunti.Checked
            .Aerati = chkAerati.Checked
            .ReteTagliafiamma = chkReteTagliafiamma.Checked
            .PianoCampagna = chkPianoCampagna.Checked
        End With

    End Sub

    Private Sub chkAlloggiamenti_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlloggiamenti.CheckedChanged
        ' Checked can be Nothing. In that case both dependents are disabled; otherwise Enabled
        ' follows the Boolean value.
        If chkAlloggiamenti.Checked Is Nothing Then
            listCaratteristiche.Enabled = False
            cmbREI.Enabled = False
        Else
            listCaratteristiche.Enabled = chkAlloggiamenti.Checked
            cmbREI.Enabled = chkAlloggiamenti.Checked
        End If
    End Sub

    Private Sub chkCanalizzazioni_CheckedChanged(sender As Object, e As EventArgs) Handles chkCanalizzazioni.CheckedChanged
        If chkCanalizzazioni.Checked Is Nothing Then
            chkGiunti.Enabled = False
            chkAerati.Enabled = False
            chkReteTagliafiamma.Enabled = False
            chkPianoCampagna.Enabled = False
        Else
            chkGiunti.Enabled = chkCanalizzazioni.Checked
            chkAerati.Enabled = chkCanalizzazioni.Checked
            chkReteTagliafiamma.Enabled = chkCanalizzazioni.Checked
            ' This also needs DensitàGasSuperiore08 from the practice's CompilazioneSezione74.
            ' With ducts checked and that flag False, the other three checkboxes enable but this
            ' one stays disabled. Its state is recomputed only when chkCanalizzazioni changes, not
            ' when that flag does.
            chkPianoCampagna.Enabled = chkCanalizzazioni.Checked AndAlso CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).DensitàGasSuperiore08
        End If
    End Sub
End Class
