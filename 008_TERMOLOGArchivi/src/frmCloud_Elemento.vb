' A dialog for editing a cloud element's name, description, distribution and picture. The caller
' passes an encoded picture string to the constructor, and may also set the public immagine field
' or call Distribuzione_Set before showing the form. After OK, the caller reads the text boxes,
' Distribuzione_Get and immagine. OK_Button_Click checks the group choice and re-encodes whatever
' picture is displayed into immagine, so the picture box is the only source of the result.
Imports LOGICAL.Archivio
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports System.IO
Imports System.Net.NetworkInformation

Public Class frmCloud_Elemento
    ''' <summary>
    ''' Encoded picture string. If it is set before the form is shown, Shown decodes it into the
    ''' picture box. After OK it holds the encoding of the displayed picture, or "" when there is
    ''' none.
    ''' </summary>
    Public immagine As String
    Private Sub cmbGruppo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGruppo.SelectedIndexChanged
        On Error Resume Next
        ' Picking a group switches to group distribution, which enables the combo through
        ' RadioBtn_Gruppi_CheckedChanged.
        RadioBtn_Gruppi.Checked = True
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Straight apostrophes become acute accents, so after OK neither text field contains a '
        ' character.
        txtDescrizione.Text = txtDescrizione.Text.Replace("'", "´")
        txtnome.Text = txtnome.Text.Replace("'", "´")

        ' Group mode needs a selected item; otherwise Distribuzione_Get would read Name from a
        ' Nothing item.
        If RadioBtn_Gruppi.Checked And cmbGruppo.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_un_gruppo, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If pctImmagineUtente.Image IsNot Nothing Then
            immagine = Strumenti.Immagini.EncodeImage(pctImmagineUtente.Image)
        Else
            immagine = ""
        End If

        ' Setting DialogResult tells the caller of ShowDialog to read the results.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub RadioBtn_Gruppi_CheckedChanged(sender As Object, e As EventArgs) Handles RadioBtn_Gruppi.CheckedChanged
        cmbGruppo.Enabled = RadioBtn_Gruppi.Checked
    End Sub
    Private Sub pctImmagineUtente_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pctImmagineUtente.Paint
        ' Subtracting 1 keeps the right and bottom edges of the border inside the control.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctImmagineUtente.Width - 1, pctImmagineUtente.Height - 1)

    End Sub
    Private Sub pctImmagineUtente_Click(sender As Object, e As EventArgs) Handles pctImmagineUtente.Click
        On Error Resume Next
        ' This local variable hides the immagine field, so the field changes only on OK.
        Dim immagine As String = Programma.ChiediFileImmagine(My.Computer.FileSystem.SpecialDirectories.MyPictures, False)

        If immagine <> "" Then
            If File.Exists(immagine) Then
                ' The thumbnail is loaded at double the box size, e.g. 200x160 for a 100x80 box,
                ' and Zoom mode scales it to fit.
                pctImmagineUtente.Image = Strumenti.Immagini.CaricaImmagineThumb(immagine, New Rectangle(0, 0, pctImmagineUtente.Width * 2, pctImmagineUtente.Height * 2))
            End If
        End If
    End Sub
    Private Sub LinkEliminaImmagine_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkEliminaImmagine.LinkClicked
        pctImmagineUtente.Tag = ""
        pctImmagineUtente.Image = Nothing
    End Sub
    ''' <summary>
    ''' Returns "SECRET", "PUBLIC", or the Name of the selected group, which must be a ListViewItem.
    ''' </summary>
    Public Function Distribuzione_Get() As String
        If RadioBtn_Privato.Checked = True Then
            Return "SECRET"
        ElseIf RadioBtn_Pubblico.Checked = True Then
            Return "PUBLIC"
        Else
            Return CType(cmbGruppo.SelectedItem, ListViewItem).Name
        End If
    End Function
    ''' <summary>
    ''' Reverses Distribuzione_Get. If the group name is unknown, group mode stays checked with the
    ''' earlier selection, which New sets to index 0 when items exist.
    ''' </summary>
    Public Sub Distribuzione_Set(valore As String)
        If valore = "SECRET" Then
            RadioBtn_Privato.Checked = True
        ElseIf valore = "PUBLIC" Then
            RadioBtn_Pubblico.Checked = True
        Else
            RadioBtn_Gruppi.Checked = True
            For i As Integer = 0 To cmbGruppo.Items.Count - 1
                If CType(cmbGruppo.Items.Item(i), ListViewItem).Name = valore Then
                    cmbGruppo.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub
    Private Sub Immagine_Elabora(ByVal nome As String)
        On Error Resume Next
        Dim imgM As Image

        imgM = Immagini.DecodeImage(nome)
        pctImmagineUtente.Image = imgM
        pctImmagineUtente.Tag = ""
    End Sub
    ''' <summary>
    ''' Returns the MAC address, as hex digits, of the first Ethernet or Wi-Fi interface that
    ''' reports one; returns "" if none does.
    ''' </summary>
    Public Function TimeStamp() As String

        Dim MyNet As NetworkInterface = Nothing
        Dim cTND As String = ""
        Dim tNd As String = ""

        For Each MyNet In NetworkInterface.GetAllNetworkInterfaces()
            cTND = MyNet.GetPhysicalAddress.ToString
            If cTND <> "" And (MyNet.NetworkInterfaceType = NetworkInterfaceType.Ethernet Or MyNet.NetworkInterfaceType = NetworkInterfaceType.Wireless80211) Then
                tNd = cTND
                Exit For
            End If
        Next

        TimeStamp = tNd
    End Function

    Private Sub frmCloud_Elemento_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        ' Group distribution is offered only when there are groups to pick.
        cmbGruppo.Enabled = cmbGruppo.Items.Count > 0
        RadioBtn_Gruppi.Enabled = cmbGruppo.Items.Count > 0

        If immagine <> "" Then
            pctImmagineUtente.Image = Strumenti.Immagini.DecodeImage(immagine)
            ' A Tag of "-" marks a picture decoded from the field; clearing or decoding elsewhere
            ' resets Tag to "".
            pctImmagineUtente.Tag = "-"
        End If
        txtnome.Focus()

    End Sub
    Public Sub New(ByVal TIPO As String, ByVal nomeImmagine As String)
        On Error Resume Next
        InitializeComponent()
        ' Zoom keeps the picture's aspect ratio, including the double-size thumbnails.
        pctImmagineUtente.SizeMode = PictureBoxSizeMode.Zoom

        If cmbGruppo.Items.Count > 0 Then
            cmbGruppo.SelectedIndex = 0
        End If

        If nomeImmagine <> "" Then
            Immagine_Elabora(nomeImmagine)
        End If

    End Sub
End Class
