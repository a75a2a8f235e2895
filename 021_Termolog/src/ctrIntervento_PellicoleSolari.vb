' A user control for editing a solar film measure held in the Sostituzione property: its g-value
' settings and which windows it covers. The constructor lists the windows from
' clGlobal.prog.IstanzaProprieta.ListaFinestre. The host sets Sostituzione, calls New_Load to fill
' the screen and calls Registra to write it back. Ticking the "all" box or a window raises
' SimulaIntervento and sets Modificato, and CalcolaIntervento gives the chosen window ids.
Imports System.Windows
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Certificazione

Public Class ctrIntervento_PellicoleSolari
#Region "Eventi"
    Public Event SimulaIntervento(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "Proprieta"
    Public Property Modificato As Boolean
    Public Property Sostituzione As Archivi.Certificazione.Sostituzione

#End Region


#Region "inizializza"
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

#End Region

#Region "Eventi schermo"


#Region "Pellicole"
    Private Sub chkSmorzamentoPellicole_CheckedChanged(sender As Object, e As EventArgs) Handles chkSmorzamentoPellicole.CheckedChanged

        txtSmorzamentoPellicole.Enabled = chkSmorzamentoPellicole.Checked
        ' The fixed g-value box follows chkFissoPellicole and is refreshed here too, so both boxes
        ' update whenever the damping choice changes.
        txtgglnPellicole.Enabled = chkFissoPellicole.Checked

    End Sub

    Private Sub chkPellicoleTutte_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPellicoleTutte.CheckedChanged
        On Error Resume Next

        RaiseEvent SimulaIntervento(Me, New EventArgs())

        ' The window list is hidden while the measure covers every window.
        ListViewSerramentiPellicole.Visible = Not chkPellicoleTutte.Checked

        Modificato = True

    End Sub

    Private Sub ListViewSerramentiPellicole_ItemChecked(sender As System.Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewSerramentiPellicole.ItemChecked
        On Error Resume Next


        ' While every window is covered, single ticks do not change the extent, so no simulation
        ' is raised. This also silences the ticks New_Load sets when "all" is on.
        If chkPellicoleTutte.Checked Then Exit Sub

        RaiseEvent SimulaIntervento(Me, New EventArgs())

        Modificato = True
    End Sub


#End Region

#End Region

#Region "Procedure e funzioni"
    Private Sub InitForm()
        On Error Resume Next

        'pellicole
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtSmorzamentoPellicole, 100, 1, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtgglnPellicole, 1, 3, 0)

        With ListViewSerramentiPellicole
            .View = View.Details
            .LabelEdit = False
            .AllowColumnReorder = False
            .CheckBoxes = True
            .FullRowSelect = True
            .GridLines = True
            .Sorting = Windows.Forms.SortOrder.Ascending
            .HeaderStyle = Windows.Forms.ColumnHeaderStyle.None

            .Columns.Clear()
            ' The first column takes the control width less 120 pixels and the scrollbar width.
            ' The second is 100 pixels wide.
            .Columns.Add("Serramento", .Width - 120 - SystemInformation.VerticalScrollBarWidth, Windows.Forms.HorizontalAlignment.Left)
            .Columns.Add("U [W/mK]", 100, Windows.Forms.HorizontalAlignment.Right)

            .Items.Clear()

        End With

        PanelPellicole_Estensione.Visible = True

        ' Items were just cleared, so this branch always runs.
        If ListViewSerramentiPellicole.Items.Count = 0 Then
            With clGlobal.prog.IstanzaProprieta
                For Each v In .ListaFinestre
                    Dim element As New ListViewItem(v.Nome)
                    ' Tag keeps the window id that CalcolaIntervento returns. Name keeps the
                    ' structure GUID that New_Load and Registra store in Estensione.
                    element.Tag = v.id
                    element.Name = v.GUIDStruttura
                    element.SubItems.Add(v.U.ToString("N3") + " W/mK" + vbTab)
                    ListViewSerramentiPellicole.Items.Add(element)
                    element = Nothing
                Next
            End With
        End If


    End Sub

    Public Sub New_Load()
        On Error Resume Next


        'Pellicole
        chkSmorzamentoPellicole.Checked = Not Sostituzione.Pellicola.Ggln_Fisso
        ' Both boxes come from Ggln_Fisso, so exactly one of them is ticked.
        chkFissoPellicole.Checked = (Sostituzione.Pellicola.Ggln_Fisso = True)
        txtSmorzamentoPellicole.Value = Sostituzione.Pellicola.Ggln_Percentuale
        txtgglnPellicole.Value = Sostituzione.Pellicola.Ggln


        ' A missing Estensione list counts as "all windows".
        chkPellicoleTutte.Checked = Sostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto OrElse Sostituzione.Estensione Is Nothing
        ListViewSerramentiPellicole.Visible = Not chkPellicoleTutte.Checked

        For Each v As ListViewItem In ListViewSerramentiPellicole.Items
            ' For example, Estensione {"A","C"} ticks only the items whose Name is A or C.
            v.Checked = chkPellicoleTutte.Checked OrElse (Not Sostituzione.Estensione Is Nothing AndAlso Sostituzione.Estensione.Contains(v.Name))
        Next

    End Sub

    Private Sub Mostra()


    End Sub

    Public Sub Registra()
        On Error Resume Next


        Sostituzione.Pellicola.Ggln_Fisso = chkFissoPellicole.Checked
        Sostituzione.Pellicola.Ggln_Percentuale = txtSmorzamentoPellicole.Value
        Sostituzione.Pellicola.Ggln = txtgglnPellicole.Value

        ' No ticked window is saved as Tutto. For example, with "all" off and zero items ticked,
        ' Estensione becomes Nothing rather than an empty list.
        Sostituzione.EstensioneIntervento = IIf(chkPellicoleTutte.Checked OrElse ListViewSerramentiPellicole.CheckedItems.Count = 0, Sostituzione.E_AZIONE_INTERVENTO.Tutto, Sostituzione.E_AZIONE_INTERVENTO.Selezione)
        If Sostituzione.EstensioneIntervento = Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
            Sostituzione.Estensione = Nothing
        Else
            Sostituzione.Estensione = New List(Of String)
            For Each v As ListViewItem In ListViewSerramentiPellicole.CheckedItems
                Sostituzione.Estensione.Add(v.Name)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Returns Nothing when the measure covers all windows or none is ticked. Otherwise it returns
    ''' the ids kept in each ticked item's Tag.
    ''' </summary>
    Public Function CalcolaIntervento() As List(Of Integer)
        'calcola l'estensione dell'intervento sui serramenti



        On Error Resume Next

        Dim estensione As List(Of Integer) = Nothing

        If Not chkPellicoleTutte.Checked AndAlso ListViewSerramentiPellicole.CheckedItems.Count > 0 Then
            estensione = New List(Of Integer)
            For Each v As ListViewItem In ListViewSerramentiPellicole.CheckedItems
                ' Tag is an Object holding the window id, so it is converted to Integer as it is
                ' added.
                estensione.Add(v.Tag)
            Next
        End If


        Return estensione

    End Function


    Public Function Controlla() As Boolean
        ' No input is ever rejected.
        Return True
    End Function

#End Region


End Class
