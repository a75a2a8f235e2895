' Copies the usage schedules of one zone, or of one locale, onto other zones or locales that the
' user ticks in a list. The caller picks the mode through the constructor and sets the source
' GUID_Zona or GUID_Locale and the Schedulings collection. OnLoad then fills the list from the
' building units and the zones in prog.IstanzaProprieta. On OK, CopiaSchedule clones every source
' schedule for each ticked target, can rescale presence values by net volume and ventilation
' values by useful area, and saves the whole collection to scheduling.xml in the temp folder.
Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
Public Class frmMotoreOrario_CopiaSchedule
    Inherits RensaTra.LogicalForm
    ''' <summary>
    ''' Source zone: MostraZone leaves it out of the list, and in zone mode CopiaSchedule copies its
    ''' schedules and uses its area and volume as the rescaling base. It must be set before the form
    ''' loads.
    ''' </summary>
    Property GUID_Zona As String
    ''' <summary>
    ''' Source locale, used the same way as GUID_Zona when the form works in locale mode.
    ''' </summary>
    Property GUID_Locale As String
    ''' <summary>
    ''' Collection that CopiaSchedule reads the source schedules from, adds the clones to and saves;
    ''' the caller must assign it before OK is pressed.
    ''' </summary>
    Property Schedulings As TERMOLOG.Archivi.DIAGNOSI.clSchedulings
    ''' <summary>copia profilo d'uso di un locale da una zona ad un'altra</summary>
    Private modalitaLocali As Boolean = False
    ''' <summary>
    ''' modLocali selects locale mode (True) or zone mode (False). It is stored before InitListView
    ''' and initLabels run because initLabels reads it to pick the texts.
    ''' </summary>
    Public Sub New(Optional modLocali As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        modalitaLocali = modLocali
        InitListView()
        initLabels()
        pctRivalutaVent.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000183_Zone_CopiaSchedule", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)

        ' The delete option is forced on and hidden, so CopiaSchedule removes each target's
        ' existing schedules before adding the copies, in both modes.
        chkElimina.Checked = True
        chkElimina.Visible = False
    End Sub

    Private Sub InitListView()
        ' With On Error Resume Next, a setting that fails is skipped and the next one still runs.
        On Error Resume Next

        ListViewZone.CheckBoxes = True
        ListViewZone.FullRowSelect = True
        ListViewZone.HeaderStyle = Windows.Forms.ColumnHeaderStyle.None
        ListViewZone.View = View.Details
        ListViewZone.ShowGroups = True

        ListViewZone.Columns.Clear()

        ' A single headerless column as wide as the list minus a vertical scrollbar, so names fit
        ' without a horizontal scrollbar once the list scrolls.
        ListViewZone.Columns.Add("", ListViewZone.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth, HorizontalAlignment.Left)

    End Sub

    Private Sub initLabels()
        If modalitaLocali Then
            Label1.Text = "Seleziona i locali in cui vuoi copiare i profili"
            chkElimina.Text = "Elimina i profili esistenti per i locali selezionati"
        Else
            Label1.Text = "Seleziona le zone in cui vuoi copiare i profili"
            chkElimina.Text = "Elimina i profili esistenti per le zone selezionate"
        End If
    End Sub

    ''' <summary>
    ''' Creates one group per building unit, keyed by the unit GUID, so that MostraZone can attach
    ''' each zone to its unit by key; OnLoad therefore calls it first.
    ''' </summary>
    Private Sub MostraUI()
        On Error Resume Next

        ListViewZone.BeginUpdate()
        ListViewZone.Groups.Clear()

        'gruppi (uisu)
        For i As Integer = 0 To (ClGlobal.edificio.UnitàImmobiliari.Count - 1)
            With ClGlobal.edificio.UnitàImmobiliari(i)
                ListViewZone.Groups.Add(.GUID, .Nome)
            End With
        Next

        ListViewZone.EndUpdate()
    End Sub
    Private Sub MostraZone()
        On Error Resume Next

        ListViewZone.BeginUpdate()
        ' Only the items are cleared here; the groups come from MostraUI.
        ListViewZone.Items.Clear()

        Dim item As ListViewItem

        'inserisco le zone
        For i = 1 To prog.IstanzaProprieta.gb_numZone
            With prog.IstanzaProprieta.gb_Zone(i)
                If .GUIDZona = GUID_Zona Then Continue For

                item = New ListViewItem(.Nome)
                item.Name = .GUIDZona
                ' ListViewGroupCollection returns Nothing for an unknown key, so a zone whose unit
                ' has no group shows outside any group.
                item.Group = ListViewZone.Groups(.GUIDUI_ZR)

                ListViewZone.Items.Add(item)
            End With
        Next

        ListViewZone.EndUpdate()
    End Sub

    ''' <summary>
    ''' In locale mode each zone becomes a group keyed by its GUID and its locales become the items.
    ''' Each item is named with the locale GUID, which CopiaSchedule uses as the target key.
    ''' </summary>
    Private Sub MostraLocali()
        On Error Resume Next

        ListViewZone.BeginUpdate()
        ListViewZone.Items.Clear()

        Dim item As ListViewItem
        
        'inserisco i locali
        For i = 1 To prog.IstanzaProprieta.gb_numZone
            With prog.IstanzaProprieta.gb_Zone(i)
                ListViewZone.Groups.Add(.GUIDZona, .Nome)
                'ciclo sui locali della zona
                For z = 1 To .numLoc
                    ' Only the source locale is skipped; the other locales of its zone are still
                    ' listed.
                    If (.Locali_GUID(z) = GUID_Locale) Then Continue For

                    item = New ListViewItem(.Locali_Nomi(z))
                    item.Name = .Locali_GUID(z)
                    item.Group = ListViewZone.Groups(.GUIDZona)

                    ListViewZone.Items.Add(item)
                Next
            End With
        Next

        ListViewZone.EndUpdate()
    End Sub

    ''' <summary>
    ''' Both checks just require at least one ticked item; the two functions differ only in which
    ''' mode calls them.
    ''' </summary>
    Private Function ControllaZone() As Boolean
        ControllaZone = (ListViewZone.CheckedItems.Count > 0)
    End Function

    Private Function ControllaLocali() As Boolean
        ControllaLocali = (ListViewZone.CheckedItems.Count > 0)
    End Function

    ''' <summary>
    ''' scheduleLocale selects locale mode and riproporziona turns on rescaling. When rescaling,
    ''' area and volume tables for every zone and locale are built first, keyed by GUID.
    ''' </summary>
    Private Sub CopiaSchedule(Optional ByVal scheduleLocale As Boolean = False, Optional riproporziona As Boolean = False)
        On Error Resume Next
        Dim supUtileZone = New Dictionary(Of String, Double) 'dizionario tenete la superficie utile per ogni zona
        Dim supUtileLocale = New Dictionary(Of String, Double) 'dizionario tenete la superficie utile per ogni locale di ogni zona

        Dim volNetZone = New Dictionary(Of String, Double) 'dizuniario tenete il volume netto per ogni zona
        Dim volNetLocale = New Dictionary(Of String, Double) 'dizuniario tenete il volume netto per ogni locale di ogni zona

        If riproporziona Then
            For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                If Not supUtileZone.ContainsKey(prog.IstanzaProprieta.gb_Zone(i).GUIDZona) Then
                    'primo caricamento
                    supUtileZone.Add(prog.IstanzaProprieta.gb_Zone(i).GUIDZona, prog.IstanzaProprieta.gb_Zone(i).SUtile) ' carico la superficie utile per ogni zona
                End If
                If Not volNetZone.ContainsKey(prog.IstanzaProprieta.gb_Zone(i).GUIDZona) Then
                    'primo caricamento
                    volNetZone.Add(prog.IstanzaProprieta.gb_Zone(i).GUIDZona, prog.IstanzaProprieta.gb_Zone(i).VNetto)
                End If
                With prog.IstanzaProprieta.gb_Zone(i)
                    ' Locale arrays are read from index 1, so element 0 is never loaded.
                    ' ContainsKey keeps the first value seen when a GUID repeats.
                    For z As Integer = 1 To .Locali_GUID.Length - 1
                        If Not supUtileLocale.ContainsKey(.Locali_GUID(z)) Then
                            'primo caricamento
                            supUtileLocale.Add(.Locali_GUID(z), .Locali_Sutile(z)) ' carico la superficie utile per ogni locale
                        End If
                        If Not volNetLocale.ContainsKey(.Locali_GUID(z)) Then
                            volNetLocale.Add(.Locali_GUID(z), .Locali_Vnetto(z))
                        End If
                    Next
                End With
            Next

        End If

        Dim tmpPathSc As String

        If scheduleLocale Then
            ' Fetched once, before the loop, and reused for every ticked target.
            Dim _schedulingLocali = Schedulings.FindLocale(GUID_Locale)
            Dim nuovoScheduling As TERMOLOG.Archivi.DIAGNOSI.clScheduling

            For Each item As ListViewItem In ListViewZone.CheckedItems

                ' Old schedules of the target are removed before its copies are added, so the
                ' target ends up with only the copied set.
                If chkElimina.Checked Then
                    Schedulings.RemoveLocale(item.Name)
                End If

                For Each _sc In _schedulingLocali
                    nuovoScheduling = _sc.Clone()

                    ' A fresh GUID keeps each clone distinct from its source and from the copies
                    ' made for other targets.
                    nuovoScheduling.GUID = System.Guid.NewGuid.ToString
                    nuovoScheduling.GUIDLOCALE = item.Name


                    'scorro i locali della zona per vede
                    'rsi che c'ila il mio locale
                    Dim zonaTrovata As Boolean = False
                    For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                        For z As Integer = 1 To prog.IstanzaProprieta.gb_Zone(i).Locali_GUID.Length - 1
                            If (prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(z) = item.Name) Then
                                nuovoScheduling.GUIDZONA = prog.IstanzaProprieta.gb_Zone(i).GUIDZona
                                zonaTrovata = True
                                Exit For
                            End If
                        Next

                        'esce dal ciclo quando trova il locale
                        If zonaTrovata Then Exit For
                    Next

                    If riproporziona Then
                        Dim tmpVal, tmpVal1, ValNew, valNew1 As Double
                        'esegue il riproporzionamento
                        For z As Integer = 0 To nuovoScheduling.ListaCalcolo(2).Presenze.Count - 1
                            If nuovoScheduling.ListaCalcolo(2).Presenze(z).occupancy = True Then
                                tmpVal = nuovoScheduling.ListaCalcolo(2).Presenze(z).Valore ' valore presenza di un locale 
                                ValNew = tmpVal / volNetLocale(GUID_Locale) * volNetLocale(item.Name)
                                nuovoScheduling.ListaCalcolo(2).Presenze(z).Valore = ValNew
                            Else
                                tmpVal1 = nuovoScheduling.ListaCalcolo(2).Presenze(z).Valore ' valore presenza di un locale 
                                valNew1 = tmpVal1 / volNetLocale(GUID_Locale) * volNetLocale(item.Name)
                                nuovoScheduling.ListaCalcolo(2).Presenze(z).Valore = valNew1
                            End If

                        Next

                        'fa il riproporzionamento della ventilazione
                        Dim tmpvalV, tmpvalV1, valNewV, valNew1V As Double
                        ' Ventilation values in ListaCalcolo(3) are scaled by useful area instead.
                        ' For example, 4 with a source area of 50 and a target of 25 becomes 4 /
                        ' 50 * 25 = 2.
                        For z1 As Integer = 0 To nuovoScheduling.ListaCalcolo(3).Presenze.Count - 1
                            If nuovoScheduling.ListaCalcolo(3).Presenze(z1).occupancy = True Then
                                tmpvalV = nuovoScheduling.ListaCalcolo(3).Presenze(z1).Valore
                                valNewV = tmpvalV / supUtileLocale(GUID_Locale) * supUtileLocale(item.Name)
                                nuovoScheduling.ListaCalcolo(3).Presenze(z1).Valore = valNewV
                            Else
                                tmpvalV1 = nuovoScheduling.ListaCalcolo(3).Presenze(z1).Valore
                                valNew1V = tmpvalV1 / supUtileLocale(GUID_Locale) * supUtileLocale(item.Name)
                                nuovoScheduling.ListaCalcolo(3).Presenze(z1).Valore = valNew1V
                            End If

                        Next
                    End If

                    Schedulings.Add(nuovoScheduling)


                Next
            Next

        Else
            ' Zone mode mirrors locale mode, but it takes the source zone's schedules and sets
            ' each ticked zone as the owner.
            Dim _schedulingZona = Schedulings.FindZona(GUID_Zona)
            Dim nuovoScheduling As TERMOLOG.Archivi.DIAGNOSI.clScheduling

            For Each item As ListViewItem In ListViewZone.CheckedItems

                If chkElimina.Checked Then
                    Schedulings.RemoveZona(item.Name)
                End If

                For Each _sc In _schedulingZona
                    nuovoScheduling = _sc.Clone()

                    nuovoScheduling.GUID = System.Guid.NewGuid.ToString
                    nuovoScheduling.GUIDZONA = item.Name
                    ' Zone copies carry no locale reference, whatever the source schedule held.
                    nuovoScheduling.GUIDLOCALE = ""

                    If riproporziona Then
                        'fa il riproporzionamento della personale

                        Dim tmpValP, tmpVal1P, ValNewP, valNew1P As Double
                        'esegue il riproporzionamento
                        For z2 As Integer = 0 To nuovoScheduling.ListaCalcolo(2).Presenze.Count - 1
                            If nuovoScheduling.ListaCalcolo(2).Presenze(z2).occupancy = True Then
                                tmpValP = nuovoScheduling.ListaCalcolo(2).Presenze(z2).Valore ' valore presenza di un locale 
                                ' Same volume ratio as in locale mode, but taken from the
                                ' zone-level table keyed by zone GUID.
                                ValNewP = tmpValP / volNetZone(GUID_Zona) * volNetZone(item.Name)
                                nuovoScheduling.ListaCalcolo(2).Presenze(z2).Valore = ValNewP
                            Else
                                tmpVal1P = nuovoScheduling.ListaCalcolo(2).Presenze(z2).Valore ' valore presenza di un locale 
                                valNew1P = tmpVal1P / volNetZone(GUID_Zona) * volNetZone(item.Name)
                                nuovoScheduling.ListaCalcolo(2).Presenze(z2).Valore = valNew1P
                            End If

                        Next

                        'fa il riproporzionamento della ventilazione
                        Dim tmpvalV, tmpvalV1, valNewV, valNew1V As Double
                        For z3 As Integer = 0 To nuovoScheduling.ListaCalcolo(3).Presenze.Count - 1
                            If nuovoScheduling.ListaCalcolo(3).Presenze(z3).occupancy = True Then
                                tmpvalV = nuovoScheduling.ListaCalcolo(3).Presenze(z3).Valore
                                ' Ventilation is again scaled by useful area, here the zone totals
                                ' loaded from SUtile.
                                valNewV = tmpvalV / supUtileZone(GUID_Zona) * supUtileZone(item.Name)
                                nuovoScheduling.ListaCalcolo(3).Presenze(z3).Valore = valNewV
                            Else
                                tmpvalV1 = nuovoScheduling.ListaCalcolo(3).Presenze(z3).Valore
                                valNew1V = tmpvalV1 / supUtileZone(GUID_Zona) * supUtileZone(item.Name)
                                nuovoScheduling.ListaCalcolo(3).Presenze(z3).Valore = valNew1V
                            End If

                        Next
                    End If


                    Schedulings.Add(nuovoScheduling)
                Next
            Next

        End If

        ' The whole collection, both originals and copies, is written once after every target has
        ' been processed.
        tmpPathSc = IO.Path.Combine(folderTemp, "scheduling.xml")
        Schedulings.Save(tmpPathSc)
    End Sub

    Private Sub lblniente_Click(sender As Object, e As EventArgs) Handles lblniente.Click
        On Error Resume Next
        ' Unticks every currently ticked item.
        For Each item As ListViewItem In ListViewZone.CheckedItems
            item.Checked = False
        Next
    End Sub

    Private Sub lbltutto_Click(sender As Object, e As EventArgs) Handles lbltutto.Click
        On Error Resume Next
        ' Ticks every listed item, including those in every group.
        For Each item As ListViewItem In ListViewZone.Items
            item.Checked = True
        Next
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Locale mode builds its own groups inside MostraLocali; zone mode needs the unit groups
        ' from MostraUI before MostraZone assigns items to them.
        If modalitaLocali Then
            MostraLocali()
        Else
            MostraUI()
            MostraZone()
        End If
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        If modalitaLocali Then
            ' Copying stops here with a warning when no target is ticked.
            If Not ControllaLocali() Then
                MsgBox("Seleziona almeno un locale dall'elenco.", vbExclamation, My.Resources.Attenzione)
                Exit Sub
            End If

            ' chkRivaluta decides whether the copied values are rescaled to each target's size.
            CopiaSchedule(True, chkRivaluta.Checked)
        Else
            If Not ControllaZone() Then
                MsgBox("Seleziona almeno una zona dall'elenco.", vbExclamation, My.Resources.Attenzione)
                Exit Sub
            End If

            CopiaSchedule(False, chkRivaluta.Checked)
        End If

        ' After the copy, a confirmation is shown and the dialog closes with DialogResult.OK for
        ' the caller to test.
        MsgBox("Profilo d'uso copiato correttamente.", vbInformation, My.Resources.Attenzione)

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pctRivalutaVent_Click(sender As Object, e As EventArgs) Handles pctRivalutaVent.Click

    End Sub
End Class
End Namespace
