' Builds the panel for the outside access doors: opening direction, minimum height and width, and
' fire-reaction class. Each field has a deroga panel bound to a point of 4.2.5.1. Height and width
' start disabled and are switched on or off by the handler for the direction combo. ReLoad writes
' the stored values into the controls before binding the deroga panels. Controlla reads all four
' values back before the base check, including those in disabled fields.
Imports RensaTra
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Problemi

''' <summary>
''' 4.2.5.1      Caratteristiche porte di accesso dall’esterno
''' </summary>
Public Class ctr74_Sezione_4_2_5_1
    Inherits ctrCompilazioneBase

#Region "Componenti"

    Private WithEvents cmbSenso As CompilaCombo
    Private txtAltezza As CompilaNumero
    Private txtLarghezza As CompilaNumero
    Private chkClasse As CompilaCheckBox

    Private derogaSenso As ctrDeroga
    Private derogaAltezza As ctrDeroga
    Private derogaLarghezza As ctrDeroga
    Private derogaClasse As ctrDeroga
#End Region
    Private Sezione As CompilazioneSezione74_3_2_5_1

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        cmbSenso = New CompilaCombo(GetType(CompilazioneSezione.TIPO_SENSO_APERTURA), CompilazioneSezione.TIPO_SENSO_APERTURA.Interno)
        cmbSenso.Testo = "Senso di apertura delle porte"
        derogaSenso = New ctrDeroga()
        Aggiungi(cmbSenso, derogaSenso)

        '------------------------------------------------------------------------------------------------------
        txtAltezza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, {2})
        txtAltezza.Testo = "Altezza minima delle porte apribili verso esterno"
        txtAltezza.UnitàDiMisura = "m"
        ' This field stays disabled until cmbSenso selects value 0; see cmb1_SelectedIndexChanged.
        txtAltezza.Enabled = False
        derogaAltezza = New ctrDeroga()
        Aggiungi(txtAltezza, derogaAltezza)


        txtLarghezza = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 0.6)
        txtLarghezza.Testo = "Larghezza minima delle porte apribili verso esterno"
        txtLarghezza.UnitàDiMisura = "m"
        txtLarghezza.Enabled = False
        derogaLarghezza = New ctrDeroga()
        Aggiungi(txtLarghezza, derogaLarghezza)

        '-----------------------------------------------------------------------------------------------------
        chkClasse = New CompilaCheckBox(False)
        chkClasse.Testo = "Porte di classe 0 di reazione al fuoco italiana o di euroclasse A1"
        derogaClasse = New ctrDeroga()
        Aggiungi(chkClasse, derogaClasse)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = DirectCast(SezioneInCompilazione, CompilazioneSezione74_3_2_5_1)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaSenso.New_Load("4.2.5.1", "1.a")
        derogaAltezza.New_Load("4.2.5.1", "1.b")
        derogaLarghezza.New_Load("4.2.5.1", "1.c")
        derogaClasse.New_Load("4.2.5.1", "1.d")
    End Sub

#Region "Gestione dei dati"
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function
    Public Overrides Sub Registra()

        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Sezione
            ' The combo is written first. If assigning it raises SelectedIndexChanged, the height
            ' and width fields get their enabled state before their values are loaded.
            cmbSenso.SelectedValue = .Senso
            chkClasse.Checked = .Classe
            txtAltezza.Value = .Altezza
            txtLarghezza.Value = .Larghezza
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Senso = cmbSenso.SelectedValue
            .Classe = chkClasse.Checked
            ' Height and width are stored even while their fields are disabled. As a result,
            ' values entered under an earlier direction stay in the section.
            .Altezza = txtAltezza.Value
            .Larghezza = txtLarghezza.Value
        End With
    End Sub

#End Region

    Private Sub cmb1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSenso.SelectedIndexChanged
        ' Only value 0 enables the two size fields. No selection, or any other value, disables
        ' them and leaves their contents as they are.
        If cmbSenso.SelectedValue.HasValue AndAlso cmbSenso.SelectedValue = 0 Then
            txtAltezza.Enabled = True
            txtLarghezza.Enabled = True
        Else
            txtAltezza.Enabled = False
            txtLarghezza.Enabled = False
        End If

    End Sub
End Class
