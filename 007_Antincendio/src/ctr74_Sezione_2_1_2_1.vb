' Edits a fire-safety form section with one tick box, two ventilation areas in square metres and
' one distance in metres. Three of these inputs are paired with a deroga panel. SettaSezione
' stores the section record, ReLoad copies the record into the inputs and loads the panels, and
' Controlla copies the inputs back before the base check runs. Changing either area reruns the
' two-thirds rule, which sets or clears a deroga message on the floor-level area field.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_1_2_1
    Inherits ctrCompilazioneBase

    Private chkComunicantiFuoriTerra As CompilaCheckBox
    Private WithEvents txtSuperficieAerazione As CompilaNumero
    Private WithEvents txtSuperficieAerazioneCalpestio As CompilaNumero
    Private txtDistanzaDaAltro As CompilaNumero

    Private derogaComunicantiFuoriTerra As ctrDeroga
    Private derogaSuperficieAerazioneCalpestio As ctrDeroga
    Private derogaDistanzaDaAltro As ctrDeroga

    ''' <summary>
    ''' Section record typed for this form; ScriviCampiNelControllo reads from it and
    ''' LeggiCampiDalControllo writes to it.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_2_1_2_1

    Public Sub New()
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkComunicantiFuoriTerra = New CompilaCheckBox(False)
        chkComunicantiFuoriTerra.Testo = "Locali comunicanti esclusivamente con locali fuori terra"
        derogaComunicantiFuoriTerra = New ctrDeroga
        Aggiungi(chkComunicantiFuoriTerra, derogaComunicantiFuoriTerra)

        txtSuperficieAerazione = New CompilaNumero
        txtSuperficieAerazione.Testo = "Superficie di aerazione (Sa)"
        txtSuperficieAerazione.UnitàDiMisura = "mq"
        Aggiungi(txtSuperficieAerazione)

        txtSuperficieAerazioneCalpestio = New CompilaNumero
        txtSuperficieAerazioneCalpestio.Testo = "Superficie di aerazione realizzata a filo del piano di calpestio (Sa,calp)"
        txtSuperficieAerazioneCalpestio.UnitàDiMisura = "mq"
        derogaSuperficieAerazioneCalpestio = New ctrDeroga
        Aggiungi(txtSuperficieAerazioneCalpestio, derogaSuperficieAerazioneCalpestio)

        ' Only the distance field gets a deroga condition in its constructor, OnMinore with 4.5,
        ' instead of a handler in this class.
        txtDistanzaDaAltro = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 4.5)
        txtDistanzaDaAltro.Testo = "Distanza da cavità, depressioni o aperture verso locali sotto il piano calpestio o da canalizzazioni drenanti"
        txtDistanzaDaAltro.UnitàDiMisura = "m"
        derogaDistanzaDaAltro = New ctrDeroga
        Aggiungi(txtDistanzaDaAltro, derogaDistanzaDaAltro)
    End Sub

    ''' <summary>
    ''' The general section is narrowed to the typed record by an implicit conversion, which fails
    ''' at run time if the object belongs to another section type.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        ' Each deroga panel is loaded with this section's code and its own item id, after the
        ' fields have been filled.
        derogaComunicantiFuoriTerra.New_Load("2.1.2.1", "1")
        derogaSuperficieAerazioneCalpestio.New_Load("2.1.2.1", "2.b")
        derogaDistanzaDaAltro.New_Load("2.1.2.1", "2.c")
    End Sub

    Public Overrides Function Controlla() As Boolean

        ' Inputs are copied into Sezione first, so the record holds the current values when the
        ' base check runs.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()

        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With Resume Next a failing assignment is skipped and the remaining fields are still
        ' copied.
        On Error Resume Next

        With Sezione
            chkComunicantiFuoriTerra.Checked = .ComunicantiFuoriTerra
            txtSuperficieAerazione.Value = .SuperficieAerazione
            txtSuperficieAerazioneCalpestio.Value = .SuperficieAerazioneCalpestio
            txtDistanzaDaAltro.Value = .DistanzaDaAltro
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .ComunicantiFuoriTerra = chkComunicantiFuoriTerra.Checked
            .SuperficieAerazione = txtSuperficieAerazione.Value
            .SuperficieAerazioneCalpestio = txtSuperficieAerazioneCalpestio.Value
            .DistanzaDaAltro = txtDistanzaDaAltro.Value
        End With
    End Sub

    Private Sub SettaDerogaSuperficie()
        On Error Resume Next
        Dim SA, SA_CALP As Single

        ' While either area is empty the rule cannot be judged yet, so any earlier message is
        ' cleared.
        If txtSuperficieAerazione.Value Is Nothing OrElse txtSuperficieAerazioneCalpestio.Value Is Nothing Then
            txtSuperficieAerazioneCalpestio.SettaDeroga(String.Empty)
            Exit Sub
        End If

        SA = txtSuperficieAerazione.Value
        SA_CALP = txtSuperficieAerazioneCalpestio.Value

        ' Example: Sa = 9 gives a minimum of 6; Sa,calp = 5 sets the message, while 6 or more
        ' falls through and clears it.
        If SA_CALP < 2 / 3 * SA Then
            txtSuperficieAerazioneCalpestio.SettaDeroga("Almeno i 2/3 della superficie di aerazione deve essere realizzata a filo del piano di calpestio")
            Exit Sub
        End If

        txtSuperficieAerazioneCalpestio.SettaDeroga(String.Empty)
    End Sub

    Private Sub txtSuperficie_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSuperficieAerazioneCalpestio.ValueChanged, txtSuperficieAerazione.ValueChanged
        SettaDerogaSuperficie()
    End Sub

    ''' <summary>
    ''' The panel is only shown here; nothing in this class hides it again.
    ''' </summary>
    Private Sub txtSuperficieAerazioneCalpestio_Deroga(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuperficieAerazioneCalpestio.Deroga
        derogaSuperficieAerazioneCalpestio.Visible = True
    End Sub
End Class
