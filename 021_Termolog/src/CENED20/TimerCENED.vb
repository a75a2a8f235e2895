' Polls every 2 seconds to see whether the engine has answered a small probe request placed on
' disk. Avvia resets the attempt count and state, calls PulisciXML, writes the request file and an
' empty KO file, and enables ticking. Each tick checks the status form's cancel flag, then looks
' for the engine's output file. If neither is found, it counts an attempt and copies the request
' to the engine's working location again. Stato stays TestInCorso until cancellation, output or
' too many attempts sets Annullato, Pronto or Errore. Callers poll AttesaTerminata for that
' change.
Namespace CENED20
    Public Class TimerCENED
        Inherits Timer
        '===========================================================
        Public Enum E_STATO
            TestInCorso
            Annullato
            Pronto
            Errore
        End Enum

        ''' <summary>
        ''' At 2000 ms per tick, 500 failed attempts give about 1000 seconds (roughly 16.7 minutes)
        ''' before Errore.
        ''' </summary>
        Private Const TENTATIVI_MAX As Integer = 500
        Private Const TICK_INTERVAL As Integer = 2000
        '===========================================================
        Public Property frm As frmStatus = Nothing
        Private nrTentativo As Integer = 0
        Private Finale As Boolean = False

        Private xmlWaitIn As String
        Private xmlWaitOut As String
        Private xmlWaitCalcolo As String
        Private koIn As String
        '===========================================================
        Public ReadOnly Property AttesaTerminata As Boolean
            Get
                Return Stato <> E_STATO.TestInCorso
            End Get
        End Property

        ''' <summary>
        ''' Read-only to callers; the class changes it through the backing field _Stato.
        ''' </summary>
        Public ReadOnly Property Stato As E_STATO = E_STATO.TestInCorso

        Public Sub New(ByVal isFinale As Boolean)
            ' Ticking stays off until Avvia has written the probe files.
            MyBase.Enabled = False
            Interval = TICK_INTERVAL

            Finale = isFinale

            ' Final mode uses the "waitFinale" request name; the calcolo, output and KO paths
            ' below are all derived from that request path.
            If Finale Then
                xmlWaitIn = TERMOLOG.CENED20.ClCENED_Plus_2_0.FileXML_IN("waitFinale")
            Else
                xmlWaitIn = TERMOLOG.CENED20.ClCENED_Plus_2_0.FileXML_IN("wait")
            End If

            xmlWaitCalcolo = TERMOLOG.CENED20.ClCENED_Plus_2_0.FileXML_CALCOLO(xmlWaitIn, Finale)
            xmlWaitOut = TERMOLOG.CENED20.ClCENED_Plus_2_0.FileXML_OUT(xmlWaitIn, Finale)
            koIn = TERMOLOG.CENED20.ClCENED_Plus_2_0.FileKO_IN(xmlWaitIn)
        End Sub

        Public Sub Avvia()
            On Error Resume Next

            nrTentativo = 0
            _Stato = E_STATO.TestInCorso

            ' Runs before the new wait and KO files are written, with the same request path and
            ' mode.
            TERMOLOG.CENED20.ClCENED_Plus_2_0.PulisciXML(xmlWaitIn, Finale)

            CreaFileWait()
            CreaFileKo()

            Enabled = True
        End Sub

        Protected Overrides Sub OnTick(e As System.EventArgs)
            MyBase.OnTick(e)

            ' Cancellation is checked before output, so if both hold on the same tick the result
            ' is Annullato.
            If Annullato() Then
                Enabled = False
                _Stato = E_STATO.Annullato
            ElseIf OutputCreato() Then
                Enabled = False
                _Stato = E_STATO.Pronto
            Else
                If frm IsNot Nothing Then
                    frm.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                End If

                nrTentativo += 1
                ' The state becomes Errore on the 501st tick without output, since the check is
                ' greater-than.
                If nrTentativo > TENTATIVI_MAX Then
                    Enabled = False
                    _Stato = E_STATO.Errore
                Else
                    ' Runs only while attempts remain, so the request is staged again on every
                    ' waiting tick.
                    SpostaFileWait()
                End If
            End If

        End Sub

        Private Sub CreaFileWait()
            On Error Resume Next

            ' Any existing request file is deleted first, so the file always holds only this
            ' probe.
            If IO.File.Exists(xmlWaitIn) Then IO.File.Delete(xmlWaitIn)

            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")

            sb.AppendLine("<s:servizio nome=""Ponti"" xmlns:s=""http://www.cened.it/cenedplus2/servizi"">")

            sb.AppendLine("<s:input>")

            sb.AppendLine("<s:argomento nome=""codiceTipologiaPonte"" valore=""PIL.001""/>")

            sb.AppendLine("<s:argomento nome=""custom"" valore=""true""/>")

            sb.AppendLine("<s:argomento nome=""psi_e_utente"" valore=""0""/>")
            sb.AppendLine("<s:argomento nome=""psi_i_utente"" valore=""0""/>")

            sb.AppendLine("</s:input>")

            sb.AppendLine("</s:servizio>")


            IO.File.WriteAllText(xmlWaitIn, sb.ToString)

            sb.Clear()
            sb = Nothing
        End Sub

        Private Sub CreaFileKo()
            On Error Resume Next

            IO.File.WriteAllText(koIn, String.Empty)
        End Sub

        Private Sub SpostaFileWait()
            On Error Resume Next

            ' A request file that has disappeared ends the probe as Errore at once, without
            ' waiting for the attempt limit.
            If Not IO.File.Exists(xmlWaitIn) Then
                Enabled = False
                _Stato = E_STATO.Errore
                Exit Sub
            End If

            ' The request is copied to the calcolo path only when that file is absent, so later
            ' ticks leave an existing copy alone.
            If Not IO.File.Exists(xmlWaitCalcolo) Then
                IO.File.Copy(xmlWaitIn, xmlWaitCalcolo)
            End If

            TERMOLOG.CENED20.ClCENED_Plus_2_0.SpostaKO_IN(xmlWaitIn, Finale)
        End Sub

        Private Function OutputCreato() As Boolean
            On Error Resume Next

            ' Output found means the engine answered: the status form is closed and the result is
            ' True whether or not the file is deleted.
            If IO.File.Exists(xmlWaitOut) Then
                If frm IsNot Nothing Then frm.Dispose()
                ' The output is deleted only if it can be opened exclusively; a locked file is
                ' left in place.
                If Not IsFileInUse(xmlWaitOut) Then
                    IO.File.Delete(xmlWaitOut)
                End If
                Return True
            End If

            Return False
        End Function

        Private Function Annullato() As Boolean
            On Error Resume Next

            ' Without a form the probe can never be cancelled.
            If frm Is Nothing Then Return False

            If frm.Annullato Then
                frm.Dispose()
                Return True
            End If

            Return False
        End Function

        Public Shared Function IsFileInUse(ByVal sFile As String) As Boolean
            Try
                ' Opening with FileShare.None fails if another handle is open; any exception,
                ' including a missing file, counts as in use.
                Using fs As New IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
                End Using
            Catch exception As Exception
                Return True
            End Try
            Return False
        End Function
    End Class
End Namespace
