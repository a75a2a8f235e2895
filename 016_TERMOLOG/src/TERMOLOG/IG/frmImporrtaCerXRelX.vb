' Shows a picker of the drawings and the project image inside a zip archive whose path comes from
' the first entry of the clipboard's file drop list. The constructor unpacks .dwg, .dxf and
' progettocorrente.xml from that archive into a new temporary folder. When the form is shown,
' New_Load adds one thumbnail button per drawing, plus the project's image. Clicking a button
' stores its file path in filedaImportare and closes the form with OK. EliminatTutto removes the
' temporary folder afterwards.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Collections.ObjectModel
Imports System.IO
Imports Syncfusion.Windows.Forms
Namespace TERMOLOG.IG
Public Class frmImporrtaCerXRelX

    Event Chiudi(ByVal sender As Object, ByVal e As EventArgs)

    Public Modificato As Boolean
    Public filedaImportare As String
    Dim folder As String
    Dim nomezip As String

    Public Sub New()
        If Clipboard.ContainsFileDropList() Then nomezip = Clipboard.GetFileDropList(0)
        InitializeComponent()
        ' This must run before the form is shown, because New_Load lists the folder that initForm
        ' creates and fills.
        initForm()
    End Sub

    Private Sub frmImporrtaCerXRelX_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        New_Load()

    End Sub


    Private Sub initForm()
        On Error Resume Next
        'Carica lista oggetti documentale in xml
        '---------------------------------------------------------------------------

        nomezip = Clipboard.GetFileDropList(0)


        folder = Programma.Folder_Temp2
        ' A GUID-named subfolder keeps each form's unpacked files apart from other imports.
        folder = IO.Path.Combine(folder, Guid.NewGuid.ToString)
        Directory.CreateDirectory(folder)

        If IO.Directory.Exists(folder) Then

            Zip.DecomprimiFilesDaEstensione(folder, nomezip, ".dwg")
            Zip.DecomprimiFilesDaEstensione(folder, nomezip, ".dxf")

            Zip.DecomprimiSingoloFile(folder, nomezip, "progettocorrente.xml")


        End If


    End Sub

    Public Sub Registra()
        Modificato = False
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        'Carica lo storico
        '---------------------------------------------------------------------------
        Dim filetrovati As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(folder, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.*")
        For Each f As String In filetrovati
            ' The path is lowercased so the extension checks ignore case. For drawings, this
            ' lowercased path becomes the button's Tag.
            f = f.ToLower
            If f.EndsWith(".xml") Then
                ' The project is built from the whole folder, not from the .xml path f.
                Dim pr As New clProgetto(folder, False)
                pr.Carica()

                If pr.Immagine <> "" Then
                    Dim immagine As String = IO.Path.GetFileName(pr.Immagine)
                    Zip.DecomprimiSingoloFile(folder, nomezip, immagine)
                    immagine = Path.Combine(folder, immagine)
                    If File.Exists(immagine) Then
                        CreaPulsante("", immagine)
                    End If
                End If
            Else
                CreaPulsante("", f)
            End If
        Next
        Modificato = False
    End Sub
    Private Sub CreaPulsante(ByVal nome As String, ByVal filename As String)
        On Error Resume Next

        filename = filename.ToLower
        Dim margini As Integer = 4
        ' Fits about four buttons per row. For example, a width of 400 with a 17-pixel scroll bar
        ' gives (400-24-17)/4-1 = 88.75, and CInt rounds that to 89.
        Dim Dimensione As Integer = CInt((FlowLayoutPanel1.Width - 6 * margini - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth) / margini - 1)
        Dim btn As New ButtonX
        btn.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        btn.Cursor = System.Windows.Forms.Cursors.Hand
        btn.ColorTable = eButtonColor.Flat
        btn.Location = New System.Drawing.Point(0, 0)
        btn.Name = "btnPrev_" & FlowLayoutPanel1.Controls.Count.ToString
        btn.Size = New System.Drawing.Size(Dimensione, Dimensione)
        btn.Style = eDotNetBarStyle.VisualStudio2012Light
        btn.TabIndex = 0
        btn.Text = nome
        btn.Tag = filename

        If filename.EndsWith(".dxf") OrElse filename.EndsWith(".dwg") Then
            Dim immagine As String
            immagine = filename + ".bmp"
            ' The drawing is rendered to a .bmp beside it, and that bitmap is used as the
            ' thumbnail. The Tag set above still holds the drawing path.
            DXFViewer.DXFDisegnaOffScreen2(filename, immagine, New Drawing.Size(Dimensione - 2, Dimensione - 2), True)
            filename = immagine
        End If

        btn.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagineThumb(filename, New Rectangle(0, 0, Dimensione - 2, Dimensione - 2))
        btn.ImagePosition = eImagePosition.Top
        FlowLayoutPanel1.Controls.Add(btn)
        AddHandler btn.Click, AddressOf caricaFile
    End Sub

    Private Sub caricaFile(sender As Object, e As EventArgs)
        On Error Resume Next
        ' The Tag is read late-bound, so any clicked ButtonX returns the path it was created with.
        filedaImportare = sender.tag
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Public Sub EliminatTutto()
        On Error Resume Next
        ' Returns quietly when the folder was never created or was already removed.
        If Not System.IO.Directory.Exists(folder) Then Exit Sub
        Directory.Delete(folder, True)
    End Sub


End Class
End Namespace
