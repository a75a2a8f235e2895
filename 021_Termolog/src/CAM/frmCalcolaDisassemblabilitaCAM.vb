Namespace CAM
''' <summary>
''' Asks, before the CAM materials calculation of ctrCAM, whether every material counts with the recycled content of
''' the legal limit of its category (VerificaLimiteDiLegge, passed to clComputo.CalcolaCAM) instead of its own data.
''' Plain form written without a designer: nothing in the repo holds the original one.
''' </summary>
Public Class frmCalcolaDisassemblabilitaCAM
    Inherits System.Windows.Forms.Form

    Private WithEvents chkLimiteDiLegge As New System.Windows.Forms.CheckBox
    Private WithEvents btnOK As New System.Windows.Forms.Button
    Private WithEvents btnAnnulla As New System.Windows.Forms.Button

    ''' <summary>True when the user chose the legal limit of each material category.</summary>
    Public ReadOnly Property VerificaLimiteDiLegge As Boolean
        Get
            Return chkLimiteDiLegge.Checked
        End Get
    End Property

    Public Sub New()
        Me.Text = "Calcolo disassemblabilità e contenuto di riciclato"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New System.Drawing.Size(460, 110)

        chkLimiteDiLegge.Text = "Considera per ogni materiale il contenuto di riciclato pari al limite di legge della sua categoria"
        chkLimiteDiLegge.Location = New System.Drawing.Point(12, 12)
        chkLimiteDiLegge.Size = New System.Drawing.Size(436, 40)

        btnOK.Text = "OK"
        btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        btnOK.Location = New System.Drawing.Point(292, 72)
        btnOK.Size = New System.Drawing.Size(75, 25)

        btnAnnulla.Text = "Annulla"
        btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        btnAnnulla.Location = New System.Drawing.Point(373, 72)
        btnAnnulla.Size = New System.Drawing.Size(75, 25)

        Me.Controls.Add(chkLimiteDiLegge)
        Me.Controls.Add(btnOK)
        Me.Controls.Add(btnAnnulla)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnAnnulla
    End Sub

End Class
End Namespace
