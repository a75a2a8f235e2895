' Builds the per-room transmission heat loss section of an automatic report in the text control
' txText, and also paints a thin line on the form. For every heated zone and every room with at
' least one dispersion, a template is inserted at the current selection. Its application fields
' that start at or after the insertion point are then filled by name. The dispersion table gets
' one row per dispersion, and the room totals are summed while those rows are written, so the
' table field must be met before the total fields. The end marker field moves the selection so the
' next room's copy goes after the current one.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TXTextControl
Imports System.Windows.Forms
Imports System.Drawing
Imports TERMOLOG.Archivi.Edificio
Imports System.Linq
Imports System.Math
Imports System.Runtime.InteropServices


Partial Public Class FrmStampaAutomatica
    Inherits RensaTra.LogicalForm



#Region "funzioni"

    ''' <summary>
    ''' Each statement that fails is skipped and execution carries on with the next one, so a room
    ''' whose template fails to load still runs through the field loop.
    ''' </summary>
    Private Sub SostituisciCampi_DispersioniTrasmissione_LocalePerLocale(ByVal istanzaProgetto As clCalcoloProgetto)

        On Error Resume Next

        ' Running totals over all rooms, added to each time a room's total fields are filled.
        Dim tot_HH As Double = 0
        Dim tot_FI As Double = 0
        Dim totale_H_Locale, totale_FIt_Locale As Double

        Dim file_Template As String
        ' The path ends in .doc, so the load below takes the internal Unicode branch rather than
        ' WordprocessingML.
        file_Template = IO.Path.Combine(Programma.Folder_Templates(), "Scheda_isolamento_DispersioniTrasmissione_Locale.doc")

        ' il punto di inserimento dipende dal TextControl specifico
        Dim originalPos As Integer


        For Each zonaRiscaldata In istanzaProgetto.ZoneRiscaldate

            For Each locale In zonaRiscaldata.collLocali

                ' totale locale ->> per ogni sezione dispersioni
                totale_H_Locale = 0
                totale_FIt_Locale = 0

                ' Rooms with no dispersions get no template copy at all.
                If locale.collDispersioni.Count > 0 Then

                    ' Taken before loading, so only fields of the copy just inserted are filled,
                    ' since they start at or after this point; fields of earlier rooms lie before
                    ' it.
                    originalPos = txText.Selection.Start

                    Dim lsCarico2 As New TXTextControl.LoadSettings
                    ' Sets which field formats in the loaded template are recognised as
                    ' application fields, including Word fields and form fields.
                    lsCarico2.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord Or TXTextControl.ApplicationFieldFormat.Heiler Or TXTextControl.ApplicationFieldFormat.MSWordTXFormFields

                    If file_Template.ToLower.EndsWith(".docx") Then
                        txText.Selection.Load(file_Template, StreamType.WordprocessingML, lsCarico2)
                    Else
                        txText.Selection.Load(file_Template, StreamType.InternalUnicodeFormat, lsCarico2)
                    End If


                    ''''''''''''''''''''''''''''''''''''''''''''''''''
                    ''' riepilogo per zona
                    ''''''''''''''''''''''''''''''''''''''''''''''''''

                    For Each tf As ApplicationField In txText.ApplicationFields

                        If tf.Start >= originalPos Then
                            ' Parameters(0) holds the field name, and both sides are upper-cased
                            ' so the match ignores case.
                            Select Case tf.Parameters(0).ToUpper

                                Case "NomeZona".ToUpper
                                    tf.Text = zonaRiscaldata.Descrizione

                                Case "NomeLocale".ToUpper
                                    tf.Text = locale.Descrizione


                                Case "DTProgetto".ToUpper
                                    tf.Text = Format(locale.outPRO_H.deltaTeta, "#,##0.0")

                                Case "Dispersione".ToUpper

                                    tf.Text = ""
                                    ' With the field text removed and the input position at its
                                    ' start, GetItem without arguments returns the table that
                                    ' contains that position.
                                    txText.InputPosition = New InputPosition(tf.Start)


                                    Dim tabella As TXTextControl.Table = txText.Tables.GetItem()

                                    ' Data rows start at row 3. With four dispersions, Count − 1 =
                                    ' 3 rows are added, and rows 3 to 6 are written.
                                    Dim currentRow As Integer = 3
                                    If locale.collDispersioni.Count > 1 Then tabella.Rows.Add(TableAddPosition.After, locale.collDispersioni.Count - 1)
                                    For Each disp As clDispersione_11300 In locale.collDispersioni
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 1, disp.Codice)
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 2, disp.Elemento_Disperdente)
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 3, disp.Verso)
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 4, disp.Direzione)
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 5, Format(disp.e, "#,##0.00"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        ' Structure type 4 reports the gross area; every other
                                        ' type reports the net area.
                                        If disp.tipoStrutt = 4 Then
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 6, Format(disp.AreaLorda, "#,##0.00"))
                                        Else
                                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 6, Format(disp.AreaNetta, "#,##0.00"))
                                        End If
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 7, Format(disp.U, "#,##0.000"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        ' Column 8 comes from Hix evaluated with the element's own
                                        ' U.
                                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 8, Format(disp.Hix(disp.U), "#,##0.00"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 9, Format(disp.outPRO_H.btrx, "#,##0.00"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 10, Format(disp.outPRO_H.H, "#,##0.00"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        ' The H and Fi values written in columns 10 and 11 are
                                        ' also summed into the room totals read by the total
                                        ' fields.
                                        totale_H_Locale += disp.outPRO_H.H

                                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, currentRow, 11, Format(disp.outPRO_H.Fi, "#,##0.00"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        totale_FIt_Locale += disp.outPRO_H.Fi

                                        currentRow += 1

                                    Next ''' sezione dispersioni

                                ' Reads the sum built in the Dispersione case, so it shows 0 if
                                ' this field is enumerated before the table field.
                                Case "totale_H_Locale".ToUpper
                                    ' With a Trombe wall the word calcolato replaces the number,
                                    ' but the sum is still added to tot_HH.
                                    If locale.PresenteAlmenoUnMuroTrombe() Then
                                        tf.Text = "calcolato"
                                    Else
                                        tf.Text = Format(totale_H_Locale, "#,##0.00")
                                    End If

                                    tot_HH += totale_H_Locale

                                Case "totale_FIt_Locale".ToUpper
                                    tf.Text = Format(totale_FIt_Locale, "#,##0.00")
                                    tot_FI += totale_FIt_Locale

                                ' Clears the end marker and leaves a zero-length selection at its
                                ' start, so the next room's template is inserted here and that
                                ' room's originalPos excludes this room's fields.
                                Case "fineTrasmLocale".ToUpper
                                    tf.Text = ""
                                    txText.Selection.Start = tf.Start
                                    txText.Selection.Length = 0


                            End Select
                        End If
                    Next

                End If

            Next 'locali

        Next ''' --> fine zona riscaldata



    End Sub

    ''' <summary>
    ''' Draws a silver line along the top edge, from x 0 to the form width, on every repaint; errors
    ''' while drawing are ignored.
    ''' </summary>
    Private Sub FrmStampaAutomatica_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        On Error Resume Next
        e.Graphics.DrawLine(Pens.Silver, 0, 0, Me.Width, 0)

    End Sub
#End Region

End Class
