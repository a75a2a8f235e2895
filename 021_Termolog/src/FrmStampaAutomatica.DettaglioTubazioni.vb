' Fills the distribution-piping fields of the automatic report held in txText. The method walks
' every application field, and only fields whose first parameter names one of five distribution
' kinds are changed; all others are left as they are. For each matched field it empties the text
' and puts the caret at the field's start. It then either writes a "service not present" note,
' when the project flags the building as lacking that plant, or asks one shared Relazione for the
' detailed distribution. If that call returns False, it writes a "no ducts" note instead.
Imports TERMOLOG.Archivi
Imports Syncfusion.GridHelperClasses.Windows
Imports TXTextControl
Imports TXTextControl.DocumentServer.OCR
Imports Syncfusion.Drawing
Imports RensaTra
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Generale
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Elementi.Relazione
Imports TERMOLOG.Strutture.Stampa

Partial Public Class FrmStampaAutomatica

    Inherits LogicalForm

    Private Sub CompilaDettaglioTubazioni()


        ' With Resume Next, an error in any statement moves on to the next one. A field that fails
        ' partway can be left blank or only partly filled, and the loop still goes on to the
        ' remaining fields.
        On Error Resume Next
        ' One Relazione is built once and reused for every field. It receives this same txText, so
        ' it works on the document whose fields are being walked here.
        Dim rel As Termolog.Elementi.Relazione = _
      New Termolog.Elementi.Relazione(Me.p_ed, Me.p_prog, Me.txText, Me.p_folderTemp)

        Dim Field As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = Me.txText.ApplicationFields.GetEnumerator()
        While Field.MoveNext()
            Dim campo As TXTextControl.ApplicationField = Field.Current
            ' Both sides are upper-cased, so matching ignores case: a parameter of
            ' "distribuzione_idronica_h" still hits the first Case.
            Select Case campo.Parameters(0).ToUpper

                Case "DISTRIBUZIONE_IDRONICA_H".ToUpper
                    campo.Text = ""
                    ' The caret is collapsed at the field's start before Relazione is called.
                    ' Relazione shares txText, so it sees this position.
                    txText.Selection.Start = campo.Start
                    txText.Selection.Length = 0
                    ' Both H cases, hydronic and aeraulic, are governed by the heating flag.
                    If Me.p_prog.EdificioNonDotatoDiImpianto_RISC_2013 = True Then
                        campo.Text = "[Servizio non presente]"
                    Else

                        ' Only a False result triggers the placeholder; otherwise the field keeps
                        ' whatever the call left.
                        If rel.SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(Termolog.Elementi.Relazione.E_QUALI_TUBAZIONI.DISTRIBUZIONE_IDRONICA_H) = False Then
                            campo.Text = "[Condotte di distribuzione non presenti]"
                        End If
                    End If
                Case "DISTRIBUZIONE_AERAULICA_H".ToUpper
                    campo.Text = ""
                    txText.Selection.Start = campo.Start
                    txText.Selection.Length = 0
                    If Me.p_prog.EdificioNonDotatoDiImpianto_RISC_2013 = True Then
                        campo.Text = "[Servizio non presente]"
                    Else

                        If rel.SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(Termolog.Elementi.Relazione.E_QUALI_TUBAZIONI.DISTRIBUZIONE_AERAULICA_H) = False Then
                            campo.Text = "[Condotte di distribuzione non presenti]"
                        End If
                    End If

                Case "DISTRIBUZIONE_IDRONICA_W".ToUpper
                    campo.Text = ""
                    txText.Selection.Start = campo.Start
                    txText.Selection.Length = 0
                    ' The W kind is governed by the domestic-hot-water flag.
                    If Me.p_prog.EdificioNonDotatoDiImpianto_ACS_2013 = True Then
                        campo.Text = "[Servizio non presente]"
                    Else

                        If rel.SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(Termolog.Elementi.Relazione.E_QUALI_TUBAZIONI.DISTRIBUZIONE_IDRONICA_W) = False Then
                            campo.Text = "[Condotte di distribuzione non presenti]"
                        End If
                    End If
                Case "DISTRIBUZIONE_IDRONICA_C".ToUpper
                    campo.Text = ""
                    txText.Selection.Start = campo.Start
                    txText.Selection.Length = 0
                    ' Both C cases, hydronic and aeraulic, share the cooling flag.
                    If Me.p_prog.EdificioNonDotatoDiImpianto_RAFF_2013 = True Then
                        campo.Text = "[Servizio non presente]"
                    Else

                        If rel.SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(Termolog.Elementi.Relazione.E_QUALI_TUBAZIONI.DISTRIBUZIONE_IDRONICA_C) = False Then
                            campo.Text = "[Condotte di distribuzione non presenti]"
                        End If
                    End If
                Case "DISTRIBUZIONE_AERAULICA_C".ToUpper
                    campo.Text = ""
                    txText.Selection.Start = campo.Start
                    txText.Selection.Length = 0
                    If Me.p_prog.EdificioNonDotatoDiImpianto_RAFF_2013 = True Then
                        campo.Text = "[Servizio non presente]"
                    Else

                        If rel.SostituisciCampi_DistribuzioneDettagliata_2014_Legge90(Termolog.Elementi.Relazione.E_QUALI_TUBAZIONI.DISTRIBUZIONE_AERAULICA_C) = False Then
                            campo.Text = "[Condotte di distribuzione non presenti]"
                        End If
                    End If

            End Select
        End While


    End Sub

End Class
