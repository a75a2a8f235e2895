' Provides a searchable list of producers: it fills a ListView with name, phone, fax and email
' from DAProduttore.GetProduttoriRicerca and shows the selected producer's details, links and
' image in a side panel. The SearchControlList base drives it through the overrides:
' InitColonneLista and InitComboOrdine set up columns and sort choices, RicercaItem loads rows,
' and OnAfterItemSelect fills the panel. Each item's Name holds the producer ID as text, which the
' ID, data-row and delete paths read back. nomeDb is set once in the constructor and passed to
' every data call. SvuotaDettaglio resets the panel whenever the selection is gone.
Imports TERMOLOG.Archivi
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.TERMOLOG.Archivi
Public Class UcRicercaProduttori
    Inherits RensaTra.SearchAndEdit.SearchControlList


    ''' <summary>
    ''' Database name for all data-access calls, assigned in the constructor only outside design
    ''' mode, so it stays Nothing in the designer.
    ''' </summary>
    Dim nomeDb As String
    ''' <summary>
    ''' Shared by every instance of the control; RicercaLookup reuses it only when called with forza
    ''' set to False.
    ''' </summary>
    Private Shared DTLookup As DataTable

#Region "Override base"

    ''' <summary>
    ''' Starts from the base dictionary and adds seven buttons as visible; Dictionary.Add throws if
    ''' the base result already contains any of these keys.
    ''' </summary>
    Public Overrides Function GetVisibilitaBottoni() As System.Collections.Generic.Dictionary(Of RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar, Boolean)
        Dim dic = MyBase.GetVisibilitaBottoni()

        dic.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.btNuovo, True)
        dic.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.btModifica, True)
        dic.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.btCancella, True)
        dic.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.btCopyNav, True)

        dic.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.btPrint, True)
        dic.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.btStampaAnteprima, True)
        dic.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.btMailNav, True)

        Return dic
    End Function

    Protected Overrides Sub InitColonneLista(ByRef columnsColletion As System.Windows.Forms.ListView.ColumnHeaderCollection)

        Dim col1 As ColumnHeader = New ColumnHeader()
        col1.Text = "Produttore"
        col1.TextAlign = HorizontalAlignment.Left
        ' The first column takes the leftover width: list width minus scrollbar, a 5-pixel margin
        ' and 390 for the three 130-pixel columns. For example, a 900-pixel list with a 17-pixel
        ' scrollbar gives 900 - 17 - 5 - 390 = 488.
        col1.Width = Me.ListRicerca.Width - SystemInformation.VerticalScrollBarWidth - 5 - 390
        columnsColletion.Add(col1)

        col1 = New ColumnHeader()
        col1.Text = "Tel."
        col1.TextAlign = HorizontalAlignment.Left
        col1.Width = 130
        columnsColletion.Add(col1)

        col1 = New ColumnHeader()
        col1.Text = "Fax"
        col1.TextAlign = HorizontalAlignment.Left
        col1.Width = 130
        columnsColletion.Add(col1)

        col1 = New ColumnHeader()
        col1.Text = "Email"
        col1.TextAlign = HorizontalAlignment.Left
        col1.Width = 130
        columnsColletion.Add(col1)

        Me.ListRicerca.Font = TERMOLOG.Strumenti.Programma.fontNuovo

    End Sub


    ''' <summary>
    ''' Item order matters: RicercaItem passes True to the query only for index 1, so "Decrescente"
    ''' must stay second.
    ''' </summary>
    Protected Overrides Sub InitComboOrdine(comboItemsCollection As ComboBox.ObjectCollection)
        comboItemsCollection.Add("Crescente (A-Z)")
        comboItemsCollection.Add("Decrescente (Z-A)")
    End Sub

    ''' <summary>
    ''' The third argument to GetProduttoriRicerca is True only when ordineIndex is 1; any other
    ''' index, including the default -1, passes False.
    ''' </summary>
    Protected Overrides Sub RicercaItem(ByRef itemsCollection As ListView.ListViewItemCollection, Optional campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)
        'lista non raggruppata
        Me.ListRicerca.ShowGroups = False
        Me.ListRicerca.Groups.Clear()

        'Carica lista
        Dim Table As DataTable = TERMOLOG.Archivi.ArchivioGenerale.DAProduttore.GetProduttoriRicerca(nomeDb, campoRicerca, ordineIndex = 1)

        Dim li As ListViewItem
        ' Each row is built inside its own Try, so a row that fails to convert is logged and
        ' skipped while the remaining rows still load.
        For Each dr As DataRow In Table.Rows
            Try
                li = New ListViewItem()
                li.Text = dr("RagioneSociale")
                ' The ID is stored as text; GetIDElementoItem, GetDataRowElementoItem and
                ' OnAfterItemSelect turn it back into an Integer with CInt.
                li.Name = dr("IDProduttore")
                ' Null values become empty strings, so every item gets three subitems that line up
                ' with the Tel., Fax and Email columns.
                li.SubItems.Add(IIf(dr.IsNull("Tel"), "", dr("Tel")))
                li.SubItems.Add(IIf(dr.IsNull("Fax"), "", dr("Fax")))
                li.SubItems.Add(IIf(dr.IsNull("Email"), "", dr("Email")))

                itemsCollection.Add(li)

            Catch exc As Exception
                TERMOLOG.Strumenti.LogWriter.Log.WriteException(exc)
            End Try
        Next

        ' A reload leaves nothing selected, so the details from the previous selection are
        ' cleared.
        SvuotaDettaglio()

        ' The first match is selected only for a filtered search; an empty search leaves the list
        ' unselected.
        If Not String.IsNullOrEmpty(campoRicerca) Then
            'seleziona primo elemento lista
            If itemsCollection.Count > 0 Then
                itemsCollection(0).Selected = True
            End If
        End If
    End Sub

    Public Overrides Function RicercaLookup(Optional forza As Boolean = True) As System.Data.DataTable
        ' Reloads when nothing is cached yet or when forza is True, which is the default. The
        ' reload uses an empty filter and False for the order.
        If DTLookup Is Nothing OrElse forza Then
            DTLookup = TERMOLOG.Archivi.ArchivioGenerale.DAProduttore.GetProduttoriRicerca(nomeDb, "", False)
        End If
        Return DTLookup
    End Function

    Protected Overrides Function GetIDElementoItem(item As ListViewItem) As Integer
        ' Returns -1 when there is no item.
        If (item Is Nothing) Then Return -1
        Return CInt(item.Name)
    End Function

    Protected Overrides Function GetDataRowElementoItem(item As ListViewItem) As System.Data.DataRow
        If (item Is Nothing) Then Return Nothing
        Return TERMOLOG.Archivi.ArchivioGenerale.DAProduttore.GetProduttore(nomeDb, CInt(item.Name))
    End Function

    Public Overrides Sub Elimina()
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Deletes the selected producer by ID and then clears the panel. A failure is only
            ' logged, and the panel keeps its contents. The Finally block restores the cursor
            ' either way.
            TERMOLOG.Archivi.ArchivioGenerale.DAProduttore.Delete(nomeDb, GetIDElementoSelezionato)
            SvuotaDettaglio()
        Catch exp As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(exp)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Overrides Sub InviaMail()
        Dim dr As DataRow = GetDataRowElementoSelezionato()

        ' Stops with a message when nothing is selected or the address is null. A non-null address
        ' is then checked again by EMail for an "@".
        If dr Is Nothing OrElse dr.IsNull("Email") Then
            MsgBox(My.Resources.Resources.Indirizzo_email_non_presente, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        EMail(dr("Email").ToString())

    End Sub

    Protected Overrides Sub OnAfterItemSelect(item As System.Windows.Forms.ListViewItem)
        If (item Is Nothing) Then
            SvuotaDettaglio()
        Else
            Try
                Dim Produttore As New TERMOLOG.Archivi.Elementi.Produttore
                ' Loads the full record by ID instead of reading the list row, because the site
                ' and the image are not among the listed columns.
                Produttore.RetrieveFromDb(CInt(item.Name), nomeDb)
                lblNome.Text = Produttore.RagioneSociale
                lblTel.Text = String.Format("Tel: {0} - Fax: {1}", Produttore.Telefono, Produttore.Fax)
                LinkMail.Text = Produttore.Email
                LinkSito.Text = Produttore.Sito
                'immagine
                If (Produttore.Immagine Is Nothing) Then
                    PictureBox1.Image = Nothing
                    PictureBox1.Visible = False
                Else
                    PictureBox1.Image = RensaTra.HelperImmagini.HelperImmagini.CaricaImmagine(Produttore.Immagine)
                    PictureBox1.Visible = True
                End If
            Catch ex As Exception
                TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

#End Region

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        SvuotaDettaglio()
        'imposta visualizzazione e raggruppamento combo ordine
        Me.AbilitaContextMenu = True
        ' Outside design mode only, this reads the database name and hides the favourites and
        ' graphics areas.
        If Not Me.DesignMode Then
            nomeDb = TERMOLOG.Strumenti.Programma.Nome_db()
            Me.PreferitiVisible = False
            Me.GraficaVisible = False
        End If
    End Sub

#Region "Metodi privati"

    Private Sub LinkMail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkMail.LinkClicked
        EMail(Me.LinkMail.Text)
    End Sub

    Private Sub LinkSito_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSito.LinkClicked
        Dim cn As Boolean = True
        Dim info As String = ""
        If Not TERMOLOG.Strumenti.Programma.ConnessoInternet(cn, info) Then
        End If
        Try
            ' Passes the link text to the shell's default handler. Empty text shows a message, and
            ' any exception from Process.Start is logged.
            If Not String.IsNullOrEmpty(Me.LinkSito.Text) Then
                Process.Start(Me.LinkSito.Text)
            Else
                MsgBox(My.Resources.Resources.Indirizzo_web_non_presente_o_n, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            End If

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Private Sub EMail(ByVal mail As String)
        Try
            ' Requires non-empty text containing "@". The address is prefixed with "mailto: " and
            ' handed to the shell's default mail handler.
            If Not String.IsNullOrEmpty(mail) AndAlso mail.Contains("@") Then
                Process.Start("mailto: " & mail)
            Else
                MsgBox(My.Resources.Resources.Indirizzo_email_non_presente_o, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            End If

        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the labels and links and hides the picture. It is called by the constructor, after
    ''' each reload, when the selection becomes empty and after a delete.
    ''' </summary>
    Private Sub SvuotaDettaglio()
        lblNome.Text = ""
        lblTel.Text = ""
        LinkMail.Text = ""
        LinkSito.Text = ""
        PictureBox1.Image = Nothing
        PictureBox1.Visible = False
    End Sub

#End Region
End Class
End Namespace
