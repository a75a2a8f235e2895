Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace Elementi
    Partial Public Class Attestato
        ''' <summary>
        ''' Fills the certificate document already loaded in txText (APE, or AQE when aqe is True) for
        ''' the building or the unit GUID_UI (empty = the building): general data, the certificate's
        ''' results, the subject boxes and the header, class and services images. The single-unit print
        ''' (Stampa_Singola_UI_2013) calls this first and then fills its own unit fields.
        ''' </summary>
        Public Sub Stampa_CERTIFICAZIONE_QUALIFICAZIONE_2013(ByVal GUID_UI As String, ByVal aqe As Boolean)
            ' As in the other prints: a failing step leaves its field as it is and the print goes on.
            On Error Resume Next
            Dim guidCert As String = IIf(GUID_UI = "", edificio.GUID, GUID_UI)

            'STAMPA DATI GENERALI CERTIFICAZIONE
            edificio.RicaricaAnagrafiche()
            Dim d As New DatiGeneraliPerStampa(qualeStampa, edificio, prog, txText, folderTemp)
            d.SostituisciCampiDatiGenerali()
            d = Nothing

            'SOSTITUISCO LE VARIABILI DELLA CERTIFICAZIONE NEL DOCUMENTO
            risultati_2013.SostituisciCampiCertificazione(txText, prog)
            SettaUM_2013(risultati_2013)

            'CREO L'IMMAGINE CON L'INTESTAZIONE APE-AQE
            Call clCertificazione_Immagini_Legge90_NormativaNaevlarix.CreaImmagine_Intestazione_APE_AQE(folderTemp, guidCert, False, False)

            For Each campoX As TXTextControl.ApplicationField In txText.ApplicationFields
                Select Case campoX.Parameters(0).ToUpper
                    Case "Cen".ToUpper
                        campoX.Text = IIf(prog.APE2015_OggettoAttestato = clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO, "X", " ")
                    Case "Aut".ToUpper
                        campoX.Text = IIf(prog.APE2015_OggettoAttestato = clProgetto.E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE, "X", " ")
                    Case "UM"
                        ' The unit of the Ep indices, set by SettaUM_2013 above.
                        campoX.Text = _UM_
                    Case "GUP"
                        campoX.Text = IIf(prog.APE2015_OggettoAttestato = clProgetto.E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA, "X", " ")
                    Case "Legge90_Immagine_IntestazioneAPE".ToUpper
                        ' The AQE document takes the AQE header in the APE header's place.
                        If aqe Then
                            InserisciImmagineCampo(campoX, clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_IntestazioneAQE(folderTemp, guidCert, False), 620)
                        Else
                            InserisciImmagineCampo(campoX, clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_IntestazioneAPE(folderTemp, guidCert, False), 620)
                        End If
                    Case "Legge90_Immagine_IntestazioneAQE".ToUpper
                        InserisciImmagineCampo(campoX, clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_IntestazioneAQE(folderTemp, guidCert, False), 620)
                    Case "Legge90_Immagine_Certificazione".ToUpper
                        InserisciImmagineCampo(campoX, clDati.NomeImmagineCertificazione_RispettoAlDecreto_Legge90(folderTemp, guidCert), 300)
                    Case "Legge90_Immagine_ServiziPresenti".ToUpper
                        InserisciImmagineCampo(campoX, clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_ServiziPresenti(folderTemp, guidCert, False), 720)
                    Case "Legge90_Immagine_Consumi".ToUpper
                        InserisciImmagineCampo(campoX, clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia(folderTemp, guidCert, False), 720)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Clears the field and puts the picture at its start, scaled to the given width (same
        ''' percentage on both axes), through a copy in the system temp folder as the unit print does.
        ''' A missing picture leaves the field empty.
        ''' </summary>
        Private Sub InserisciImmagineCampo(campoX As TXTextControl.ApplicationField, immagine As String, larghezza As Double)
            On Error Resume Next
            campoX.Text = ""
            If Not IO.File.Exists(immagine) Then Exit Sub
            Dim copia As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & IO.Path.GetExtension(immagine))
            IO.File.Copy(immagine, copia, True)
            txText.Selection.Start = campoX.Start
            Dim img = Immagini.CaricaImmagine(copia)
            Dim percImg = Math.Round(100 * (larghezza / img.Width))
            img = Nothing
            GestoreTxtControl.InserisciImmagine(txText, copia, True, percImg, percImg)
            If IO.File.Exists(copia) Then IO.File.Delete(copia)
        End Sub
    End Class
End Namespace
