Imports TERMOLOG.Archivi.Antincendio

''' <summary>
''' Panel for section 2.3.3.1. Thickness and diameter are editable only for the steel (Acciaio) sleeve type.
''' </summary>
Public Class ctr74_Sezione_2_3_3_1
    Inherits ctrCompilazioneBase

    Private WithEvents listTipoGuaina As CompilaScelta
    Private txtSpessore As CompilaNumero
    Private txtDiametro As CompilaNumero
    Private chkGiunti As CompilaCheckBox
    Private cmbMateriale As CompilaCombo

    Private derogaGiunti As ctrDeroga
    Private derogaMateriale As ctrDeroga

    ''' <summary>
    ''' Set by SettaSezione through an implicit narrowing from CompilazioneSezione, so a section of
    ''' another type throws InvalidCastException there.
    ''' </summary>
    Dim Protocollo As CompilazioneSezione74_2_3_3_1 'qui l'oggetto condiviso

#Region "Inizializzazione"

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Trasferimento Oggetto"

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        listTipoGuaina = New CompilaScelta(GetType(CompilazioneSezione74_2_3_3_1.TIPO_GUAINA))
        listTipoGuaina.Testo = "Tipo di guaina"
        Aggiungi(listTipoGuaina)

        txtSpessore = New CompilaNumero()
        txtSpessore.Testo = "Spessore guaina"
        txtSpessore.UnitàDiMisura = "mm"
        ' Both size fields start disabled and stay locked until listTipoGuaina raises
        ' ValueChanged.
        txtSpessore.Enabled = False
        Aggiungi(txtSpessore)

        txtDiametro = New CompilaNumero()
        txtDiametro.Testo = "Diametro guaina"
        txtDiametro.UnitàDiMisura = "cm"
        txtDiametro.Enabled = False
        Aggiungi(txtDiametro)

        chkGiunti = New CompilaCheckBox(False)
        chkGiunti.Testo = "Presenza di giunti meccanici"
        derogaGiunti = New ctrDeroga
        Aggiungi(chkGiunti, derogaGiunti)

        cmbMateriale = New CompilaCombo(GetType(CompilazioneSezione74_2_3_3_1.TIPO_MATERIALE_GUAINA), 2)
        cmbMateriale.Testo = "Materiale della guaina"
        derogaMateriale = New ctrDeroga
        Aggiungi(cmbMateriale, derogaMateriale)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Protocollo = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        ' Item codes start at "2" because the type choice and the size fields have no deroga
        ' control in this panel.
        derogaGiunti.New_Load("2.3.3.1", "2")
        derogaMateriale.New_Load("2.3.3.1", "3")

    End Sub

    Public Overrides Function Controlla() As Boolean

        ' Controls are copied into Protocollo first, so the object holds what was entered when
        ' MyBase.Controlla runs.
        LeggiCampiDalControllo()

        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the rest still run. If Protocollo is Nothing, the
        ' controls keep their current values.
        On Error Resume Next
        With Protocollo
            ' Setting Value here may raise ValueChanged, and that handler is what would re-enable
            ' the size fields for a loaded Acciaio choice.
            listTipoGuaina.Value = .TipoGuaina
            txtSpessore.Value = .Spessore
            txtDiametro.Value = .Diametro
            chkGiunti.Checked = .Giunti
            cmbMateriale.SelectedValue = .Materiale
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next 'nel caso il controlli siano stati cancellati a run-time

        With Protocollo
            .TipoGuaina = listTipoGuaina.Value
            .Spessore = txtSpessore.Value
            .Diametro = txtDiametro.Value
            .Giunti = chkGiunti.Checked
            .Materiale = cmbMateriale.SelectedValue

        End With

    End Sub

#End Region

    Private Sub listTipoGuaina_ValueChanged(sender As Object, e As EventArgs) Handles listTipoGuaina.ValueChanged
        ' Enabled follows what Value returns for the Acciaio option. Any other choice disables both
        ' size fields, but the values they hold are still read into Protocollo.
        txtSpessore.Enabled = listTipoGuaina.Value(CompilazioneSezione74_2_3_3_1.TIPO_GUAINA.Acciaio)
        txtDiametro.Enabled = listTipoGuaina.Value(CompilazioneSezione74_2_3_3_1.TIPO_GUAINA.Acciaio)
    End Sub

End Class
