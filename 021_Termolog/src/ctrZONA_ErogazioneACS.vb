' Windows Forms panel that shows a fixed value in a label and writes a fixed eta_W_er into a
' zone's active "STATODIFATTO" branch.
Imports TERMOLOG.Archivi
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti.RibbonControl
Public Class ctrZONA_ErogazioneACS
    Inherits UserControl

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Always False, so callers never see unsaved edits from this panel.
            Return (False)
        End Get
    End Property


    Public Sub Mostra()
        On Error Resume Next

        Me.lblEtaWer.Text = 1

    End Sub

    Public Function Registra(ByVal ZonaDaRegistrare As Edificio.clZonaRiscaldata_11300, UNI_TS_11300_2012 As Boolean) As Boolean
        On Error Resume Next

        ' With the 2012 flag eta_W_er becomes 0.95, otherwise 1.0; errors are skipped, so True
        ' comes back even if the branch lookup fails.
        If UNI_TS_11300_2012 Then
            ZonaDaRegistrare.Get_Ramificazione_W_Attiva("STATODIFATTO").eta_W_er = 0.95
        Else
            ZonaDaRegistrare.Get_Ramificazione_W_Attiva("STATODIFATTO").eta_W_er = 1.0
        End If
        Return (True)


    End Function


    Public Sub New()

        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initExpandable(Me.ExpandablePanel1, True, False, True)

    End Sub
End Class
