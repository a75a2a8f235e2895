' Lets the user search the building's structures by code, ignoring case, and pick one of the
' matches. When the dialog is shown, Carica restores the last search text from a temp file and
' Trova runs it. Trova lists the matching structures grouped by level and saves each non-empty
' search. Enter in the text box or toggling the level checkbox runs the search again. OK or a
' double-click calls Seleziona, which flags the chosen structure's graphic as selected and stores
' it with its level index in the public properties for the caller.
Imports RensaTra
Imports TERMOLOG.Archivi
Namespace TERMOLOG.IG
Public Class frmFind
    Inherits LogicalForm
    ' the building being edited: ClGlobal's, which the file's Imports of the Edificio namespace would otherwise hide
    Private ReadOnly Property edificio As Archivi.Edificio.Edificio
        Get
            Return ClGlobal.edificio
        End Get
    End Property
    ''' <summary>
    ''' Holds the last search text, so it carries over between openings of the dialog.
    ''' </summary>
    Private pnomefile As String = System.IO.Path.Combine(ClGlobal.folderTemp, "find.txt")
    ''' <summary>
    ''' Level index used as the filter when chkLivCorr is checked; Seleziona overwrites it with the
    ''' chosen item's level.
    ''' </summary>
    Public Property livello As Integer
    Public Property StrutturaSelezionata() As Archivi.ElementiGrafici.Struttura

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form. 
        InitializeComponent()
        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent.
        initform()

    End Sub
    ''' <summary>
    ''' Carica must run before Trova so the restored text is what gets searched.
    ''' </summary>
    Private Sub frmFind_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Carica()
        Trova()
        txtTrova.Focus()
    End Sub
    Private Sub chkLivCorr_CheckedChanged(sender As Object, e As EventArgs) Handles chkLivCorr.CheckedChanged

        Trova()
    End Sub
    ''' <summary>
    ''' With no AcceptButton, Enter in the box reaches txtTrova_KeyDown and searches instead of
    ''' confirming the dialog.
    ''' </summary>
    Private Sub txtTrova_GotFocus(sender As Object, e As EventArgs) Handles txtTrova.GotFocus
        Me.AcceptButton = Nothing
    End Sub

    Private Sub txtTrova_LostFocus(sender As Object, e As EventArgs) Handles txtTrova.LostFocus
        Me.AcceptButton = Me.OK_Button
    End Sub


    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Seleziona()
    End Sub

    ''' <summary>
    ''' If nothing is selected, Seleziona exits early, yet the dialog still closes with OK and
    ''' StrutturaSelezionata unchanged.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Seleziona()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtTrova_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTrova.KeyDown

        If e.KeyCode = Keys.Enter Then
            Trova()
        End If
    End Sub

    Private Sub Salva()
        On Error Resume Next
        My.Computer.FileSystem.WriteAllText(pnomefile, txtTrova.Text, False)
    End Sub

    Private Sub Carica()
        On Error Resume Next
        If Not IO.File.Exists(pnomefile) Then Exit Sub
        txtTrova.Text = IO.File.ReadAllText(pnomefile)

    End Sub

    Public Sub initform()

        ColumnHeader1.Text = "Struttura"
        ColumnHeader2.Text = "Livello"

    End Sub

    ''' <summary>
    ''' An empty search returns before clearing, so the previous results stay on screen and nothing
    ''' is saved.
    ''' </summary>
    Private Sub Trova()
        ' A failing statement is skipped and the next one runs, so EndUpdate is still reached.
        On Error Resume Next


        Dim wstr As String
        wstr = txtTrova.Text.ToLower
        If wstr = "" Then Exit Sub
        Salva()

        ListView1.BeginUpdate()
        ListView1.Groups.Clear()
        ListView1.Items.Clear()


        Dim materiali As New List(Of ListViewItem)


        For i As Integer = 0 To edificio.Livelli.Count - 1

            If chkLivCorr.Checked AndAlso i <> livello Then Continue For


            ' Each included level gets a group, even one with no matches.
            Dim gruppo0 As New ListViewGroup


            gruppo0.Name = edificio.Livelli(i).Nome
            gruppo0.Header = edificio.Livelli(i).Nome
            ListView1.Groups.Add(gruppo0)
            For j As Integer = 0 To edificio.Livelli(i).Strutture.Count - 1

                If edificio.Livelli(i).Strutture(j).Codice.ToLower.Contains(wstr) Then

                    Dim vItem As New ListViewItem(edificio.Livelli(i).Strutture(j).Codice)

                    vItem.SubItems.Add(edificio.Livelli(i).Strutture(j).Nome)
                    vItem.Group = gruppo0
                    ' Tag holds the structure index and Name holds "L" plus the level index;
                    ' Seleziona parses these back, e.g. structure 3 on level 1 gives Name "L1" and
                    ' Tag 3.
                    vItem.Tag = j
                    vItem.Name = "L" & i

                    materiali.Add(vItem)

                End If


            Next
        Next

        ListView1.Items.AddRange(materiali.ToArray)

        ColumnHeader1.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        ' Fits the column to its content once, then stops auto-sizing.
        ColumnHeader1.AutoResize(ColumnHeaderAutoResizeStyle.None)

        ListView1.EndUpdate()

    End Sub

    Private Sub Seleziona()
        On Error Resume Next

        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' "L1".Substring(1) gives "1", so i = 1.
        Dim i As Integer = CInt(ListView1.SelectedItems(0).Name.Substring(1))
        Dim j As Integer = CInt(ListView1.SelectedItems(0).Tag)

        ' Only the levels included by the checkbox are cleared, so other levels keep their
        ' selection flags.
        For I_ As Integer = 0 To edificio.Livelli.Count - 1

            If chkLivCorr.Checked AndAlso I_ <> livello Then Continue For


            For J_ As Integer = 0 To edificio.Livelli(I_).Strutture.Count - 1

                edificio.Livelli(I_).Strutture(J_).Grafica.Selezionata = False


            Next
        Next


        edificio.Livelli(i).Strutture(j).Grafica.Selezionata = True
        StrutturaSelezionata = edificio.Livelli(i).Strutture(j)
        livello = i
    End Sub
End Class
End Namespace
