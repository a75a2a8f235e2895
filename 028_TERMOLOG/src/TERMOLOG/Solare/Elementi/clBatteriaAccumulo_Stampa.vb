' Builds a storage battery data sheet from a Word template, saves it under the user's Documents
' folder and optionally opens it. Stampa loads the template into an off-screen TextControl. It
' then walks the template's application fields, writes the matching inherited property into each
' one, saves the document and passes the file name to ApriStampa. ApriStampa is shared, and the
' photovoltaic panel and solar collector printers also use it to open their own sheets.
Imports TXTextControl
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare.Elementi
Public Class clBatteriaAccumulo_Stampa
    Inherits clBatteriaAccumulo

    Public Sub New()
    End Sub

    Public Sub Stampa(apriDOCAllaFine As Boolean)

        ' Any failing step is skipped and the rest still runs. That covers a missing template, an
        ' unreadable picture or a failed save (the sheet is then not opened), and no error reaches
        ' the caller.
        On Error Resume Next

        Dim tx As New TXTextControl.TextControl
        tx.CreateControl()

        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   carico nella finestra le buste descrittive da stampare

        Dim listaTemplates As New List(Of String)
        listaTemplates.Add(IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Solare_Archivio_Batteria.doc"))

        ' Only one template is listed, so Count is 1 and only the idx 0 branch runs, with
        ' CaricaFile getting False. If more templates were added, addPage would be True just for
        ' the last one: with three templates, idx 1 gets False and idx 2 gets True.
        For idx As Integer = 0 To listaTemplates.Count - 1

            Dim template As String = listaTemplates(idx)

            If idx = 0 Then
                'carico primo file template
                CaricaFile(tx, template, IIf(listaTemplates.Count > 1, True, False))
            Else
                Dim addPage As Boolean = idx = listaTemplates.Count - 1
                AccodaFile(tx, template, addPage)
            End If

        Next

        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   vado a impostare i campi applicativi nella finestra 

        ' vado all'inizio del testo
        tx.Selection.Start = 0

        Dim tfenum As TextFieldCollectionBase.TextFieldEnumerator = tx.ApplicationFields.GetEnumerator
        While tfenum.MoveNext
            Dim p As ApplicationField = tfenum.Current

            ' Both the field's first parameter and each literal are upper-cased, so matching
            ' ignores case. Fields with any other name fall to Case Else and keep their template
            ' text.
            Select Case p.Parameters(0).ToUpper

                Case "ImmaginePannFV".ToUpper
                    ' The placeholder text is cleared first, so the field stays empty when the
                    ' picture file is missing. The caret is moved to the field start so the
                    ' picture lands where the field sits.
                    p.Text = ""
                    Dim immaginePompa As String = MyBase.Immagine
                    If IO.File.Exists(immaginePompa) Then
                        tx.Selection.Start = p.Start
                        InserisciImmagine(tx, immaginePompa, True, 80, 80)
                    End If

                Case "MarcaPannFV".ToUpper
                    p.Text = MyBase.Marca

                Case "ModelloPannFV".ToUpper
                    p.Text = MyBase.Modello

                Case "incmin".ToUpper
                    p.Text = Tmin

                Case "incmax".ToUpper
                    p.Text = Tmax

                Case "EffPV".ToUpper
                    p.Text = Format(Potenza, "#,##0.000")

                Case "base".ToUpper
                    p.Text = Format(Base, "#,##0")

                Case "altezza".ToUpper
                    p.Text = Format(Altezza, "#,##0")

                Case "certificato".ToUpper
                    p.Text = Certificazione

                Case "efficienza".ToUpper
                    p.Text = Format(Efficienza, "#,##0.000")


                Case Else

            End Select

        End While

        'salvo il templat con la scheda
        Dim sp As New SaveSettings
        sp.PageMargins = tx.PageMargins
        sp.PageSize = tx.PageSize

        Dim NomeFile As String = ""
        ' Every run targets the same path, Documents\<Folder_My(False)>\Temp\BatteriaAccumulo.doc.
        ' When StampaConEstensioneDOCX is true, the appended x makes it BatteriaAccumulo.docx.
        NomeFile = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & Strumenti.Programma.Folder_My(False) & "\Temp\BatteriaAccumulo.doc"

        If Strumenti.Programma.StampaConEstensioneDOCX() Then NomeFile &= "x"

        ' Clearing here makes Err.Number reflect only the save, not steps skipped earlier by
        ' Resume Next, so a missing picture does not keep the sheet from opening.
        Err.Clear()
        GestoreTxtControl.SalvaFile(tx, NomeFile)
        Dim salvato As Boolean = (Err.Number = 0)

        listaTemplates = Nothing
        tx.Dispose()


        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   apro il documento DOC con la relazione e l'immagine

        If Not salvato Then Exit Sub
        ApriStampa(apriDOCAllaFine, NomeFile)
    End Sub

    ''' <summary>
    ''' Does nothing when apriDOCAllaFine is False. Otherwise it shows the file in the modal
    ''' frmMain, with NonStampare taken from IsProva, or hands it to Process.Start, which opens it
    ''' with the application the system associates with its extension.
    ''' </summary>
    Public Shared Sub ApriStampa(apriDOCAllaFine As Boolean, NomeFileFinale As String)
        If apriDOCAllaFine Then
            If Strumenti.Programma.UsaWpSistema_WORD() = False Then
                Dim frm As New Bralerex.WordProcessor.frmMain
                frm.Nome = NomeFileFinale
                frm.NonStampare = Strumenti.Programma.IsProva
                ' ShowDialog blocks until the window is closed, so the form is disposed only after
                ' the user is done with it.
                frm.ShowDialog()
                frm.Dispose()
                frm = Nothing
            Else
                Process.Start(NomeFileFinale)
            End If

        End If
    End Sub
End Class
End Namespace
