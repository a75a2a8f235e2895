' Shows the property editor for whichever plant element is selected, fills the results grid, and
' finds the selected plant objects. Each Mostra routine creates its editor on first use, docks it
' at the top of PanelProprietàImpianto and reuses it afterwards. On each call the routine shows
' the editor, brings it to the front, passes it the element and calls New_Load to fill it. Two
' helpers add title and detail rows to gridRisultati, and two more read the Selezionato flag of
' the objects in pImpianto.collOggetti. Every routine uses On Error Resume Next, so a step that
' fails is skipped and the lines after it still run.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clImpianto2

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "IMPIANTI"
    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in the class can receive the room editor's
    ''' events; it stays Nothing until Impianti_Selezione_Mostra_Locale first runs.
    ''' </summary>
    Private WithEvents ctrPropLocale As ctrLocale


    ''' <summary>
    ''' Only the first call creates and docks the editor. Later calls only show it again and swap
    ''' the element, so it is added to the panel once.
    ''' </summary>
    Private Sub Impianti_Selezione_Mostra_Adduzione(oggetto As clAdduzione)
        On Error Resume Next
        If ctrPropAdduzione Is Nothing Then
            ctrPropAdduzione = New ctrAdduzione
            PanelProprietàImpianto.Controls.Add(ctrPropAdduzione)
            ctrPropAdduzione.Dock = DockStyle.Top
        End If
        ctrPropAdduzione.Visible = True
        ctrPropAdduzione.BringToFront()
        ' The element is assigned before New_Load so the editor loads from the new element, not
        ' the previous one.
        ctrPropAdduzione.Oggetto = oggetto
        ctrPropAdduzione.New_Load()
    End Sub
    Private Sub Impianti_Selezione_Mostra_T(oggetto As clT)
        On Error Resume Next
        If ctrPropT Is Nothing Then
            ctrPropT = New ctrT
            PanelProprietàImpianto.Controls.Add(ctrPropT)
            ctrPropT.Dock = DockStyle.Top
        End If
        ctrPropT.Visible = True
        ctrPropT.BringToFront()
        ctrPropT.Oggetto = oggetto
        ctrPropT.New_Load()
    End Sub
    Private Sub Impianti_Selezione_Mostra_Rubinetto(oggetto As clRubinetto)
        On Error Resume Next
        If ctrPropRubinetto Is Nothing Then
            ctrPropRubinetto = New ctrRubinetto
            PanelProprietàImpianto.Controls.Add(ctrPropRubinetto)
            ctrPropRubinetto.Dock = DockStyle.Top
        End If
        ctrPropRubinetto.Visible = True
        ctrPropRubinetto.BringToFront()
        ctrPropRubinetto.Oggetto = oggetto
        ctrPropRubinetto.New_Load()
    End Sub
    Private Sub Impianti_Selezione_Mostra_Valvola(oggetto As clValvola)
        On Error Resume Next
        If ctrPropValvola Is Nothing Then
            ctrPropValvola = New ctrValvola
            PanelProprietàImpianto.Controls.Add(ctrPropValvola)
            ctrPropValvola.Dock = DockStyle.Top
        End If
        ctrPropValvola.Visible = True
        ctrPropValvola.BringToFront()
        ctrPropValvola.Oggetto = oggetto
        ctrPropValvola.New_Load()
    End Sub
    Private Sub Impianti_Selezione_Mostra_Curva(oggetto As clCurva)
        On Error Resume Next
        If ctrPropCurva Is Nothing Then
            ctrPropCurva = New ctrCurva
            PanelProprietàImpianto.Controls.Add(ctrPropCurva)
            ctrPropCurva.Dock = DockStyle.Top
        End If
        ctrPropCurva.Visible = True
        ctrPropCurva.BringToFront()
        ctrPropCurva.Oggetto = oggetto
        ctrPropCurva.New_Load()
    End Sub
    ''' <summary>
    ''' Unlike the other editors, the room editor is made visible only after New_Load. Loading and
    ''' showing happen between SuspendLayout and ResumeLayout, so the panel lays out once when they
    ''' finish. ResumeLayout still runs if New_Load fails, because errors are resumed.
    ''' </summary>
    Private Sub Impianti_Selezione_Mostra_Locale(oggetto As clLocaleImpianti)
        On Error Resume Next
        If ctrPropLocale Is Nothing Then
            ctrPropLocale = New ctrLocale
            PanelProprietàImpianto.Controls.Add(ctrPropLocale)
            ctrPropLocale.Dock = DockStyle.Top
        End If
        ctrPropLocale.BringToFront()
        ctrPropLocale.locale = oggetto
        ctrPropLocale.SuspendLayout()
        ctrPropLocale.New_Load()
        ctrPropLocale.Visible = True
        ctrPropLocale.ResumeLayout()
    End Sub
    Private Sub Impianti_Selezione_Mostra_Generatore(oggetto As clGeneratore)
        On Error Resume Next
        If ctrPropGeneratore Is Nothing Then
            ctrPropGeneratore = New ctrGeneratore
            PanelProprietàImpianto.Controls.Add(ctrPropGeneratore)
            ctrPropGeneratore.Dock = DockStyle.Top
        End If
        ctrPropGeneratore.Visible = True
        ctrPropGeneratore.BringToFront()
        ctrPropGeneratore.Oggetto = oggetto
        ctrPropGeneratore.New_Load()
    End Sub
    ''' <summary>
    ''' The connection element is shown in a ctrCollegaProviene editor.
    ''' </summary>
    Private Sub Impianti_Selezione_Mostra_Collega(oggetto As clCollega)
        On Error Resume Next
        If ctrPropCollega Is Nothing Then
            ctrPropCollega = New ctrCollegaProviene
            PanelProprietàImpianto.Controls.Add(ctrPropCollega)
            ctrPropCollega.Dock = DockStyle.Top
        End If
        ctrPropCollega.Visible = True
        ctrPropCollega.BringToFront()
        ctrPropCollega.Oggetto = oggetto
        ctrPropCollega.New_Load()
    End Sub
    Private Sub Impianti_Selezione_Mostra_proviene(oggetto As clProviene)
        On Error Resume Next
        If ctrPropProviene Is Nothing Then
            ctrPropProviene = New ctrProviene
            PanelProprietàImpianto.Controls.Add(ctrPropProviene)
            ctrPropProviene.Dock = DockStyle.Top
        End If
        ctrPropProviene.Visible = True
        ctrPropProviene.BringToFront()
        ' The editor gets the whole plant before the element and before New_Load, so loading can
        ' look at other parts of pImpianto.
        ctrPropProviene.pImpianto = pImpianto
        ctrPropProviene.oggetto = oggetto
        ctrPropProviene.New_Load()
    End Sub
    Private Sub Impianti_Selezione_Mostra_Collettore(oggetto As clCollettore)
        On Error Resume Next
        If ctrPropCollettore Is Nothing Then
            ctrPropCollettore = New ctrCollettore
            PanelProprietàImpianto.Controls.Add(ctrPropCollettore)
            ctrPropCollettore.Dock = DockStyle.Top
        End If
        ctrPropCollettore.Visible = True
        ctrPropCollettore.BringToFront()
        ctrPropCollettore.Oggetto = oggetto
        ctrPropCollettore.New_Load()
    End Sub
    Private Sub Impianti_Selezione_Mostra_Tubo(oggetto As clTubo)
        On Error Resume Next
        If ctrPropTubo Is Nothing Then
            ctrPropTubo = New ctrTubo
            PanelProprietàImpianto.Controls.Add(ctrPropTubo)
            ctrPropTubo.Dock = DockStyle.Top
        End If
        ctrPropTubo.Visible = True
        ctrPropTubo.BringToFront()
        ctrPropTubo.Oggetto = oggetto
        ctrPropTubo.New_Load()
    End Sub
    ''' <summary>
    ''' The plant editor takes no element; New_Load runs with whatever state the editor already
    ''' holds.
    ''' </summary>
    Private Sub Impianti_Selezione_Mostra_Impianto()
        On Error Resume Next
        If ctrPropImpianto Is Nothing Then
            ctrPropImpianto = New ctrImpianto
            PanelProprietàImpianto.Controls.Add(ctrPropImpianto)
            ctrPropImpianto.Dock = DockStyle.Top
        End If
        ctrPropImpianto.Visible = True
        ctrPropImpianto.BringToFront()
        ctrPropImpianto.New_Load()
    End Sub
    Private Sub Impianti_Selezione_Mostra_Ventilo(oggetto As clVentilconvettore)
        On Error Resume Next
        If ctrPropVentilo Is Nothing Then
            ctrPropVentilo = New ctrVentilconvettore
            PanelProprietàImpianto.Controls.Add(ctrPropVentilo)
            ctrPropVentilo.Dock = DockStyle.Top
        End If
        ctrPropVentilo.Visible = True
        ctrPropVentilo.pImpianto = pImpianto
        ' The GUID comes from the current level of pEdificio. If the lookup throws, the assignment
        ' is skipped and the editor keeps its previous GUID.
        ctrPropVentilo.pGUIDLivelloCorrente = pEdificio.Livelli(Livelli_LivelloCorrente()).GUID
        ctrPropVentilo.BringToFront()
        ctrPropVentilo.Oggetto = oggetto
        ctrPropVentilo.New_Load()
    End Sub
    Private Sub Impianti_Selezione_Mostra_Radiatore(oggetto As clRadiatore)
        On Error Resume Next
        If ctrPropRadiatore Is Nothing Then
            ctrPropRadiatore = New ctrRadiatore
            PanelProprietàImpianto.Controls.Add(ctrPropRadiatore)
            ctrPropRadiatore.Dock = DockStyle.Top
        End If
        ctrPropRadiatore.Visible = True
        ctrPropRadiatore.pImpianto = pImpianto
        ctrPropRadiatore.pGUIDLivelloCorrente = pEdificio.Livelli(Livelli_LivelloCorrente()).GUID
        ctrPropRadiatore.BringToFront()
        ctrPropRadiatore.Oggetto = oggetto
        ctrPropRadiatore.New_Load()
    End Sub
    Private Sub Impianti_Selezione_Mostra_Pannello(oggetto As clPannello)
        On Error Resume Next
        If ctrPropPannello Is Nothing Then
            ctrPropPannello = New ctrPannello
            PanelProprietàImpianto.Controls.Add(ctrPropPannello)
            ctrPropPannello.Dock = DockStyle.Top
        End If
        ctrPropPannello.Visible = True
        ctrPropPannello.pImpianto = pImpianto
        ctrPropPannello.pGUIDLivelloCorrente = pEdificio.Livelli(Livelli_LivelloCorrente()).GUID
        ctrPropPannello.BringToFront()
        ctrPropPannello.oggetto = oggetto
        ' The panel editor's New_Load also takes EsecutivoPannelli.
        ctrPropPannello.New_Load(EsecutivoPannelli)
    End Sub
    ''' <summary>
    ''' Adds a bold title row that spans both result columns. Syncfusion grid rows start at 1 and
    ''' row 0 is the header, so after RowCount grows the new row's index equals RowCount. For
    ''' example, 4 rows become 5 and the text goes into row 5.
    ''' </summary>
    Private Sub Impianti_Risultati_Titolo(testo As String)
        On Error Resume Next
        Dim riga As Integer
        gridRisultati.RowCount += 1
        riga = gridRisultati.RowCount
        gridRisultati(riga, 1).Text = testo
        gridRisultati(riga, 1).Font.Bold = True
        ' Column 2 is emptied because the covered range below merges it into column 1.
        gridRisultati(riga, 2).Text = ""
        gridRisultati(riga, 1).CellTipText = testo
        gridRisultati.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(riga, 1, riga, 2))
        ' Draws a silver line under the title, using border style 6.
        gridRisultati(riga, 1).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle), Color.Silver)
    End Sub
    ''' <summary>
    ''' Adds a label and value row. A label that starts with a space is written as it is, so callers
    ''' can pass indented lines; any other label gets a bullet. The tooltip always shows the label
    ''' without the bullet.
    ''' </summary>
    Private Sub Impianti_Risultati_Riga(testo1 As String, testo2 As String)
        On Error Resume Next
        Dim riga As Integer
        gridRisultati.RowCount += 1
        riga = gridRisultati.RowCount
        If testo1.StartsWith(" ") Then gridRisultati(riga, 1).Text = testo1 Else gridRisultati(riga, 1).Text = "• " & testo1
        gridRisultati(riga, 1).CellTipText = testo1
        gridRisultati(riga, 2).Text = testo2
        gridRisultati(riga, 2).CellTipText = testo2
    End Sub
    ''' <summary>
    ''' When p_LastGUIDImpianti is set, every pass tests the object with that GUID instead of item
    ''' i. That object is returned only if it is selected. If the GUID names a room in pEdificio
    ''' instead of a plant object, the function returns Nothing at once. If the GUID matches
    ''' nothing, it is cleared and the loop falls back to returning the first selected item in
    ''' collection order. For example, an unknown GUID on pass 0 is cleared, item 0 is tested, and
    ''' later passes scan normally. An empty collection returns Nothing without checking the GUID.
    ''' </summary>
    Private Function Impianti_getFirstElement() As clClasseBase
        On Error Resume Next
        Dim oggetto As clClasseBase
        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            oggetto = pImpianto.collOggetti.Item(i)
            If p_LastGUIDImpianti <> "" Then
                oggetto = pImpianto.collOggetti.Find(p_LastGUIDImpianti)
                If oggetto Is Nothing Then
                    Dim str As ElementiGrafici.Struttura = pEdificio.GetLocale(p_LastGUIDImpianti)
                    If str Is Nothing Then
                        p_LastGUIDImpianti = ""
                        oggetto = pImpianto.collOggetti.Item(i)
                    Else
                        Return Nothing
                    End If
                End If
            End If
            If oggetto.Selezionato Then Return oggetto
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Groups the selected objects by TipoOggetto, then joins the groups. Inside a group,
    ''' collection order is kept. The groups are not sorted by type number; they come in the
    ''' Dictionary's enumeration order. For example, selected types 3, 1, 3 usually give both type-3
    ''' objects, then the type-1 object.
    ''' </summary>
    Private Function Impianti_getAllElementSortedByType() As List(Of clClasseBase)
        On Error Resume Next
        Dim elements As New List(Of clClasseBase)
        Dim dict As New Dictionary(Of Integer, List(Of clClasseBase))
        For i As Integer = 0 To pImpianto.collOggetti.Count - 1
            Dim oggetto As clClasseBase = pImpianto.collOggetti.Item(i)
            If oggetto.Selezionato Then
                If Not dict.ContainsKey(oggetto.TipoOggetto) Then
                    dict.Add(oggetto.TipoOggetto, New List(Of clClasseBase))
                End If
                dict(oggetto.TipoOggetto).Add(oggetto)
            End If
        Next
        For Each kvp As KeyValuePair(Of Integer, List(Of clClasseBase)) In dict
            elements.AddRange(kvp.Value.ToArray)
        Next
        Return elements
    End Function

    ''' <summary>
    ''' Hides the results control, then calls DoEvents so pending messages, including the repaint,
    ''' are handled before the caller goes on. Other queued events can also run at this point.
    ''' </summary>
    Public Sub Impianti_EliminaRisultati()
        On Error Resume Next
        ctrRisultati1.Visible = False
        Application.DoEvents()
    End Sub

#End Region
End Class
End Namespace
