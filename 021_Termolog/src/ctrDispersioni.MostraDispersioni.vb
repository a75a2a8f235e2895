' Builds and drives the heat-loss table and its side panels: it classifies each grid row from its
' hidden columns, enables toolbar buttons and selects the row's group, draws the preview of the
' chosen structure, window or bridge, and switches between the table and the graphic input view.
' rigaTab is the central step: toolbar, selection and edit handlers all ask it what kind of row
' they are on and which rows form its group. Every routine runs under On Error Resume Next, so a
' failing statement is skipped and execution continues with the next one. Saving writes the table,
' then the graphic model file, then refreshes the derived zone and structure data, in that order.
Imports System.IO

Imports Termolog.clsGeometry

Imports TERMOLOG.Archivi


Imports TERMOLOG.Strumenti

Imports TERMOLOG.Archivi.Elementi

Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti.DbUtilities
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Draw
Imports Syncfusion.Windows.Forms.Grid
Imports Microsoft.VisualBasic.FileIO
Imports TERMOLOG.Strumenti.GDIUtility
Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Screen Graphics of pctAnteprima that the preview buffer is allocated against; it is disposed
    ''' and recreated on each call to Strutture_Anteprima.
    ''' </summary>
    Private grafAnteprimaSTRU As Graphics

    ''' <summary>
    ''' Turns the type of row r into enable/disable events for the six toolbar buttons, then selects
    ''' the row's block in the grid and moves the current cell there.
    ''' </summary>
    Private Sub TabellaDispersioni_AbilitaDisabilitaPulsantiInAlto_e_SelezionaDispersioneIntera(ByVal r As Integer)
        'con ogni currentCell riseleziona la struttura intera. Fa casino se vuole selezionare solo una riga
        On Error Resume Next
        Select Case rigaTab(r).tipo
            Case E_TIPO_RIGA.E_INDEFINITO
                RaiseEvent Toolbar_DuplicaChanged(False)
                RaiseEvent Toolbar_GiuChanged(False)
                RaiseEvent Toolbar_SuChanged(False)
                RaiseEvent Toolbar_EliminaChanged(False)
                RaiseEvent Toolbar_ModificaChanged(False)
                RaiseEvent Toolbar_SostituisciChanged(False)
            Case E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE
                RaiseEvent Toolbar_DuplicaChanged(True)
                ' A principal structure may move down only if the next row is not the zone total,
                ' and up only if the previous row is not the zone title, so it stays inside its
                ' zone block.
                RaiseEvent Toolbar_GiuChanged(rigaTab(r + 1).tipo <> E_TIPO_RIGA.E_STRUTTURA_TOTALEZONA)
                RaiseEvent Toolbar_SuChanged(rigaTab(r - 1).tipo <> E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA)
                RaiseEvent Toolbar_EliminaChanged(True)
                RaiseEvent Toolbar_ModificaChanged(True)
                RaiseEvent Toolbar_SostituisciChanged(True)
            Case E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE
                RaiseEvent Toolbar_DuplicaChanged(True)
                RaiseEvent Toolbar_GiuChanged(False)
                RaiseEvent Toolbar_SuChanged(False)
                RaiseEvent Toolbar_EliminaChanged(True)
                RaiseEvent Toolbar_ModificaChanged(True)
                RaiseEvent Toolbar_SostituisciChanged(True)
            Case E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_INMEZZO
                RaiseEvent Toolbar_DuplicaChanged(True)
                RaiseEvent Toolbar_GiuChanged(True)
                RaiseEvent Toolbar_SuChanged(True)
                RaiseEvent Toolbar_EliminaChanged(True)
                RaiseEvent Toolbar_ModificaChanged(True)
                RaiseEvent Toolbar_SostituisciChanged(True)
            Case E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA
                RaiseEvent Toolbar_DuplicaChanged(True)
                RaiseEvent Toolbar_GiuChanged(True)
                RaiseEvent Toolbar_SuChanged(False)
                RaiseEvent Toolbar_EliminaChanged(True)
                RaiseEvent Toolbar_ModificaChanged(True)
                RaiseEvent Toolbar_SostituisciChanged(True)

                ' The first deduction row was enabled for Down above, but it is disabled again
                ' unless the row below is also a deduction (middle or last); rigaTab(r + 1)
                ' reclassifies that neighbour.
                If Not (rigaTab(r + 1).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_INMEZZO Or rigaTab(r + 1).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_ULTIMA) Then
                    RaiseEvent Toolbar_GiuChanged(False)
                End If
            Case E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_ULTIMA
                RaiseEvent Toolbar_DuplicaChanged(True)
                RaiseEvent Toolbar_GiuChanged(False)
                RaiseEvent Toolbar_SuChanged(True)
                RaiseEvent Toolbar_EliminaChanged(True)
                RaiseEvent Toolbar_ModificaChanged(True)
                RaiseEvent Toolbar_SostituisciChanged(True)
            Case E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA, E_TIPO_RIGA.E_STRUTTURA_TOTALEZONA, E_TIPO_RIGA.E_STRUTTURA_LEGENDA
                RaiseEvent Toolbar_DuplicaChanged(False)
                RaiseEvent Toolbar_GiuChanged(False)
                RaiseEvent Toolbar_SuChanged(False)
                RaiseEvent Toolbar_EliminaChanged(False)
                RaiseEvent Toolbar_ModificaChanged(False)
                RaiseEvent Toolbar_SostituisciChanged(False)
        End Select

        Call TabellaDispersioni_AbilitaDisabilitabutDetrazioni(r)


        ' Selections are cleared first, so deduction rows end up with no selection at all, because
        ' the empty branch below selects nothing.
        GridDispersioni.Selections.Clear()

        Dim gr As New GridRangeInfo
        If rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE Then
            ' A principal row with deductions selects its whole group, from rigaStart (the row
            ' itself) to rigaEnd (its last deduction), across all columns.
            GridDispersioni.Selections.SelectRange(GridRangeInfo.Auto(rigaTab(r).gruppo.rigaStart, 1, rigaTab(r).gruppo.rigaEnd, GridDispersioni.ColCount), True)
        Else
            If rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_INMEZZO Or rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA Or rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_ULTIMA Then

            Else
                GridDispersioni.Selections.SelectRange(GridRangeInfo.Auto(r, 1, r, GridDispersioni.ColCount), True)
            End If
        End If

        ' The current cell is moved without activating an editor.
        GridDispersioni.CurrentCell.SetCurrentCellNoActivate(r, 1)
    End Sub

    ''' <summary>
    ''' Shows or hides the table; the table is built only the first time, when
    ''' TabellaDispersioni_HaDispersioni returns False, ptabellaOk is still unset and a temp folder
    ''' is set; column widths are recomputed on every call.
    ''' </summary>
    Public Sub new_MostraDispersioni(ByVal mostratabellare As Boolean)
        On Error Resume Next
        SplitContainerMain.Visible = mostratabellare

        If Not (TabellaDispersioni_HaDispersioni()) And Not (ptabellaOk) And ClGlobal.folderTemp <> "" Then
            'primo passaggio
            ptabellaOk = True
            Call TabellaDispersioni_Mostra()
        End If
        Call TabellaDispersioni_ResizeColonne(GridDispersioni)
    End Sub

    ''' <summary>
    ''' Reads row r of GridDispersioni and returns its type, ids and group range. Column 15 marks a
    ''' deduction row; column 16 holds the value that selects the row type.
    ''' </summary>
    Private Function rigaTab(ByVal r As Integer) As STR_RIGADISP
        On Error Resume Next
        rigaTab = New STR_RIGADISP
        rigaTab.riga = r
        ' An empty column 16 counts as 0, which falls into E_INDEFINITO below.
        Dim dispid As Integer = IIf(GridDispersioni(r, 16).Text <> "", GridDispersioni(r, 16).CellValue, 0)
        Dim levacont As Integer
        Dim levacontin As Integer
        If GridDispersioni(r, 15).Text <> "" AndAlso Convert.ToBoolean(GridDispersioni(r, 15).CellValue) = True Then
            rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA
        Else
            ' Values -1600, -1501 and -1500 map to legend, zone total and zone title rows; any
            ' other non-zero value is a structure row.
            Select Case dispid
                Case -1600
                    rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_LEGENDA
                Case -1501
                    rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_TOTALEZONA
                Case -1500
                    rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA
                Case 0
                    rigaTab.tipo = E_TIPO_RIGA.E_INDEFINITO
                Case Else
                    If GridDispersioni(r, 16).Text <> "" Then
                        rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE

                        ' A structure row becomes a principal with deductions only when the next
                        ' row has column 15 true and a positive column 16.
                        If GridDispersioni(r + 1, 16).Text <> "" Then
                            If GridDispersioni(r + 1, 15).Text <> "" Then
                                If Convert.ToBoolean(GridDispersioni(r + 1, 15).CellValue) = True Then
                                    If Not (GridDispersioni(r + 1, 16).Text = "" Or GridDispersioni(r + 1, 16).CellValue <= 0) Then
                                        rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE
                                    End If
                                End If
                            End If
                        End If
                    Else
                        rigaTab.tipo = E_TIPO_RIGA.E_INDEFINITO
                    End If
            End Select
        End If

        If GridDispersioni(r, fld_NElementi).Text <> "" Then
            rigaTab.id = GridDispersioni(r, fld_NElementi).CellValue
            rigaTab.tipostru = GridDispersioni(r, 16).CellValue
        Else
            rigaTab.id = 0
            rigaTab.tipostru = 0
        End If

        'attenzione questa roba funziona se e solo se si entra qui solo chiamando le strutture in modo assoluto e non con voci di menu ecc...
        If GridDispersioni(r, fld_boolSonda).Text <> "" Then
            rigaTab.gruppo.idZona = GridDispersioni(r, fld_boolSonda).CellValue
        End If

        If GridDispersioni(r, 32).Text <> "" Then
            rigaTab.gruppo.idLocale = GridDispersioni(r, 32).CellValue
        Else
            rigaTab.gruppo.idLocale = 0
        End If


        ' The group walk runs backward from a deduction row. rigaStart is assigned before each
        ' test, so the loop ends on the first row that fails: the principal above, a row of
        ' another zone or local, or a row without a positive column 16. An empty column 15 alone
        ' does not stop it.
        rigaTab.gruppo.rigaStart = r
        If rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA Then
            For i = r - 1 To 1 Step -1
                rigaTab.gruppo.rigaStart = i
                If GridDispersioni(i, 15).Text <> "" Then
                    If Not (Convert.ToBoolean(GridDispersioni(i, 15).CellValue) = True) Then
                        Exit For
                    End If
                End If
                Dim idzo As Integer = IIf(GridDispersioni(i, fld_boolSonda).Text <> "", GridDispersioni(i, fld_boolSonda).CellValue, 0)
                Dim idlo As Integer = IIf(GridDispersioni(i, 32).Text <> "", GridDispersioni(i, 32).CellValue, 0)

                If idzo <> rigaTab.gruppo.idZona Or idlo <> rigaTab.gruppo.idLocale Then Exit For
                If GridDispersioni(i, 16).Text = "" Or GridDispersioni(i, 16).CellValue <= 0 Then
                    Exit For
                End If
            Next
        End If

        ' The forward walk extends rigaEnd while rows stay in the same zone and local, keep a
        ' positive column 16 and do not have column 15 explicitly false. It looks at up to 1000
        ' rows; rigaEnd is set only after all tests pass.
        rigaTab.gruppo.rigaEnd = r
        If rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA Or rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE Then
            For i = r + 1 To r + 1000
                If GridDispersioni(i, 15).Text <> "" Then
                    If Not (Convert.ToBoolean(GridDispersioni(i, 15).CellValue) = True) Then
                        Exit For
                    End If
                End If
                Dim idzo As Integer = IIf(GridDispersioni(i, fld_boolSonda).Text <> "", GridDispersioni(i, fld_boolSonda).CellValue, 0)
                Dim idlo As Integer = IIf(GridDispersioni(i, 32).Text <> "", GridDispersioni(i, 32).CellValue, 0)
                If idzo <> rigaTab.gruppo.idZona Or idlo <> rigaTab.gruppo.idLocale Then Exit For
                If GridDispersioni(i, 16).Text = "" Or GridDispersioni(i, 16).CellValue <= 0 Then
                    Exit For
                End If
                rigaTab.gruppo.rigaEnd = i
            Next
        End If

        ' For column 16 values 2, 3 and 5, a deduction row is relabelled by position. levacont
        ' counts the rows between the principal and r; levacontin counts the rows after r in the
        ' group. Example: principal at row 10 with deductions at 11, 12 and 13. Row 11 gives
        ' levacont 0 and levacontin 2, so it is first; row 12 gives 1 and 1, so it is middle; row
        ' 13 gives 2 and 0, so it is last. For other values every deduction row stays PRIMA.
        If dispid = 2 Or dispid = 3 Or dispid = 5 Then
            levacont = r - rigaTab.gruppo.rigaStart - 1
            levacontin = rigaTab.gruppo.rigaEnd - r
            If rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA Then
                If levacont = 0 And levacontin = 0 Then
                    rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA
                Else
                    If levacont > 0 And levacontin = 0 Then
                        rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_ULTIMA
                    Else
                        If levacont > 0 And levacontin > 0 Then
                            rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_INMEZZO
                        Else
                            If levacont = 0 And levacontin > 0 Then
                                rigaTab.tipo = E_TIPO_RIGA.E_STRUTTURA_IN_DETRAZIONE_PRIMA
                            End If
                        End If

                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Redraws the preview box for a tree node. The first two characters of the node name select
    ''' the kind of item, and the rest carries its numeric id.
    ''' </summary>
    Public Sub Strutture_Anteprima(ByVal trvStruR_SelectedNode_Name As String, ByVal trvStruR_SelectedNode_Text As String)
        On Error Resume Next

        ' The previous buffer and Graphics are released before new ones are allocated at the
        ' current size of pctAnteprima, so a resized box gets a matching buffer.
        If contestoSTRU IsNot Nothing Then
            contestoSTRU.Dispose()
        End If
        If grafAnteprimaSTRU IsNot Nothing Then
            grafAnteprimaSTRU.Dispose()
            grafAnteprimaSTRU = Nothing
        End If

        contextSTRU = BufferedGraphicsManager.Current
        contextSTRU.MaximumBuffer = New Size(pctAnteprima.Width + 1, pctAnteprima.Height + 1)
        grafAnteprimaSTRU = pctAnteprima.CreateGraphics()
        contestoSTRU = contextSTRU.Allocate(grafAnteprimaSTRU, New Rectangle(0, 0, pctAnteprima.Width, pctAnteprima.Height))


        contestoSTRU.Graphics().Clear(Color.White)


        Dim rec = pctAnteprima.ClientRectangle
        ' The rectangle is inset by one pixel so the silver border fits inside the client area;
        ' the caption is centred horizontally at y = 2.
        rec.Inflate(-1, -1)
        Using penBordo As New Pen(Color.Silver)
            contestoSTRU.Graphics.DrawRectangle(penBordo, rec)
        End Using

        Dim p As New StringFormat
        p.Alignment = StringAlignment.Center
        contestoSTRU.Graphics.DrawString(trvStruR_SelectedNode_Text, Me.Font, Brushes.Black, rec.Width / 2, 2, p)

        Dim Str_ID As String
        ' Drops the two-character prefix. If the remainder is neither "&SE" nor numeric, one
        ' trailing character is dropped too, so "45k" becomes "45". "&SE" draws nothing beyond the
        ' frame and caption.
        Str_ID = Mid(trvStruR_SelectedNode_Name, 3)

        If (Str_ID <> "&SE" And Not IsNumeric(Str_ID)) Then
            Str_ID = Strings.Left(Str_ID, (Len(Str_ID) - 1))
        End If

        If (Str_ID = "&SE") Then
        ElseIf (IsNumeric(Str_ID)) Then
            Dim Id_Str As Integer = Str_ID
            Select Case (Strings.Left(trvStruR_SelectedNode_Name, 2))
                Case tbOPACA, tbOPACA_APERTURA
                    pctAnteprima.Tag = ""
                    DisegnaStruttura(Id_Str, True)
                Case tbFINESTRA
                    pctAnteprima.Tag = ""
                    disegnaFinestra(contestoSTRU.Graphics, Id_Str, pctAnteprima)

                Case tbPONTE
                    ' Bridge previews use an image file named after the node text instead of
                    ' drawing. The file name is the text before "[", taken after the first "-" and
                    ' trimmed, so "PT - Angolo [3]" gives "Angolo.gif". With no "-", InStr returns
                    ' 0 and the whole text is kept. Nothing is loaded if the file does not exist.
                    pctAnteprima.Tag = "A"
                    Dim nomeponte As String

                    If InStr(trvStruR_SelectedNode_Text, "[") > 0 Then
                        nomeponte = Mid(trvStruR_SelectedNode_Text, 1, InStr(trvStruR_SelectedNode_Text, "[") - 1)
                    Else
                        nomeponte = trvStruR_SelectedNode_Text
                    End If
                    nomeponte = Trim(Mid(nomeponte, InStr(nomeponte, "-") + 1))

                    If IO.File.Exists(Folder_Eseguibile() & "\immagini\" & nomeponte & ".gif") Then
                        pctAnteprima.BackgroundImage = Bralerex.XCAD2D.D2D.Designer.Designer2D.CaricaImmagine(Folder_Eseguibile() & "\immagini\" & nomeponte & ".gif")
                        pctAnteprima.BackgroundImageLayout = ImageLayout.Center
                        pctAnteprima.Visible = True
                    End If
                Case Else
                    ' Only unrecognised prefixes clear the background image; the opaque and window
                    ' branches draw into the buffer and leave BackgroundImage unchanged.
                    pctAnteprima.BackgroundImage = Nothing
            End Select
            pctAnteprima.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Loads the opaque structure by id from File_DB and draws it, without the arrow, in ghost mode
    ''' and filled, over the full bounds of the preview box, with 0.6 passed to Disegna; it relies
    ''' on contestoSTRU already being allocated by Strutture_Anteprima.
    ''' </summary>
    Private Sub DisegnaStruttura(ByVal id As Long, ByVal daArchivio As Boolean)

        On Error Resume Next
        Dim lato As Single = 0.5
        Dim hw As Single
        Dim hh As Single

        hw = pctAnteprima.Bounds.Width
        hh = pctAnteprima.Bounds.Height
        Dim element As New DrawOpaca(progettoCorrente, ClGlobal.folderTemp)
        element.RetrieveFromId(File_DB, id, False, Nothing)
        element.DrawFreccia = False
        element.Ghost = True
        element.NoFill = False
        element.Disegna(contestoSTRU.Graphics, New Rectangle(0, 0, hw, hh), 0.6, False, False)
    End Sub


    ''' <summary>
    ''' Retrieves the window from the current relation database, then has FinestraPerDisegno draw it
    ''' on the given canvas at the PictureBox's width and height.
    ''' </summary>
    Private Sub disegnaFinestra(ByVal canvas As Graphics, ByVal id As Long, ByVal dove As PictureBox)

        On Error Resume Next
        Dim fin As New Finestra(nome_dbRelazioneCorrente(foldertemp), progettoCorrente, foldertemp)
        fin.RetrieveFromId(nome_dbRelazioneCorrente(foldertemp), id, Nothing)
        Dim f As New FinestraPerDisegno(id, nome_dbRelazioneCorrente(foldertemp), progettoCorrente, foldertemp)
        f.disegna(canvas, dove.Width, dove.Height, False, False, True)
        f = Nothing


    End Sub

    ''' <summary>
    ''' The order matters: the table is saved first, the graphic model is then written to ignew.xml
    ''' in the temp folder, and only then is the shared zone and structure data rebuilt from both.
    ''' </summary>
    Private Sub Salva_Tabellare_Grafico_e_AggiornaDati()
        On Error Resume Next
        TabellaDispersioni_Salva(True)
        Ig1.IO_SalvaFast(IO.Path.Combine(foldertemp, "ignew.xml"))
        AggiornaDati_Comune_Zone_Strutture(foldertemp, progettoCorrente, True)
    End Sub

    ''' <summary>
    ''' Arms pPrimaVolta, which MostraIG consumes once to run the level wizard the first time the
    ''' graphic input becomes visible.
    ''' </summary>
    Public Sub MeccanismoPrimaVolta(ByVal Valore As Boolean)
        pPrimaVolta = Valore
    End Sub

    ''' <summary>
    ''' The graphic input (Ig1 with its toolbar) and the table split container are shown
    ''' alternately. DoEvents lets pending layout and paint messages run before the grid refresh,
    ''' the one-time wizard and the zoom-to-fit, which happens only when this control is visible and
    ''' SkipZoom is False.
    ''' </summary>
    Public Sub MostraIG(ByVal visibile As Boolean, Optional ByVal RibbonVisibile As Boolean = False, Optional ByVal SkipZoom As Boolean = False)
        On Error Resume Next
        Ig1.Visible = visibile
        ctrToolbar1.Visible = visibile
        SplitContainerMain.Visible = Not visibile
        Ig1.settatipoinput(visibile)
        Application.DoEvents()
        GridDispersioni.Refresh()
        If pPrimaVolta = True And Ig1.Visible = True Then
            pPrimaVolta = False
            Ig1.Edificio_wizardlivelli()
        End If

        If Me.Visible AndAlso SkipZoom = False Then
            Ig1.Zoom_Tutto()
        End If

    End Sub
    Public Sub TornaDispersioni()
        TabControlAdv1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Passes straight through to Ig1.StopRedraw, with no state kept in this control.
    ''' </summary>
    Public Property StopRedraw() As Boolean
        Get
            Return Ig1.StopRedraw
        End Get
        Set(ByVal value As Boolean)
            Ig1.StopRedraw = value
        End Set
    End Property

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        ' Collapsing or expanding Panel1 changes the grid's available width, so the columns are
        ' resized right after.
        SplitContainerMain.Panel1Collapsed = Not SplitContainerMain.Panel1Collapsed
        TabellaDispersioni_ResizeColonne(GridDispersioni)


    End Sub
    Private Sub butSalva_Click()
        On Error Resume Next
        ' Saving is skipped when Toolstrip_PossoFunzionare returns False.
        If Toolstrip_PossoFunzionare() = False Then Exit Sub
        Salva_Tabellare_Grafico_e_AggiornaDati()

    End Sub

    Public Sub butElimina_Click()
        On Error Resume Next
        ' Deletion carries no Toolstrip_PossoFunzionare check here, unlike save and edit.
        EliminaDispersione(False)
    End Sub
    Public Sub butModifica_Click()
        On Error Resume Next
        If Toolstrip_PossoFunzionare() = False Then Exit Sub
        Dim r As Integer = GridDispersioni.CurrentCell.RowIndex

        ' Zone title rows are excluded here; every other row type, including totals and legends,
        ' is passed to TabellaDispersioni_ModificaRiga with the current row index.
        If rigaTab(r).tipo = E_TIPO_RIGA.E_STRUTTURA_TITOLOZONA Then
            Exit Sub
        End If
        TabellaDispersioni_ModificaRiga(GridDispersioni.CurrentCell.RowIndex, False)
    End Sub


End Class
