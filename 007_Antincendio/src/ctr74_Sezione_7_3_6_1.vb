' Edits a section made of a single check box paired with a derogation panel. ReLoad fills the box
' from the stored section and loads the panel for item 1 of section 7.3.6.1. Controlla writes the
' box back into the section before the base validation runs.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_3_6_1
    Inherits ctrCompilazioneBase

#Region " --- C O S T R U T T O R I --- "

    Public Sub New()
        Call MyBase.New()
        Call InitializeComponent()
    End Sub

#End Region

#Region " --- D I C H I A R A Z I O N I --- "

    Private chkComunicazione As CompilaCheckBox
    Private derogaComunicazione As ctrDeroga
    Private Sezione As CompilazioneSezione74_7_3_6_1

#End Region

    Protected Overrides Sub Init_Controllo()
        Call MyBase.Init_Controllo()

        chkComunicazione = New CompilaCheckBox(False)
        chkComunicazione.Testo = "Comunicazione tramite disimpegno di tipo 3"
        derogaComunicazione = New ctrDeroga
        Call Aggiungi(chkComunicazione, derogaComunicazione)

    End Sub

    ''' <summary>
    ''' The implicit conversion throws if the section passed in is not a
    ''' CompilazioneSezione74_7_3_6_1.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        Call MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaComunicazione.New_Load("7.3.6.1", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Any error while copying, such as a Nothing Sezione, is skipped silently and the box
        ' keeps its current state.
        On Error Resume Next

        With Sezione
            chkComunicazione.Checked = .Comunicazione
        End With

    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .Comunicazione = chkComunicazione.Checked
        End With

    End Sub

End Class
