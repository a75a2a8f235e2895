' Part of a user control that edits a zone. It declares column-number enums and event delegates,
' and raises inModifica whenever dataListener reports a change. Its two copy buttons work the same
' way: save the current zone, let the user pick other zones in a dialog, then read each picked
' zone from the database, update it (ACS data or ventilation data) and write it back. When the
' dialog is confirmed, AggiornaAlbero is raised once at the end.
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio
Imports Syncfusion.GridHelperClasses.Windows
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports Termolog.ArchiviUI
Imports Termolog.Computi
Imports Termolog.Solare

Partial Public Class ctrZONA_2013
  Inherits System.Windows.Forms.UserControl

  Public Delegate Sub inModificaEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
#Region "Gestione Zona x Solare"

  ''' <summary>
  ''' Numbering starts at 1, so DESCRIZIONE_NU is 2 and NU is 3.
  ''' </summary>
  Private Enum E_COLONNA_TIPOATT_ACS
    TIPO_ATTIVITA_ACS = 1
    DESCRIZIONE_NU
    NU
  End Enum


#End Region

#Region "Gestione zone x ventilazione"

#End Region
  Public Enum E_SOGGETTO
    ZONA
    LOCALE
  End Enum
#Region "Gestione definita x tabella"
  ''' <summary>
  ''' Values run from 1 to 4, ending with Gwv_p = 4.
  ''' </summary>
  Private Enum E_COLONNA_UMDEUM
    TIPO_DI_APPARECCHIO = 1
    NUMERO
    FATTORE_UTILIZZO
    Gwv_p
  End Enum

  Public Delegate Sub VisualizzaInIGEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
  Public Delegate Sub VisualizzaInIGLocaleEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
  Public Delegate Sub HoRegistratoEventHandler()
  Public Delegate Sub AggiornaAlberoEventHandler()

#End Region

  ''' <summary>
  ''' Every reported change raises inModifica, whichever control changed and whatever modificato
  ''' holds.
  ''' </summary>
  Private Sub dataListener_DataChanged(ByVal controllo As System.Windows.Forms.Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
    RaiseEvent inModifica(Me, New EventArgs)
  End Sub

#Region "Copia x App.CB"

  Private Sub btnCopia_ACS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopia_ACS.Click
    ' Any runtime error skips to the next statement instead of leaving the handler.
    On Error Resume Next
    ' The current zone is saved first. If saving fails, nothing is copied.
    If Me.Registra_Zona(False) = False Then Exit Sub
    Dim frmCopSuZon As New frmSI_CopiaSuUI
    frmCopSuZon.noSI = True
    If frmCopSuZon.ShowDialog = DialogResult.OK Then
      'ricopio i dati su tutte le app.CB
      Dim con As SqlCeConnection = ApriConnessioneDB()
      With frmCopSuZon.listaZone.GetEnumerator
        Do While .MoveNext
          With .Current
            ' The source zone is skipped even if it was selected.
            If .Key = idZona Then Continue Do
            Dim z As New clZonaRiscaldata_11300(prog, folderTemp)
            ' Err is cleared so that Err.Number reflects only readFromDB. A zone that fails to
            ' load is skipped, not written.
            Err.Clear()
            z.readFromDB(con, .Key, False, False)
            If Err.Number <> 0 Then Continue Do
            AggiornaIstanzaZonaR_ACS(z)
            z.writeOnDB(con, ClGlobal.File_DB)
          End With
        Loop
        .Dispose()
      End With
      con.Close()
      RaiseEvent AggiornaAlbero()
    End If
    frmCopSuZon.Dispose()
  End Sub
  ''' <summary>
  ''' Same flow as btnCopia_ACS_Click, but it applies AggiornaIstanzaZonaR_Ventilazione_2013.
  ''' </summary>
  Private Sub btnCopia_ZonaVentilazione_Click(sender As Object, e As EventArgs) Handles btnCopia_ZonaVentilazione.Click
    On Error Resume Next
    If Me.Registra_Zona(False) = False Then Exit Sub
    Dim frmCopSuZon As New frmSI_CopiaSuUI
    frmCopSuZon.noSI = True
    If frmCopSuZon.ShowDialog = DialogResult.OK Then
      'ricopio i dati su tutte le app.CB
      Dim con As SqlCeConnection = ApriConnessioneDB()
      With frmCopSuZon.listaZone.GetEnumerator
        Do While .MoveNext
          With .Current
            If .Key = idZona Then Continue Do
            Dim z As New clZonaRiscaldata_11300(prog, folderTemp)
            Err.Clear()
            z.readFromDB(con, .Key, False, False)
            If Err.Number <> 0 Then Continue Do
            AggiornaIstanzaZonaR_Ventilazione_2013(z)
            z.writeOnDB(con, ClGlobal.File_DB)
          End With
        Loop
        .Dispose()
      End With
      ' One connection serves all zones and is closed only after the loop.
      con.Close()
      RaiseEvent AggiornaAlbero()
    End If
    frmCopSuZon.Dispose()
  End Sub


#End Region

End Class
