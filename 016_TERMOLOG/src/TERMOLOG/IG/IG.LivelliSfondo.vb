' Handles the building-level wizard and background import for the drawing control. The level
' wizard, once confirmed, rebuilds the level panel and refreshes the view, and can chain into the
' generic import, which asks what kind of source to load and routes it to the DXF, IFC or gbXML
' importers. The three file-picker helpers each return the chosen path, or an empty string, which
' callers treat as "nothing chosen". The deselection routine clears every selection flag held in
' the building and plant data and resets the 2D snap indicators.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.D2D.Designer
Imports TERMOLOG.Archivi.Edificio
Imports devDept.Eyeshot

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


    Public Sub Edificio_wizardlivelli()
        ' With Resume Next, a failure in any refresh step is skipped and the following steps still
        ' run.
        On Error Resume Next

        Dim _f As New frmEdificio_Livelli
        If _f.ShowDialog = DialogResult.OK Then
            Edificio_MostraLivelli()
            ' The levels control is created before New_Load is called on ctrLivelli1, so that the
            ' call has a control to act on.
            Livelli_CreaControllo()
            ctrLivelli1.New_Load("")
            ' Lets pending UI messages run before the full refresh, and again after the tab
            ' repaint, so the import dialog opens over an updated view.
            Application.DoEvents()
            Aggiorna(True)

            TabControlAdv1.Refresh()
            Application.DoEvents()
            ' The import runs only after the new levels are loaded and shown.
            If _f.Sfondo Then
                Sfondo_ImportaGenerico()
            End If
        End If

    End Sub

    Public Sub Sfondo_ImportaGenerico()
        On Error Resume Next

        Dim _f As New frmImporta_Cosa
        If _f.ShowDialog = DialogResult.OK Then
            Select Case _f.cosa
                Case frmImporta_Cosa.E_COSA_IMPORTO.dxf
                    ' DXF import is given an empty path, so the importer is left to obtain the
                    ' file itself.
                    DXF_Importa("")
                Case frmImporta_Cosa.E_COSA_IMPORTO.pdf
                    Dim _file As String = ChiediPDF("", "Importa un disegno da un documento PDF")
                    If _file <> "" Then
                        ' The form is built with the temporary folder and the chosen PDF, and lets
                        ' the user pick one image from the document.
                        Dim _f2 As New Strumenti.frmSelezioneImgPDF(pFolderTemp, _file)
                        If _f2.ShowDialog = DialogResult.OK Then
                            Dim img As String = _f2.ctrImmaginiPDF1.immagineSelezionata
                            ' An empty selection means no image was chosen, so nothing is imported
                            ' and the view is not refreshed.
                            If img <> "" Then
                                DXF_Importa(img, 1.0F, False, "")
                                Aggiorna(False)
                            End If
                        End If
                    End If
                Case frmImporta_Cosa.E_COSA_IMPORTO.ifc
                    Dim _file As String = ChiediIFC("", "Importa un disegno BIM")
                    If _file <> "" Then
                        IFC_ImportaIFC(_file)
                    End If
                Case frmImporta_Cosa.E_COSA_IMPORTO.gbxml
                    Dim _file As String = ChiedigbXML("", "Importa un modello gbXML")
                    If _file <> "" Then
                        gbXML_Importa(_file)
                    End If
                Case frmImporta_Cosa.E_COSA_IMPORTO.immagine
                    ' Images go through the same DXF importer, passing a bitmap wildcard instead
                    ' of a path, with the same scale and flag values as the PDF case.
                    DXF_Importa("*.bmp", 1.0F, False, "")
            End Select

        End If

    End Sub

    ''' <summary>
    ''' The _folder argument is not read; the dialog always opens in the program's projects folder.
    ''' </summary>
    Public Shared Function ChiediPDF(_folder As String, _titolo As String) As String
        Dim ofPDF As New OpenFileDialog
        ofPDF.Title = _titolo
        ofPDF.InitialDirectory = Strumenti.Programma.Folder_Progetti
        ofPDF.Filter = "Documento PDF (*.PDF)|*.PDF"
        ofPDF.DefaultExt = ".PDF"
        ofPDF.CheckPathExists = True

        'imposta il filtro per cercare solo file PDF
        If ofPDF.ShowDialog Then
            Return ofPDF.FileName
        End If
        Return ""
    End Function

    Public Shared Function ChiediIFC(_folder As String, _titolo As String) As String
        ' Unlike the PDF and gbXML pickers, this dialog is disposed when the Using block ends,
        ' including on the early return.
        Using ofIFC As New OpenFileDialog
            ofIFC.Title = _titolo
            ofIFC.InitialDirectory = Strumenti.Programma.Folder_Progetti
            ofIFC.Filter = "Disegno BIM (*.IFC)|*.IFC"
            ofIFC.DefaultExt = ".IFC"
            ofIFC.CheckPathExists = True

            If ofIFC.ShowDialog Then
                Return ofIFC.FileName
            End If
        End Using
        Return ""
    End Function

    Public Shared Function ChiedigbXML(_folder As String, _titolo As String) As String
        Dim ofXML As New OpenFileDialog
        ofXML.Title = _titolo
        ofXML.InitialDirectory = Strumenti.Programma.Folder_Progetti
        ofXML.Filter = "Disegno gbXML (*.xml)|*.xml"
        ofXML.DefaultExt = ".xml"
        ofXML.CheckPathExists = True

        If ofXML.ShowDialog Then
            Return ofXML.FileName
        End If
        Return ""
    End Function

    Public Sub Edificio_NuovoLivello()
        ' The level methods are called only after Livelli_CreaControllo, so ctrLivelli1 exists;
        ' item 2 of the right group bar is then selected.
        Livelli_CreaControllo()
        GroupBarDestra.SelectedItem = 2
        ctrLivelli1.Edificio_NuovoLivello()
    End Sub
    Public Sub Edificio_ModificaLivello(ByVal cambiatab As Boolean)
        Livelli_CreaControllo()
        If cambiatab Then
            GroupBarDestra.SelectedItem = 2
            ' When the tab is switched, pending messages are processed so the panel is shown
            ' before the edit starts.
            Application.DoEvents()
        End If
        ctrLivelli1.Edificio_ModificaLivello()
    End Sub

    Private Sub Edificio_DeselezionaDisegno()

        ' 09/01/2023
        On Error Resume Next
        If pEdificio Is Nothing Then Exit Sub
        Dim j As Integer, k As Integer
        ' Plant selection, including the remembered first pipe and GUID, is reset only in
        ' plant-optimised mode; pipes inside panels carry their own flags and are cleared one by
        ' one.
        If OttimizzaPerImpianti Then
            pPrimoTuboSelezionato = -1
            p_LastGUIDImpianti = ""
            For j = 0 To pImpianto.collOggetti.Count - 1
                pImpianto.collOggetti(j).Selezionato = False
                If pImpianto.collOggetti(j).isPannello Then
                    Dim _p As Archivi.clPannello = pImpianto.GetPannello(j)
                    If _p.Tubi.Count > 0 Then
                        For k = 0 To _p.Tubi.Count - 1
                            _p.Tubi.Item(k).Selezionato = False
                        Next
                    End If
                End If
            Next
        End If

        pEdificio.PianiDiTAglio.ForEach(Sub(p) p.Selezionato = False)

        'di tutte le strutture che contengono sotto di loro oggetti
        For j = 0 To pEdificio.Livelli.Count - 1
            For k = 0 To pEdificio.Livelli.Item(j).LineeGuida.Count - 1
                pEdificio.Livelli.Item(j).LineeGuida.Item(k).Grafica.Selezionata = False
            Next
            Dim _sp As Integer
            For _sp = 0 To pEdificio.Livelli.Item(j).Strutture.Count - 1
                pEdificio.Livelli.Item(j).Strutture.Item(_sp).Grafica.Selezionata = False
                pEdificio.Livelli.Item(j).Strutture.Item(_sp).Grafica.SondaSelezionata = False 'gestirà le sonde
            Next
        Next

        ' Snap markers and construction lines are hidden so the 2D view shows no leftover cursor
        ' feedback.
        D2DImpianto.PosizioneMouse_Snappato_Mostra = False
        D2DImpianto.MostraLineaCostruzione = False
        D2DImpianto.MostraLineaCostruzione2 = False
        D2DImpianto.PosizioneMouse_Snappato_MostraSimbolo = Bralerex.XCAD2D.D2D.Designer.Designer2D.ETIPOSNAP.nessuno

        If Viewport1 IsNot Nothing Then Viewport1.Entities.ClearSelection()

        ' Clearing this GUID resets the first-selected structure that later selections compare
        ' against.
        pGUIDPrimaStrutturaSelezionata = ""

    End Sub


End Class
End Namespace
