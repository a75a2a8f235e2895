' Dialog that collects the settings for a new storage tank and hands them back to the caller
' through public properties. The tank can be one of three kinds: tied to a heating plant
' (Centrale), a system compensator (Compensatore), or tied to one generator of a plant (Puffer).
' On load, Mostra fills both plant combo boxes. Changing the plant in cmbCentrale makes
' MostraGeneratori reload the generator list. OK validates the choice against the building's
' existing storages and generators, then sets Tipo, GUIDcentrale and idgeneratore before closing
' with DialogResult.OK. Callers may set GUIDcentrale and GUIDGeneratore before showing the form to
' preselect items.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi

Public Class frmNuovoAccumulo
    Inherits RensaTra.LogicalForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property Tipo() As cl_Accumulo.E_TIPO

    Public Property GUIDAccumulo() As String

    ''' <summary>
    ''' Set to -1 for Centrale and Compensatore. For Puffer it is the selected position in
    ''' cmbGeneratore, not a database key.
    ''' </summary>
    Public Property idgeneratore() As Integer
    ''' <summary>
    ''' Read by Mostra to preselect a plant, so it must be set before Load. OK overwrites it, and
    ''' sets it to an empty string for Compensatore.
    ''' </summary>
    Public Property GUIDcentrale() As String
    ''' <summary>
    ''' Only read by MostraGeneratori to preselect a generator by GUID_XML; this form never writes
    ''' it.
    ''' </summary>
    Public Property GUIDGeneratore() As String

    Public Property UsatoDaPannelloSolareTermico As Boolean

    ''' <summary>
    ''' Errors in this handler show their message and leave the dialog open; each validation failure must
    ''' show its message and Exit Sub so the dialog stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Integer
        On Error GoTo ErroreOK
        ' Assigned before any validation, so it keeps this value even when OK fails and the dialog
        ' stays open.
        Me.UsatoDaPannelloSolareTermico = Me.RadioButton3.Checked
        If Me.RadioButtonAccCentrale.Checked Then
            Me.Tipo = cl_Accumulo.E_TIPO.Centrale
            If Me.cmbCentrale2.SelectedIndex <> -1 Then
                Dim c As cl_CentraleTermica = Me.cmbCentrale2.SelectedItem
                ' Every storage of the building is scanned. Only another Centrale-type storage on
                ' the same plant blocks the new one; Puffer storages on that plant do not.
                For i = 0 To ClGlobal.edificio.Accumuli.Count - 1
                    If ClGlobal.edificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.Centrale Then
                        If ClGlobal.edificio.Accumuli(i).GUIDCentrale = c.GUID Then
                            MsgBox("E' già presente un accumulo per la centrale: " & c.Nome, MsgBoxStyle.Information, My.Resources.Attenzione)
                            Exit Sub

                        End If
                    End If
                Next
                Me.GUIDcentrale = c.GUID
                Me.idgeneratore = -1
            Else
                MsgBox(My.Resources.Devi_selezionare_la_centrale, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If


        Else
            If Me.RadioButtonAccSistema.Checked Then
                ' A compensator needs neither a plant nor a generator, so no validation runs for
                ' it.
                Me.Tipo = cl_Accumulo.E_TIPO.Compensatore
                Me.idgeneratore = -1
                Me.GUIDcentrale = ""

            Else
                ' Tipo is set before the checks below, so it stays Puffer even if one of them
                ' fails.
                Me.Tipo = cl_Accumulo.E_TIPO.Puffer
                If Me.cmbCentrale.SelectedIndex <> -1 And Me.cmbGeneratore.SelectedIndex <> -1 Then

                    Dim c As cl_CentraleTermica = Me.cmbCentrale.SelectedItem
                    ' The plant's generators are loaded from the project inputs only if they have
                    ' not been loaded already.
                    If c.generatori_XML Is Nothing Then
                        c.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
                    End If
                    ' The loop stops at the first electric generator anywhere in the plant, even
                    ' one other than the selected generator. That check can refuse the tank before
                    ' the selected generator is reached.
                    For Each g As clGeneratoreBase_XML In c.generatori_XML
                        If TypeOf (g) Is clGeneratore_EnergiaElettrica Then
                            MsgBox(My.Resources.Un_accumulo_non_può_essere_col, MsgBoxStyle.Information, My.Resources.Attenzione)
                            Exit Sub
                        Else
                            If DirectCast(Me.cmbGeneratore.SelectedItem, clGeneratore_DB).GUID_XML = g.GUID_XML Then
                                ' The matching generator is reloaded from its XML so that
                                ' boolHoAccumulo_2013 reflects the saved data.
                                g.CaricaDaXML(g.GUID_XML, g.GUID_appartenenza)
                                If g.boolHoAccumulo_2013 Then
                                    MsgBox(String.Format("Il generatore {0} ha già un accumulo", g.NomeGeneratore), MsgBoxStyle.Information, My.Resources.Attenzione)
                                    Exit Sub
                                End If

                            End If

                        End If
                    Next
                    Me.GUIDcentrale = c.GUID
                    ' This index only matches a generator while cmbGeneratore keeps the order in
                    ' which MostraGeneratori added the items.
                    Me.idgeneratore = Me.cmbGeneratore.SelectedIndex
                Else
                    MsgBox(My.Resources.Devi_selezionare_la_centrale_e, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit Sub
                End If
            End If
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        Exit Sub
ErroreOK:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The per-generator plant and generator combos are enabled only while that option is checked.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAccGen.CheckedChanged
        On Error Resume Next
        Me.Label1.Enabled = Me.RadioButtonAccGen.Checked
        Me.Label2.Enabled = Me.RadioButtonAccGen.Checked
        Me.cmbGeneratore.Enabled = Me.RadioButtonAccGen.Checked
        Me.cmbCentrale.Enabled = Me.RadioButtonAccGen.Checked
    End Sub
    ''' <summary>
    ''' Lists only plants whose Stato is STATODIFATTO. Plants that serve cooling are skipped when
    ''' the project marks the building as having no cooling plant. Setting cmbCentrale.SelectedIndex
    ''' raises SelectedIndexChanged, so the generator list is filled as a side effect.
    ''' </summary>
    Private Sub Mostra()
        Dim Centrali As cl_CollezioneCentraleTermica
        Dim i As Integer
        On Error Resume Next
        Me.cmbCentrale.BeginUpdate()
        Centrali = ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
        For i = 0 To Centrali.Count - 1
            If Centrali(i).Stato = "STATODIFATTO" Then
                If Centrali(i).Serve_C And ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then Continue For
                Me.cmbCentrale.Items.Add(Centrali(i))
                Me.cmbCentrale2.Items.Add(Centrali(i))
                ' Selects the item just added. For example, if the third plant added matches,
                ' Count - 1 gives index 2.
                If Me.GUIDcentrale <> "" AndAlso Centrali(i).GUID = Me.GUIDcentrale Then
                    Me.cmbCentrale.SelectedIndex = Me.cmbCentrale.Items.Count - 1
                    Me.cmbCentrale2.SelectedIndex = Me.cmbCentrale2.Items.Count - 1
                End If
            End If

        Next
        Me.cmbCentrale.DisplayMember = "Text"
        Me.cmbCentrale.EndUpdate()
        ' Without a preselected match, the first plant is chosen by default.
        If Me.cmbCentrale.SelectedIndex = -1 Then Me.cmbCentrale.SelectedIndex = 0

        Me.cmbCentrale2.DisplayMember = "Text"
        Me.cmbCentrale2.EndUpdate()
        If Me.cmbCentrale2.SelectedIndex = -1 Then Me.cmbCentrale2.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Rebuilds the generator list from the database for whichever plant cmbCentrale currently
    ''' shows. The list is cleared first so generators of the previous plant do not remain.
    ''' </summary>
    Private Sub MostraGeneratori()
        Dim GeneratoriCollection As clCollezioneGeneratore_DB
        Dim GeneratoreCorrente As clGeneratore_DB
        Dim GUIDCentraleSelezionata As String
        Dim c As cl_CentraleTermica
        On Error Resume Next

        c = DirectCast(Me.cmbCentrale.SelectedItem, cl_CentraleTermica)
        GUIDCentraleSelezionata = c.GUID
        Me.cmbGeneratore.BeginUpdate()
        Me.cmbGeneratore.Items.Clear()
        GeneratoriCollection = New clCollezioneGeneratore_DB(ClGlobal.folderTemp, GUIDCentraleSelezionata)
        GeneratoriCollection.RetrieveFromDB_2013(ClGlobal.prog, Nothing)
        If GeneratoriCollection.Count > 0 Then

            For Each GeneratoreCorrente In GeneratoriCollection
                Me.cmbGeneratore.Items.Add(GeneratoreCorrente)
                ' Preselects the generator whose GUID_XML equals GUIDGeneratore, which is how an
                ' existing choice is restored.
                If Me.GUIDGeneratore <> "" AndAlso GeneratoreCorrente.GUID_XML = Me.GUIDGeneratore Then Me.cmbGeneratore.SelectedIndex = Me.cmbGeneratore.Items.Count - 1
            Next

        End If
        Me.cmbGeneratore.DisplayMember = "Text"
        Me.cmbGeneratore.EndUpdate()
        ' Without a match, the first generator is selected by default.
        If Me.cmbGeneratore.SelectedIndex = -1 Then Me.cmbGeneratore.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Keeps the generator list in step with the selected plant.
    ''' </summary>
    Private Sub cmbCentrale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCentrale.SelectedIndexChanged
        Me.MostraGeneratori()
    End Sub

    Private Sub frmNuovoAccumulo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Mostra()
    End Sub

    ''' <summary>
    ''' cmbCentrale2 is used only for a Centrale-type storage, so it is enabled only while that
    ''' option is checked.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAccCentrale.CheckedChanged
        Me.Label4.Enabled = Me.RadioButtonAccCentrale.Checked
        Me.cmbCentrale2.Enabled = Me.RadioButtonAccCentrale.Checked
    End Sub
End Class
