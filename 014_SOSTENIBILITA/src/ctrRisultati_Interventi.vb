''' <summary>
''' Shows the current project's improvement works as a collapsible list and highlights the matching
''' building structures when a row is picked. New_Load fills the ListView from two sources: the five
''' envelope dictionaries in RisultatiAnte, and the post-intervention collections in RisultatiPost.
''' Each row's Tag holds either the intervention object or a GUID string, and the selection handler
''' uses that Tag to set Selezionata on structures in the global building and then raise Seleziona.
''' The constructor only sizes the control, so the list stays empty until New_Load is called. The
''' header's Toggle event expands or collapses the control.
''' </summary>
Public Class ctrRisultati_Interventi


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Effettuare le eventuali inizializzazioni, dopo la InitializeComponent().
        initForm()
    End Sub

    Private Sub initForm()
        ' The control starts collapsed to the header alone, which the Toggle handler recognises
        ' because the height is within 10 pixels of the header's.
        Me.Height = CtrRisultati_Header1.Height
    End Sub

    Sub New_Load()
        ' Any statement that fails is skipped and execution continues, so a missing collection
        ' yields a partial list instead of an exception.
        On Error Resume Next

        Dim int As Integer
        Dim myItem As ListViewItem
        Dim dizio As Generic.Dictionary(Of String, ProgettoSostenibilita.clSostenibilita_Intervento)
        Dim sezione As String
        Dim dizioItem As Generic.KeyValuePair(Of String, ProgettoSostenibilita.clSostenibilita_Intervento)
        Dim oIntervento As ProgettoSostenibilita.clSostenibilita_Intervento

        ' Repainting stays suspended from here until the EndUpdate at the end of this method.
        ListView1.BeginUpdate()
        ' Clearing first means each call rebuilds the list rather than appending duplicates.
        ListView1.Items.Clear()

        dizio = Nothing
        sezione = ""

        ' Each pass loads one envelope dictionary. Pass 1 is the only one whose entries can also
        ' produce shading rows.
        For int = 1 To 5
            Select Case int
                Case 1
                    dizio = frmMain.ilProgetto.RisultatiAnte.dizioSerramenti
                    sezione = ""

                Case 2
                    dizio = frmMain.ilProgetto.RisultatiAnte.dizioPareti
                    sezione = "Parete"

                Case 3
                    dizio = frmMain.ilProgetto.RisultatiAnte.dizioPavimenti
                    sezione = "Pavimento"

                Case 4
                    dizio = frmMain.ilProgetto.RisultatiAnte.dizioSoffitti
                    sezione = "Soffitto"

                Case 5
                    dizio = frmMain.ilProgetto.RisultatiAnte.dizioCoperture
                    sezione = "Copertura"
            End Select

            If dizio IsNot Nothing AndAlso dizio.Count > 0 Then

                For Each dizioItem In dizio
                    oIntervento = dizioItem.Value
                    myItem = New ListViewItem("")
                    ' Only entries with cappotto or pareteVentilata set get a row here. With both
                    ' set, isolamento "A" and ventilazione "B", the row reads "▪ Descrizione:
                    ' cappotto di A - ventilata B".
                    If oIntervento.cappotto Or oIntervento.pareteVentilata Then
                        sezione = oIntervento.Descrizione
                        If oIntervento.cappotto Then myItem.Text = sezione & String.Format(": cappotto di {0}", oIntervento.isolamento)
                        If oIntervento.pareteVentilata Then
                            If myItem.Text <> "" Then
                                myItem.Text &= " - ventilata " & oIntervento.ventilazione
                            Else
                                myItem.Text = sezione & " ventilata " & oIntervento.ventilazione
                            End If
                        End If
                        myItem.Text = "▪ " & myItem.Text
                        ListView1.Items.Add(myItem)
                        myItem.Tag = oIntervento
                    End If
                    ' The same ListViewItem is reused for the shading row, so its text is replaced
                    ' with description and schermatura_tipo.
                    If int = 1 Then
                        If oIntervento.schermatura Then
                            myItem.Text = "▪ " & oIntervento.Descrizione & ": " & oIntervento.schermatura_tipo
                            myItem.Tag = oIntervento
                            ListView1.Items.Add(myItem)
                        End If
                    End If
                Next dizioItem
            End If
        Next int

        ' When Sostenibilita_TipoIntervento is 0, every generator, PV panel, thermal panel and
        ' charging point is listed whatever its Stato. Otherwise generators need Stato above 0 and
        ' the others need Stato equal to 1.
        Dim renovation As Boolean = (frmMain.ilProgetto.Sostenibilita_TipoIntervento = 0)

        ' Post-intervention rows carry the GUID string as Tag, which the selection handler matches
        ' against structure GUIDs. Green roofs are listed unconditionally.
        For Each iTetto In frmMain.ilProgetto.RisultatiPost.TettiVerdi
            myItem = New ListViewItem("▪ " & iTetto.Nome & ": " & iTetto.DescrizioneVeloce)
            myItem.Tag = iTetto.GUID
            ListView1.Items.Add(myItem)
        Next

        For Each iGen In frmMain.ilProgetto.RisultatiPost.Generatori
            If iGen.Stato > 0 OrElse renovation Then
                myItem = New ListViewItem("▪ " & iGen.DescrizioneVeloce)
                myItem.Tag = iGen.GUID
                ListView1.Items.Add(myItem)
            End If
        Next
        For Each iPV In frmMain.ilProgetto.RisultatiPost.PannelliFv
            If iPV.Stato = 1 OrElse renovation Then
                myItem = New ListViewItem("▪ " & iPV.DescrizioneVeloce)
                myItem.Tag = iPV.GUID
                ListView1.Items.Add(myItem)
            End If
        Next
        For Each iPT In frmMain.ilProgetto.RisultatiPost.PannelliTh
            If iPT.Stato = 1 OrElse renovation Then
                myItem = New ListViewItem("▪ " & iPT.DescrizioneVeloce)
                myItem.Tag = iPT.GUID
                ListView1.Items.Add(myItem)
            End If
        Next
        For Each iCol In frmMain.ilProgetto.RisultatiPost.Colonnine
            If iCol.Stato = 1 OrElse renovation Then
                myItem = New ListViewItem("▪ Colonnine di ricarica di tipo " & iCol.DescrizioneVeloce)
                myItem.Tag = iCol.GUID
                ListView1.Items.Add(myItem)
            End If
        Next

        ' Lighting rows depend only on relamping, not on the intervention type.
        For Each iLight In frmMain.ilProgetto.RisultatiPost.Illuminazione
            If iLight.relamping Then
                myItem = New ListViewItem("▪ Impianto di illuminazione a " & iLight.DescrizioneVeloce)
                myItem.Tag = iLight.GUID
                ListView1.Items.Add(myItem)
            End If
        Next

        ' The single column spans the list width minus the vertical scrollbar and a 24-pixel
        ' margin.
        ListView1.Columns(0).Width = ListView1.Width - SystemInformation.VerticalScrollBarWidth - 24
        ListView1.EndUpdate()
    End Sub

    Private Sub RicalcolaLayout()
        Dim numElementi As Integer = ListView1.Items.Count
        ' The height allows 20 pixels per row, capped at 20 rows and never below 300. For example,
        ' 5 items give 300 and 30 items give 400.
        If numElementi > 20 Then numElementi = 20
        ListView1.BeginUpdate()
        ListView1.Height = Math.Max(300, numElementi * 20)
        ListView1.EndUpdate()
        Me.Height = ListView1.Height + CtrRisultati_Header1.Height
    End Sub
    Private Sub CtrRisultati_Header1_Toggle(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrRisultati_Header1.Toggle
        On Error Resume Next

        ' A height no more than 10 above the header counts as collapsed, so this branch expands
        ' and sizes from the item count. Otherwise the control shrinks to a fixed 29 pixels.
        If Me.Height <= CtrRisultati_Header1.Height + 10 Then
            Me.Height = ListView1.Height + CtrRisultati_Header1.Height
            RicalcolaLayout()
        Else
            Me.Height = 29
        End If

        ' This uses a 1-pixel margin, unlike the 24 used when loading.
        ListView1.Columns(0).Width = ListView1.Width - SystemInformation.VerticalScrollBarWidth - 1
    End Sub
    ''' <summary>
    ''' Raised after the Selezionata flags have been updated, so handlers see the new selection.
    ''' </summary>
    Public Event Seleziona(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        On Error Resume Next

        If ListView1.SelectedItems.Count = 0 Then Exit Sub

        Dim tagItem As Object = ListView1.SelectedItems(0).Tag
        Dim tmpStruttura As TERMOLOG.Archivi.ElementiGrafici.Struttura

        ' Both branches clear Selezionata on every structure of every level before setting
        ' matches, so only the current row's structures stay highlighted.
        With TERMOLOG.Archivi.ClGlobal.edificio

            Select Case True
                Case TypeOf tagItem Is ProgettoSostenibilita.clSostenibilita_Intervento
                    Dim oIntervento As ProgettoSostenibilita.clSostenibilita_Intervento = tagItem
                    Dim dizionario As String = oIntervento.dizionario
                    Dim idDb As Integer = oIntervento.IdDb
                    Dim tipoStruttura As Integer = oIntervento.TipoStruttura

                    ' An intervention with an empty dizionario leaves all flags as they were and
                    ' exits before Seleziona is raised.
                    If dizionario = "" Then Exit Sub

                    For n1 As Integer = 0 To .Livelli.Count - 1
                        For n2 As Integer = 0 To .Livelli(n1).Strutture.Count - 1
                            tmpStruttura = .Livelli(n1).Strutture(n2)
                            tmpStruttura.Grafica.Selezionata = False
                            With tmpStruttura
                                ' A structure matches only when its Tipo, idDb and
                                ' Proprietà.Dizionario all equal the intervention's values.
                                If .Tipo = tipoStruttura Then
                                    If .idDb = idDb Then
                                        If .Proprietà.Dizionario = dizionario Then
                                            tmpStruttura.Grafica.Selezionata = True
                                        End If
                                    End If
                                End If
                            End With
                        Next n2
                    Next n1
                ' GUID tags come from the RisultatiPost rows, and any structure with an equal GUID
                ' is highlighted.
                Case TypeOf tagItem Is String
                    Dim oGuid As String = tagItem.ToString

                    For n1 As Integer = 0 To .Livelli.Count - 1
                        For n2 As Integer = 0 To .Livelli(n1).Strutture.Count - 1
                            tmpStruttura = .Livelli(n1).Strutture(n2)
                            tmpStruttura.Grafica.Selezionata = False
                            If tmpStruttura.GUID = oGuid Then
                                tmpStruttura.Grafica.Selezionata = True
                            End If
                        Next n2
                    Next n1
            End Select


        End With
        ' This is also raised when the Tag is neither type, in which case no flags have changed.
        RaiseEvent Seleziona(Me, New EventArgs)

    End Sub


    Private Sub CtrRisultati_Header1_Load(sender As Object, e As EventArgs) Handles CtrRisultati_Header1.Load

    End Sub
End Class
