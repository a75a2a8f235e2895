' Shows a Syncfusion grid where the user chooses which terminal types serve each climatized zone,
' or which zones are connected, grouped by building and building unit. New_Load reads buildings,
' units and zones from ClGlobal and looks each zone up in Connessioni and Terminali to build a
' title row, a header row, unit rows and zone rows per building. Clicks, the three link labels and
' the search box then change cell values, while each header row keeps an all-ticked flag per
' column and, in connection mode, a count of ticked zones. Registra checks the choices through
' Controlla and contatutto, then writes them into Connessioni (when SoloConnessione is set) or
' into a new Terminali list. SoloConnessione, tipo1, tipo2, Connessioni and Terminali must be set
' before New_Load, because the rows and the visible columns are built from them.
Imports System.Collections.Generic
Imports System.Linq
Imports LOGICAL.Archivio.Contabilizzazione
Imports LOGICAL.Archivio.Edificio
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti.Griglia

''' <summary>
''' Row kinds are told apart only by cell tags. Building title rows leave UNITA.Tag unset. Header
''' rows carry the building GUID in SPAZIONE.Tag and an empty UNITA.Tag. Unit rows have an empty
''' UNITA.Tag. Zone rows carry the zone GUID in UNITA.Tag, the unit GUID in CHKPANNELLI.Tag and the
''' building GUID in SPAZIODX.Tag. Every loop over the grid depends on this layout, so a change to
''' one of these tags has to be made in every place that reads it.
''' </summary>
Public Class ctrWizardImpianti_Terminali
    ''' <summary>
    ''' Grid column indices. Each CHK column holds the image checkbox and is followed by its TXT
    ''' column, which holds the caption only on header rows. SPAZIONE shows the counter and, on
    ''' header rows, holds the building GUID. SPAZIODX holds the building GUID on zone rows.
    ''' </summary>
    Private Enum E_COL_WT
        ROWHEADER = 0
        SPAZIOSX = 1
        UNITA = 2
        CHKPANNELLI = 3
        TXTPANNELLI = 4
        CHKVENTIL = 5
        TXTVENTIL = 6
        CHKRADIATORI = 7
        TXTRADIATORI = 8
        CHKTERMO = 9
        TXTTERMO = 10
        CHKCONNESSO = 11
        TXTCONNESSO = 12
        SPAZIONE = 13
        SPAZIODX = 14
    End Enum

    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Reset to False at the end of New_Load and after a successful Registra.
    ''' </summary>
    Public Modificato As Boolean
    Public Impianto As clWizardImpianti
    ''' <summary>
    ''' Read by New_Load to pre-tick terminal types and replaced with a new list by Registra when
    ''' SoloConnessione is False.
    ''' </summary>
    Public Terminali As clWizardImpianti_TerminaliDiGeneratore

    ''' <summary>
    ''' Read by New_Load in both modes to decide which zones are connected. Registra rewrites it
    ''' only when SoloConnessione is True.
    ''' </summary>
    Public Connessioni As clWizardImpianti_Connessioni
    ''' <summary>
    ''' Compared by Controlla with the values 0, 1 and 2. Each value sets a different rule on how
    ''' many units and zones must be ticked.
    ''' </summary>
    Public sceltaconnessione As Integer
    ''' <summary>
    ''' tipo1 and tipo2 decide which terminal columns aggiungiRigaHeader leaves visible. When both
    ''' are equal, only one type column is shown.
    ''' </summary>
    Public tipo1 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE
    Public tipo2 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE
    ''' <summary>
    ''' Selects between connection mode, which has one Connesso checkbox per zone, and terminal
    ''' mode, which has one checkbox per terminal type and lists only zones that are already
    ''' connected.
    ''' </summary>
    Public SoloConnessione As Boolean
    ''' <summary>
    ''' When True, Controlla rejects a selection spanning more than one unit if sceltaconnessione is
    ''' 2.
    ''' </summary>
    Public TA As Boolean

    ''' <summary>
    ''' Filled by Griglia_MouseDown with the grid cell under the pointer.
    ''' </summary>
    Private rowMD As Integer
    Private colMD As Integer

    ''' <summary>
    ''' initForm runs after InitializeComponent because it configures Griglia, which exists only
    ''' once the designer code has run.
    ''' </summary>
    Public Sub New()

        ' In questa chiamata viene richiesto da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' One-time grid setup. New_Load adds all rows later.
    ''' </summary>
    Private Sub initForm()

        ' The 14 columns are 1 to 14, matching E_COL_WT. Column 0 is the row-header column, which
        ' is turned off below.
        Griglia.ColCount = 14
        initGriglia(Griglia, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.White))
        Griglia.RowCount = 0
        Griglia.Properties.RowHeaders = False
        Griglia.Properties.ColHeaders = False
        Griglia(0, E_COL_WT.UNITA).Text = "Zona"
        Griglia(0, E_COL_WT.CHKPANNELLI).Text = "Pannelli"
        Griglia(0, E_COL_WT.CHKVENTIL).Text = "Ventil/fancoil"
        Griglia(0, E_COL_WT.CHKRADIATORI).Text = "Radiatori"
        Griglia(0, E_COL_WT.CHKTERMO).Text = "Termoconvettori"
        Griglia(0, E_COL_WT.CHKCONNESSO).Text = "Connesso"
        Griglia.GridLineColor = Color.FromArgb(205, 205, 205)

        Griglia.Properties.DisplayHorzLines = False
        Griglia.Properties.DisplayVertLines = False

        Griglia.ListBoxSelectionMode = SelectionMode.None

        Griglia.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic

        Griglia.Font = New Font("Segoe UI", 16, FontStyle.Regular, GraphicsUnit.Pixel)

        ' Centres columns 3 to 13, which are the checkbox columns, the caption columns and
        ' SPAZIONE. Header-row captions override this and align left in aggiungiRigaHeader.
        For i As Integer = 3 To 13
            Griglia.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Next


        ' The order of these images is what every ImageIndex in this class refers to. Index 0 is
        ' checkSI, for a ticked zone or an all-ticked header. Index 1 is checkNO, for an unticked
        ' zone. Index 2 is checkNOm, used only on header rows when not every zone of the building
        ' is ticked.
        Dim il As ImageList = New ImageList
        il.Images.Add(My.Resources.checkSI)
        il.Images.Add(My.Resources.checkNO)
        il.Images.Add(My.Resources.checkNOm)
        Griglia.TableStyle.ImageList = il

        Griglia.TableStyle.ImageSizeMode = Syncfusion.Windows.Forms.Grid.GridImageSizeMode.CenterAlways

    End Sub

    ''' <summary>
    ''' Returns False without changing anything when Controlla rejects the selection. Otherwise it
    ''' writes the grid state back and returns True. It reads only zone rows, so header flags have
    ''' no direct effect here.
    ''' </summary>
    Public Function Registra() As Boolean
        ' Any statement that throws is skipped and execution moves to the next one, so this method
        ' does not raise exceptions to its caller.
        On Error Resume Next

        Dim commento As String = ""
        If Controlla(commento) = False Then
            If commento = "" Then
                commento = "Controlla le tue scelte, non sono coerenti"
                clWizardImpianti_Helper.Avverti(commento)
            Else
                ' Controlla's messages start with ": ", so they read as a continuation of this
                ' prefix.
                clWizardImpianti_Helper.Avverti("Controlla la tua selezione" & commento)
            End If

            Return False
        End If

        ' Each counter is the number of zone rows with that terminal box ticked. A zone with two
        ' boxes ticked adds to two counters.
        Dim pannelli, ventilfancoil, radiatori, termoconvettori As Integer
        Dim UIc As List(Of String) = New List(Of String)

        '1) ripulisci la lista dei terminali che erano presenti all'inizio (anche se sono stati sbloccati
        '   TUTTO rimane connesso alla caldaia
        '   Anche quelli esclusi rimangono connessi ma vengono rimossi dal database

        For r As Integer = 1 To Griglia.RowCount
            ' Filters for zone rows. Title rows have no tag, and header and unit rows have an
            ' empty tag.
            If Griglia(r, E_COL_WT.UNITA).Tag IsNot Nothing Then
                If Griglia(r, E_COL_WT.UNITA).Tag.ToString <> "" Then
                    ' In connection mode only the GUIDs of ticked zones are gathered; the terminal
                    ' counters stay at zero.
                    If SoloConnessione Then
                        If CBool(Griglia(r, E_COL_WT.CHKCONNESSO).CellValue) Then
                            UIc.Add(Griglia(r, E_COL_WT.UNITA).Tag.ToString)
                        End If

                    Else
                        If CBool(Griglia(r, E_COL_WT.CHKPANNELLI).CellValue) Then
                            pannelli = pannelli + 1
                        End If
                        If CBool(Griglia(r, E_COL_WT.CHKVENTIL).CellValue) Then
                            ventilfancoil = ventilfancoil + 1
                        End If
                        If CBool(Griglia(r, E_COL_WT.CHKRADIATORI).CellValue) Then
                            radiatori = radiatori + 1
                        End If
                        If CBool(Griglia(r, E_COL_WT.CHKTERMO).CellValue) Then
                            termoconvettori = termoconvettori + 1
                        End If
                    End If
                End If
            End If
        Next

        ' Connessioni is synchronised in two passes: first connections of unticked zones are
        ' removed, then ticked zones without a connection are added. Example: existing A and B
        ' with B and C ticked removes A, keeps B as it was and adds a new connection for C.
        If SoloConnessione Then
            ' Removals are collected first and applied after the loop, so Connessioni is not
            ' changed while For Each walks it.
            Dim usc As List(Of clWizardImpianti_Connessione) = New List(Of clWizardImpianti_Connessione)
            For Each Connessione As clWizardImpianti_Connessione In Connessioni
                If UIc.Contains(Connessione.guidZona) = False Then
                    usc.Add(Connessione)
                End If
            Next

            For i As Integer = 0 To usc.Count - 1
                Connessioni.Remove(usc.Item(i))
            Next

            '2) aggiorna la lista delle connessioni

            Dim New_Connessioni As clWizardImpianti_Connessioni = New clWizardImpianti_Connessioni

            For Each uic1 As String In UIc
                ' Passing Nothing uses TryGetConnessione only as an existence test. Existing
                ' connections are kept and not recreated.
                If Not Connessioni.TryGetConnessione(uic1, Nothing) Then
                    New_Connessioni.Add(New clWizardImpianti_Connessione(uic1))
                End If
            Next

            ' New connections are built from the zone GUID alone and appended together at the end.
            Connessioni.AddRange(New_Connessioni.ToArray)

        Else
            Dim nz As Integer
            ' This is the project's total zone count, not the number of rows shown. In terminal
            ' mode unconnected zones have no row, so the single-type branch below needs every zone
            ' of the project to be listed.
            nz = ClGlobal.prog.IstanzaProprieta.gb_numZone

            Terminali = New clWizardImpianti_TerminaliDiGeneratore
            Dim T1, T2 As clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE

            ' Both parts together mean every zone has the same one type and nothing else. Example
            ' with nz = 4: radiatori = 4 and the rest 0 gives a total of 4, which is at most 4, so
            ' a single entry is stored. With radiatori = 4 and pannelli = 1 the total is 5, which
            ' is above 4, so a per-zone list is built instead.
            If (pannelli = nz Or ventilfancoil = nz Or radiatori = nz Or termoconvettori = nz) AndAlso (pannelli + ventilfancoil + radiatori + termoconvettori) <= nz Then
                ' Under the condition above at most one counter is non-zero, and this picks its
                ' type as the first terminal.
                Select Case True
                    Case pannelli > 0 : T1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello
                    Case ventilfancoil > 0 : T1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil
                    Case radiatori > 0 : T1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore
                    Case termoconvettori > 0 : T1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.termoconvettore
                    Case Else
                End Select
                ' A single entry with "-" in place of a zone GUID, and assente as the second
                ' terminal, stands for the whole generator.
                Terminali.Add(New clWizardImpianti_TerminaleDiGeneratore("-", T1, clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente))
            Else

                ' Per-zone path. Ticked boxes are turned into integer codes in a fixed order:
                ' panels, fan coils, radiators, convectors. Only the first two codes become T1 and
                ' T2. Example: fan coil and convector ticked gives {3, 4}. Only radiators ticked
                ' gives {1, 0} after padding. Panels, radiators and convectors ticked gives {2, 1,
                ' 4}, and the convector code is dropped.
                Dim l As List(Of Integer) = New List(Of Integer)
                For r As Integer = 1 To Griglia.RowCount

                    ' This is the same zone-row test as above, without the Nothing check.
                    If Griglia(r, E_COL_WT.UNITA).Tag.ToString <> "" Then

                        l.Clear()
                        If CBool(Griglia(r, E_COL_WT.CHKPANNELLI).CellValue) Then
                            l.Add(2)
                        End If
                        If CBool(Griglia(r, E_COL_WT.CHKVENTIL).CellValue) Then
                            l.Add(3)
                        End If
                        If CBool(Griglia(r, E_COL_WT.CHKRADIATORI).CellValue) Then
                            l.Add(1)
                        End If
                        If CBool(Griglia(r, E_COL_WT.CHKTERMO).CellValue) Then
                            l.Add(4)
                        End If

                        ' Padding twice guarantees l(0) and l(1) exist even when nothing is
                        ' ticked, where the list becomes {0, 0}.
                        If l.Count < 2 Then
                            l.Add(0)
                        End If
                        If l.Count < 2 Then
                            l.Add(0)
                        End If

                        T1 = CType(l(0), clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE)
                        T2 = CType(l(1), clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE)
                        ' A zone whose two terminals are both assente gets no entry in Terminali.
                        If T1 = clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente And T1 = T2 Then
                            Continue For
                        Else
                            ' When only the second slot holds a type, the two are swapped so the
                            ' stored first terminal is never the absent one.
                            If T1 <> clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente Then
                                Terminali.Add(New clWizardImpianti_TerminaleDiGeneratore(Griglia(r, E_COL_WT.UNITA).Tag.ToString, T1, T2))
                            Else
                                Terminali.Add(New clWizardImpianti_TerminaleDiGeneratore(Griglia(r, E_COL_WT.UNITA).Tag.ToString, T2, T1))
                            End If
                        End If

                    End If
                Next
            End If
        End If

        Modificato = False
        Return True
    End Function

    ''' <summary>
    ''' Appends the header row of the building whose GUID is id. Its SPAZIONE tag is what links it
    ''' to the building's zone rows through their SPAZIODX tag. The row also sets which columns are
    ''' visible for the whole grid.
    ''' </summary>
    Private Sub aggiungiRigaHeader(id As Object)
        Griglia.RowCount += 1
        Griglia(Griglia.RowCount, E_COL_WT.SPAZIONE).Tag = id
        Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).Text = ""
        ' An empty UNITA tag keeps the header out of every zone-row loop.
        Griglia(Griglia.RowCount, E_COL_WT.UNITA).Tag = ""
        ' Header checkboxes start as image index 2. New_Load replaces them with the real
        ' all-ticked state once the building's zones have been added.
        Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
        Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).ImageIndex = 2
        Griglia(Griglia.RowCount, E_COL_WT.TXTPANNELLI).Text = "Pannelli"
        Griglia(Griglia.RowCount, E_COL_WT.TXTPANNELLI).TextColor = Color.FromArgb(85, 85, 85)
        Griglia(Griglia.RowCount, E_COL_WT.TXTPANNELLI).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
        Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).ImageIndex = 2
        Griglia(Griglia.RowCount, E_COL_WT.TXTVENTIL).Text = "Ventil/fancoil"
        Griglia(Griglia.RowCount, E_COL_WT.TXTVENTIL).TextColor = Color.FromArgb(85, 85, 85)
        Griglia(Griglia.RowCount, E_COL_WT.TXTVENTIL).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
        Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).ImageIndex = 2
        Griglia(Griglia.RowCount, E_COL_WT.TXTRADIATORI).Text = "Radiatori"
        Griglia(Griglia.RowCount, E_COL_WT.TXTRADIATORI).TextColor = Color.FromArgb(85, 85, 85)
        Griglia(Griglia.RowCount, E_COL_WT.TXTRADIATORI).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
        Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).ImageIndex = 2
        Griglia(Griglia.RowCount, E_COL_WT.TXTTERMO).Text = "Termoconvettori"
        Griglia(Griglia.RowCount, E_COL_WT.TXTTERMO).TextColor = Color.FromArgb(85, 85, 85)
        Griglia(Griglia.RowCount, E_COL_WT.TXTTERMO).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
        Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).ImageIndex = 2
        Griglia(Griglia.RowCount, E_COL_WT.TXTCONNESSO).Text = "Connesso"
        Griglia(Griglia.RowCount, E_COL_WT.TXTCONNESSO).TextColor = Color.FromArgb(85, 85, 85)
        Griglia(Griglia.RowCount, E_COL_WT.TXTCONNESSO).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Griglia(Griglia.RowCount, E_COL_WT.SPAZIONE).Text = ""
        Griglia(Griglia.RowCount, E_COL_WT.SPAZIONE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Griglia(Griglia.RowCount, E_COL_WT.SPAZIONE).Font.Size = 14
        Griglia(Griglia.RowCount, E_COL_WT.SPAZIONE).TextColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(98, Byte), Integer), CType(CType(98, Byte), Integer))
        Griglia.RowStyles(Griglia.RowCount).TextColor = System.Drawing.Color.FromArgb(CType(CType(119, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(119, Byte), Integer))
        ' The whole row is static and cannot be edited. Its checkboxes react only through
        ' Griglia_CellClick.
        Griglia.RowStyles(Griglia.RowCount).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

        ' On header rows the CHK tags hold the all-ticked flag that Griglia_CellClick toggles. On
        ' zone rows, CHKPANNELLI.Tag is reused for the unit GUID instead.
        Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).Tag = False
        Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).ImageIndex = 2
        Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).Tag = False
        Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).ImageIndex = 2
        Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).Tag = False
        Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).ImageIndex = 2
        Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).Tag = False
        Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).ImageIndex = 2
        Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).Tag = False
        Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).ImageIndex = 2

        For c As Integer = 1 To 14
            Griglia(Griglia.RowCount, c).Borders.Bottom = bordoGrigio181
        Next

        ' Visibility is reapplied for every building. Because it depends only on the mode fields,
        ' each call gives the same result.
        If SoloConnessione Then
            ' Hides columns 3 to 10, the four terminal pairs, so only the Connesso pair remains
            ' visible.
            Griglia.SetColHidden(E_COL_WT.CHKPANNELLI, E_COL_WT.TXTTERMO, True)
        Else

            Dim p1, v1, r1, t1 As Boolean
            Dim p2, v2, r2, t2 As Boolean

            Select Case tipo1
                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore : r1 = True
                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello : p1 = True
                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil : v1 = True
                Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.termoconvettore : t1 = True
            End Select

            ' With equal types the second set of flags copies the first, so only one type column
            ' pair is shown.
            If tipo1 <> tipo2 Then

                Select Case tipo2
                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore : r2 = True
                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello : p2 = True
                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil : v2 = True
                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.termoconvettore : t2 = True
                End Select
            Else

                r2 = r1
                p2 = p1
                v2 = v1
                t2 = t1

            End If

            ' A type column pair is shown when it matches tipo1 or tipo2. Example: tipo1 =
            ' radiatore and tipo2 = fancoil leaves only the radiator and fan-coil pairs visible.
            Griglia.SetColHidden(E_COL_WT.CHKPANNELLI, E_COL_WT.CHKPANNELLI, Not (p1 Or p2))
            Griglia.SetColHidden(E_COL_WT.TXTPANNELLI, E_COL_WT.TXTPANNELLI, Not (p1 Or p2))

            Griglia.SetColHidden(E_COL_WT.CHKVENTIL, E_COL_WT.CHKVENTIL, Not (v1 Or v2))
            Griglia.SetColHidden(E_COL_WT.TXTVENTIL, E_COL_WT.TXTVENTIL, Not (v1 Or v2))

            Griglia.SetColHidden(E_COL_WT.CHKRADIATORI, E_COL_WT.CHKRADIATORI, Not (r1 Or r2))
            Griglia.SetColHidden(E_COL_WT.TXTRADIATORI, E_COL_WT.TXTRADIATORI, Not (r1 Or r2))

            Griglia.SetColHidden(E_COL_WT.CHKTERMO, E_COL_WT.CHKTERMO, Not (t1 Or t2))
            Griglia.SetColHidden(E_COL_WT.TXTTERMO, E_COL_WT.TXTTERMO, Not (t1 Or t2))

            ' In terminal mode the Connesso pair is always hidden.
            Griglia.SetColHidden(E_COL_WT.CHKCONNESSO, E_COL_WT.CHKCONNESSO, True)
            Griglia.SetColHidden(E_COL_WT.TXTCONNESSO, E_COL_WT.TXTCONNESSO, True)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds all rows from ClGlobal, Connessioni and Terminali. It appends rows without clearing
    ''' them, so it expects a grid with no rows yet, as left by initForm.
    ''' </summary>
    Public Sub New_Load()
        ' Any statement that throws is skipped, so a missing lookup leaves that cell or row as it
        ' was and loading continues.
        On Error Resume Next

        ' Maps building GUID to unit GUID to the list of zone indices k, which are 1-based
        ' positions in gb_Zone. Example: a building with unit U holding zones 2 and 5 gives
        ' D(building)(U) = {2, 5}. A building with no zones still gets an empty inner dictionary.
        ' A unit with no zones is left out.
        Dim D As New Dictionary(Of String, Dictionary(Of String, List(Of Integer)))
        Dim Ter As clWizardImpianti_TerminaleDiGeneratore
        Dim Con As clWizardImpianti_Connessione
        Dim isconnessaUI As Boolean

        For i As Integer = 0 To ClGlobal.edificio.Edifici.Count - 1
            If Not D.ContainsKey(ClGlobal.edificio.Edifici(i).GUID) Then
                D.Add(ClGlobal.edificio.Edifici(i).GUID, New Dictionary(Of String, List(Of Integer)))
            End If
            For j As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                ' Units are assigned to a building by their Edificio GUID.
                If ClGlobal.edificio.UnitàImmobiliari(j).Edificio <> ClGlobal.edificio.Edifici(i).GUID Then Continue For
                For k As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                    ' Zones are assigned to a unit through GUIDUI_ZR.
                    If ClGlobal.prog.IstanzaProprieta.gb_Zone(k).GUIDUI_ZR <> ClGlobal.edificio.UnitàImmobiliari(j).GUID Then Continue For
                    If Not D(ClGlobal.edificio.Edifici(i).GUID).ContainsKey(ClGlobal.prog.IstanzaProprieta.gb_Zone(k).GUIDUI_ZR) Then
                        D(ClGlobal.edificio.Edifici(i).GUID).Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(k).GUIDUI_ZR, New List(Of Integer))
                    End If
                    D(ClGlobal.edificio.Edifici(i).GUID)(ClGlobal.prog.IstanzaProprieta.gb_Zone(k).GUIDUI_ZR).Add(k)
                Next
            Next
        Next

        Ter = Nothing
        Con = Nothing

        Griglia(0, E_COL_WT.UNITA).Borders.Left = bordoGrigio220

        ' With a single building, rows 1 and 2, its title and its header row, stay frozen at the
        ' top while the zones scroll.
        If D.Count = 1 Then
            Griglia.Rows.FreezeRange(1, 2)
        End If

        Dim i1 As Integer = 0
        ' Each building produces, in order, a title row, a header row, a unit row plus zone rows
        ' for each unit, and a spacer row.
        For Each kvp As KeyValuePair(Of String, Dictionary(Of String, List(Of Integer))) In D

            i1 += 1

            Griglia.RowCount += 1
            Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).Text = "  " & ClGlobal.edificio.Edifici.Find(kvp.Key).Nome
            Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).Font.Size = 20
            Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).Font.Bold = True
            Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).TextColor = Color.FromArgb(113, 113, 113)
            Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).BackColor = Color.FromArgb(219, 246, 221)
            Griglia.RowStyles(Griglia.RowCount).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            Griglia(Griglia.RowCount, E_COL_WT.SPAZIONE).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            ' The title row is covered across columns 1 to 14, so the building name spans the full
            ' width.
            Griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(Griglia.RowCount, 1, Griglia.RowCount, 14))


            For c As Integer = 1 To 14
                Griglia(Griglia.RowCount, c).Borders.Bottom = bordoGrigio181
            Next

            aggiungiRigaHeader(kvp.Key)

            ' r1 is the header row just added. Its flags are set after all of its zones have been
            ' read.
            Dim r1 As Integer = Griglia.RowCount
            Dim zonechecked As Integer = 0
            ' Each flag starts True and is ANDed over the zone rows, so it stays True only if
            ' every listed zone has that type ticked. A building with no listed zones keeps every
            ' flag True and shows ticked headers.
            Dim pannelliv As Boolean = True
            Dim ventilfancoilv As Boolean = True
            Dim radiatorev As Boolean = True
            Dim termoconvettorev As Boolean = True
            Dim connesso As Boolean = True
            Dim UIc As Integer = 0

            For Each kvp2 As KeyValuePair(Of String, List(Of Integer)) In kvp.Value
                ' UIc counts units, including any skipped below, so the comparison at the end of
                ' the unit loop matches kvp.Value.Count.
                UIc += 1
                ' In terminal mode a unit is skipped, with no unit row, when none of its zones has
                ' a connection.
                If SoloConnessione = False Then
                    isconnessaUI = False
                    Dim connessa As Boolean = False
                    For Each Z As Integer In kvp2.Value
                        isconnessaUI = Connessioni.TryGetConnessione(ClGlobal.prog.IstanzaProprieta.gb_Zone(Z).GUIDZona, Con)
                        If isconnessaUI Then
                            connessa = True
                            Exit For
                        End If
                    Next
                    If connessa = False Then
                        Continue For

                    End If
                End If

                Griglia.RowCount += 1
                Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).Text = "   " & ClGlobal.edificio.UnitàImmobiliari.Find(kvp2.Key).Nome
                Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).Font.Size = 16
                Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).Font.Bold = True
                Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).TextColor = Color.FromArgb(53, 53, 53)
                ' Empty tags mark this as a unit row, which is excluded from the zone loops.
                Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).Tag = ""
                Griglia(Griglia.RowCount, E_COL_WT.UNITA).Tag = ""

                Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).BackColor = Color.FromArgb(219, 246, 221)
                Griglia.RowStyles(Griglia.RowCount).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

                Griglia(Griglia.RowCount, E_COL_WT.SPAZIONE).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                Griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(Griglia.RowCount, 1, Griglia.RowCount, 14))

                Dim index As Integer = 0
                For Each z As Integer In kvp2.Value
                    index += 1
                    Griglia.RowCount += 1

                    Griglia.RowStyles(Griglia.RowCount).Font = New Syncfusion.Windows.Forms.Grid.GridFontInfo(New Font("Segoe UI", 16, FontStyle.Regular, GraphicsUnit.Pixel))
                    Griglia(Griglia.RowCount, E_COL_WT.UNITA).TextColor = Color.FromArgb(53, 53, 53)


                    Griglia(Griglia.RowCount, E_COL_WT.UNITA).Text = "   " & ClGlobal.prog.IstanzaProprieta.gb_Zone(z).Nome
                    ' The zone GUID in UNITA.Tag marks a zone row. It is the key that Registra and
                    ' contatutto collect.
                    Griglia(Griglia.RowCount, E_COL_WT.UNITA).Tag = ClGlobal.prog.IstanzaProprieta.gb_Zone(z).GUIDZona
                    ' The unit GUID is kept here so contatutto can count distinct units.
                    Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).Tag = ClGlobal.prog.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR
                    Griglia(Griglia.RowCount, E_COL_WT.UNITA).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                    Griglia(Griglia.RowCount, E_COL_WT.SPAZIONE).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                    ' The building GUID ties this zone row to its header row in every header/zone
                    ' loop.
                    Griglia(Griglia.RowCount, E_COL_WT.SPAZIODX).Tag = kvp.Key
                    Griglia(Griglia.RowCount, E_COL_WT.SPAZIODX).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

                    Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

                    ' Connection mode: the Connesso box starts ticked when the zone already has a
                    ' connection.
                    If SoloConnessione Then
                        isconnessaUI = Connessioni.TryGetConnessione(ClGlobal.prog.IstanzaProprieta.gb_Zone(z).GUIDZona, Con)
                        Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
                        Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).CellValueType = GetType(System.Boolean)
                        Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("True", "False", "", True)
                        Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).CellValue = isconnessaUI
                        If isconnessaUI Then
                            zonechecked = zonechecked + 1
                        Else
                            ' A single unconnected zone makes the header's Connesso flag unticked.
                            connesso = False
                        End If
                        ' The image is set from the value because nothing else redraws it at load
                        ' time.
                        If CBool(Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).CellValue) Then
                            Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).ImageIndex = 0
                        Else
                            Griglia(Griglia.RowCount, E_COL_WT.CHKCONNESSO).ImageIndex = 1
                        End If
                        Griglia(Griglia.RowCount, E_COL_WT.TXTCONNESSO).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

                    Else
                        ' The zone's stored terminals, if any, decide which type boxes start
                        ' ticked.
                        Terminali.TryGetTerminale(ClGlobal.prog.IstanzaProprieta.gb_Zone(z).GUIDZona, Ter)
                        isconnessaUI = Connessioni.TryGetConnessione(ClGlobal.prog.IstanzaProprieta.gb_Zone(z).GUIDZona, Con)

                        ' In terminal mode only connected zones get checkboxes. Other zones lose
                        ' their row in the Else branch.
                        If isconnessaUI = True Then
                            Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
                            Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
                            Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image
                            Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image

                            Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).CellValueType = GetType(System.Boolean)
                            Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).CellValueType = GetType(System.Boolean)
                            Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).CellValueType = GetType(System.Boolean)
                            Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).CellValueType = GetType(System.Boolean)

                            ' All four boxes start unticked, and then T1 and T2 tick theirs. A
                            ' stored type whose column is hidden still ticks its box here; that
                            ' value is cleared at the end of New_Load.
                            Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).CellValue = False
                            Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).CellValue = False
                            Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).CellValue = False
                            Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).CellValue = False

                            Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("True", "False", "", True)
                            Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("True", "False", "", True)
                            Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("True", "False", "", True)
                            Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("True", "False", "", True)

                            Griglia(Griglia.RowCount, E_COL_WT.TXTPANNELLI).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                            Griglia(Griglia.RowCount, E_COL_WT.TXTVENTIL).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                            Griglia(Griglia.RowCount, E_COL_WT.TXTRADIATORI).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                            Griglia(Griglia.RowCount, E_COL_WT.TXTTERMO).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                            Griglia(Griglia.RowCount, E_COL_WT.TXTCONNESSO).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

                            If Ter IsNot Nothing Then
                                Select Case Ter.T1
                                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente
                                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello
                                        Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).CellValue = True
                                        If CBool(Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).CellValue) Then
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).ImageIndex = 0
                                        Else
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).ImageIndex = 1
                                        End If
                                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil
                                        Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).CellValue = True
                                        If CBool(Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).CellValue) Then
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).ImageIndex = 0
                                        Else
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).ImageIndex = 1
                                        End If

                                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore
                                        Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).CellValue = True
                                        If CBool(Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).CellValue) Then
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).ImageIndex = 0
                                        Else
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).ImageIndex = 1
                                        End If
                                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.termoconvettore
                                        Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).CellValue = True
                                        If CBool(Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).CellValue) Then
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).ImageIndex = 0
                                        Else
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).ImageIndex = 1
                                        End If
                                End Select

                                Select Case Ter.T2
                                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.assente
                                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.pannello
                                        Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).CellValue = True
                                        If CBool(Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).CellValue) Then
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).ImageIndex = 0
                                        Else
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).ImageIndex = 1
                                        End If
                                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.fancoil
                                        Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).CellValue = True
                                        If CBool(Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).CellValue) Then
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).ImageIndex = 0
                                        Else
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).ImageIndex = 1
                                        End If

                                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.radiatore
                                        Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).CellValue = True
                                        If CBool(Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).CellValue) Then
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).ImageIndex = 0
                                        Else
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).ImageIndex = 1
                                        End If
                                    Case clWizardImpianti_TerminaleDiGeneratore.E_TERMINALE.termoconvettore
                                        Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).CellValue = True
                                        If CBool(Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).CellValue) Then
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).ImageIndex = 0
                                        Else
                                            Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).ImageIndex = 1
                                        End If
                                End Select

                            End If

                            ' Any unticked box on this zone clears the building's all-ticked flag
                            ' for that type.
                            If (Not Griglia(Griglia.RowCount, E_COL_WT.CHKPANNELLI).CellValue) Then
                                pannelliv = False
                            End If
                            If (Not Griglia(Griglia.RowCount, E_COL_WT.CHKVENTIL).CellValue) Then
                                ventilfancoilv = False
                            End If
                            If (Not Griglia(Griglia.RowCount, E_COL_WT.CHKRADIATORI).CellValue) Then
                                radiatorev = False
                            End If
                            If (Not Griglia(Griglia.RowCount, E_COL_WT.CHKTERMO).CellValue) Then
                                termoconvettorev = False
                            End If

                        Else
                            ' Removes the zone row just added, so unconnected zones do not appear
                            ' in terminal mode.
                            Griglia.RowCount -= 1
                            connesso = False

                        End If
                    End If
                    ' Draws a thin rule under each zone row across columns 2 to 13.
                    For c As Integer = 2 To 13
                        Griglia(Griglia.RowCount, c).Borders.Bottom = bordoGrigio181
                    Next


                Next


                ' A full-width rule closes every unit except the last one of the building.
                If Not UIc = kvp.Value.Count Then

                    For c As Integer = 1 To 14
                        Griglia(Griglia.RowCount, c).Borders.Bottom = bordoGrigio181
                    Next
                End If
                Griglia.RowStyles(Griglia.RowCount).Borders.ResetBottom()
            Next

            ' Each header flag becomes both the Tag read by Griglia_CellClick and the image. Index
            ' 0 means all zones are ticked and index 2 means some are not.
            Griglia(r1, E_COL_WT.CHKCONNESSO).Tag = connesso
            If connesso Then
                Griglia(r1, E_COL_WT.CHKCONNESSO).ImageIndex = 0
            Else
                Griglia(r1, E_COL_WT.CHKCONNESSO).ImageIndex = 2
            End If
            Griglia(r1, E_COL_WT.CHKPANNELLI).Tag = pannelliv
            If pannelliv Then
                Griglia(r1, E_COL_WT.CHKPANNELLI).ImageIndex = 0
            Else
                Griglia(r1, E_COL_WT.CHKPANNELLI).ImageIndex = 2
            End If
            Griglia(r1, E_COL_WT.CHKVENTIL).Tag = ventilfancoilv
            If ventilfancoilv Then
                Griglia(r1, E_COL_WT.CHKVENTIL).ImageIndex = 0

            Else
                Griglia(r1, E_COL_WT.CHKVENTIL).ImageIndex = 2
            End If
            Griglia(r1, E_COL_WT.CHKRADIATORI).Tag = radiatorev
            If radiatorev Then
                Griglia(r1, E_COL_WT.CHKRADIATORI).ImageIndex = 0
            Else
                Griglia(r1, E_COL_WT.CHKRADIATORI).ImageIndex = 2
            End If
            Griglia(r1, E_COL_WT.CHKTERMO).Tag = termoconvettorev
            If termoconvettorev Then
                Griglia(r1, E_COL_WT.CHKTERMO).ImageIndex = 0
            Else
                Griglia(r1, E_COL_WT.CHKTERMO).ImageIndex = 2
            End If

            ' A 25-pixel covered spacer row separates buildings. Its bottom rule is left off after
            ' the last building (i1 = D.Count).
            Griglia.RowCount += 1
            Griglia.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(Griglia.RowCount, 1, Griglia.RowCount, 14))
            Griglia(Griglia.RowCount, E_COL_WT.SPAZIOSX).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            Griglia.RowHeights(Griglia.RowCount) = 25
            If Not i1 = D.Count Then
                For c As Integer = 1 To 14
                    Griglia(Griglia.RowCount, c).Borders.Bottom = bordoGrigio181
                Next
            End If

            If SoloConnessione Then
                ' Writes the counter from the count gathered while loading, instead of rescanning
                ' the grid.
                aggiornaContatore(r1, zonechecked)
            End If

        Next


        ' Zone cells in hidden columns are forced to False. Registra reads the terminal columns
        ' without checking visibility, so a type ticked from Terminali but not offered by tipo1 or
        ' tipo2 would otherwise still be saved.
        For ic As Integer = E_COL_WT.CHKPANNELLI To E_COL_WT.SPAZIONE
            If Griglia.GetColHidden(ic) Then
                For r7 As Integer = 1 To Griglia.RowCount
                    If Griglia(r7, E_COL_WT.UNITA).Tag <> "" Then
                        Griglia(r7, ic).CellValue = False
                    End If
                Next
            End If
        Next
        ' Column widths are set last because the zone column is sized to fit the text just loaded.
        LColonne()
        Modificato = False
    End Sub

    ''' <summary>
    ''' Sets fixed widths, sizes the zone column to its text up to 345 pixels, and gives SPAZIONE
    ''' whatever width is left.
    ''' </summary>
    Private Sub LColonne()
        On Error Resume Next

        ' Starts from the grid's full width and subtracts every visible column except SPAZIONE.
        Dim finescritta As Single = (Griglia.GridBounds.Width)

        Griglia.ColWidths.Item(E_COL_WT.SPAZIOSX) = 15
        Griglia.ColWidths.Item(E_COL_WT.CHKPANNELLI) = 30
        Griglia.ColWidths.Item(E_COL_WT.TXTPANNELLI) = 90
        Griglia.ColWidths.Item(E_COL_WT.CHKVENTIL) = 30
        Griglia.ColWidths.Item(E_COL_WT.TXTVENTIL) = 90
        Griglia.ColWidths.Item(E_COL_WT.CHKRADIATORI) = 30
        Griglia.ColWidths.Item(E_COL_WT.TXTRADIATORI) = 90
        Griglia.ColWidths.Item(E_COL_WT.CHKTERMO) = 30
        Griglia.ColWidths.Item(E_COL_WT.TXTTERMO) = 90
        Griglia.ColWidths.Item(E_COL_WT.CHKCONNESSO) = 30
        Griglia.ColWidths.Item(E_COL_WT.TXTCONNESSO) = 90
        Griglia.ColWidths.Item(E_COL_WT.SPAZIODX) = 15

        Griglia.Model.ColWidths.ResizeToFit(GridRangeInfo.Col(E_COL_WT.UNITA))
        ' Long zone names are capped at 345 pixels.
        If Griglia.ColWidths.Item(E_COL_WT.UNITA) > 345 Then Griglia.ColWidths.Item(E_COL_WT.UNITA) = 345

        For C As Integer = E_COL_WT.SPAZIOSX To E_COL_WT.TXTCONNESSO
            If Griglia.GetColHidden(C) = False Then
                finescritta -= Griglia.ColWidths.Item(C)
            End If
        Next
        ' SPAZIODX is subtracted whether or not it is visible.
        finescritta -= Griglia.ColWidths.Item(14)

        ' Example in connection mode with a 900-pixel grid and a 200-pixel zone column: 900 - 15 -
        ' 200 - 30 - 90 - 15 leaves 550 pixels for SPAZIONE.
        Griglia.SetColWidth(E_COL_WT.SPAZIONE, E_COL_WT.SPAZIONE, CInt(finescritta))

    End Sub

    ''' <summary>
    ''' Returns the row range Da..A and column range c1..c2 of the first selected range. With no
    ''' selection it returns the current cell for both ends.
    ''' </summary>
    Private Sub getDaA(ByRef Da As Integer, ByRef A As Integer, ByRef c1 As Integer, ByRef c2 As Integer)
        If Griglia.Selections.Ranges.Count > 0 Then
            Da = Griglia.Selections.Ranges(0).Top
            A = Griglia.Selections.Ranges(0).Bottom

            c1 = Griglia.Selections.Ranges(0).Left
            c2 = Griglia.Selections.Ranges(0).Right

        Else
            Da = Griglia.CurrentCell.RowIndex
            A = Griglia.CurrentCell.RowIndex

            c1 = Griglia.CurrentCell.ColIndex
            c2 = c1

        End If
    End Sub

    ''' <summary>
    ''' Refreshes the counter text of header row riga. A non-negative valore is written as given.
    ''' With -1, connection mode recounts the ticked Connesso boxes of the building, and terminal
    ''' mode clears the text.
    ''' </summary>
    Private Sub aggiornaContatore(riga As Integer, Optional valore As Integer = -1)
        If valore >= 0 Then
            Griglia(riga, E_COL_WT.SPAZIONE).Text = String.Format("{0} elementi selezionati", valore)
        Else
            If SoloConnessione Then

                Dim conta As Integer = 0
                ' The header's building GUID, matched against SPAZIODX on zone rows.
                Dim z As String = Griglia(riga, E_COL_WT.SPAZIONE).Tag
                ' The loop starts at row 2 because row 1 is always the first building's title row.
                For R As Integer = 2 To Griglia.RowCount
                    If Griglia(R, E_COL_WT.SPAZIODX).Tag <> z Then Continue For
                    If CBool(Griglia(R, E_COL_WT.CHKCONNESSO).CellValue) Then
                        conta += 1
                    End If
                Next
                ' Example: a building with five zones, three of them ticked, shows "3 elementi
                ' selezionati".
                Griglia(riga, E_COL_WT.SPAZIONE).Text = String.Format("{0} elementi selezionati", conta)
            Else
                Griglia(riga, E_COL_WT.SPAZIONE).Text = ""
            End If

        End If
    End Sub
    ''' <summary>
    ''' Checks the ticked set against sceltaconnessione. It returns False with a message in commento
    ''' when the set breaks a rule, and True otherwise. Only zones with a ticked box in a visible
    ''' column count.
    ''' </summary>
    Private Function Controlla(ByRef commento As String) As Boolean
        On Error Resume Next
        commento = ""

        Dim nui, nz As Integer
        ' nui is the number of distinct units and nz the number of distinct zones that have at
        ' least one ticked visible box.
        contatutto(nui, nz)
        If nui + nz = 0 Then
            commento = ": non hai connesso nessuna zona climatizzata"
            Return False
        ElseIf nui > 1 And TA = True Then
            'impianti TA possibile solo su singola Unità immobiliare
            If sceltaconnessione = 2 Then
                ' With TA set, more than one unit under choice 2 is rejected.
                commento = ": devi scegliere le zone di una sola unità immobiliare"
                Return False
            End If

        End If

        Select Case sceltaconnessione
            Case 0 'wizard_ImpiantoEImmobili.SceltaConnessione.tutto
                ' When both units and zones are incomplete, the zone message overwrites the unit
                ' message.
                If nui <> ClGlobal.edificio.UnitàImmobiliari.Count Then
                    commento = ": hai scelto di connettere tutto, ma alcune unità immobiliari non sono connesse"
                End If
                If nz <> ClGlobal.prog.IstanzaProprieta.gb_numZone Then
                    commento = ": hai scelto di connettere tutto, ma alcune zone climatizzate non sono connesse"
                End If
                If nui <> ClGlobal.edificio.UnitàImmobiliari.Count OrElse nz <> ClGlobal.prog.IstanzaProprieta.gb_numZone Then
                    Return False
                End If
            Case 1 ' wizard_ImpiantoEImmobili.SceltaConnessione.asingolaUI
                ' Choice 1 needs exactly one unit. Any number of that unit's zones is accepted.
                If nui <> 1 Then
                    commento = ": hai scelto di connettere una sola unità o zona, ma hai connesso più di una unità immobiliare"
                End If
                If nui <> 1 Then
                    Return False
                End If
            Case 2 ' wizard_ImpiantoEImmobili.SceltaConnessione.piUI
                If Not (nui > 1 OrElse nz > 1) Then
                    commento = ": hai scelto di connettere più di una unità o zona, ma hai connesso una sola unità immobiliare"
                End If
                ' Choice 2 passes when more than one unit or more than one zone is ticked.
                ' Example: one unit with two zones gives nui = 1 and nz = 2, which passes.
                Return nui > 1 OrElse nz > 1
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Selects every zone row whose name contains the text of txtTrova, ignoring case, and makes
    ''' one match the current cell scrolled to the top. With prossimo that is the first match below
    ''' the current row; otherwise it is the first match in the grid.
    ''' </summary>
    Private Sub Cerca(ByVal prossimo As Boolean)


        On Error Resume Next
        ' The search text and zone names are both lowered, so the match ignores case.
        Dim ncerca As String = txtTrova.Text.ToLower

        With Griglia
            Dim trovato As Boolean
            Dim index As Integer = .CurrentCell.RowIndex
            ' The previous selection is cleared first, so empty search text leaves nothing
            ' selected.
            .Selections.Clear()
            If ncerca = "" Then
                Exit Sub
            Else
                For i As Integer = 1 To .RowCount
                    If .Item(i, E_COL_WT.UNITA).Text <> "" AndAlso .Item(i, E_COL_WT.UNITA).Text.ToLower.Contains(ncerca) Then
                        ' Selection starts at column 2, so the zone name and its checkboxes are
                        ' highlighted together.
                        .Selections.SelectRange(GridRangeInfo.Cells(i, 2, i, .ColCount), True)
                        If trovato = False Then
                            If prossimo Then
                                If i > index Then
                                    .TopRowIndex = i
                                    .CurrentCell.SetCurrentCellNoActivate(i, E_COL_WT.UNITA)
                                    trovato = True
                                End If
                            Else
                                .TopRowIndex = i
                                .CurrentCell.SetCurrentCellNoActivate(i, E_COL_WT.UNITA)
                                trovato = True
                            End If

                        End If

                    End If
                    If .Item(i, E_COL_WT.UNITA).Text <> "" AndAlso .Item(i, E_COL_WT.UNITA).Text.ToLower.Contains(ncerca) Then
                        .Selections.SelectRange(GridRangeInfo.Cells(i, 2, i, .ColCount), True)
                        If trovato = False Then
                            If prossimo Then
                                If i > index Then
                                    .TopRowIndex = i
                                    .CurrentCell.SetCurrentCellNoActivate(i, E_COL_WT.UNITA)
                                    trovato = True
                                End If
                            Else
                                .TopRowIndex = i
                                .CurrentCell.SetCurrentCellNoActivate(i, E_COL_WT.UNITA)
                                trovato = True
                            End If

                        End If

                    End If
                Next
                ' When no match lies below the current row, the search wraps to the first selected
                ' match.
                If prossimo And trovato = False And .Selections.Count > 0 Then
                    .TopRowIndex = .Selections.Ranges(0).Top
                    .CurrentCell.SetCurrentCellNoActivate(.TopRowIndex, E_COL_WT.UNITA)
                End If
            End If

            .Refresh()
        End With


    End Sub

    ''' <summary>
    ''' Counts the distinct units (nui) and distinct zones (nz) that have at least one ticked box in
    ''' a visible column, using the mode's columns. Example: unit U1 with zones Z1 and Z2 ticked,
    ''' plus unit U2 with Z3 ticked, gives nui = 2 and nz = 3.
    ''' </summary>
    Public Function contatutto(ByRef nui As Integer, ByRef nz As Integer) As Boolean
        On Error Resume Next

        Dim trovato As Boolean
        Dim UIc As List(Of String) = New List(Of String)

        Dim Zc As List(Of String) = New List(Of String)
        Dim p, z As String
        For R As Integer = 1 To Griglia.RowCount
            p = ""
            z = ""

            ' On zone rows CHKPANNELLI.Tag holds the unit GUID. Header rows hold a Boolean here
            ' but are skipped by the zone test below.
            If Griglia(R, E_COL_WT.CHKPANNELLI).Tag IsNot Nothing Then
                If Griglia(R, E_COL_WT.CHKPANNELLI).Tag.ToString <> "" Then p = Griglia(R, E_COL_WT.CHKPANNELLI).Tag.ToString
            End If

            If Griglia(R, E_COL_WT.UNITA).Tag IsNot Nothing Then
                If Griglia(R, E_COL_WT.UNITA).Tag.ToString <> "" Then z = Griglia(R, E_COL_WT.UNITA).Tag.ToString
            End If
            ' Only zone rows carry a non-empty zone GUID, so title, header, unit and spacer rows
            ' are ignored.
            If z <> "" Then
                If SoloConnessione Then

                    If Not Griglia.GetColHidden(E_COL_WT.CHKCONNESSO) AndAlso CBool(Griglia(R, E_COL_WT.CHKCONNESSO).CellValue) Then
                        If Not UIc.Contains(p) Then
                            UIc.Add(p)
                        End If
                        If Not Zc.Contains(z) Then
                            Zc.Add(z)
                        End If
                    End If

                Else
                    ' A zone ticked in several columns is added only once, because both lists are
                    ' checked with Contains before adding.
                    If Not Griglia.GetColHidden(E_COL_WT.CHKPANNELLI) AndAlso CBool(Griglia(R, E_COL_WT.CHKPANNELLI).CellValue) Then
                        If Not UIc.Contains(p) Then
                            UIc.Add(p)
                        End If
                        If Not Zc.Contains(z) Then
                            Zc.Add(z)
                        End If
                    End If
                    If Not Griglia.GetColHidden(E_COL_WT.CHKVENTIL) AndAlso CBool(Griglia(R, E_COL_WT.CHKVENTIL).CellValue) Then
                        If Not UIc.Contains(p) Then
                            UIc.Add(p)
                        End If
                        If Not Zc.Contains(z) Then
                            Zc.Add(z)
                        End If
                    End If
                    If Not Griglia.GetColHidden(E_COL_WT.CHKRADIATORI) AndAlso CBool(Griglia(R, E_COL_WT.CHKRADIATORI).CellValue) Then
                        If Not UIc.Contains(p) Then
                            UIc.Add(p)
                        End If
                        If Not Zc.Contains(z) Then
                            Zc.Add(z)
                        End If
                    End If
                    If Not Griglia.GetColHidden(E_COL_WT.CHKTERMO) AndAlso CBool(Griglia(R, E_COL_WT.CHKTERMO).CellValue) Then
                        If Not UIc.Contains(p) Then
                            UIc.Add(p)
                        End If
                        If Not Zc.Contains(z) Then
                            Zc.Add(z)
                        End If
                    End If
                End If
            End If
        Next
        nui = UIc.Count
        nz = Zc.Count
        Return trovato
    End Function

    ''' <summary>
    ''' Converts the pointer position into the grid row and column stored in rowMD and colMD.
    ''' </summary>
    Private Sub Griglia_MouseDown(sender As Object, e As MouseEventArgs) Handles Griglia.MouseDown
        Dim location As New Point(e.X, e.Y)
        Griglia.PointToRowCol(location, rowMD, colMD)
    End Sub


    Private Sub txtTrova_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTrova.KeyDown
        ' Enter searches from the top of the grid (prossimo = False).
        If e.KeyCode = Keys.Enter Then Cerca(False)
    End Sub

    ''' <summary>
    ''' LinkLabel1 ticks every zone and LinkLabel2 unticks every zone, in all visible checkbox
    ''' columns of the current mode. LinkLabel3 ticks only the current row's zone and unticks all
    ''' the others.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked, LinkLabel3.LinkClicked, LinkLabel1.LinkClicked
        Dim z As String
        Select Case True
            Case sender Is LinkLabel1, sender Is LinkLabel2
                Dim seleziona As Boolean = CBool(IIf(sender Is LinkLabel1, True, False))
                For i As Integer = 1 To Griglia.RowCount
                    z = ""
                    If Griglia(i, E_COL_WT.UNITA).Tag IsNot Nothing AndAlso Griglia(i, E_COL_WT.UNITA).Tag.ToString <> "" Then
                        z = Griglia(i, E_COL_WT.UNITA).Tag.ToString
                    End If
                    If z <> "" Then
                        If SoloConnessione Then
                            If Not Griglia.GetColHidden(E_COL_WT.CHKCONNESSO) Then
                                Griglia(i, E_COL_WT.CHKCONNESSO).CellValue = seleziona
                            End If
                        Else
                            If Not Griglia.GetColHidden(E_COL_WT.CHKPANNELLI) Then
                                Griglia(i, E_COL_WT.CHKPANNELLI).CellValue = seleziona
                            End If
                            If Not Griglia.GetColHidden(E_COL_WT.CHKVENTIL) Then
                                Griglia(i, E_COL_WT.CHKVENTIL).CellValue = seleziona
                            End If
                            If Not Griglia.GetColHidden(E_COL_WT.CHKRADIATORI) Then
                                Griglia(i, E_COL_WT.CHKRADIATORI).CellValue = seleziona
                            End If
                            If Not Griglia.GetColHidden(E_COL_WT.CHKTERMO) Then
                                Griglia(i, E_COL_WT.CHKTERMO).CellValue = seleziona
                            End If
                        End If

                    End If
                Next


            Case sender Is LinkLabel3
                For i As Integer = 1 To Griglia.RowCount
                    z = ""
                    If Griglia(i, E_COL_WT.UNITA).Tag IsNot Nothing AndAlso Griglia(i, E_COL_WT.UNITA).Tag.ToString <> "" Then
                        z = Griglia(i, E_COL_WT.UNITA).Tag.ToString
                    End If
                    If z <> "" Then
                        ' Only the zone on the current cell's row stays ticked. If the current row
                        ' is not a zone row, every zone ends up unticked.
                        Dim seleziona As Boolean = i = Griglia.CurrentCell.RowIndex
                        If SoloConnessione Then
                            If Not Griglia.GetColHidden(E_COL_WT.CHKCONNESSO) Then
                                Griglia(i, E_COL_WT.CHKCONNESSO).CellValue = seleziona
                            End If

                        Else
                            If Not Griglia.GetColHidden(E_COL_WT.CHKPANNELLI) Then
                                Griglia(i, E_COL_WT.CHKPANNELLI).CellValue = seleziona
                            End If
                            If Not Griglia.GetColHidden(E_COL_WT.CHKVENTIL) Then
                                Griglia(i, E_COL_WT.CHKVENTIL).CellValue = seleziona
                            End If
                            If Not Griglia.GetColHidden(E_COL_WT.CHKRADIATORI) Then
                                Griglia(i, E_COL_WT.CHKRADIATORI).CellValue = seleziona
                            End If
                            If Not Griglia.GetColHidden(E_COL_WT.CHKTERMO) Then
                                Griglia(i, E_COL_WT.CHKTERMO).CellValue = seleziona
                            End If
                        End If
                    End If
                Next
        End Select
        ' These loops change only CellValue, so images, header flags and counters are redrawn
        ' afterwards.
        aggiornaIcone()
    End Sub

    ''' <summary>
    ''' Redraws the zone icons of the visible check columns from CellValue, then the header flags
    ''' and the counter of each building.
    ''' </summary>
    Private Sub aggiornaIcone()
        Dim colonne() As Integer = {E_COL_WT.CHKPANNELLI, E_COL_WT.CHKVENTIL, E_COL_WT.CHKRADIATORI, E_COL_WT.CHKTERMO, E_COL_WT.CHKCONNESSO}
        For Each c As Integer In colonne
            ' Hidden columns are skipped, so their zone and header cells keep their current
            ' images.
            If Griglia.GetColHidden(c) Then Continue For
            For r As Integer = 1 To Griglia.RowCount
                If Griglia(r, E_COL_WT.UNITA).Tag Is Nothing OrElse Griglia(r, E_COL_WT.UNITA).Tag.ToString = "" Then Continue For
                If CBool(Griglia(r, c).CellValue) Then
                    Griglia(r, c).ImageIndex = 0
                Else
                    Griglia(r, c).ImageIndex = 1
                End If
            Next
        Next
        For h As Integer = 1 To Griglia.RowCount
            ' Only header rows carry the building GUID in SPAZIONE.Tag.
            If Griglia(h, E_COL_WT.SPAZIONE).Tag Is Nothing OrElse Griglia(h, E_COL_WT.SPAZIONE).Tag.ToString = "" Then Continue For
            For Each c As Integer In colonne
                If Griglia.GetColHidden(c) Then Continue For
                Dim tutti As Boolean = True
                For r As Integer = 1 To Griglia.RowCount
                    ' The header is checked against the zone rows whose SPAZIODX tag names the
                    ' same building.
                    If Griglia(r, E_COL_WT.SPAZIODX).Tag Is Nothing OrElse Griglia(r, E_COL_WT.SPAZIODX).Tag.ToString <> Griglia(h, E_COL_WT.SPAZIONE).Tag.ToString Then Continue For
                    If Not CBool(Griglia(r, c).CellValue) Then
                        tutti = False
                        Exit For
                    End If
                Next
                Griglia(h, c).Tag = tutti
                If tutti Then
                    Griglia(h, c).ImageIndex = 0
                Else
                    Griglia(h, c).ImageIndex = 2
                End If
            Next
            ' With the default -1, this recounts in connection mode and clears the counter in
            ' terminal mode.
            aggiornaContatore(h)
        Next
    End Sub

    ''' <summary>
    ''' A click on a header checkbox sets that column on every zone of the building. A click on a
    ''' zone checkbox toggles that zone and then updates the header's flag and counter. Clicks on
    ''' name, caption or spacer columns do nothing.
    ''' </summary>
    Private Sub Griglia_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles Griglia.CellClick

        Dim z As String
        ' The test treats an unset tag like an empty one, so only header rows take this branch.
        If Griglia(e.RowIndex, E_COL_WT.SPAZIONE).Tag <> "" Then
            z = Griglia(e.RowIndex, E_COL_WT.SPAZIONE).Tag

            Select Case e.ColIndex
                ' These columns hold names, captions or spacing and have no checkbox.
                Case E_COL_WT.SPAZIOSX, E_COL_WT.UNITA, E_COL_WT.TXTPANNELLI, E_COL_WT.TXTVENTIL, E_COL_WT.TXTRADIATORI, E_COL_WT.TXTTERMO, E_COL_WT.TXTCONNESSO, E_COL_WT.SPAZIONE, E_COL_WT.SPAZIODX
                    'selezionato sulla UI
                Case Else
                    'selezionato sulla colonna
                    Dim newvalore As Boolean = CBool(Griglia(e.RowIndex, e.ColIndex).Tag)
                    ' The header's stored all-ticked flag is inverted. Clicking an ambiguous
                    ' header (index 2, flag False) therefore ticks every zone of the building.
                    newvalore = Not (newvalore)

                    ' Every zone row of the building in the clicked column gets the new value and
                    ' its matching image.
                    For R As Integer = 2 To Griglia.RowCount
                        If Griglia(R, E_COL_WT.SPAZIODX).Tag <> z Then Continue For

                        Griglia(R, e.ColIndex).CellValue = newvalore

                        If newvalore Then
                            Griglia(R, e.ColIndex).ImageIndex = 0
                        Else
                            Griglia(R, e.ColIndex).ImageIndex = 1
                        End If

                    Next
                    ' After the loop the header is either all ticked (index 0) or all unticked.
                    ' Index 2 is used for the unticked state, as everywhere on header rows.
                    Griglia(e.RowIndex, e.ColIndex).Tag = newvalore

                    If newvalore Then
                        Griglia(e.RowIndex, e.ColIndex).ImageIndex = 0
                    Else
                        Griglia(e.RowIndex, e.ColIndex).ImageIndex = 2
                    End If
                    ' Recounts in connection mode, or clears the counter in terminal mode.
                    aggiornaContatore(e.RowIndex)

            End Select

        Else
            Select Case e.ColIndex
                Case E_COL_WT.SPAZIOSX, E_COL_WT.UNITA, E_COL_WT.TXTPANNELLI, E_COL_WT.TXTVENTIL, E_COL_WT.TXTRADIATORI, E_COL_WT.TXTTERMO, E_COL_WT.TXTCONNESSO, E_COL_WT.SPAZIONE, E_COL_WT.SPAZIODX
                    'selezionato solla UI
                Case Else
                    'selezionato sulla colonna

                    'cella in posizione stabilita
                    Dim cambiatutti As Boolean = True

                    ' Toggles the zone's value, then sets the image to match it.
                    Griglia(e.RowIndex, e.ColIndex).CellValue = Not Griglia(e.RowIndex, e.ColIndex).CellValue
                    If CBool(Griglia(e.RowIndex, e.ColIndex).CellValue) Then
                        Griglia(e.RowIndex, e.ColIndex).ImageIndex = 0
                    Else
                        Griglia(e.RowIndex, e.ColIndex).ImageIndex = 1
                    End If

                    ' Finds the header row of this zone's building and refreshes its counter,
                    ' stopping at the first match.
                    For i As Integer = 2 To Griglia.RowCount

                        If Griglia(i, E_COL_WT.SPAZIONE).Tag = Griglia(e.RowIndex, E_COL_WT.SPAZIODX).Tag Then
                            aggiornaContatore(i, -1)
                            Exit For
                        End If
                    Next

                    ' The building GUID of the clicked zone, used to find its header row below.
                    z = Griglia(e.RowIndex, E_COL_WT.SPAZIODX).Tag

                    ' cambiatutti stays True only if every zone row of the same building is ticked
                    ' in the clicked column.
                    For i As Integer = 2 To Griglia.RowCount
                        If Griglia(e.RowIndex, E_COL_WT.SPAZIODX).Tag <> Griglia(i, E_COL_WT.SPAZIODX).Tag Then
                            Continue For
                        End If
                        If Not Griglia(i, e.ColIndex).CellValue Then
                            cambiatutti = False
                            Exit For
                        End If
                    Next


                    ' Stores the result as the header's flag and image. Only the first header row
                    ' with a matching building GUID is updated.
                    For i As Integer = 2 To Griglia.RowCount
                        If Griglia(i, E_COL_WT.SPAZIONE).Tag <> z Then Continue For

                        Griglia(i, e.ColIndex).Tag = cambiatutti
                        If cambiatutti Then
                            Griglia(i, e.ColIndex).ImageIndex = 0
                        Else
                            Griglia(i, e.ColIndex).ImageIndex = 2
                        End If
                        Exit For
                    Next
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Swallows Cancel and Delete so the keyboard cannot clear a checkbox cell.
    ''' </summary>
    Private Sub Griglia_CurrentCellKeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Griglia.CurrentCellKeyDown
        Select Case True
            Case e.KeyCode = Keys.Cancel, e.KeyCode = Keys.Delete
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Shows a hand cursor over image cells, which are the clickable checkboxes of zone and header
    ''' rows.
    ''' </summary>
    Private Sub Griglia_CellMouseHoverEnter(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellMouseEventArgs) Handles Griglia.CellMouseHoverEnter
        If sender(e.RowIndex, e.ColIndex).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Image Then
            sender.Cursor = Cursors.Hand
        End If
    End Sub

    ''' <summary>
    ''' Restores the default cursor when the pointer leaves any cell.
    ''' </summary>
    Private Sub Griglia_CellMouseHoverLeave(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellMouseEventArgs) Handles Griglia.CellMouseHoverLeave
        sender.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Cancels the current-cell border, so clicking a checkbox shows no focus frame.
    ''' </summary>
    Private Sub Griglia_DrawCurrentCellBorder(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridDrawCurrentCellBorderEventArgs) Handles Griglia.DrawCurrentCellBorder
        e.Cancel = True
    End Sub

End Class
