' Shows a dialog where the user picks how to create a new comune: from scratch, from an existing
' one, or from EPW data. The caller reads the three read-only properties, each of which mirrors
' one checkbox. Pressing OK runs ControllaScelta, and the dialog closes with OK only when that
' check passes.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Abilitazione
Imports System.Threading

Namespace Comune
Public Class frmNuovoComuneScelta

    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

#Region " Public "

    ''' <summary>
    ''' Each property reads its checkbox on its own, so the caller must decide what to do when
    ''' several are checked.
    ''' </summary>
    Public ReadOnly Property ComuneNuovo As Boolean
        Get
            Return Me.chkNuovo.Checked
        End Get
    End Property

    Public ReadOnly Property ComuneNuovoDaEsistente As Boolean
        Get
            Return Me.chkEsistente.Checked
        End Get
    End Property

    Public ReadOnly Property ComuneNuovoDaEPW As Boolean
        Get
            Return Me.chkEPW.Checked
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Sets the default choice to a new blank comune. With On Error Resume Next, any assignment
    ''' that fails is skipped and the rest still run.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        Me.Text = "Nuovo comune"
        Me.chkNuovo.Checked = True
        Me.chkEsistente.Checked = False
        Me.chkEPW.Checked = False
        Me.lblNuovo.ForeColor = TERMOLOG.Strumenti.CostantiColori.GRIGIO_SCURO
        Me.lblEsistente.ForeColor = TERMOLOG.Strumenti.CostantiColori.GRIGIO_SCURO
        Me.lblEPW.ForeColor = TERMOLOG.Strumenti.CostantiColori.GRIGIO_SCURO
        Me.OK_Button.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.OK_Button.ColorTable = CType(1, DevComponents.DotNetBar.eButtonColor)
        Me.Cancel_Button.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.Cancel_Button.ColorTable = CType(4, DevComponents.DotNetBar.eButtonColor)
    End Sub

    ''' <summary>
    ''' Only the EPW choice can be refused. The other choices always return True.
    ''' </summary>
    Private Function ControllaScelta() As Boolean
        On Error Resume Next

        If ComuneNuovoDaEPW Then

            If AbilitazioneCache.Cache.Academy() Then
                Dim txt As String = "Questa funzione non è disponibile nella versione Academy"
                ' Any UI culture whose name starts with "it", such as "it-IT", gets the Italian
                ' text, and every other culture gets the English text.
                If Not Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then
                    txt = "Academy version: you cannot load climate data"
                End If
                MsgBox(txt, MsgBoxStyle.Information, "TERMOLOG")
                Return False
            End If

            ' Reached only outside the Academy edition, and the EPW choice is refused when the
            ' MotoreDinamico module is not enabled.
            If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(
                    E_MODULI_DALNOTIX.MotoreDinamico, True) Then
                Return False
            End If

        End If

        Return True

    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' When the check fails, the dialog stays open so the user can change the choice.
        If ControllaScelta() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel closes without running ControllaScelta.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
End Namespace
