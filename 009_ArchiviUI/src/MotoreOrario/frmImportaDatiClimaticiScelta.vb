' A modal dialog lets the user choose, with two check boxes, whether hourly climate data come from
' an EPW or a CSV file. The constructor preselects EPW and styles the controls. After ShowDialog
' returns the result set by OK or Cancel, the caller reads ImportazioneScelta, or ImportaEPW and
' ImportaCSV.
Imports ArchiviUI.MotoreOrario.frmMotoreOrario_ImportaDatiClimatici
Imports RensaTra
Imports TERMOLOG.Strumenti.CostantiColori

Namespace MotoreOrario
Public Class frmImportaDatiClimaticiScelta

#Region " Public Enums "

    Public Enum TIPO_IMPORTAZIONE_DATI_ORARI

        EPW

        CSV

    End Enum


#End Region


#Region " Constructor "

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' The getter tests EPW first, so EPW wins when both boxes are checked and is also returned
    ''' when neither is; the setter only checks the requested box and leaves the other unchanged.
    ''' </summary>
    Public Property ImportazioneScelta As TIPO_IMPORTAZIONE_DATI_ORARI
        Get
            If (ImportaEPW) Then
                Return TIPO_IMPORTAZIONE_DATI_ORARI.EPW
            ElseIf (ImportaCSV) Then
                Return TIPO_IMPORTAZIONE_DATI_ORARI.CSV
            Else
                Return TIPO_IMPORTAZIONE_DATI_ORARI.EPW
            End If
        End Get
        Set(value As TIPO_IMPORTAZIONE_DATI_ORARI)
            Select Case value
                Case TIPO_IMPORTAZIONE_DATI_ORARI.EPW
                    chkEPW.Checked = True
                Case TIPO_IMPORTAZIONE_DATI_ORARI.CSV
                    chkCSV.Checked = True
            End Select
        End Set
    End Property

    Public ReadOnly Property ImportaEPW As Boolean
        Get
            Return chkEPW.Checked
        End Get
    End Property

    Public ReadOnly Property ImportaCSV As Boolean
        Get
            Return chkCSV.Checked
        End Get
    End Property

#End Region

#Region " Private Procedures "

    ''' <summary>
    ''' Called from the constructor after InitializeComponent, so the controls already exist; a
    ''' styling error is skipped instead of stopping the form from opening.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        Text = "Importazione dei dati climatici orari da file"

        ' This default makes ImportazioneScelta return EPW if the user changes nothing.
        chkEPW.Checked = True
        chkCSV.Checked = False

        lblEPW.ForeColor = GRIGIO_SCURO
        lblCSV.ForeColor = GRIGIO_SCURO

        OK_Button.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        OK_Button.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground

        Cancel_Button.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Cancel_Button.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb

    End Sub

#End Region

#Region " Private Events "

    ''' <summary>
    ''' Setting DialogResult before Close makes ShowDialog return OK to the caller.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub


    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

#End Region

End Class
End Namespace
