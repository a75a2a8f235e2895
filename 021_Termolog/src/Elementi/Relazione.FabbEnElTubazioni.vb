' Fills tables of a technical report held in the TX Text Control editor txText.
' FabbEnElTabella_2014 writes three rows of electricity figures for heating (H) or cooling (C)
' into a table the caller already holds. The two SostituisciCampi methods work another way. Each
' loads a template at the current selection, then walks the document's application fields from
' that point on. A title field takes the given text. A table field is cleared and its table grows
' to one data row per pipe. An end field is cleared and the selection collapsed onto it, so the
' caller's next insertion lands there. Every method runs under On Error Resume Next, so a failing
' call is skipped and the rest still runs.
Option Strict Off
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Imports TXTextControl
Imports TX = TXTextControl
Imports System.IO
Imports Termolog.Stampe.StampaGenerica
Imports TERMOLOG.Certificazione
Imports TERMOLOG.Archivi.clPrestazioni

Namespace Elementi


    Partial Public Class Relazione

#Region "Metodi"

        ''' <summary>
        ''' Writes three consecutive rows starting at riga: energy from the grid, energy produced
        ''' locally and used, and energy produced locally and exported. The columns are 1 label, 2
        ''' delivered energy, 3 factor, 4 weighted energy. riga is passed by value, so the
        ''' increments never reach the caller. For any servizio other than H or C, columns 2 and 4
        ''' stay unwritten but labels and column 3 are still filled. Energies are divided by 3.6
        ''' before formatting: a result of 36 prints as "10.00", with separators from the current
        ''' culture.
        ''' </summary>
        Private Sub FabbEnElTabella_2014(risultati As clCertificazione_OUTPUT, servizio As ClGlobal.E_SERVIZIO, ByRef tabella As Table, riga As Integer)
            ' A failing write, such as riga beyond the table's last row, is skipped and the next
            ' cell is still attempted.
            On Error Resume Next
            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Energia elettrica da rete")
            ' Alignment is applied to whatever the current selection is right after each cell
            ' write, so it must follow the write it is meant to format.
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Left
            If servizio = ClGlobal.E_SERVIZIO.H Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format(risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA, clDati.E_SINGOLO_SERVIZIO.H) / 3.6, "#,##0.00"))
            ElseIf servizio = ClGlobal.E_SERVIZIO.C Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format(risultati.Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA, clDati.E_SINGOLO_SERVIZIO.C) / 3.6, "#,##0.00"))
            End If
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right
            ' The factor comes from the project, not from the results, and is the same value used
            ' on the local-use row below.
            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 3, Format(progettoCorrente.fpnren_EnEl_Off, "#,##0.00"))
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right
            If servizio = ClGlobal.E_SERVIZIO.H Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, Format(risultati.Qp_i_nren_ENERGIA_ELETTRICA_H / 3.6, "#,##0.00"))
            ElseIf servizio = ClGlobal.E_SERVIZIO.C Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, Format(risultati.Qp_i_nren_ENERGIA_ELETTRICA_W / 3.6, "#,##0.00"))
            End If
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right

            riga += 1
            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Energia elettrica prodotta localmente e utilizzata")
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Left
            If servizio = ClGlobal.E_SERVIZIO.H Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format(risultati.Qdel_i_PHV_H / 3.6, "#,##0.00"))
            ElseIf servizio = ClGlobal.E_SERVIZIO.C Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format(risultati.Qdel_i_PHV_W / 3.6, "#,##0.00"))
            End If
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right
            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 3, Format(progettoCorrente.fpnren_EnEl_Off, "#,##0.00"))
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right
            If servizio = ClGlobal.E_SERVIZIO.H Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, Format(risultati.Qp_i_PHV_OnSite_EL_nren_H / 3.6, "#,##0.00"))
            ElseIf servizio = ClGlobal.E_SERVIZIO.C Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, Format(risultati.Qp_i_PHV_OnSite_EL_nren_W / 3.6, "#,##0.00"))
            End If
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right

            riga += 1
            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 1, "Energia elettrica prodotta localmente e reimmessa in rete")
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Left
            If servizio = ClGlobal.E_SERVIZIO.H Then
                ' The exported quantity is the sum of the PHV and CG export terms for the chosen
                ' service.
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format((risultati.Qdel_i_EXP_PHV_H + risultati.Qdel_i_EXP_CG_H) / 3.6, "#,##0.00"))
            ElseIf servizio = ClGlobal.E_SERVIZIO.C Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 2, Format((risultati.Qdel_i_EXP_PHV_W + risultati.Qdel_i_EXP_CG_W) / 3.6, "#,##0.00"))
            End If
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right
            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 3, Format(progettoCorrente.fpnren_El_Phv_Exp, "#,##0.00"))
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right
            If servizio = ClGlobal.E_SERVIZIO.H Then
                ' Unlike the first two rows, column 4 is computed here, not read from the results:
                ' exports 18 + 18 = 36 with factor 0.5 give 36 × 0.5 / 3.6 = "5.00".
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, Format((risultati.Qdel_i_EXP_PHV_H + risultati.Qdel_i_EXP_CG_H) * progettoCorrente.fpnren_El_Phv_Exp / 3.6, "#,##0.00"))
            ElseIf servizio = ClGlobal.E_SERVIZIO.C Then
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, riga, 4, Format((risultati.Qdel_i_EXP_PHV_W + risultati.Qdel_i_EXP_CG_W) * progettoCorrente.fpnren_El_Phv_Exp / 3.6, "#,##0.00"))
            End If
            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right
        End Sub

#Region "Distribuzione Dettagliata 2014 / Legge 90"

#Region "Distribuzione Aria/Aeraulica per Legge 90"

        ''' <summary>
        ''' Inserts the air-duct template at the cursor and fills it with one row per duct. When
        ''' boolDistribuzioneSemplificata is set, thickness and lambda print as "-", while U is
        ''' still written.
        ''' </summary>
        Public Sub SostituisciCampi_DistribuzioneDettagliata_TubiAria_2014_Legge90(ByVal boolDistribuzioneSemplificata As Boolean, ByVal TitoloTabella As String, ByVal Tubazioni_Aria As Archivi.clCollezioneTubazioni_Aria)
            On Error Resume Next

            Dim filed As ApplicationField = Nothing
            Dim tabella As Table
            Dim i As Integer
            Dim PathFile As String

            PathFile = IO.Path.Combine(Programma.Folder_Templates, NomeDOC_RelazioneTecnica_90_DistribuzioneDettagliata_Aeraulica_INPUT)

            Dim iniziopos As Integer

            ' The cursor position is taken before loading, so the field loop below can ignore
            ' fields that were already in the document ahead of the inserted template.
            iniziopos = Me.txText.Selection.Start
            Dim ls As LoadSettings = New LoadSettings()
            ls.ApplicationFieldFormat = ApplicationFieldFormat.MSWord
            ' Only a path ending in ".docx" (in any letter case) is read as WordprocessingML;
            ' every other extension is read as the control's internal Unicode format.
            If (PathFile.ToLower().EndsWith(".docx")) Then
                Me.txText.Selection.Load(PathFile, StreamType.WordprocessingML, ls)
            Else
                Me.txText.Selection.Load(PathFile, StreamType.InternalUnicodeFormat, ls)
            End If
            For Each filed In Me.txText.ApplicationFields

                ' Fields earlier in the document, for example those from a previously inserted
                ' template, are left untouched.
                If filed.Start < iniziopos Then Continue For


                ' Both sides are upper-cased, so field names match regardless of letter case.
                Select Case filed.Parameters(0).ToUpper

                    Case ("titolo_DistribuzioneDettagliataAria").ToUpper
                        filed.Text = TitoloTabella

                    Case ("tabella_DistribuzioneDettagliataAria").ToUpper

                        filed.Text = ""

                        ' Placing the input position at the cleared field makes the parameterless
                        ' GetItem return the table that contains the field.
                        Me.txText.InputPosition = New InputPosition(filed.Start)
                        tabella = Me.txText.Tables.GetItem()

                        ' The template table has a header row and one data row, so Count - 1 rows
                        ' are appended. With 4 ducts, 3 rows are added and rows 2 to 5 are filled.
                        ' With 0 or 1 duct nothing is added; with 0 the loop below does not run
                        ' and the template data row keeps its original content.
                        If Tubazioni_Aria.Count > 1 Then
                            tabella.Rows.Add(TableAddPosition.After, Tubazioni_Aria.Count - 1)
                        End If

                        ' Row 1 is the header, so data starts at row 2.
                        i = 2
                        For Each TuboAria As clTubazione_Aria In Tubazioni_Aria
                            GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 1, TuboAria.Descrizione)
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Left

                            GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 2, clTubazione_Aria.E_Tipologia_DaEnum_aString(TuboAria.Tipologia))
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Left

                            ' A channel role is written only for ducts of type Di_SI; any other
                            ' membership gets "-".
                            If TuboAria.Appartenenza = clTubazione_Aria.E_APPARTENENZA.Di_SI Then
                                If TuboAria.bool_Canale_Di_SI_Principale Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 3, "Canale principale")
                                Else
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 3, "Canale di distribuzione alla zona")
                                End If
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 3, "-")
                            End If

                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Left

                            GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 4, Format(TuboAria.Lunghezza, "#,##0.0"))
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right

                            ' The section value is read from the duct's OUT results, not from its
                            ' input fields.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 5, Format(TuboAria.OUT.SezioneInterna, "#,##0.0"))
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right

                            If Not boolDistribuzioneSemplificata Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 6, Format(TuboAria.Spessore, "#,##0.000"))
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 6, "-")
                            End If
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right


                            If Not boolDistribuzioneSemplificata Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 7, Format(TuboAria.LambdaD, "#,##0.000"))
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 7, "-")
                            End If
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 8, Format(TuboAria.U, "#,##0.000"))
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right

                            i += 1
                        Next

                    ' Collapsing the selection onto the cleared end field leaves the cursor just
                    ' where the template finished. The caller's next insertion lands there, and
                    ' the next call's start position follows this template.
                    Case ("fine_DistribuzioneDettagliataAria").ToUpper

                        filed.Text = ""
                        Me.txText.Selection.Start = filed.Start
                        Me.txText.Selection.Length = 0

                End Select
            Next


        End Sub

#End Region

#Region "Distribuzione Acqua per Legge 90"

        ''' <summary>
        ''' Water-pipe counterpart of the air method. UtenzaACS chooses both the template file and
        ''' what column 5 holds.
        ''' </summary>
        Public Sub SostituisciCampi_DistribuzioneDettagliata_TubiAcqua_2014_Legge90(ByVal TitoloTabella As String, ByVal Tubazioni_Acqua As Archivi.clCollezioneTubazioni, ByVal UtenzaACS As Boolean)
            On Error Resume Next

            Dim filed As ApplicationField = Nothing
            Dim tabella As Table
            Dim i As Integer
            Dim PathFile As String = ""

            ' The two template names differ, so the layout of the table found later depends on
            ' this flag.
            If UtenzaACS = False Then
                PathFile = IO.Path.Combine(Programma.Folder_Templates, NomeDOC_RelazioneTecnica_90_DistribuzioneDettagliata_Idronica_INPUT)
            Else
                PathFile = IO.Path.Combine(Programma.Folder_Templates, NomeDOC_RelazioneTecnica_90_DistribuzioneDettagliata_Idronica_Utenza_INPUT)
            End If

            Dim iniziopos As Integer

            ' As in the air method, the start position restricts field handling to the template
            ' inserted by this call.
            iniziopos = Me.txText.Selection.Start
            Dim ls As LoadSettings = New LoadSettings()
            ls.ApplicationFieldFormat = ApplicationFieldFormat.MSWord
            If (PathFile.ToLower().EndsWith(".docx")) Then
                Me.txText.Selection.Load(PathFile, StreamType.WordprocessingML, ls)
            Else
                Me.txText.Selection.Load(PathFile, StreamType.InternalUnicodeFormat, ls)
            End If
            For Each filed In Me.txText.ApplicationFields

                If filed.Start < iniziopos Then Continue For


                Select Case filed.Parameters(0).ToUpper

                    Case ("titolo_DistribuzioneDettagliataAcqua").ToUpper
                        filed.Text = TitoloTabella

                    Case ("tabella_DistribuzioneDettagliataAcqua").ToUpper
                        filed.Text = ""

                        Me.txText.InputPosition = New InputPosition(filed.Start)
                        tabella = Me.txText.Tables.GetItem()

                        ' Same row growth as the air table: one template data row plus Count - 1
                        ' added rows, filled from row 2.
                        If Tubazioni_Acqua.Count > 1 Then
                            tabella.Rows.Add(TableAddPosition.After, Tubazioni_Acqua.Count - 1)
                        End If

                        i = 2
                        For Each TuboAcqua As clTubazione In Tubazioni_Acqua
                            GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 1, TuboAcqua.Descrizione)
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Left

                            GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 2, Format(TuboAcqua.Lunghezza, "#,##0.0"))
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right

                            ' Layout and type are turned into text through the clTubazione enum
                            ' helpers, not printed as raw enum values.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 3, TERMOLOG.Archivi.clTubazione.E_Disposizione_2013_DaEnum_aString(TuboAcqua.Disposizione_2013))
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Left

                            GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 4, TERMOLOG.Archivi.clTubazione.E_Tipo_DaEnum_aString(TuboAcqua.Tipo))
                            Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Left

                            ' Without UtenzaACS, column 5 shows the U value for the supply
                            ' (Mandata) direction with three decimals. With it, column 5 shows the
                            ' external diameter with one decimal.
                            If UtenzaACS = False Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 5, Format(TuboAcqua.OUT.U(clTubazione.E_Tipo.Mandata), "#,##0.000"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right
                            Else
                                GestoreTxtControl.ScriviCella_TabelleVariabili(Me.txText, tabella, i, 5, Format(TuboAcqua.Diametro_est, "#,##0.0"))
                                Me.txText.Selection.ParagraphFormat.Alignment = TX.HorizontalAlignment.Right
                            End If
                            i += 1
                        Next

                    ' As for air, clearing this field and collapsing the selection onto it sets
                    ' where the caller continues writing.
                    Case ("fine_DistribuzioneDettagliataAcqua").ToUpper

                        filed.Text = ""
                        Me.txText.Selection.Start = filed.Start
                        Me.txText.Selection.Length = 0


                End Select
            Next


        End Sub

#End Region

#End Region

#End Region

    End Class

End Namespace
