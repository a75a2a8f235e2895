' Inserts a district-heating generator section into the document at the caret. It picks a Word
' template by the project's decree and loads it into the selection. It then fills the application
' fields placed after the insertion point with the generator's values, and leaves the caret on the
' field that marks the section's end.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Partial Public Class FrmStampaAutomatica
    Inherits RensaTra.LogicalForm

#Region "TELERISCALDAMENTO"

    Private Sub SostituisciCampi_TELERISCALDAMENTO(ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal gen As clTeleriscaldamento, ByVal gen_CALCOLO_2013 As clGeneratore_Calcolo_2013)
        ' Any failing step is skipped, so a missing template or value leaves fields unfilled
        ' without raising an error.
        On Error Resume Next

        Dim FileWord As String

        Select Case p_prog.Decreto
            Case clProgetto.eDECRETO.Legge90_LOMBARDIA : FileWord = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Generatori_Teleriscaldamento_RL.DOC")
            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA : FileWord = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Generatori_Teleriscaldamento_ER.DOC")
            Case Else : FileWord = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "Generatori_Teleriscaldamento.DOC")
        End Select
        ' The caret position is recorded before loading, so fields belonging to earlier content
        ' can be told apart and left untouched.
        Dim selStart As Integer
        selStart = txText.Selection.Start
        Dim loadSettings As TXTextControl.LoadSettings = New TXTextControl.LoadSettings
        loadSettings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWordTXFormFields
        ' The stream type follows the file extension; all three templates end in ".DOC", so the
        ' MSWord branch applies to them.
        If FileWord.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(FileWord, TXTextControl.StreamType.WordprocessingML, loadSettings)
        Else
            txText.Selection.Load(FileWord, TXTextControl.StreamType.MSWord, loadSettings)
        End If

        For Each txt As TXTextControl.ApplicationField In txText.ApplicationFields
            If txt.Start < selStart Then Continue For
            ' Matching is case-insensitive because both sides are uppercased.
            Select Case txt.Parameters(0).ToUpper
                Case "TmwSottostaz".ToUpper
                    txt.Text = gen.Thetass_w_AVG.ToString("0.0")
                Case "TmaSottostaz".ToUpper
                    ' A substation inside the boiler room prints the text "T est." instead of a
                    ' numeric temperature.
                    If gen.UbicazioneSottostazione = clTeleriscaldamento.E_UbicazioneSottostazione.InCentraleTermica Then
                        txt.Text = "T est."
                    Else
                        txt.Text = gen.Theta_a_ss.ToString("0.0")
                    End If
                Case "FinSottostaz".ToUpper
                    txt.Text = gen.fiss.ToString("0.0")
                Case "kssSottostaz".ToUpper
                    txt.Text = gen.Kss.ToString("0.0000")
                Case "TELE_CertificazioneAttaComprovare".ToUpper
                    If gen.boolCertificazioneAttaComprovare = True Then
                        txt.Text = "X"
                    Else
                        txt.Text = " "
                    End If
                Case "TELE_NProtocollo".ToUpper
                    txt.Text = gen.NProtocollo
                ' The end marker is blanked and an empty caret placed at its start, so later
                ' inserted content lands there.
                Case "fineTele".ToUpper
                    txt.Text = ""
                    txText.Selection.Start = txt.Start
                    txText.Selection.Length = 0
            End Select
        Next

    End Sub
#End Region
End Class
