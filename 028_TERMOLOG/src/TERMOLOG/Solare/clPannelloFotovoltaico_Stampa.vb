' Builds the photovoltaic panel data sheet: the template is loaded into an off-screen TextControl,
' and each application field matched by name gets the inherited panel value. The document is then
' saved under Documents and opened. Numeric values are scaled and formatted here, and the panel
' type code is turned into a readable label. Opening goes through the shared ApriStampa of the
' battery sheet printer, so the choice of viewer is made in one place.
Imports TXTextControl
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
Public Class clPannelloFotovoltaico_Stampa
    Inherits clPannelloFotovoltaico

    Public Sub Stampa(apriDOCAllaFine As Boolean)

        ' Errors do not stop the sheet. A failed step is skipped and the document is still saved
        ' and opened with whatever was filled in, unless the save itself fails.
        On Error Resume Next

        Dim tx As New TXTextControl.TextControl
        tx.CreateControl()

        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   carico nella finestra le buste descrittive da stampare

        Dim listaTemplates As New List(Of String)
        listaTemplates.Add(IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Solare_Archivio_Pannello_Fotovoltaico.doc"))

        ' With the single template listed, CaricaFile runs once with False and AccodaFile is never
        ' reached.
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

            ' Matching ignores case because both the first field parameter and each literal are
            ' upper-cased. Fields with unlisted names keep their template text.
            Select Case p.Parameters(0).ToUpper

                Case "ImmaginePannFV".ToUpper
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

                Case "TipoPannFV".ToUpper
                    ' Codes 0 to 5 map to the six labels; any other code leaves the field with the
                    ' text it had in the template.
                    Select Case MyBase.Tipo
                        Case 0
                            p.Text = "Silicio monocristallino"
                        Case 1
                            p.Text = "Silicio policristallino"
                        Case 2
                            p.Text = "Film sottile di silicio amorfo"
                        Case 3
                            p.Text = "Altri strati di film sottile"
                        Case 4
                            p.Text = "Film sottile di diseleniuro di indio-rame-gallio (CIGS)"
                        Case 5
                            p.Text = "Film sottile di telluro di cadmio (CdTe)"
                    End Select

                Case "incmin".ToUpper
                    p.Text = InclMin

                Case "incmax".ToUpper
                    p.Text = InclMax

                Case "SupAss".ToUpper
                    p.Text = Format(SupAssorbente, "#,##0.0")

                Case "EffPV".ToUpper
                    ' kpv is divided by 1000 before display, e.g. 185 becomes 0.185 and is shown
                    ' as 0.185.
                    p.Text = Format(kpv / 1000F, "#,##0.000")

                Case "base".ToUpper
                    p.Text = Format(Base, "#,##0")

                Case "altezza".ToUpper
                    p.Text = Format(Altezza, "#,##0")

                Case "certificato".ToUpper
                    p.Text = Certificazione

                Case "DeltEffT".ToUpper
                    p.Text = Format(K1, "#,##0.00")

                Case "tempop".ToUpper
                    p.Text = Format(NOCT, "#,##0.00")

                Case "efficienza".ToUpper
                    ' GradoRendimento is multiplied by 100, e.g. 0.2 becomes 20 and is shown as
                    ' 20.000.
                    p.Text = Format(GradoRendimento * 100F, "#,##0.000")

                Case Else

            End Select

        End While

        'salvo il templat con la scheda
        Dim sp As New SaveSettings
        sp.PageMargins = tx.PageMargins
        sp.PageSize = tx.PageSize

        Dim NomeFile As String = ""
        ' Each run writes the same Collettore_Fotovoltaico.doc in the Temp subfolder, or .docx
        ' when StampaConEstensioneDOCX is true.
        NomeFile = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\" & Strumenti.Programma.Folder_My(False) & "\Temp\Collettore_Fotovoltaico.doc"

        If Strumenti.Programma.StampaConEstensioneDOCX() Then NomeFile &= "x"

        ' Err is reset so that only a failure of SalvaFile decides whether the sheet is opened;
        ' errors skipped while filling the fields do not count.
        Err.Clear()
        GestoreTxtControl.SalvaFile(tx, NomeFile)
        Dim salvato As Boolean = (Err.Number = 0)
        tx.Dispose()

        listaTemplates = Nothing


        ' ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   apro il documento DOC con la relazione e l'immagine

        If Not salvato Then Exit Sub
        ' Reached only when SalvaFile raised no error; opening then follows the same rules as the
        ' battery sheet.
        TERMOLOG.Solare.Elementi.clBatteriaAccumulo_Stampa.ApriStampa(apriDOCAllaFine, NomeFile)
    End Sub
End Class
End Namespace
