''' <summary>
''' A modal dialog that wraps one embedded wizard control for editing terminals and connections. The
''' caller sets the public fields before showing it, and Load copies them into the control, then
''' calls New_Load. OK asks the control to Registra. Only when that returns True are the control's
''' Terminali and Connessioni copied back into the public fields and the dialog closed with
''' DialogResult OK. Cancel closes with DialogResult Cancel and never reads values back from the
''' control.
''' </summary>
Public Class frmWizardImpianti_Terminali
    Public TA As Boolean
    Public Terminali As clWizardImpianti_TerminaliDiGeneratore
    Public Connessioni As clWizardImpianti_Connessioni
    Public soloconnessione As Boolean
    Public sceltaConnessione As Integer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' When Registra returns False the form stays open, and neither field nor DialogResult is
        ' changed.
        If Not Me.CtrWizardImpianti_Terminali1.Registra Then _
        Return
        Terminali = Me.CtrWizardImpianti_Terminali1.Terminali
        Connessioni = Me.CtrWizardImpianti_Terminali1.Connessioni
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmWizardImpianti_Terminali_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CtrWizardImpianti_Terminali1.Padding = New Windows.Forms.Padding(0)
        Me.CtrWizardImpianti_Terminali1.TA = Me.TA
        Me.CtrWizardImpianti_Terminali1.SoloConnessione = Me.soloconnessione
        Me.CtrWizardImpianti_Terminali1.sceltaconnessione = Me.sceltaConnessione
        Me.CtrWizardImpianti_Terminali1.Terminali = Me.Terminali
        Me.CtrWizardImpianti_Terminali1.Connessioni = Connessioni

        ' New_Load is called after every property is assigned, so the control initialises from the
        ' caller's values rather than its defaults.
        Me.CtrWizardImpianti_Terminali1.New_Load()
    End Sub

    Private Sub OK_Button_MouseEnter(sender As Object, e As EventArgs) Handles OK_Button.MouseEnter
        ' On hover the button turns a brighter green, and MouseLeave restores the resting green.
        OK_Button.BackColor = Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(25, Byte), Integer))
    End Sub

    Private Sub OK_Button_MouseLeave(sender As Object, e As EventArgs) Handles OK_Button.MouseLeave
        OK_Button.BackColor = Color.FromArgb(CType(CType(27, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(33, Byte), Integer))
    End Sub

    Private Sub Cancel_Button_MouseEnter(sender As Object, e As EventArgs) Handles Cancel_Button.MouseEnter
        ' Hover tints the cancel button light grey, and MouseLeave sets it back to white.
        Cancel_Button.BackColor = Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer))
    End Sub

    Private Sub Cancel_Button_MouseLeave(sender As Object, e As EventArgs) Handles Cancel_Button.MouseLeave
        Cancel_Button.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    End Sub

    Private Sub Cancel_Button_Paint(sender As Object, e As PaintEventArgs) Handles Cancel_Button.Paint
        Using p As New Pen(Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(159, Byte), Integer)))
            ' The width and height are reduced by one because DrawRectangle with a one-pixel pen
            ' covers Width+1 pixels, so the full size would clip the right and bottom edges.
            e.Graphics.DrawRectangle(p, 0, 0, Cancel_Button.Width - 1, Cancel_Button.Height - 1)
        End Using
    End Sub
End Class
