' Produces a printable sheet for a precalculated structure by mail-merging its data into a Word
' template with Syncfusion DocIO and saving the result to a file. The constructor loads the record
' by id, Stampa builds the document and sets NomeFileFinale, and callers then read that name.
' AllegaTuttiUtilizzati runs this for each used precalculated structure in the project and appends
' every sheet to a TX Text Control document.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.GestoreTxtControl
Imports TXTextControl

Namespace Elementi
  Public Class PrecalcolataPerStampa
    Inherits Precalcolata

    Private Property folderTemp As String = ""

    ''' <summary>
    ''' Nome del file risultante
    ''' </summary>
    Public Property NomeFileFinale As String

    Public Property VisualizzaComeCERTIFICATORE As Boolean

    ''' <summary>
    ''' The inherited RetrieveFromId loads the record by id here, so every field Stampa reads is
    ''' filled before it runs.
    ''' </summary>
    Public Sub New(pVisualizzaComeCERTIFICATORE As Boolean, IDPrecalcolata As Integer, nomeDb As String, ByVal _progettoCorrente As clProgetto, ByVal folder As String)
      MyBase.New(_progettoCorrente, folder)
      RetrieveFromId(nomeDb, IDPrecalcolata, Nothing)
      folderTemp = folder
      _VisualizzaComeCERTIFICATORE = pVisualizzaComeCERTIFICATORE
    End Sub

    Public Shared Sub AllegaTuttiUtilizzati(ByVal progettoCorrente As clProgetto, ByVal folderTemp As String, ByVal txText As TXTextControl.TextControl,
                                            Optional pg As System.Windows.Forms.ProgressBar = Nothing)
      ' Errors are skipped, so a failing sheet does not stop the remaining ones from being
      ' appended.
      On Error Resume Next
      Dim Ntot As Integer = progettoCorrente.IstanzaProprieta.ContaPrecalcolate_Utilizzate()

      ' A page break is inserted only when at least one sheet will follow it.
      If Ntot > 0 Then
        InterruzionePagina(txText)
      End If

      'elimino la pagina dell'elemento rimasta in TXText, vecchia.
      If System.IO.Directory.Exists(folderTemp) Then
        ' Old sheets matching the Precalcolata_* pattern are deleted first, so sheets for
        ' structures that are no longer used are not left in the folder.
        For Each vecchioFile As String In System.IO.Directory.GetFiles(folderTemp, "Precalcolata_*" & puntoESTENSIONE_DOC)
          System.IO.File.Delete(vecchioFile)
        Next
      End If

      For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
        If progettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
          If progettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then
            ' The count is decremented before appending, so Ntot = 0 marks the last used
            ' structure. With three used, the values become 2, 1 and 0, and only the third
            ' AccodaFile call gets True, provided the count matches the loop.
            Ntot -= 1
            If pg IsNot Nothing Then
              pg.Increment(1)
              pg.Refresh()
            End If
            ' The database name is derived from the temp folder, and SoloCERTIFICAZIONE decides
            ' whether the transmittance section is shown.
            Dim precS As New PrecalcolataPerStampa(progettoCorrente.SoloCERTIFICAZIONE, CInt(progettoCorrente.IstanzaProprieta.gb_Strutture(i).id),
                                                   TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp),
                                                   progettoCorrente, folderTemp)
            precS.Stampa()
            AccodaFile(txText, precS.NomeFileFinale, Ntot = 0)
            precS = Nothing
          End If
        End If
      Next
    End Sub

    Public Sub Stampa()
      On Error Resume Next
      Dim nomeTemplate = System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Scheda_precalcolata_SF.doc")
      Dim doc As New Syncfusion.DocIO.DLS.WordDocument
      doc.Open(nomeTemplate, Syncfusion.DocIO.FormatType.Doc)
      ' These settings remove group regions that have no rows and fields that have no data; the
      ' transmittance branch below relies on this.
      doc.MailMerge.RemoveEmptyGroup = True
      doc.MailMerge.RemoveEmptyParagraphs = True
      doc.MailMerge.ClearFields = True
      doc.MailMerge.MappedFields.Clear()
      Dim gruppo As System.Collections.ArrayList = New System.Collections.ArrayList
      Dim gr As DictionaryEntry
      Dim ds_DatiTAB As New DataSet
      ds_DatiTAB.Tables.Add("Scheda_precalcolata")
      ds_DatiTAB.Tables("Scheda_precalcolata").Columns.Add("NomeStrutturaP", GetType(String))
      ds_DatiTAB.Tables("Scheda_precalcolata").Columns.Add("TipoStruttP", GetType(String))
      ds_DatiTAB.Tables("Scheda_precalcolata").Columns.Add("DispStruttP", GetType(String))
      ds_DatiTAB.Tables("Scheda_precalcolata").Columns.Add("DirezStruttP", GetType(String))
      ds_DatiTAB.Tables("Scheda_precalcolata").Columns.Add("SpStruttP", GetType(String))
      ds_DatiTAB.Tables("Scheda_precalcolata").Columns.Add("TrasmStruttP", GetType(String))
      ds_DatiTAB.Tables("Scheda_precalcolata").Columns.Add("ResStruttP", GetType(String))
      ds_DatiTAB.Tables("Scheda_precalcolata").Columns.Add("OrigineUStruttP", GetType(String))
      ds_DatiTAB.Tables("Scheda_precalcolata").Columns.Add("DescStruttP", GetType(String))
      ds_DatiTAB.Tables("Scheda_precalcolata").Columns.Add("ImmagineStruttP", GetType(System.Drawing.Image))
      gruppo.Clear()
      ' The group name must match both the DataTable name and the region name in the template.
      gr = New DictionaryEntry("Scheda_precalcolata", String.Empty)
      gruppo.Add(gr)

      Dim imgFile As String = String.Empty
      If Not IsNothing(Immagine) Then
        imgFile = System.IO.Path.Combine(Strumenti.Programma.Folder_ArchiviImmagini(), Immagine)
      End If

      ' A DXF or DWG drawing is replaced by a 55-by-55 preview generated from it. If the final
      ' file does not exist, _im stays Nothing and the image field is left empty.
      If imgFile.Trim <> "" AndAlso (imgFile.ToLower.EndsWith(".dxf") Or imgFile.ToLower.EndsWith(".dwg")) Then
        imgFile = Immagini.AnteprimaDXFDWG(55, 55, imgFile)
      End If
      Dim _im As System.Drawing.Image = Nothing
      If System.IO.File.Exists(imgFile) Then
        _im = Immagini.CaricaImmagine(imgFile)
      End If

      ' Values are given in column order, and the resistance is 1/U. For example, U = 0.25 gives
      ' "0.25" and a resistance of "4.00".
      ds_DatiTAB.Tables("Scheda_precalcolata").Rows.Add(Nome, Precalcolata.TipoInStringa(Tipo), Precalcolata.DisposizioneInStringa(Tipo, Disposizione),
                                                        DisperdeVerso, Format(Spessore, "#,##0"), Format(U, "#,##0.00"),
                                                        Format(1 / U, "#,##0.00"), ValoreRicavatoDa, Note, _im)

      doc.MailMerge.ExecuteNestedGroup(ds_DatiTAB, gruppo)

      ' The transmittance check is shown only outside the certifier view and only when siTrasm is
      ' true.
      If VisualizzaComeCERTIFICATORE = False And siTrasm Then

        'carico sezione della trasmittanza

        ds_DatiTAB = New DataSet
        ds_DatiTAB.Tables.Add("Verifica_trasmittanza")
        ds_DatiTAB.Tables("Verifica_trasmittanza").Columns.Add("ComStrPVer", GetType(String))
        ds_DatiTAB.Tables("Verifica_trasmittanza").Columns.Add("ZonaStrPVer", GetType(String))
        ds_DatiTAB.Tables("Verifica_trasmittanza").Columns.Add("TrasmStruttP", GetType(String))
        ds_DatiTAB.Tables("Verifica_trasmittanza").Columns.Add("UlimStrP", GetType(String))
        ds_DatiTAB.Tables("Verifica_trasmittanza").Columns.Add("EsitoVerStrP", GetType(String))
        ds_DatiTAB.Tables("Verifica_trasmittanza").Columns.Add("Riferimento", GetType(String))

        gruppo.Clear()
        gr = New DictionaryEntry("Verifica_trasmittanza", String.Empty)
        gruppo.Add(gr)

        Dim nomeComune As String
        ' With the archive database the archive's own municipality is used; otherwise the
        ' project's municipality is used.
        If NomeDB = Strumenti.Programma.Nome_db() Then
          If Comune_Archivio <> "" Then
            nomeComune = Comune_Archivio
          Else
            nomeComune = ""
          End If
        Else
          nomeComune = progettoCorrente.Comune
        End If

        Dim ulimS As String = "-"
        If siTrasm Then
          ulimS = Format(Ulimite(), "#,##0.000")
        End If

        Dim esito As String = "-"
        If siTrasm Then
          ' Only a strictly greater value fails. U = 0.30 against a limit of 0.28 gives "NO", and
          ' U = 0.28 gives "OK".
          If U > Ulimite() Then
            esito = "NO"
          Else
            esito = "OK"
          End If
        End If

        Dim rif As String
        ' A SuperBonus project cites a fixed reference; otherwise the text is looked up from the
        ' project's Limiti name.
        If progettoCorrente.SuperBonus Then
          rif = "Decreto Requisiti Tecnici D.I. 06/08/2020 – Allegato E"
        Else
          rif = controlloStringaDaRegistrare(LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti), False)
        End If

        ds_DatiTAB.Tables("Verifica_trasmittanza").Rows.Add(nomeComune, Comune.DaIndexAZona(IndiceZona_Struttura),
                                                            Format(U, "#,##0.00"),
                                                            ulimS, esito,
                                                            rif)
        doc.MailMerge.ExecuteNestedGroup(ds_DatiTAB, gruppo)
      Else
        'Rimuovo sezione trasmittanza
        ds_DatiTAB = New DataSet
        ' Merging an empty table for this group, with RemoveEmptyGroup set, removes the
        ' transmittance region from the sheet.
        ds_DatiTAB.Tables.Add("Verifica_trasmittanza")

        gruppo.Clear()
        gr = New DictionaryEntry("Verifica_trasmittanza", String.Empty)
        gruppo.Add(gr)
        doc.MailMerge.ExecuteNestedGroup(ds_DatiTAB, gruppo)

      End If

      ' A name is chosen only if none is set yet. Id 12 gives Precalcolata_12 plus the extension,
      ' the same pattern AllegaTuttiUtilizzati deletes.
      If _NomeFileFinale = "" Then
        Dim folderFinale As String
        If NomeDB = Strumenti.Programma.Nome_db() Then
          folderFinale = Strumenti.Programma.Folder_StampeArchivio()
        Else
          folderFinale = folderTemp
        End If
        _NomeFileFinale = System.IO.Path.Combine(folderFinale, "Precalcolata_" & CStr(Id) & puntoESTENSIONE_DOC)
      End If

      doc.Save(_NomeFileFinale)
      doc.Close()
      ' The loaded image is disposed only after the document has been saved.
      If _im IsNot Nothing Then _im.Dispose()

    End Sub
  End Class

End Namespace
