' Builds the solar thermal collector data sheet. Stampa loads the template into an off-screen
' TextControl, writes the inherited collector values into the application fields matched by name
' and inserts pictures for the image fields. It then saves the document under Documents and passes
' it to the shared ApriStampa of the battery sheet printer. The efficiency-curve picture is read
' from folderTemp, so the caller has to write rendimento.bmp there before calling Stampa, or that
' field stays empty.
Imports TXTextControl
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
Public Class clPannelloSolare_Stampa
    Inherits clPannelloSolare

    Public Sub Stampa(apriDOCAllaFine As Boolean, folderTemp As String)

        ' Any failing step is skipped, so a missing template or picture still yields a saved
        ' sheet; only a failed save keeps the document from being opened.
        On Error Resume Next

        Dim tx As New TXTextControl.TextControl
        tx.CreateControl()

        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   carico nella finestra le buste descrittive da stampare

        Dim listaTemplates As New List(Of String)
        listaTemplates.Add(IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Solare_Archivio_Pannello_termico.doc"))

        ' With one template listed, only CaricaFile runs, with False; AccodaFile would serve only
        ' extra templates.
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

            Select Case p.Parameters(0).ToUpper

                Case "ImmaginePannFV".ToUpper
                    p.Text = ""
                    Dim immaginePompa As String = MyBase.Immagine
                    If IO.File.Exists(immaginePompa) Then
                        tx.Selection.Start = p.Start
                        InserisciImmagine(tx, immaginePompa, True, 80, 80)
                    End If

                ' Uses the same clear-then-insert pattern as the other image field, but the
                ' picture path comes from Depliant; if that file is missing the field stays empty.
                Case "ImmagineColl".ToUpper
                    p.Text = ""
                    Dim immaginePompa As String = MyBase.Depliant
                    If IO.File.Exists(immaginePompa) Then
                        tx.Selection.Start = p.Start
                        InserisciImmagine(tx, immaginePompa, True, 80, 80)
                    End If

                Case "MarcaColl".ToUpper
                    p.Text = MyBase.Marca

                Case "ModelloColl".ToUpper
                    p.Text = MyBase.Modello

                Case "TipoColl".ToUpper
                    ' Codes 0 to 3 get a collector label; any other code leaves the template text
                    ' in place.
                    Select Case MyBase.Tipo
                        Case 0
                            p.Text = "Collettore piano vetrato"
                        Case 1
                            p.Text = "Collettore a tubi sottovuoto con assorbitore piano"
                        Case 2
                            p.Text = "Collettore a tubi sottovuoto con assorbitore circolare"
                        Case 3
                            p.Text = "Collettore piano non vetrato"
                    End Select

                Case "DescColl".ToUpper
                    ' This field is always blanked, whatever the template holds.
                    p.Text = ""

                Case "SupEst".ToUpper
                    p.Text = Format(SupEsterna, "#,##0.00")

                Case "SupAp".ToUpper
                    p.Text = Format(SupApertura, "#,##0.00")

                Case "SupAss".ToUpper
                    p.Text = Format(SupAssorbente, "#,##0.00")

                Case "TMax".ToUpper
                    p.Text = Format(MaxTempEsercizio, "#,##0.0")

                Case "Tstagn".ToUpper
                    p.Text = Format(TempStagnazione, "#,##0.0")

                Case "ImmagineRendimento".ToUpper
                    p.Text = ""
                    ' Unlike the archive pictures, this one comes from folderTemp and is inserted
                    ' with 100 instead of 80 for both size arguments.
                    Dim immaginePompa As String = IO.Path.Combine(folderTemp, "rendimento.bmp")
                    If IO.File.Exists(immaginePompa) Then
                        tx.Selection.Start = p.Start
                        InserisciImmagine(tx, immaginePompa, True, 100, 100)
                    End If


                Case "EtaZero".ToUpper
                    ' GradoRendimento is divided by 100 here, e.g. 75 gives 0.75, whereas the
                    ' photovoltaic sheet multiplies its value by 100.
                    p.Text = Format(GradoRendimento / 100.0F, "#,##0.00")

                Case "IAM".ToUpper
                    p.Text = Format(IAM, "#,##0.00")

                Case "a1".ToUpper
                    ' K1 and K2 are shown with four decimals, e.g. 3.5 becomes 3.5000.
                    p.Text = Format(K1, "#,##0.0000")

                Case "a2".ToUpper
                    p.Text = Format(K2, "#,##0.0000")

                Case Else

            End Select

        End While

        'salvo il templat con la scheda
        Dim sp As New SaveSettings
        sp.PageMargins = tx.PageMargins
        sp.PageSize = tx.PageSize

        Dim NomeFile As String = ""
        ' Every run targets the same Collettore_Solare.doc in the Temp subfolder, with an x
        ' appended for .docx when StampaConEstensioneDOCX is true.
        NomeFile = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & Strumenti.Programma.Folder_My(False) & "\Temp\Collettore_Solare.doc"

        If Strumenti.Programma.StampaConEstensioneDOCX() Then NomeFile &= "x"

        ' Resetting Err isolates the save: salvataggioFallito is True only if SalvaFile raised an
        ' error, not when an earlier field step failed.
        Err.Clear()
        GestoreTxtControl.SalvaFile(tx, NomeFile)
        Dim salvataggioFallito As Boolean = Err.Number <> 0
        tx.Dispose()

        listaTemplates = Nothing


        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   apro il documento DOC con la relazione e l'immagine

        If salvataggioFallito Then Exit Sub
        TERMOLOG.Solare.Elementi.clBatteriaAccumulo_Stampa.ApriStampa(apriDOCAllaFine, NomeFile)
    End Sub
End Class
End Namespace
