' Builds a report inside a TX Text Control document. Each step loads a template with Word form
' fields at the caret and then fills only the fields that the load inserted. CompilaTutto resets
' the progress display and the chapter counter, then calls the overridable CompilaCapitolo for
' every flagged chapter index. The sections nest from condominium to buildings, apartments and
' radiators, and each level calls an overridable hook for the one below. Each apartment is
' composed in its own temporary control, saved to a temp file and loaded back into the main
' document. The progress bar, label, TxText, Condo and NumCapitolo are shared by every step.
Imports TXTextControl
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi


Namespace TERMOLOG.Contabilizzazione
Public Class clStampa_Base

    ''' <summary>
    ''' Advanced by one for each apartment and for the cover. InitProgress sets it back to zero.
    ''' </summary>
    Protected PrgBar As ProgressBar
    Protected LblBar As Label
    Protected TxText As TXTextControl.TextControl
    Protected Condo As Condominio
    ''' <summary>
    ''' One flag per chapter index. CompilaTutto passes the index of each True entry to
    ''' CompilaCapitolo.
    ''' </summary>
    Protected Compila As List(Of Boolean)
    ''' <summary>
    ''' Chapter number written into each CODICECAPITOLO field. CompilaTutto resets it to 1, and it
    ''' goes up by one for each such field filled.
    ''' </summary>
    Protected NumCapitolo As Integer


    ''' <summary>
    ''' Protected, so only derived report classes can build an instance. The references are stored,
    ''' not copied, so all writes go to the caller's control and widgets.
    ''' </summary>
    Protected Sub New(_txText As TXTextControl.TextControl, _condo As Condominio, _compila As List(Of Boolean), _prgBar As System.Windows.Forms.ProgressBar, _lblBar As Label)

        TxText = _txText
        Condo = _condo
        Compila = _compila
        PrgBar = _prgBar
        LblBar = _lblBar
    End Sub
    Protected Sub AvanzaProgress(ByVal stato As String)

        ' Errors from any step below are ignored and the remaining steps still run, so a bar that
        ' cannot advance does not stop the report.
        On Error Resume Next

        LblBar.Text = stato
        LblBar.Refresh()
        PrgBar.Value += 1
        PrgBar.Refresh()
        ' Lets the form repaint the label and bar while the long, single-threaded compilation is
        ' running.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Overridable so a derived report can set its own starting range. The base version clears the
    ''' label and sets both Value and Maximum to zero.
    ''' </summary>
    Protected Overridable Sub InitProgress()

        On Error Resume Next

        LblBar.Text = ""
        PrgBar.Value = 0
        PrgBar.Maximum = 0

    End Sub

    Public Sub CompilaTutto()

        ' An error escaping a chapter resumes at the statement after the call, so the loop goes on
        ' with the next flagged chapter.
        On Error Resume Next

        InitProgress()
        NumCapitolo = 1

        ' Chapters run in index order. For example, flags {True, False, True} call
        ' CompilaCapitolo(0) and then CompilaCapitolo(2). An empty list produces no chapters.
        For i As Integer = 0 To Compila.Count - 1

            If Compila(i) Then

                CompilaCapitolo(i)

            End If

        Next

        ' Runs the empty-page cleanup once, after every selected chapter has been inserted.
        Strumenti.GestoreTxtControl.RemoveEmptyPages(TxText)

    End Sub

    ''' <summary>
    ''' Does nothing in the base class. A derived report maps each index to the sections it writes.
    ''' </summary>
    Protected Overridable Sub CompilaCapitolo(capitolo As Integer)

    End Sub

    ''' <summary>
    ''' One-argument hook called by Compila_Condominio once per building. Without an override,
    ''' buildings add nothing.
    ''' </summary>
    Protected Overridable Sub Compila_Edificio(edificio As Archivi.Contabilizzazione.Edificio)

    End Sub

    ''' <summary>
    ''' Hook that Compila_Edificio calls with the fresh temporary control for each apartment. The
    ''' content it writes there is what gets copied into the main document.
    ''' </summary>
    Protected Overridable Sub Compila_UI(txText As TXTextControl.TextControl, ui As Archivi.Contabilizzazione.Appartamento)

    End Sub

    ''' <summary>
    ''' Hook called by Compila_UI for each radiator, after that radiator's Calcola has run.
    ''' </summary>
    Protected Overridable Sub Compila_Radiatore(txText As TXTextControl.TextControl, radiatore As Archivi.Contabilizzazione.Radiatore)

    End Sub

    Protected Sub Compila_Copertina(nomeTemplate As String)

        On Error Resume Next

        AvanzaProgress("Copertina")

        ' The caret position is saved before loading. Only fields starting at or after it came
        ' from this template, so fields already filled earlier are left alone.
        Dim startPos As Integer = TxText.Selection.Start
        Dim loadSett As New LoadSettings
        loadSett.ApplicationFieldFormat = ApplicationFieldFormat.MSWordTXFormFields
        ' Inserts the template at the current selection and imports its Word form fields as
        ' application fields.
        TxText.Selection.Load(nomeTemplate, StreamType.InternalUnicodeFormat, loadSett)

        For Each AppField As ApplicationField In TxText.ApplicationFields

            If CType(AppField, TextField).Start >= startPos Then

                ' The shared condominium and studio fillers run on every new field first. The
                ' Select below handles only the fields specific to the cover.
                StampaCondominio(TxText, AppField, Condo)

                StampaStudio(TxText, AppField, Studio)

                Select Case AppField.Parameters(0).ToUpper

                    Case "DATACOMPILAZIONE"

                        ' Uses the current date in the long date format of the current culture.
                        CType(AppField, TextField).Text = Now.ToLongDateString

                End Select

            End If

        Next

        ' Puts the caret after all text, so the next section is appended after the cover.
        TxText.InputPosition = New InputPosition(TxText.Text.Length)

    End Sub


    Protected Sub Compila_Condominio(nomeTemplate As String)

        On Error Resume Next

        ' A page break comes first, so the condominium section starts on a new page.
        Strumenti.GestoreTxtControl.InterruzionePagina(TxText)
        Dim startPos As Integer = TxText.Selection.Start
        Dim loadSett As New LoadSettings
        loadSett.ApplicationFieldFormat = ApplicationFieldFormat.MSWordTXFormFields
        TxText.Selection.Load(nomeTemplate, StreamType.InternalUnicodeFormat, loadSett)

        For Each AppField As ApplicationField In TxText.ApplicationFields

            If CType(AppField, TextField).Start >= startPos Then

                StampaCondominio(TxText, AppField, Condo)

                Select Case AppField.Parameters(0).ToUpper

                    Case "CODICECAPITOLO"

                        ' The first CODICECAPITOLO field gets "1" and the counter becomes 2. Later
                        ' fields, including those in later chapters of the same run, get 2, 3 and
                        ' so on.
                        CType(AppField, TextField).Text = NumCapitolo.ToString
                        NumCapitolo += 1

                    Case "DESCINTERVENTO"

                        CType(AppField, TextField).Text = ""

                    Case "CONTABILIZZAZIONE_COND_I_EDIFICIO", "CONTABILIZZAZIONE_I_EDIFICIO"

                        CType(AppField, TextField).Text = ""

                        ' The placeholder is cleared and the caret placed at its start, so every
                        ' building's content is inserted where the field stood.
                        TxText.InputPosition = New InputPosition(CType(AppField, TextField).Start)

                        ' Buildings are processed in the order of Condo.Edifici. With no
                        ' buildings, the placeholder is simply left empty.
                        For Each Edificio As Edificio In Condo.Edifici

                            Compila_Edificio(Edificio)

                        Next

                End Select

            End If

        Next

    End Sub

    Protected Sub Compila_Edificio(nomeTemplate As String, edificio As Edificio)

        On Error Resume Next

        Dim startPos As Integer = TxText.Selection.Start
        Dim loadSett As New LoadSettings
        loadSett.ApplicationFieldFormat = ApplicationFieldFormat.MSWordTXFormFields
        TxText.Selection.Load(nomeTemplate, StreamType.InternalUnicodeFormat, loadSett)


        ' One temp file path is used for every apartment. It is overwritten on each pass, so it
        ' only ever holds the apartment being transferred.
        Dim appuntiUI_File As String = IO.Path.Combine(folderTemp, "ui_temp.doc")

        For Each AppField As ApplicationField In TxText.ApplicationFields

            If CType(AppField, TextField).Start >= startPos Then

                StampaEdificio(TxText, AppField, edificio)

                Select Case AppField.Parameters(0).ToUpper

                    Case "CONTABILIZZAZIONE_COND_ZR", "CONTABILIZZAZIONE_I_UI"

                        CType(AppField, TextField).Text = ""

                        ' The caret is moved to the cleared field, so the apartments loaded below
                        ' land at that point in the building section.
                        TxText.InputPosition = New InputPosition(CType(AppField, TextField).Start)

                        For i As Integer = 0 To edificio.Appartamenti.Count - 1

                            ' Each apartment gets a new control created without a form.
                            ' CreateControl is called so the control exists before it is filled
                            ' and saved.
                            Dim txtUI As New TXTextControl.TextControl

                            txtUI.CreateControl()

                            AvanzaProgress(edificio.Nome & " - " & edificio.Appartamenti(i).Nome)
                            Compila_UI(txtUI, edificio.Appartamenti(i))
                            ' The order matters: the temporary control is saved, then disposed,
                            ' and the file is loaded at the caret of the main document. Loading
                            ' before the save would bring in the previous apartment's file.
                            Strumenti.GestoreTxtControl.SalvaFile(txtUI, appuntiUI_File)
                            txtUI.Dispose()
                            TxText.Selection.Load(appuntiUI_File, StreamType.InternalUnicodeFormat)

                        Next

                End Select

            End If

        Next

    End Sub

    Protected Sub Compila_UI(txText As TXTextControl.TextControl, nomeTemplate As String, ui As Appartamento)

        On Error Resume Next

        ' Same filtering as the other sections, applied to the control passed in (the temporary
        ' one) rather than TxText.
        Dim startPos As Integer = txText.Selection.Start
        Dim loadSett As New LoadSettings
        loadSett.ApplicationFieldFormat = ApplicationFieldFormat.MSWordTXFormFields
        txText.Selection.Load(nomeTemplate, StreamType.InternalUnicodeFormat, loadSett)

        For Each AppField As ApplicationField In txText.ApplicationFields

            If CType(AppField, TextField).Start >= startPos Then

                StampaAppartamento(txText, AppField, ui)

                Select Case AppField.Parameters(0).ToUpper

                    Case "CONTABILIZZAZIONE_COND_UI_CS"

                        CType(AppField, TextField).Text = ""
                        txText.InputPosition = New InputPosition(CType(AppField, TextField).Start)

                        For Each Ambiente As Archivi.Contabilizzazione.Ambiente In ui.Ambienti

                            For Each Radiatore As Archivi.Contabilizzazione.Radiatore In Ambiente.Radiatori

                                ' Each radiator is calculated with ilCondo.NuovaNorma before the
                                ' hook writes it, so its values are ready. The order is room by
                                ' room, and radiators in list order within each room.
                                Radiatore.Calcola(ilCondo.NuovaNorma)
                                Compila_Radiatore(txText, Radiatore)

                            Next

                        Next

                End Select

            End If

        Next

    End Sub

    Protected Sub Compila_DistintaRadiatori_UI(txText As TXTextControl.TextControl, ByVal ui As Appartamento)

        On Error Resume Next

        Const distintaRadiatori_Template As String = "Contabilizzazione_II_distinta_UI.doc"
        ' The template is always taken from the program's templates folder, not passed in by the
        ' caller.
        Dim nomeTemplate As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, distintaRadiatori_Template)

        Dim startPos As Integer = txText.Selection.Start
        Dim NumMaxRadiatori As Integer
        Dim RigaCorrente As Integer
        Dim CurTable As TXTextControl.Table

        Dim loadSett As New LoadSettings
        loadSett.ApplicationFieldFormat = ApplicationFieldFormat.MSWordTXFormFields
        txText.Selection.Load(nomeTemplate, StreamType.InternalUnicodeFormat, loadSett)

        For Each AppField As ApplicationField In txText.ApplicationFields

            If CType(AppField, TextField).Start >= startPos Then

                StampaAppartamento(txText, AppField, ui)

                Select Case AppField.Parameters(0).ToUpper

                    Case "DISTRAD"

                        CType(AppField, TextField).Text = ""
                        txText.InputPosition = New InputPosition(CType(AppField, TextField).Start)

                        ' The parameterless GetItem returns the table at the current input
                        ' position, which is the table that holds the cleared DISTRAD field.
                        CurTable = txText.Tables.GetItem()

                        'Calcola Radiatori Massimi
                        For i As Integer = 0 To ui.Ambienti.Count - 1
                           ' Counts the radiators across all rooms. For example, rooms with 3 and
                           ' 2 radiators give 5.
                           NumMaxRadiatori += ui.Ambienti(i).Radiatori.Count
                        Next

                        If NumMaxRadiatori > 1 Then

                            ' The template table already has one data row, so only count minus one
                            ' rows are added. Five radiators add 4 rows. With zero or one
                            ' radiator, nothing is added.
                            CurTable.Rows.Add(TableAddPosition.After, NumMaxRadiatori - 1)

                        End If

                        ' Writing starts at row 3, so the first two rows of the template table are
                        ' left as they are. Five radiators fill rows 3 to 7.
                        RigaCorrente = 3

                        For Each Ambiente As Archivi.Contabilizzazione.Ambiente In ui.Ambienti

                            For Each Radiatore As Archivi.Contabilizzazione.Radiatore In Ambiente.Radiatori

                                ' Calculated again here because this table reads the computed
                                ' surface, volume and power values straight from the radiator.
                                Radiatore.Calcola(ilCondo.NuovaNorma)
                                'NomeAmbiente
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 1, Ambiente.Nome)
                                ' The alignment applies to the current selection right after each
                                ' cell is written. Text columns are left-aligned and numeric
                                ' columns right-aligned.
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                'CodiceRadiatore
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 2, Radiatore.Codice)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                'Larghezza 
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 3, Radiatore.Larghezza.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Altezza
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 4, Radiatore.Altezza.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Profondità
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 5, Radiatore.Profondità.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'N° Elementi
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 6, Radiatore.NumeroElementi.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Larghezza Tot
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 7, (Radiatore.NumeroElementi * Radiatore.Larghezza).ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Tubo Mandata
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 8, Radiatore.valvola.DiametroTubo)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Tubo Mandata Lunghezza
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 9, Radiatore.valvola.LunghezzaTubo.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Tubo ridscita
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 10, Radiatore.Detentore.DiametroTubo)
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Tubo Uscita Lunghezza
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 11, Radiatore.Detentore.LunghezzaTubo.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Superficie
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 12, Radiatore.Superficie.ToString("N2"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Volume
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 13, Radiatore.Volume.ToString("N2"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Coefficiente (TdP)
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 14, Radiatore.C.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Potenza Radiatore
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 15, Radiatore.PotenzaRadiatore.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Potenza Tubo Valvola 
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 16, Radiatore.PotenzaTuboValvola.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Potenza Tubo Detentore
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 17, Radiatore.PotenzaTuboDetentore.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                'Potenza Tot
                                Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, CurTable, RigaCorrente, 18, Radiatore.PotenzaTotale.ToString("N0"))
                                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                ' Moves to the next table row. There is one row per radiator
                                ' across all rooms, matching the rows added above.
                                RigaCorrente += 1

                            Next

                        Next

                    Case "DISTRADFINE"

                        ' The end marker is cleared and the caret placed at its start, so any
                        ' content inserted later goes after the table.
                        CType(AppField, TextField).Text = ""
                        txText.InputPosition = New InputPosition(CType(AppField, TextField).Start)

                End Select

            End If

        Next

    End Sub

End Class
End Namespace
