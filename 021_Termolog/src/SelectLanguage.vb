''' <summary>
''' The user's language picker that the general options open (their link "seleziona lingua utente"): the languages the
''' program has (Italian, the culture My/Program.vb sets), the choice applied to the running thread's interface culture.
''' </summary>
Public Class SelectLanguage
    Inherits System.Windows.Forms.Form

    Private ReadOnly cmbLingua As New System.Windows.Forms.ComboBox With {.Dock = System.Windows.Forms.DockStyle.Top, .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
    Private ReadOnly btnOK As New System.Windows.Forms.Button With {.Text = "OK", .Dock = System.Windows.Forms.DockStyle.Bottom, .DialogResult = System.Windows.Forms.DialogResult.OK}

    Public Sub New()
        Text = "Lingua"
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        ClientSize = New System.Drawing.Size(260, 60)
        Controls.Add(cmbLingua)
        Controls.Add(btnOK)
        AcceptButton = btnOK
        cmbLingua.DisplayMember = "NativeName"
        cmbLingua.Items.Add(New System.Globalization.CultureInfo("it-IT"))
    End Sub

    ''' <summary>
    ''' Selects the current interface language and shows the picker (always when showAlways, else only when the program
    ''' has more than one language); OK applies the chosen one.
    ''' </summary>
    Public Sub LoadSettingsAndShow(showAlways As Boolean)
        Dim corrente = System.Threading.Thread.CurrentThread.CurrentUICulture
        cmbLingua.SelectedIndex = 0
        For i = 0 To cmbLingua.Items.Count - 1
            If CType(cmbLingua.Items(i), System.Globalization.CultureInfo).Name = corrente.Name Then cmbLingua.SelectedIndex = i
        Next
        If Not showAlways AndAlso cmbLingua.Items.Count < 2 Then Return
        If ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            System.Threading.Thread.CurrentThread.CurrentUICulture = CType(cmbLingua.SelectedItem, System.Globalization.CultureInfo)
        End If
    End Sub
End Class
