' Wraps a ctrNuovoComuneDaRiferimento control in a dialog. The constructor creates and docks the
' control. OnLoad asks it to load the reference name, and OK asks it to register, closing the
' dialog only on success. ComuneCreato then exposes whatever the control reports as created.
Namespace Comune
Public Class frmNuovoComuneDaRiferimento
    Dim comuneRiferimento As String
    Dim ctrComune As ctrNuovoComuneDaRiferimento

    Sub New(Optional comuneRif As String = "")
        MyBase.New()

        ' Inizializza i componenti post-InitializeComponent()
        Me.InitializeComponent()


        comuneRiferimento = comuneRif
        Me.InitForm()

    End Sub
    Public ReadOnly Property ComuneCreato() As TERMOLOG.Archivi.Elementi.Comune
        Get
            ' Returns Nothing instead of failing if the control was never created, for example
            ' after an error ignored in InitForm.
            If ctrComune Is Nothing Then Return Nothing
            Return ctrComune.ComuneCreato
        End Get
    End Property

    Private Sub InitForm()
        On Error Resume Next

        With Me
            .Text = "Nuovo comune"
            .Size = New System.Drawing.Size(600, 350)
        End With

        With OK_Button
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
            .ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground

        End With
        With Cancel_Button
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
            .ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        End With


        ' Guards against adding a second control if InitForm runs again.
        If ctrComune Is Nothing Then
            ctrComune = New ctrNuovoComuneDaRiferimento
            ctrComune.Dock = DockStyle.Fill
            pnlControlli.Controls.Add(ctrComune)
        End If




    End Sub

    Private Sub Mostra()
        Try
            ctrComune.New_Load(comuneRiferimento)
        Catch ex As Exception
            ' A load error is reported, but the dialog stays open.
            MessageBox.Show("Errore nel caricamento del comune di riferimento: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function Registra() As Boolean
        On Error Resume Next
        If Not ctrComune.Registra() Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Runs after the base Load handling, so the control already exists and is docked when Mostra
    ''' fills it.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        Me.Mostra()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A False result leaves the dialog open so the data can be corrected.
        If Not Me.Registra Then
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
