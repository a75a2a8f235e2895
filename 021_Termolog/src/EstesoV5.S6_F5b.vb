Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class EstesoV5
    ''' <summary>
    ''' Writes the extended APE XML (V5, documento) of the building or unit this instance was made for to
    ''' fileXML: the calculation data's plant section, one entry per plant that serves the certified unit
    ''' (all plants for the whole building), through the plant filler (impianti). Reg sets the regional
    ''' variants the fillers read (Liguria, Friuli, Piemonte).
    ''' </summary>
    Public Sub EsportaAPEEstesoV5(fileXML As String, Reg As Archivi.Elementi.Comune.E_ID_REGIONE, progress As System.Windows.Forms.ProgressBar, stato As System.Windows.Forms.Label)
        ' As the fillers: a value that cannot be read leaves its element empty and the export goes on.
        On Error Resume Next
        isLiguria = (Reg = Archivi.Elementi.Comune.E_ID_REGIONE.Liguria)
        isFriuli = (Reg = Archivi.Elementi.Comune.E_ID_REGIONE.Friuli_Venezia_Giulia)
        isPiemonte = (Reg = Archivi.Elementi.Comune.E_ID_REGIONE.Piemonte)
        If stato IsNot Nothing Then
            stato.Text = "Esportazione del file XML"
            stato.Refresh()
        End If

        ui = If(interoEdificio, ed.UnitàImmobiliari(0), ed.UnitàImmobiliari.Find(GUID))
        UIImpianto = ui
        GUID_UNITAIMMOBILIARE = ui.GUID

        ' The results and plant details of the certificate, read as the print reads them (Attestato).
        Dim cosaCalcolo As ClGlobal.E_COSA_CALCOLO
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosaCalcolo)
        DettagliImpianto = New clSalvataggio_DettagliImpianto_2013(cosaCalcolo, False, False, "", ed, prg, foldertemp, False)
        DettagliImpianto.CaricaDaXML()
        risultati = New clCertificazione_OUTPUT("", foldertemp, GUID, False, False, False, False, "", cosaCalcolo)

        ZoneRiscaldate = New clCollezione_ZoneRiscaldate(prg, foldertemp, False)
        If interoEdificio Then
            ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ed, "", False, False, False)
        Else
            ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.UI, ed, GUID, False, False, False)
        End If

        ' The systems exported: those of the plants that serve the certified unit.
        Dim centrali As New List(Of cl_CentraleTermica)
        For Each cen As cl_CentraleTermica In ed.CentraliTermiche
            If interoEdificio OrElse cen.ServeUI(GUID, ZoneRiscaldate) Then
                centrali.Add(cen)
                If cen.GUID_SI_H <> "" AndAlso Not listaSI_H.Contains(cen.GUID_SI_H) Then listaSI_H.Add(cen.GUID_SI_H)
                If cen.GUID_SI_W <> "" AndAlso Not listaSI_W.Contains(cen.GUID_SI_W) Then listaSI_W.Add(cen.GUID_SI_W)
                If cen.GUID_SI_C <> "" AndAlso Not listaSI_C.Contains(cen.GUID_SI_C) Then listaSI_C.Add(cen.GUID_SI_C)
            End If
        Next
        If progress IsNot Nothing Then
            progress.Maximum = Math.Max(1, centrali.Count)
            progress.Value = 0
        End If

        Dim doc As New APEV5.documento
        doc.datiCalcolo = New APEV5.documentoDatiCalcolo
        Dim i As Integer = 0
        For Each cen In centrali
            impianti(cen, listaSI_H, listaSI_W, listaSI_C, doc.datiCalcolo, i, Nothing)
            If progress IsNot Nothing Then progress.Value = Math.Min(progress.Maximum, progress.Value + 1)
        Next

        On Error GoTo 0
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(APEV5.documento))
        Using writer As New IO.StreamWriter(fileXML, False, New Text.UTF8Encoding(False))
            serializer.Serialize(writer, doc)
        End Using
    End Sub
End Class
