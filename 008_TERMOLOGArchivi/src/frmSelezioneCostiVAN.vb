' Shows a dialog listing all VAN costs with check boxes, grouped by their RicavatoDa value, and
' returns the checked ones. InitForm sets up the columns at construction, MostraCosti fills the
' list when the form is shown, and OK calls RegistraCosti, which reloads each checked cost from
' the database by the Id stored in the item's Name. The caller reads CostiSelezionati after an OK
' result. Errors are suppressed with On Error Resume Next, so each database call is bracketed by
' Err.Clear and an Err.Number check.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi

Public Class frmSelezioneCostiVAN

#Region " Properties "

    ''' <summary>
    ''' Filled only by RegistraCosti and emptied again if any reload fails.
    ''' </summary>
    Private lst As List(Of CostoVAN)
    Public ReadOnly Property CostiSelezionati() As List(Of CostoVAN)
        Get
            Return lst
        End Get
    End Property

#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

#Region " Metodi Privati "

    Private Sub InitForm()
        On Error Resume Next
        lst = New List(Of CostoVAN)
        '   formatto la list view
        listCosti.View = View.Details
        listCosti.HeaderStyle = ColumnHeaderStyle.Nonclickable
        listCosti.FullRowSelect = True
        listCosti.CheckBoxes = True
        listCosti.ShowGroups = True
        listCosti.Columns.Clear()
        With listCosti.Columns
            .Add("Voce")
            .Add("Vita", 50, HorizontalAlignment.Right)
            .Add("Manut.", 80, HorizontalAlignment.Right)
            .Add("Smalt.", 80, HorizontalAlignment.Right)

            '   autosize
            .Item(0).Width = listCosti.Width - 210 - 25
        End With
    End Sub

    Private Sub MostraCosti()
        On Error Resume Next
        listCosti.BeginUpdate()
        listCosti.Items.Clear()
        listCosti.Groups.Clear()

        '   popolo la listview
        Dim costi As New CostiVAN()
        ' Clears any earlier error so the check below reports only this load; after a failure the
        ' message is shown and whatever was loaded is still listed.
        Err.Clear()
        costi.RetrieveFromDb()
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)
        End If
        If costi.Count > 0 Then
            Dim item As ListViewItem
            For Each c In costi
                item = New ListViewItem
                item.Name = c.Id
                item.Text = c.Nome
                item.SubItems.Add(c.VitaUtile)
                item.SubItems.Add(c.Manutenzione.ToString("N2") & " %")
                item.SubItems.Add(c.Smaltimento.ToString("N2") & " %")

                ' Groups are created on first use of each RicavatoDa value, which serves as both
                ' key and header.
                If listCosti.Groups(c.RicavatoDa) Is Nothing Then
                    listCosti.Groups.Add(c.RicavatoDa, c.RicavatoDa)
                End If
                '   assegno al gruppo
                item.Group = listCosti.Groups(c.RicavatoDa)

                listCosti.Items.Add(item)
            Next c
        End If
        costi.Clear()
        costi = Nothing

        listCosti.EndUpdate()
    End Sub

    Private Sub RegistraCosti()
        On Error Resume Next
        lst.Clear()

        Dim costo As CostoVAN
        For Each it As ListViewItem In listCosti.CheckedItems
            costo = New CostoVAN()
            Err.Clear()
            ' Reloads the full cost object rather than reading the displayed text; the Id comes
            ' from the item's Name set in MostraCosti.
            costo.RetrieveFromDb(CInt(it.Name))
            If Err.Number <> 0 Then
                MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)
                lst.Clear()
                Exit Sub
            End If
            lst.Add(costo)
        Next it
    End Sub


#End Region

#Region " Click sui pulsanti "

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        RegistraCosti()
        ' A count mismatch means RegistraCosti stopped on an error and cleared the list, so the
        ' dialog stays open.
        If lst.Count <> listCosti.CheckedItems.Count Then Exit Sub

        ' Nothing checked: the user is told and the dialog stays open.
        If lst.Count = 0 Then
            MsgBox(My.Resources.Non_è_stata_selezionata_nessun, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub frmSelezioneCostiVAN_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        MostraCosti()
    End Sub

    Private Sub lblniente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblniente.Click
        On Error Resume Next
        ' Clears all check marks; lbltutto below sets them all.
        For Each it As ListViewItem In listCosti.CheckedItems
            it.Checked = False
        Next it
    End Sub

    Private Sub lbltutto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbltutto.Click
        On Error Resume Next
        For Each it As ListViewItem In listCosti.Items
            it.Checked = True
        Next it
    End Sub

#End Region

End Class
