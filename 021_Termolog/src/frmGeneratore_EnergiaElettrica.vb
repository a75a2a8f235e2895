' Lets the user edit one electric generator through the embedded CtrGEN_Elettrico1 control and
' save it. The constructor stores the passed generator, titles the window and loads it into the
' control. OK saves only when registration succeeds and then closes with DialogResult.OK. Cancel
' closes with DialogResult.Cancel. Any close with unsaved edits asks for confirmation first.
Imports Termolog.Archivi.ClGlobal
Imports Termolog.Archivi.Clglobal.prog
Imports Termolog.Archivi.Clglobal.edificio
Public Class frmGeneratore_EnergiaElettrica
    Public istanzaGeneratore As Archivi.clGeneratore_EnergiaElettrica

    Private Sub frmGeneratore_Gas_CombustibileFossile_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CtrGEN_Elettrico1.Modificato Then
            ' Answering No cancels the close, including a close started by the Cancel button.
            If MsgBox(Strumenti.Programma.Msgbox_Abbandonare, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = vbNo Then
                e.Cancel = True
            Else
            End If
        Else
        End If
    End Sub
    Public Sub New(_istanzaGeneratore As Archivi.clGeneratore_EnergiaElettrica)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Inserisci qualsiasi inizializzazione dopo la chiamata a InitializeComponent().
        istanzaGeneratore = _istanzaGeneratore
        Me.Text = istanzaGeneratore.Appartenenza_Categoria_Produzione(Edificio, Prog)
        SettaForm()
    End Sub
    Private Sub SettaForm()
        ' Exceptions from New_Load are not caught here, so they propagate out of the constructor.
        CtrGEN_Elettrico1.New_Load(istanzaGeneratore)
    End Sub

    Private Function RegistraGeneratore() As Boolean
        Return CtrGEN_Elettrico1.RegistraGeneratore()
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An error while registering jumps to the handler, which shows its message and leaves the
        ' form open.
        On Error GoTo ErroreRegistrazione
        If Not RegistraGeneratore() Then
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        ' This exit stops the success path from falling through into the error handler.
        Exit Sub
ErroreRegistrazione:
        MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' This close still raises FormClosing, so unsaved edits still prompt for confirmation.
        Me.Close()
    End Sub
End Class
