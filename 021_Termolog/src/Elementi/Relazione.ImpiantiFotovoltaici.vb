' Builds the report section on photovoltaic plants, plus a helper that creates and prepares a
' structure-verification list for a certification. The section routine loads a Word template at
' the current cursor of txText. It reads the calculation results from XML in folderTemp. It then
' fills the template's application fields, matched by their first parameter, with the plant name
' and a sentence on photovoltaic use. Both routines rely on shared instance state (Edificio,
' folderTemp, txText).
Option Explicit On 

Imports TXTextControl
Imports TXTextControl.DocumentServer
Imports TERMOLOG.Termolog_DB
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi.Edificio
Imports devDept.Eyeshot.Translators
Imports System.IO

Namespace Elementi
    Partial Public Class Relazione



        ''' <summary>
        ''' Replaces the caller's variable with a new list for legal verifications of the current
        ''' building and project, using folderTemp for work files.
        ''' </summary>
        Private Sub PreparaStrutturePerVerifica(ByRef verifiche_STRUTTURE As ElencoStrutturePerVerifica,
                                                GUID_Certificazione As String)

            ' Any failing step raises its error to the caller, so construction or preparation
            ' failures are not hidden.
            On Error GoTo 0

            Dim eCertificazione As ElencoStrutturePerVerifica.E_CERTIFICAZIONE

            If Edificio.CENTRALIZZATO_Riscaldamento Then
                eCertificazione = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO
            Else
                eCertificazione = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO
            End If

            verifiche_STRUTTURE = New ElencoStrutturePerVerifica(eCertificazione,
                                                                GUID_Certificazione,
                                                                ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge,
                                                                Edificio,
                                                                progettoCorrente,
                                                                folderTemp
                                                                )

            ' Both flags are set before PreparaPerVerifica so that they are already in place when
            ' preparation runs.
            verifiche_STRUTTURE.StoCompilandoRelazioneIsolamento = True 'DEVE ESEGUIRE TUTTI I CALCOLI COMPRESI INDICI DI PRESTAZIONE ENERGETICA  - 20160919
            verifiche_STRUTTURE.StoCalcolandoPerDemolizione = True
            verifiche_STRUTTURE.PreparaPerVerifica(False)

        End Sub


        Private Sub SostituisciCampi_ImpiantiFotovoltaici_2014(GUID_Certificazione As String)
            ' Unlike the helper above, errors here are skipped statement by statement. A missing
            ' template or unreadable field still lets the rest of the section run.
            On Error Resume Next

            Dim percorsoDOC As String = Path.Combine(Programma.Folder_Templates(), "Relazione_energetica_ImpiantiFotovoltaici.doc")

            ' Records the insertion point before the template is loaded. Only fields at or after
            ' this offset belong to the inserted template, so fields earlier in the document are
            ' left untouched.
            Dim offsetPagina As Integer = txText.Selection.Start

            ' Word fields, Heiler fields and Word form fields are all exposed as
            ' ApplicationFields, so any of them in the template can be matched below.
            Dim _loadSettings = New TXTextControl.LoadSettings With {.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields}
            ' The stream type follows the extension. The template named above ends in .doc, so it
            ' takes the MSWord branch.
            If percorsoDOC.ToLower.EndsWith(".docx") Then
                txText.Selection.Load(percorsoDOC, TXTextControl.StreamType.WordprocessingML, _loadSettings)
            Else
                txText.Selection.Load(percorsoDOC, TXTextControl.StreamType.MSWord, _loadSettings)
            End If

            Dim abbinamentoCalcolo As ClGlobal.E_COSA_CALCOLO
            ClGlobal.OutputXML_IMPIANTO_ParametriDefault(abbinamentoCalcolo)
            Dim dati_CALCOLO_output As New clCertificazione_OUTPUT("",
                                                                   folderTemp,
                                                                   GUID_Certificazione,
                                                                   False,
                                                                   False,
                                                                   False,
                                                                   False,
                                                                   "",
                                                                   abbinamentoCalcolo,
                                                                   False
                                                                  )
            ' CaricaDaXML returns False when the results could not be read: the plant is then
            ' not described at all rather than stated absent.
            Dim risultatiLetti As Boolean = dati_CALCOLO_output.CaricaDaXML()


            '******************************************************************
            'RIEMPIE SEZIONI TITOLO 1.
            '******************************************************************
            With txText
                For Each tf As ApplicationField In txText.ApplicationFields
                    If tf.Start >= offsetPagina Then
                        ' Both sides are upper-cased, so a field named "impiantofotovoltaico" or
                        ' "ImpiantoFotovoltaico" matches the same case.
                        Select Case tf.Parameters(0).ToUpper
                            Case "EdificioImpianto".ToUpper
                                Dim testo As String = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(Edificio, GUID_Certificazione)

                                tf.Text = testo


                            Case "ImpiantoFotovoltaico".ToUpper
                                If Not risultatiLetti Then
                                    tf.Text = ""
                                ElseIf dati_CALCOLO_output.boolUsoSolareFotovoltaico Then
                                    ' vbCr splits the text into two paragraphs inside the field.
                                    tf.Text = "E' prevista l’installazione di un impianto fotovoltaico per la produzione di energia elettrica." & vbCr &
                                              "Per maggiori dettagli relativi all’impianto solare fotovoltaico consultare la relazione in allegato."
                                Else
                                    tf.Text = "Non è previsto alcun impianto solare fotovoltaico."
                                End If

                            ' The "fine" field marks where the section ends. It is emptied and the
                            ' cursor is moved to its start with no selection, so whatever the
                            ' report inserts next goes there.
                            Case "fine".ToUpper

                                tf.Text = ""
                                .Selection.Start = tf.Start
                                .Selection.Length = 0
                        End Select
                    End If
                Next
            End With
            ' Drops the reference to the results once every field has been filled.
            dati_CALCOLO_output = Nothing
        End Sub

    End Class
End Namespace
