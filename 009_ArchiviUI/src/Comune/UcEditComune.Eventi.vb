' Handles the UI events of the edit control for a municipality record. Editing decimal latitude or
' longitude refills the degree, minute and second boxes. Any coordinate or altitude edit sets
' p_RicalcolaMotoreOrario. Opening the standard hourly climate tab calls
' ControllaERicalcolaOrario. WorkerOrario runs ImportaDatiOrari in the background and calls
' MostraDatiOrari when it completes. The hourly climate control's import and delete events mark
' the record modified and update p_DatiOrariImportati.
Imports RensaTra
Imports RensaTra.Controlli
Imports AziendeUI.Azienda
Imports System.ComponentModel
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.Elementi
Imports System.IO
Imports ArchiviUI.MotoreOrario


Namespace Comune
Partial Public Class UcEditComune
    Inherits RensaTra.SearchAndEdit.EditControlBase

#Region "proprieta"


#End Region

#Region "gestione eventi coordinate"
   Private Sub txtLat_ValueChanged(sender As Object, e As EventArgs) Handles txtLat.ValueChanged
      ' With On Error Resume Next, any failure moves on to the next statement, so the flag is
      ' still set even if the conversion throws.
      On Error Resume Next

      ' Returns early, without setting the flag, when there is no listener or it is suspended.
      If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub

      ' Item1, Item2 and Item3 fill degrees, minutes and seconds, and writing those boxes also
      ' fires txtMotoreOrario_ValueChanged.
      Dim coordinate = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_decimali(txtLat.Value)
      txtLat_g.Value = coordinate.Item1
      txtLat_m.Value = coordinate.Item2
      txtLat_s.Value = coordinate.Item3

      p_RicalcolaMotoreOrario = True
   End Sub

   Private Sub txtLon_ValueChanged(sender As Object, e As EventArgs) Handles txtLon.ValueChanged
      On Error Resume Next

      If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub

      Dim coordinate = TERMOLOG.Archivi.Elementi.Comune.Calcola_Coordinate_decimali(txtLon.Value)
      txtLon_g.Value = coordinate.Item1
      txtLon_m.Value = coordinate.Item2
      txtLon_s.Value = coordinate.Item3


      p_RicalcolaMotoreOrario = True
   End Sub

   ''' <summary>
   ''' This handler has no listener check, so it sets the flag even while the listener is suspended.
   ''' </summary>
   Private Sub txtMotoreOrario_ValueChanged(sender As Object, e As EventArgs) Handles txtLon_s.ValueChanged, txtLat_s.ValueChanged, txtLat_g.ValueChanged, txtLon_m.ValueChanged, txtLon_g.ValueChanged, txtLat_m.ValueChanged, txtAltezza.ValueChanged
      p_RicalcolaMotoreOrario = True
   End Sub
#End Region

#Region "dati climatici"
   Private Sub TabControlMAIN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlMAIN.SelectedIndexChanged
      On Error Resume Next

      ' Select Case True runs the first Case whose condition is true, so only the standard hourly
      ' tab triggers the check.
      Select Case True
         Case TabControlMAIN.SelectedTab Is TabPageDatiClimaticiOrariStandard
            ControllaERicalcolaOrario()
      End Select
   End Sub

   ''' <summary>
   ''' The import runs on a BackgroundWorker thread, and showing the data is left to
   ''' RunWorkerCompleted.
   ''' </summary>
   Private Sub WorkerOrario_DoWork(sender As Object, e As DoWorkEventArgs) Handles WorkerOrario.DoWork
      On Error Resume Next

      ImportaDatiOrari()
   End Sub
   Private Sub WorkerOrario_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles WorkerOrario.RunWorkerCompleted
      On Error Resume Next

      If e.Cancelled Then
      Else
         MostraDatiOrari()
      End If
   End Sub

#End Region

#Region "eventi logo comune"
   Private Sub pctLogo_CustomItemClick(ItemName As String) Handles pctLogo.CustomItemClick
      On Error Resume Next

      Select Case ItemName
         Case "btnLogoInternet"
            Dim stringaFinestra As String
            ' A blank or whitespace-only name stops here and puts focus back on the name box.
            If Me.txtComune.Text.Trim = "" Then
               MsgBox(My.Resources.Resources.E_necessario_inserire_il_nome_, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Resources.Attenzione)
               Me.txtComune.Focus()
            Else

               Dim check As String = ""
               Dim connesso As Boolean = TERMOLOG.Strumenti.Programma.ConnessoInternet(True, check)

               ' When there is no connection, nothing happens and no message is shown.
               If connesso Then


                  'stringascelta
                  stringaFinestra = "https://www.google.it/search?num=10&hl=it&tbm=isch&q=logo" & " comune " & Me.txtComune.Text



                  Using frmDG As New frmDownloadImmagineFromGoogle(Me.txtComune.Text, stringaFinestra)
                     ' The logo changes only on OK with a non-empty file name, and Using disposes
                     ' the dialog in every case.
                     If frmDG.ShowDialog = Windows.Forms.DialogResult.OK AndAlso frmDG.nome <> "" Then
                        Me.pctLogo.PathImmagine = frmDG.nome
                     End If
                  End Using
               End If
            End If
      End Select
   End Sub

#End Region

#Region "Gestione Iimportazione"
   Private Sub CtrMotoreOrario_DatiClimatici1_DatiImportati(comune As Elementi.Comune, tipoFile As frmImportaDatiClimaticiScelta.TIPO_IMPORTAZIONE_DATI_ORARI) Handles CtrMotoreOrario_DatiClimatici1.DatiImportati
      On Error Resume Next

      Me.Modificato = True
      ' The import flag is set before ImportatiDatiOrari handles the data.
      p_DatiOrariImportati = True

      ImportatiDatiOrari(comune, tipoFile)
   End Sub
   Private Sub CtrMotoreOrario_DatiClimatici1_EliminaDatiImportati(sender As Object, e As EventArgs) Handles CtrMotoreOrario_DatiClimatici1.EliminaDatiImportati
      On Error Resume Next

      'rimuove il file XML Dati Orari
      Me.Modificato = True
      ' Clears both import flags and the stored hourly data, then deletes the XML file only if it
      ' exists, before CalcolatiDatiOrari recalculates.
      p_DatiOrariImportati = False
      Me.comune.DatiClimaticiOrariDaFile = False

      Me.comune.DatiClimaticiOrari = Nothing

      If File.Exists(XML_DatiClimatici) Then
         File.Delete(XML_DatiClimatici)
      End If

      'ricalcolo
      CalcolatiDatiOrari()
   End Sub


#End Region
End Class
End Namespace
