' Lets the user edit one fossil-fuel gas generator in a dialog that hosts a combustion control.
' The constructor keeps the generator, sets the window title and loads the generator into the
' control. OK closes the dialog with an OK result only if the control saves successfully, and
' closing with unsaved changes asks for confirmation first.
Imports Termolog.Archivi
Imports RensaTra
Imports Termolog.Archivi.ClGlobal
Imports Termolog.Strumenti.Programma
Public Class frmGeneratore_Gas_CombustibileFossile

    'Sezione per la gestione del generatore
    Public istanzaGeneratore As Archivi.clGeneratore_Gas_CombustibileFossile

    Private Sub frmGeneratore_Gas_CombustibileFossile_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        If CtrGEN_Combustione1.Modificato = True Then
            ' Answering No cancels the close, so the pending edits stay on screen.
            If MsgBox(Msgbox_Abbandonare, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Public Sub New(ByVal _istanzaGeneratore As Archivi.clGeneratore_Gas_CombustibileFossile)
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        'istanzio l'oggetto generatore
        istanzaGeneratore = _istanzaGeneratore
        'scrivo il nome del generatore come titolo della finestra
        Text = _istanzaGeneratore.Appartenenza_Categoria_Produzione(edificio, prog)
        SettaForm()
    End Sub

    Private Sub SettaForm()
        On Error Resume Next
        CtrGEN_Combustione1.New_Load(istanzaGeneratore)
    End Sub

    Private Function RegistraGeneratore() As Boolean
        On Error Resume Next
        ' If this call raises an error, Resume Next skips the Return, the function yields False,
        ' and OK leaves the form open.
        Return CtrGEN_Combustione1.RegistraGeneratore
    End Function

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        If Not RegistraGeneratore() Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CtrGEN_Combustione1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles CtrGEN_Combustione1.Paint
        ' Draws silver lines along the top and left edges; the minus one keeps each line inside
        ' the control.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, CtrGEN_Combustione1.Width - 1, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, CtrGEN_Combustione1.Height - 1)
    End Sub

End Class
