' Lets the user choose which chapters of a printed document to include. The chapter list lives in
' a pipe-separated text file in the templates folder, and the print type given to the constructor
' picks which file. The constructor loads that file into capitoli and adds one checkable ListView
' item per entry, in the same order, so index k means the same chapter in both. SalvaCapitoli
' copies the checkbox states back into the list and rewrites the file.
Imports System.IO

Public Class ctrCapitoliRelazione


    ''' <summary>
    ''' Decides which chapter file is read and written; any value not listed in the Select Case
    ''' leaves the list empty and skips saving.
    ''' </summary>
    Private cosastampo As TERMOLOG.Archivi.ClGlobal.E_COSA_STAMPO

    Public Sub New(_cosastampo As TERMOLOG.Archivi.ClGlobal.E_COSA_STAMPO)
        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        cosastampo = _cosastampo
        ' Skipped at design time, so the designer never reads the templates folder.
        If Not Me.DesignMode Then
            CaricaCapitoli()
            MostraCapitoli()
        End If



    End Sub

    Private Class Capitolo

        Public asj As String
        Public Descrizione As String
        Public Stampa As Boolean

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Fields are taken by position and missing ones keep their defaults: "A|Intro" gives asj
        ''' "A", Descrizione "Intro" and Stampa False. A third field that CBool cannot convert also
        ''' leaves Stampa False, because the error is skipped.
        ''' </summary>
        Public Sub Read(ByVal riga As String)

            On Error Resume Next

            Dim s() As String
            s = riga.Split("|")
            If s.Length > 0 Then
                Me.asj = s(0)
            End If
            If s.Length > 1 Then
                Me.Descrizione = s(1)
            End If

            If s.Length > 2 Then
                Me.Stampa = CBool(s(2))
            End If

        End Sub

        Public Function Write() As String

            On Error Resume Next

            Dim riga(3) As String

            riga(0) = Me.asj
            riga(1) = Me.Descrizione

            riga(2) = Str(Me.Stampa)

            Return String.Join("|", riga)

        End Function

    End Class

    Dim capitoli As List(Of Capitolo)

    ''' <summary>
    ''' Returns the stored flags, which match the checkboxes only as of loading or the last
    ''' SalvaCapitoli call.
    ''' </summary>
    Public Function GetCapitoliSelezionati() As List(Of Boolean)

        On Error Resume Next


        Dim lista As List(Of Boolean)
        lista = New List(Of Boolean)

        For k As Integer = 0 To capitoli.Count - 1
            lista.Add(capitoli(k).Stampa)
        Next

        Return lista
    End Function


    ''' <summary>
    ''' Writes only if the file already exists. Before each line is written, the item's Checked
    ''' state is copied into its chapter, which relies on the matching order.
    ''' </summary>
    Public Sub SalvaCapitoli()

        On Error Resume Next


        Dim fileCapitoli, file As String
        Select Case cosastampo
            Case Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE_MODELLO
                fileCapitoli = "RelazioneModello_Capitoli.txt"
            Case Archivi.ClGlobal.E_COSA_STAMPO.DIAGNOSI_DINAMICA
                fileCapitoli = "Diagnosi_Capitoli.txt"
            Case Archivi.ClGlobal.E_COSA_STAMPO.ADEMPIMENTI
                fileCapitoli = "Adempimenti_Capitoli.txt"
            Case Else
                Exit Sub
        End Select
        file = IO.Path.Combine(Strumenti.Programma.Folder_Templates, fileCapitoli)

        If Not IO.File.Exists(file) Then Exit Sub

        Dim objWriter As New System.IO.StreamWriter(file, False)

        For k As Integer = 0 To capitoli.Count - 1

            capitoli(k).Stampa = Me.ListViewCapitoli.Items(k).Checked
            objWriter.WriteLine(capitoli(k).Write)

        Next

        objWriter.Close()
        objWriter = Nothing

    End Sub

    Private Sub CaricaCapitoli()

        On Error Resume Next


        ' A reused list is emptied so that reloading does not append duplicates.
        If capitoli Is Nothing Then
            capitoli = New List(Of Capitolo)
        Else
            capitoli.Clear()
        End If

        Dim fileCapitoli, file As String
        Select Case cosastampo
            Case Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE_MODELLO
                fileCapitoli = "RelazioneModello_Capitoli.txt"
            Case Archivi.ClGlobal.E_COSA_STAMPO.DIAGNOSI_DINAMICA
                fileCapitoli = "Diagnosi_Capitoli.txt"
            Case Archivi.ClGlobal.E_COSA_STAMPO.ADEMPIMENTI
                fileCapitoli = "Adempimenti_Capitoli.txt"
            Case Else
                Exit Sub
        End Select
        file = IO.Path.Combine(Strumenti.Programma.Folder_Templates, fileCapitoli)

        ' A missing file leaves the list empty, so the ListView shows no items.
        If Not IO.File.Exists(file) Then Exit Sub

        Dim o As Capitolo
        Dim objReader As New System.IO.StreamReader(file)
        Dim line = objReader.ReadLine
        Do Until line Is Nothing

            o = New Capitolo
            o.Read(line)

            capitoli.Add(o)

            line = objReader.ReadLine
        Loop
        objReader.Close()
        objReader = Nothing

    End Sub

    Private Sub MostraCapitoli()

        On Error Resume Next


        Me.ListViewCapitoli.BeginUpdate()

        Me.ListViewCapitoli.Columns.Clear()
        ' One headerless column, as wide as the list minus a vertical scrollbar. The item text is
        ' asj; Descrizione is kept only in Tag.
        Me.ListViewCapitoli.Columns.Add("", Me.ListViewCapitoli.Width - SystemInformation.VerticalScrollBarWidth, HorizontalAlignment.Left)
        Me.ListViewCapitoli.Items.Clear()

        Dim lstItem As System.Windows.Forms.ListViewItem
        For Each c As Capitolo In capitoli

            lstItem = New System.Windows.Forms.ListViewItem(c.asj)
            lstItem.Tag = c.Descrizione
            lstItem.Checked = c.Stampa
            Me.ListViewCapitoli.Items.Add(lstItem)

        Next

        Me.ListViewCapitoli.EndUpdate()
    End Sub


    Private Sub lblniente_Click(sender As Object, e As EventArgs) Handles lblniente.Click

        On Error Resume Next


        For Each item As ListViewItem In Me.ListViewCapitoli.CheckedItems
            item.Checked = False
        Next

    End Sub

    Private Sub lbltutto_Click(sender As Object, e As EventArgs) Handles lbltutto.Click

        On Error Resume Next


        For Each item As ListViewItem In Me.ListViewCapitoli.Items
            item.Checked = True
        Next

    End Sub

End Class
