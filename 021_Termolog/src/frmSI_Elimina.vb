''' <summary>
''' Asks how to delete a plant system that a plant room (or an air-handling unit) still uses: either the room keeps going
''' and only drops this service (EliminaServizio), or the room itself is deleted (EliminaCentrale). testi fills in what
''' is being deleted; DisattivaEliminaServizio leaves deleting the room as the only choice. frmTermolog reads the choice
''' after OK.
''' </summary>
Public Class frmSI_Elimina
    Inherits RensaTra.LogicalForm

    Private ReadOnly lblTesto As New System.Windows.Forms.Label With {.Dock = DockStyle.Top, .Height = 70, .Padding = New Padding(8)}
    Private ReadOnly radioServizio As New RadioButton With {.Dock = DockStyle.Top, .Height = 28, .Padding = New Padding(8, 0, 0, 0), .Checked = True}
    Private ReadOnly radioCentrale As New RadioButton With {.Dock = DockStyle.Top, .Height = 28, .Padding = New Padding(8, 0, 0, 0)}
    Private WithEvents OK_Button As New System.Windows.Forms.Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private WithEvents Cancel_Button As New System.Windows.Forms.Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "Elimina il sistema impiantistico"
        Me.Size = New Size(520, 240)
        Me.StartPosition = FormStartPosition.CenterParent
        Dim pannelloBottoni As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pannelloBottoni.Controls.Add(Cancel_Button)
        pannelloBottoni.Controls.Add(OK_Button)
        ' Docked Top controls stack in reverse order of adding.
        Me.Controls.Add(radioCentrale)
        Me.Controls.Add(radioServizio)
        Me.Controls.Add(lblTesto)
        Me.Controls.Add(pannelloBottoni)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
    End Sub

    ''' <summary>True: the plant room is kept and only loses this service.</summary>
    Public Property EliminaServizio As Boolean
        Get
            Return radioServizio.Checked
        End Get
        Set(ByVal value As Boolean)
            radioServizio.Checked = value
            radioCentrale.Checked = Not value
        End Set
    End Property

    ''' <summary>True: the plant room (or air-handling unit) is deleted with the system.</summary>
    Public Property EliminaCentrale As Boolean
        Get
            Return radioCentrale.Checked
        End Get
        Set(ByVal value As Boolean)
            radioCentrale.Checked = value
            radioServizio.Checked = Not value
        End Set
    End Property

    ''' <summary>Says which system is deleted and what uses it: a plant room, or an air-handling unit (uta True), for the service.</summary>
    Public Sub testi(ByVal sistema As String, ByVal centrale As String, ByVal servizio As String, ByVal uta As Boolean)
        Dim cosa As String = If(uta, "dall'unità di trattamento aria", "dalla centrale termica")
        lblTesto.Text = String.Format("Il sistema impiantistico [{0}] è utilizzato {1} [{2}] per il servizio {3}.", sistema, cosa, centrale, servizio)
        radioServizio.Text = String.Format("Elimina il servizio {0} da [{1}]", servizio, centrale)
        radioCentrale.Text = String.Format("Elimina [{0}]", centrale)
    End Sub

    ''' <summary>Leaves deleting the room as the only choice.</summary>
    Public Sub DisattivaEliminaServizio()
        radioServizio.Enabled = False
        EliminaCentrale = True
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
