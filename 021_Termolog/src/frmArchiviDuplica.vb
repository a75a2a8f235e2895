''' <summary>
''' The archive's duplicate dialog (structures, windows, precalculated elements, thermal bridges): name, code and
''' direction of the copy, and whether to go on editing it. OK is taken only when name and code are not empty and not
''' already in the archive (listaControlloNomi / listaControlloCodici, lower case, as the callers fill them).
''' </summary>
Public Class frmArchiviDuplica
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtNome As New System.Windows.Forms.TextBox
    Friend WithEvents txtCodice As New System.Windows.Forms.TextBox
    Friend WithEvents cmbVerso As New System.Windows.Forms.ComboBox
    Friend WithEvents chkModifica As New System.Windows.Forms.CheckBox With {.Text = "Modifica la copia", .Checked = True}
    Friend WithEvents btnOK As New System.Windows.Forms.Button With {.Text = "OK"}
    Friend WithEvents btnAnnulla As New System.Windows.Forms.Button With {.Text = "Annulla", .DialogResult = System.Windows.Forms.DialogResult.Cancel}

    Public listaControlloCodici As New List(Of String)
    Public listaControlloNomi As New List(Of String)

    Public Sub New()
        Text = "Duplica"
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        MinimizeBox = False : MaximizeBox = False
        ClientSize = New System.Drawing.Size(420, 160)
        Dim y As Integer = 10
        For Each riga In {New KeyValuePair(Of String, System.Windows.Forms.Control)("Nome", txtNome),
                          New KeyValuePair(Of String, System.Windows.Forms.Control)("Codice", txtCodice),
                          New KeyValuePair(Of String, System.Windows.Forms.Control)("Disperde verso", cmbVerso)}
            Controls.Add(New System.Windows.Forms.Label With {.Text = riga.Key, .Location = New System.Drawing.Point(10, y + 3), .AutoSize = True})
            riga.Value.Location = New System.Drawing.Point(110, y)
            riga.Value.Width = 300
            Controls.Add(riga.Value)
            y += 28
        Next
        txtNome.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        txtNome.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        txtCodice.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        txtCodice.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        chkModifica.Location = New System.Drawing.Point(110, y) : chkModifica.AutoSize = True
        btnOK.Location = New System.Drawing.Point(250, y + 30)
        btnAnnulla.Location = New System.Drawing.Point(335, y + 30)
        Controls.AddRange({chkModifica, btnOK, btnAnnulla})
        AcceptButton = btnOK
        CancelButton = btnAnnulla
    End Sub

    Public Property Nome As String
        Get
            Return txtNome.Text
        End Get
        Set(value As String)
            txtNome.Text = value
        End Set
    End Property

    Public Property Codice As String
        Get
            Return txtCodice.Text
        End Get
        Set(value As String)
            txtCodice.Text = value
        End Set
    End Property

    Public Property Verso As String
        Get
            Return cmbVerso.Text
        End Get
        Set(value As String)
            cmbVerso.Text = value
        End Set
    End Property

    Public ReadOnly Property Modifica As Boolean
        Get
            Return chkModifica.Visible AndAlso chkModifica.Checked
        End Get
    End Property

    ''' <summary>The code of the copy: the original's code without its trailing number, then the first number free in the archive.</summary>
    Public Sub GeneraNuovoCodice(ByVal codiceOriginale As String)
        Dim radice As String = If(codiceOriginale, "").TrimEnd("0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c)
        Dim n As Integer = 1
        While listaControlloCodici.Contains((radice & n).ToLower)
            n += 1
        End While
        Codice = radice & n
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Nome.Trim = "" OrElse Codice.Trim = "" Then
            System.Windows.Forms.MessageBox.Show(Me, "Inserire nome e codice.", Text) : Return
        End If
        If listaControlloNomi.Contains(Nome.Trim.ToLower) Then
            System.Windows.Forms.MessageBox.Show(Me, "Il nome è già presente in archivio.", Text) : Return
        End If
        If listaControlloCodici.Contains(Codice.Trim.ToLower) Then
            System.Windows.Forms.MessageBox.Show(Me, "Il codice è già presente in archivio.", Text) : Return
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
