' Builds printed documents with TX Text Control. clStampaBase loads one template, passes each
' application field to a subclass's Stampa override, optionally adds a header and footer, saves
' the result in a temp folder and records the page count. clCapitoli is a list of chapter entries
' stored in a text file, one pipe-separated line per clCapitolo. clStampaCapitoli loads that list
' and asks the overridable CompilaCapitolo for one file per selected chapter. It then merges those
' files into one output document and deletes the chapter files once the output exists. Progress
' and cancellation go through either a status form or a separate bar, label and button.
Imports RensaTra

Namespace Stampe
Public MustInherit Class clStampaBase
    Protected p_folderTemp As String
    Protected p_nomeTemplate As String
    Protected p_nomeFileFinale As String
    Protected p_nrPagine As Integer

    Private addHeaderFooter As Boolean
    Private header As String
    Private footer As String

    ''' <summary>
    ''' Called once for each application field of the loaded template, in enumeration order, on the
    ''' same control that is saved afterwards.
    ''' </summary>
    Protected MustOverride Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)

    Public ReadOnly Property nomeFileFinale As String
        Get
            Return p_nomeFileFinale
        End Get
    End Property

    Public ReadOnly Property nrPagine As Integer
        Get
            Return p_nrPagine
        End Get
    End Property

    Public Sub New(ByVal docTemplate As String, ByVal folderTemp As String)
        ' Any error from SettaTemplate is swallowed, so the object can exist with the path fields
        ' only partly set.
        On Error Resume Next
        SettaTemplate(docTemplate, folderTemp)
    End Sub

    Public Sub SettaTemplate(ByVal docTemplate As String, ByVal folderTemp As String)
        p_folderTemp = folderTemp
        p_nomeTemplate = docTemplate
        ' Keeps the template's file name but moves it to the temp folder. For example, template
        ' "Modelli\Relazione.doc" with folder "Tmp" gives "Tmp\Relazione.doc".
        p_nomeFileFinale = IO.Path.Combine(folderTemp, IO.Path.GetFileName(p_nomeTemplate))
    End Sub

    ''' <summary>
    ''' Only stores the values; Stampa() applies them after all fields are filled.
    ''' </summary>
    Public Sub SettaFooter(ByVal _addHeaderFooter As Boolean, ByVal _header As String, ByVal _footer As String)
        addHeaderFooter = _addHeaderFooter
        header = _header
        footer = _footer
    End Sub

    Public Sub Stampa()
        ' Failing steps are skipped, not thrown. A failed load still reaches SalvaFile, and if
        ' reading Pages fails, p_nrPagine keeps its previous value.
        On Error Resume Next
        Using txText As New TXTextControl.TextControl
            ' Forces creation of the control so it can be used without being placed on a form.
            txText.CreateControl()

            GestoreTxtControl.CaricaFile(txText, p_nomeTemplate, False)

            Dim oEnum As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator
            While oEnum.MoveNext
                Dim campo As TXTextControl.ApplicationField = oEnum.Current
                Stampa(campo, txText)
            End While

            If addHeaderFooter Then
                GestoreTxtControl.Header_Footer(txText, header, footer)
            End If

            GestoreTxtControl.SalvaFile(txText, p_nomeFileFinale)
            ' Read after saving, so the count includes any header and footer added above.
            p_nrPagine = txText.Pages
        End Using
    End Sub

End Class

''' <summary>
''' One chapter entry: Stampa selects whether clStampaCapitoli compiles it, and defaults to True.
''' </summary>
Public Class clCapitolo
    Public Capitolo As String
    Public Descrizione As String
    Public Stampa As Boolean

    Public Sub New()
        Capitolo = ""
        Descrizione = ""
        Stampa = True
    End Sub

    Public Sub Read(ByVal riga As String)
        On Error Resume Next

        ' Fields missing from the line keep their defaults. "Intro|Premessa" sets Capitolo and
        ' Descrizione and leaves Stampa True. Text that cannot convert to Boolean raises an error
        ' that is skipped, so Stampa also stays True.
        Dim voci As String() = riga.Split("|")
        If (voci.Length > 0) Then Capitolo = voci(0)
        If (voci.Length > 1) Then Descrizione = voci(1)
        If (voci.Length > 2) Then Stampa = voci(2)
    End Sub

    Public Function Write() As String
        On Error Resume Next

        ' Creates four elements, 0 to 3. voci(3) stays Nothing and Join writes it as empty, so
        ' each line ends with an extra "|"; Read ignores that fourth piece.
        Dim voci(3) As String

        voci(0) = Capitolo
        voci(1) = Descrizione
        voci(2) = Str(Stampa)

        Write = String.Join("|", voci)
    End Function

End Class

Public Class clCapitoli
    Inherits List(Of clCapitolo)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub Carica(ByVal txt As String)
        On Error Resume Next
        Dim newCapitolo As clCapitolo

        ' Cleared first, so a missing file leaves an empty list instead of stale entries.
        Clear()

        If Not IO.File.Exists(txt) Then Exit Sub

        Dim sReader As IO.StreamReader = New IO.StreamReader(txt)

        ' ReadLine returns Nothing at end of stream, which ends the loop. An empty line still
        ' becomes an entry with an empty Capitolo.
        Dim riga As Object = sReader.ReadLine

        While Not riga Is Nothing
            newCapitolo = New clCapitolo
            newCapitolo.Read(riga)
            Add(newCapitolo)

            riga = sReader.ReadLine
        End While

        sReader.Close()
        sReader = Nothing
    End Sub

    Public Sub Salva(ByVal txt As String)
        On Error Resume Next
        If Not IO.File.Exists(txt) Then IO.File.CreateText(txt).Close()

        ' Append is False, so the file is truncated and holds exactly the current list.
        Dim sWriter As IO.StreamWriter = New IO.StreamWriter(txt, False)

        For Each c As clCapitolo In Me
            sWriter.WriteLine(c.Write)
        Next

        sWriter.Close()
        sWriter = Nothing
    End Sub
End Class

''' <summary>
''' Subclasses supply chapter content by overriding CompilaCapitolo and, optionally,
''' LandscapeCapitolo. With the base versions, every selected chapter is logged as a creation error.
''' </summary>
Public Class clStampaCapitoli
    Private FormStatus As frmStatusX = Nothing
    Protected PrgBar As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing
    Private LblBar As Label = Nothing

    Private WithEvents BtnAnnulla As System.Windows.Forms.Button = Nothing

    Protected Annulla As Boolean
    Private ListCapitoli As clCapitoli

    Private TextCapitoli As String
    Private Titolo As String

    Private ListStampe As List(Of String)
    Private ListLandscape As List(Of Boolean)

    Private FileFinale As String

    Protected txText As TXTextControl.TextControl
    Protected ls As TXTextControl.LoadSettings

    ''' <summary>
    ''' Busy marker around use of txText. Semaforo_Wait loops until it is False and then sets it;
    ''' Semaforo_Release clears it. A Wait without a matching Release makes the next Wait loop
    ''' forever.
    ''' </summary>
    Private TxText_Bloccato As Boolean

    ''' <summary>
    ''' Loads the chapter list immediately; a missing file gives an empty list. It also prepares a
    ''' control and load settings that include all application field formats, for subclasses to use.
    ''' </summary>
    Protected Sub New(ByVal txtCapitoli As String, ByVal titoloStampa As String, Optional ByVal nomeOutput As String = "")
        On Error Resume Next

        TextCapitoli = txtCapitoli
        Titolo = titoloStampa
        FileFinale = nomeOutput

        ListCapitoli = New clCapitoli
        ListCapitoli.Carica(TextCapitoli)

        ListStampe = New List(Of String)
        ListLandscape = New List(Of Boolean)

        txText = New TXTextControl.TextControl
        txText.CreateControl()

        ls = New TXTextControl.LoadSettings
        ls.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.All

        TxText_Bloccato = False

    End Sub

    Public ReadOnly Property TitoloStampa As String
        Get
            Return Titolo
        End Get
    End Property

    Public ReadOnly Property Capitoli As clCapitoli
        Get
            Return ListCapitoli
        End Get
    End Property

    Public ReadOnly Property NomeFileFinale As String
        Get
            Return FileFinale
        End Get
    End Property

    Public Sub SalvaCapitoli()
        On Error Resume Next
        If Capitoli Is Nothing Then Exit Sub

        Capitoli.Salva(TextCapitoli)
    End Sub

    ''' <summary>
    ''' A status form takes precedence. Otherwise the label changes only for a non-empty stato, and
    ''' the bar steps by 1. DoEvents lets the UI repaint and handle cancel clicks, which is how
    ''' Annulla can become True during the chapter loop.
    ''' </summary>
    Protected Sub AvanzaProgress(Optional ByVal stato As String = "")
        On Error Resume Next

        If Not FormStatus Is Nothing Then
            FormStatus.Avanza(stato, 1)
        Else
            If Not LblBar Is Nothing AndAlso Not (stato = "") Then
                LblBar.Text = stato
                LblBar.Refresh()
            End If

            If Not PrgBar Is Nothing Then
                PrgBar.Value += 1
                PrgBar.Refresh()
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Resets the bar to 0 with Maximum 0; overrides can set a real range.
    ''' </summary>
    Protected Overridable Sub InitProgress()
        On Error Resume Next
        If Not LblBar Is Nothing Then LblBar.Text = ""
        If Not PrgBar Is Nothing Then
            PrgBar.Value = 0
            PrgBar.Maximum = 0
        End If
    End Sub

    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs)
        Annulla = True
    End Sub

    Private Sub FrmStatus_Annulla()
        Annulla = True
    End Sub

    Private Sub TxText_ResetContents()
        On Error Resume Next
        ' Waits in 100 ms steps while another step holds the flag.
        While TxText_Bloccato
            Threading.Thread.Sleep(100)
        End While
        TxText_Bloccato = True
        txText.ResetContents()
        TxText_Bloccato = False
    End Sub

    Protected Sub TxText_CaricaTemplateCapitolo(ByVal nomeTemplate As String)
        On Error Resume Next
        TxText_ResetContents()

        TxText_Bloccato = True
        GestoreTxtControl.CaricaFile(txText, nomeTemplate, False)
        TxText_Bloccato = False
    End Sub

    Protected Sub Semaforo_Wait()
        On Error Resume Next
        While TxText_Bloccato
        End While
        TxText_Bloccato = True
    End Sub

    Protected Sub Semaforo_Release()
        On Error Resume Next
        TxText_Bloccato = False
    End Sub

    ''' <summary>
    ''' Subscribes to the form's Annulla event and uses the form's bar and label, so AvanzaProgress
    ''' then reports through FormStatus.Avanza.
    ''' </summary>
    Public Sub StampaTutto(ByVal frmStatus As frmStatusX, Optional ByVal nomeOutput As String = "")
        On Error Resume Next

        FormStatus = frmStatus
        AddHandler FormStatus.Annulla, AddressOf FrmStatus_Annulla

        StampaTutto(nomeOutput, frmStatus.GetProgressBar, frmStatus.GetLabelStato)
    End Sub

    Public Sub StampaTutto(Optional ByVal nomeOutput As String = "", Optional ByVal _prgBar As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional ByVal _lblBar As Label = Nothing, Optional ByVal _btnAnnulla As System.Windows.Forms.Button = Nothing)
        On Error Resume Next

        ' Selects every chapter before printing; the flags stay True afterwards, and SalvaCapitoli
        ' would persist them.
        For Each c As clCapitolo In Capitoli
            c.Stampa = True
        Next

        Stampa(nomeOutput, _prgBar, _lblBar, _btnAnnulla)
    End Sub

    Public Sub Stampa(ByVal frmStatus As frmStatusX, Optional ByVal nomeOutput As String = "")
        On Error Resume Next

        FormStatus = frmStatus
        AddHandler FormStatus.Annulla, AddressOf FrmStatus_Annulla

        Stampa(nomeOutput, frmStatus.GetProgressBar, frmStatus.GetLabelStato)
    End Sub

    Public Sub Stampa(Optional ByVal nomeOutput As String = "", Optional ByVal _prgBar As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional ByVal _lblBar As Label = Nothing, Optional ByVal _btnAnnulla As System.Windows.Forms.Button = Nothing)
        On Error Resume Next

        ' Reset on each run, so a cancel from an earlier run does not stop this one.
        Annulla = False

        PrgBar = _prgBar
        LblBar = _lblBar
        BtnAnnulla = _btnAnnulla

        If Not BtnAnnulla Is Nothing Then AddHandler BtnAnnulla.Click, AddressOf BtnAnnulla_Click

        InitProgress()

        ListStampe.Clear()
        ListLandscape.Clear()
        ' Passes each chapter's position in Capitoli, skipped chapters included, so indices match
        ' the list rather than the printed order. Cancellation is checked before each chapter.
        For i As Integer = 0 To Capitoli.Count - 1
            If Annulla Then Exit For

            If Capitoli.Item(i).Stampa = True Then StampaCapitolo(Capitoli.Item(i).Capitolo, i)
        Next

        ' On cancel nothing is merged, and chapter files already produced are left on disk.
        If Annulla Then Exit Sub

        ' The name passed here wins, then the name from the constructor, otherwise TitoloStampa
        ' plus the document extension in the temp folder.
        If Not nomeOutput = "" Then
            FileFinale = nomeOutput
        Else
            If FileFinale = "" Then FileFinale = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, TitoloStampa & GestoreTxtControl.puntoESTENSIONE_DOC)
        End If

        If IO.File.Exists(FileFinale) Then IO.File.Delete(FileFinale)

        ' A fresh control for merging, replacing the reference created in the constructor.
        txText = New TXTextControl.TextControl
        txText.CreateControl()

        ' ListStampe and ListLandscape stay aligned because StampaCapitolo adds to both together.
        ' The first file is loaded and later ones are appended, with the last call flagged by the
        ' final argument.
        For i As Integer = 0 To ListStampe.Count - 1
            If String.IsNullOrEmpty(ListStampe.Item(i)) Then Continue For

            If i = 0 Then
                GestoreTxtControl.CaricaFile_conSEZIONI(txText, ListStampe.Item(i), ListLandscape.Item(i))
            Else
                GestoreTxtControl.AccodaFile_conSEZIONI(txText, ListStampe.Item(i), ListLandscape.Item(i), (i = (ListStampe.Count - 1)))
            End If
        Next
        GestoreTxtControl.RemoveEmptyPages(txText)

        ' Cleared so that Err.Description afterwards reflects only the save, since errors do not
        ' throw here.
        Err.Clear()
        GestoreTxtControl.SalvaFile(txText, FileFinale)
        If Not Err.Description = "" Then
            LogWriter.Log.WriteMessage(Err.Description, TraceEventType.Error)

            If GestoreTxtControl.ErroreSalvataggio(Err.Description) Then
                Err.Clear()

                If MsgBox(My.Resources.Resources.Sto_riscontrando_difficoltà_a_ & vbCrLf & My.Resources.Resources.Vuoi_provare_a_salvarlo_in_for, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Resources.Attenzione) = MsgBoxResult.Yes Then
                    ' Retries in the same folder and name with a .pdf extension, so
                    ' "Relazione.doc" becomes "Relazione.pdf".
                    FileFinale = System.IO.Path.Combine(IO.Path.GetDirectoryName(FileFinale), IO.Path.GetFileNameWithoutExtension(FileFinale) & ".pdf")

                    If IO.File.Exists(FileFinale) Then IO.File.Delete(FileFinale)

                    GestoreTxtControl.SalvaFile(txText, FileFinale)
                End If
            End If

        End If

        txText.Dispose()

        ' Chapter files are deleted only when the final file exists; if saving fails they remain.
        If IO.File.Exists(FileFinale) Then
            For i As Integer = 0 To (ListStampe.Count - 1)
                If IO.File.Exists(ListStampe.Item(i)) Then IO.File.Delete(ListStampe.Item(i))
            Next
        End If
    End Sub

    ''' <summary>
    ''' indiceCapitolo is a String holding the Integer index and is converted implicitly for the
    ''' overridable functions. Only an existing file is recorded; otherwise the chapter is logged
    ''' and left out of the merge.
    ''' </summary>
    Private Sub StampaCapitolo(ByVal nomeCapitolo As String, ByVal indiceCapitolo As String)
        Try
            Dim nomeFile As String

            nomeFile = CompilaCapitolo(indiceCapitolo)
            If String.IsNullOrEmpty(nomeFile) OrElse Not IO.File.Exists(nomeFile) Then
                LogWriter.Log.WriteMessage("Errore creazione capitolo: " & nomeCapitolo, TraceEventType.Error)
                Exit Sub
            Else
                ListStampe.Add(nomeFile)
                ListLandscape.Add(LandscapeCapitolo(indiceCapitolo))
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Overrides return the path of the compiled chapter file; "" marks the chapter as failed.
    ''' </summary>
    Protected Overridable Function CompilaCapitolo(ByVal capitolo As Integer) As String
        Return ""
    End Function

    ''' <summary>
    ''' Value passed to the section load or append for this chapter; the default is False.
    ''' </summary>
    Protected Overridable Function LandscapeCapitolo(ByVal capitolo As Integer) As Boolean
        Return False
    End Function
End Class
End Namespace
