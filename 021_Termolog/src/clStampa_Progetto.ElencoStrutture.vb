' Builds the structures-list chapter of the project report. A template is loaded into the shared
' txText control, and each application field that names a structure category (walls, doors, roofs,
' floors and ceilings, windows, ground-contact structures, thermal bridges) is replaced by a table
' with one row per matching entry of gb_Strutture. The result is then saved to a temporary .doc,
' whose path is returned. Stampa_ElencoStrutture drives the pass: for each field it moves the
' cursor onto the field, takes the table there, grows it to the counted number of rows, and hands
' each row to one of the AggiungiRiga helpers, which write cells by column index. The template
' must be loaded before the fields are scanned, because the loop reads the fields of whatever
' document txText holds.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Stampe
Imports TXTextControl

Partial Public Class clStampa_Progetto
    Inherits TERMOLOG.Strumenti.Stampe.clStampaCapitoli


    ''' <summary>
    ''' Writes one six-column row for a room next to an unheated zone: room description, zone
    ''' description, net volume, the room's air change rate toward adjoining environment ambConf,
    ''' the product of those two, and the zone's Hviu_2012_Progetto. Column 5 is computed here
    ''' rather than read: a VolumeNetto of 250 and a rate of 0.5 give 125, printed as "125.0".
    ''' </summary>
    Private Sub VentilazioneNat_AggiungiRiga(ByVal txText As TextControl,
                                ByVal tabella As Table,
                                ByVal nRiga As Integer,
                                ByVal locale As clLocale_11300,
                                ByVal ambConf As Integer,
                                ByVal zonaNON As clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare)

        ' With On Error Resume Next, a failing cell write or a failing lookup of the rate skips
        ' only that statement, so the other cells of the row are still filled.
        On Error Resume Next
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, locale.Descrizione)
        ' Each alignment acts on whatever the preceding cell write left selected, so it has to
        ' stay directly after its write. Text columns are centred and numbers are right-aligned.
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, zonaNON.DescrizioneZNR)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

        ' Format$ takes its grouping and decimal separators from the current culture; with comma
        ' grouping and a point decimal, 1234.56 becomes "1,234.6".
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format$(locale.VolumeNetto, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format$(locale.Ricambio_AmbienteConfinante(ambConf), "#,##0.00"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format$(locale.VolumeNetto * locale.Ricambio_AmbienteConfinante(ambConf), "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, Format$(zonaNON.Hviu_2012_Progetto, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right


    End Sub

#Region "UNITA' STRUTTURA"

    ''' <summary>
    ''' Returns the path of the saved chapter, or an empty string when the template is missing or no
    ''' file was written, so a caller can drop the chapter by testing for empty.
    ''' </summary>
    Private Function Stampa_ElencoStrutture() As String
        ' Progress advances before the template check, so a chapter skipped for a missing template
        ' still counts as a step.
        AvanzaProgress("Elenco strutture")

        Dim Template As String = nomeTemplate_02_ElStrutture

        ' A missing template yields no chapter at all; nothing is loaded or saved.
        If IO.File.Exists(Template) = False Then Return String.Empty


        ' The output name in the temp folder is fixed, so each run replaces the previous output.
        Dim nomeDocOut As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Out_P03_Elenco_strutture.doc")

        ' Loading fills txText; the field loop below reads txText.ApplicationFields, so this has
        ' to come first.
        TxText_CaricaTemplateCapitolo(Template)


        Dim tabella As Table


        Dim iRiga As Integer


        ' Only fields whose first parameter names a category are replaced by a table; fields with
        ' other names fall through the Select and keep their content.
        For Each field As ApplicationField In txText.ApplicationFields

            ' Both sides are upper-cased, so a template field written "pareti" or "PARETI" still
            ' matches "Pareti".
            Select Case field.Parameters(0).ToUpper
                Case "Pareti".ToUpper
                    ' Emptying the placeholder and moving the input position to its start puts the
                    ' cursor inside the table that holds the field, which is the table GetItem
                    ' returns.
                    field.Text = ""
                    txText.InputPosition = New InputPosition(field.Start)

                    tabella = txText.Tables.GetItem
                    ' Data starts at row 3 of the template table. The template supplies that one
                    ' data row, so writing always begins there.
                    iRiga = 3

                    Dim numPareti As Integer = progettoCorrente.IstanzaProprieta.ContaPareti(False)

                    ' Because the template already has one data row, only the count minus one is
                    ' added: 4 walls add 3 rows and fill rows 3 to 6. The loop below must pick the
                    ' same structures the count covers, so that those rows are filled exactly.
                    If numPareti > 1 Then tabella.Rows.Add(TableAddPosition.After, numPareti - 1)

                    If numPareti > 0 Then
                        For Each s As clProprietaProgetto.STRUTTURA_STRUTTURE In progettoCorrente.IstanzaProprieta.gb_Strutture
                            ' And and AndAlso bind tighter than Or and OrElse, so this reads as
                            ' (Parete with opaque type wall) or (Cassonetto with precalculated
                            ' type wall).
                            If s.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.Parete AndAlso s.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PARETE OrElse
                                s.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto And s.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE Then
                                Strutture_AggiungiRiga(txText, tabella, iRiga, s)
                                iRiga += 1
                            End If

                        Next
                    Else
                        ' With no walls, the single template row shows "Assenti" in column 1 and
                        ' its other cells stay empty.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, iRiga, 1, "Assenti")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                    End If

                Case "Porte".ToUpper
                    field.Text = ""
                    txText.InputPosition = New InputPosition(field.Start)

                    tabella = txText.Tables.GetItem
                    iRiga = 3

                    ' Rows are reserved for doors and cassonetti together: 2 doors and 1
                    ' cassonetto give 3, so 2 rows are added.
                    Dim numPorte As Integer = progettoCorrente.IstanzaProprieta.Conta_Porte(False) + progettoCorrente.IstanzaProprieta.Conta_Cassonetti(False)

                    If numPorte > 1 Then tabella.Rows.Add(TableAddPosition.After, numPorte - 1)

                    If numPorte > 0 Then
                        For Each s As clProprietaProgetto.STRUTTURA_STRUTTURE In progettoCorrente.IstanzaProprieta.gb_Strutture
                            ' A structure is listed when it is a Porta, or a Parete or Cassonetto
                            ' whose opaque or precalculated type is the door type.
                            Dim presenta As Boolean = False

                            Select Case s.Tipo
                                Case clProprietaProgetto.E_TIPO_STRUTTURA.Porta
                                    presenta = True
                                Case clProprietaProgetto.E_TIPO_STRUTTURA.Parete
                                    presenta = s.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PORTE OrElse s.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                                Case clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto
                                    presenta = s.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE OrElse s.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE


                            End Select


                            If presenta Then
                                Strutture_AggiungiRiga(txText, tabella, iRiga, s)
                                iRiga += 1
                            End If
                        Next
                    Else
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, iRiga, 1, "Assenti")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                    End If


                Case "Coperture".ToUpper
                    field.Text = ""
                    txText.InputPosition = New InputPosition(field.Start)

                    tabella = txText.Tables.GetItem
                    iRiga = 3


                    ' Roofs use the same row layout as walls, through Strutture_AggiungiRiga.
                    Dim numCoperture As Integer = progettoCorrente.IstanzaProprieta.ContaCoperture(False)

                    If numCoperture > 1 Then tabella.Rows.Add(TableAddPosition.After, numCoperture - 1)

                    If numCoperture > 0 Then
                        For Each s As clProprietaProgetto.STRUTTURA_STRUTTURE In progettoCorrente.IstanzaProprieta.gb_Strutture
                            ' Same grouping as in the wall case: a Parete or Cassonetto qualifies
                            ' when its opaque or precalculated type is the roof type.
                            If s.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.Parete AndAlso s.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA OrElse
                               s.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto And s.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA Then
                                Strutture_AggiungiRiga(txText, tabella, iRiga, s)
                                iRiga += 1
                            End If

                        Next
                    Else
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, iRiga, 1, "Assenti")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                    End If


                Case "Pavimenti".ToUpper

                    field.Text = ""
                    txText.InputPosition = New InputPosition(field.Start)

                    tabella = txText.Tables.GetItem
                    iRiga = 3


                    ' One count covers floors and ceilings, so both go into this one table.
                    Dim numPav As Integer = progettoCorrente.IstanzaProprieta.ContaPavimentiSoffitti(False)

                    If numPav > 1 Then tabella.Rows.Add(TableAddPosition.After, numPav - 1)

                    If numPav > 0 Then

                        For Each s As clProprietaProgetto.STRUTTURA_STRUTTURE In progettoCorrente.IstanzaProprieta.gb_Strutture
                            ' The flag is reset for each structure, so types other than Parete and
                            ' Cassonetto are never listed here.
                            Dim verso As Boolean = False
                            Select Case s.Tipo
                                Case clProprietaProgetto.E_TIPO_STRUTTURA.Parete
                                    verso = s.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO OrElse
                                            s.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                Case clProprietaProgetto.E_TIPO_STRUTTURA.Cassonetto
                                    verso = s.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO OrElse
                                            s.TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO
                            End Select


                            If verso Then
                                Strutture_AggiungiRiga(txText, tabella, iRiga, s)
                                iRiga += 1
                            End If

                        Next
                    Else
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, iRiga, 1, "Assenti")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                    End If

                Case "Serramenti".ToUpper

                    field.Text = ""
                    txText.InputPosition = New InputPosition(field.Start)

                    tabella = txText.Tables.GetItem
                    iRiga = 3


                    ' Windows are selected by Tipo Finestra alone and use the eleven-column window
                    ' row writer.
                    Dim num As Integer = progettoCorrente.IstanzaProprieta.ContaFinestre()

                    If num > 1 Then tabella.Rows.Add(TableAddPosition.After, num - 1)

                    If num > 0 Then
                        For Each s As clProprietaProgetto.STRUTTURA_STRUTTURE In progettoCorrente.IstanzaProprieta.gb_Strutture.Where(Function(x) x.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.Finestra)

                            StruttureFinestra_AggiungiRiga(txText, tabella, iRiga, s)
                            iRiga += 1

                        Next
                    Else
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, iRiga, 1, "Assenti")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                    End If


                Case "StruVSTerr".ToUpper
                    field.Text = ""
                    txText.InputPosition = New InputPosition(field.Start)

                    tabella = txText.Tables.GetItem
                    iRiga = 3

                    ' Ground-contact structures are selected by Tipo STRU_VS_TERRENO and use their
                    ' own seven-column row.
                    Dim num As Integer = progettoCorrente.IstanzaProprieta.ContaStruttureVersoTerreno()
                    If num > 1 Then tabella.Rows.Add(TableAddPosition.After, num - 1)

                    If num > 0 Then
                        For Each s As clProprietaProgetto.STRUTTURA_STRUTTURE In progettoCorrente.IstanzaProprieta.gb_Strutture.Where(Function(x) x.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO)
                            StruttureVsTerreno_AggiungiRiga(txText, tabella, iRiga, s)
                            iRiga += 1


                        Next
                    Else
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, iRiga, 1, "Assenti")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                    End If
                Case "PontiTermici".ToUpper
                    field.Text = ""
                    txText.InputPosition = New InputPosition(field.Start)

                    tabella = txText.Tables.GetItem
                    iRiga = 3

                    ' Thermal bridges are selected by Tipo PONTE and get a row with Psi values and
                    ' Fonte.
                    Dim num As Integer = progettoCorrente.IstanzaProprieta.ContaPonti()
                    If num > 1 Then tabella.Rows.Add(TableAddPosition.After, num - 1)

                    If num > 0 Then
                        For Each s As clProprietaProgetto.STRUTTURA_STRUTTURE In progettoCorrente.IstanzaProprieta.gb_Strutture.Where(Function(x) x.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE)
                            StrutturePT_AggiungiRiga(txText, tabella, iRiga, s)
                            iRiga += 1
                        Next
                    Else
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, iRiga, 1, "Assenti")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                    End If

            End Select


        Next


        ' Deleting first makes the Exists check after SalvaFile reflect this save and not a file
        ' left by an earlier run.
        If IO.File.Exists(nomeDocOut) Then IO.File.Delete(nomeDocOut)
        GestoreTxtControl.SalvaFile(txText, nomeDocOut)


        ' Returning the path only when the file exists lets an unsuccessful save show up as an
        ' empty string.
        If IO.File.Exists(nomeDocOut) Then Return nomeDocOut


        Return String.Empty


    End Function

    ''' <summary>
    ''' Writes the six-column row shared by walls, doors, roofs and floors: Nome, verso, spessore
    ''' with one decimal, Area with two, U with three (0.3456 prints as "0.346"), and note.
    ''' </summary>
    Private Sub Strutture_AggiungiRiga(ByVal txText As TextControl,
                                   ByVal tabella As Table,
                                   ByVal nRiga As Integer,
                                   ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE)

        ' Resume Next lets the row go on past a cell that fails, leaving that cell as the template
        ' had it.
        On Error Resume Next

        Dim c As clProprietaProgetto.STRUTTURA_STRUTTURE
        c = struttura

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, c.Nome)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, c.verso)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format$(c.spessore, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format$(c.Area, "#,##0.00"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format$(c.U, "#,##0.000"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, c.note)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        c = Nothing
    End Sub


    ''' <summary>
    ''' Writes the eleven-column window row: Nome and verso, then Ag, Ug, Af, Uf, Lg, Psig, Aw and
    ''' Uw in that order, each with one decimal, and note last. A Uw of 1.36 prints as "1.4".
    ''' </summary>
    Private Sub StruttureFinestra_AggiungiRiga(ByVal txText As TextControl,
                                           ByVal tabella As Table,
                                           ByVal nRiga As Integer,
                                           ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE)


        On Error Resume Next

        Dim c As clProprietaProgetto.STRUTTURA_STRUTTURE
        c = struttura

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, c.Nome)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, c.verso)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format$(c.Ag, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format$(c.Ug, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format$(c.Af, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, Format$(c.Uf, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 7, Format$(c.Lg, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 8, Format$(c.Psig, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 9, Format$(c.Aw, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 10, Format$(c.Uw, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 11, c.note)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right


        c = Nothing
    End Sub

    ''' <summary>
    ''' Writes the seven-column ground-contact row: Nome, a label for TipoStruVSTerr, then P, Area,
    ''' Bprimo, CondTerr and U with one decimal each. This layout has no note column.
    ''' </summary>
    Private Sub StruttureVsTerreno_AggiungiRiga(ByVal txText As TextControl,
                                           ByVal tabella As Table,
                                           ByVal nRiga As Integer,
                                           ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE)

        On Error Resume Next

        Dim c As clProprietaProgetto.STRUTTURA_STRUTTURE
        c = struttura

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, c.Nome)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

        ' Codes 0 to 3 map to the four labels. Any other value leaves strTipo empty, so the type
        ' cell is written blank instead of failing.
        Dim strTipo As String = ""
        Select Case c.TipoStruVSTerr
            Case 0
                strTipo = "Pavimento controterra"
            Case 1
                strTipo = "Pavimento su intercapedine"
            Case 2
                strTipo = "Piano interrato riscaldato"
            Case 3
                strTipo = "Piano interrato non riscaldato"

        End Select


        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, strTipo)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format$(c.P, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format$(c.Area, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format$(c.Bprimo, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, Format$(c.CondTerr, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 7, Format$(c.U, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right


        c = Nothing
    End Sub

    ''' <summary>
    ''' Writes the seven-column thermal-bridge row: Nome, verso, the three Psi values, Fonte
    ''' (centred) and note.
    ''' </summary>
    Private Sub StrutturePT_AggiungiRiga(ByVal txText As TextControl,
                                       ByVal tabella As Table,
                                       ByVal nRiga As Integer,
                                       ByVal struttura As clProprietaProgetto.STRUTTURA_STRUTTURE)

        On Error Resume Next

        Dim c As clProprietaProgetto.STRUTTURA_STRUTTURE
        c = struttura

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 1, c.Nome)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 2, c.verso)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        ' Psi_e keeps three decimals while Psi_oi and Psi_i round to one, so 0.0425 prints as
        ' "0.043" in column 3 but as "0.0" in columns 4 and 5.
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 3, Format$(c.Psi_e, "#,##0.000"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 4, Format$(c.Psi_oi, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 5, Format$(c.Psi_i, "#,##0.0"))
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 6, c.Fonte)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, nRiga, 7, c.note)
        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        c = Nothing
    End Sub

#End Region
End Class
