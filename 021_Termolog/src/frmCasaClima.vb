''' <summary>
''' Dialog for picking the building or one of its units and setting its number of people before a
''' CasaClima export. initForm fills the combo on Load and preselects an entry. Each selection
''' change writes the spinner value back to the entry tracked by oldGUID, loads the newly chosen
''' entry, and tags the spinner "A" for the building or "B" for a unit. On OK, Esporta writes the
''' current value according to that tag and stores the chosen GUID in GUID_UI. Entries are
''' identified by their InfoAggiuntiva GUID, and the building is the entry matching edificio.GUID.
''' </summary>
Public Class frmCasaClima
    ''' <summary>
    ''' Read on load to preselect an entry, and set to the chosen entry when OK is pressed.
    ''' </summary>
    Public Property GUID_UI As String

    ''' <summary>
    ''' Stays empty until the first selection, so the first SelectedIndexChanged writes nothing
    ''' back.
    ''' </summary>
    Dim oldGUID As String = ""
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.Text = "Esportazione CasaClima Open - Agenzia CasaClima® (KlimaHaus)"
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Esporta()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Values already written back during selection changes stay in the building data even
        ' after Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub initForm()
        On Error Resume Next

        Archivi.ClGlobal.edificio.CaricaInCombo_Certificazione_Riscaldamento_2013(Archivi.ClGlobal.prog, cmbUI, Archivi.ClGlobal.prog.SuperBonus)

        ' With SuperBonus set, the combo is locked on its last item.
        If Archivi.ClGlobal.prog.SuperBonus = True Then
            cmbUI.Enabled = False
            cmbUI.SelectedIndex = cmbUI.Items.Count - 1
        Else
            If GUID_UI <> "" Then
                For i = 0 To cmbUI.Items.Count - 1
                    If CType(cmbUI.Items(i), Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva = GUID_UI Then
                        cmbUI.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
        End If

        ' Falls back to the first item when GUID_UI is empty or matches no entry; setting the
        ' index raises SelectedIndexChanged, which loads the spinner.
        If cmbUI.SelectedIndex = -1 Then cmbUI.SelectedIndex = 0


    End Sub
    Private Sub Esporta()
        On Error Resume Next

        Dim guid As String = CType(cmbUI.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        GUID_UI = guid
        ' The tag was set by the last selection change: "A" writes to the building, and anything
        ' else writes to the unit found by the GUID.
        If NumericUpDown1.Tag = "A" Then
            Archivi.ClGlobal.edificio.NumeroPersone = NumericUpDown1.Value
        Else
            Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(guid).NumeroPersone = NumericUpDown1.Value
        End If

    End Sub

    Private Sub frmCasaClima_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        initForm()
    End Sub

    ''' <summary>
    ''' Before loading the new selection, the spinner value goes back into the previously selected
    ''' unit or building.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next

        'Salvo nell'ui corrente
        If oldGUID <> "" Then
            If oldGUID <> Archivi.ClGlobal.edificio.GUID Then
                Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(oldGUID).NumeroPersone = NumericUpDown1.Value
            Else
                Archivi.ClGlobal.edificio.NumeroPersone = NumericUpDown1.Value
            End If
        End If

        Dim GUID As String = CType(cmbUI.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        Dim dato As Integer = 0
        If GUID = Archivi.ClGlobal.edificio.GUID Then
            dato = Archivi.ClGlobal.edificio.NumeroPersone
            NumericUpDown1.Tag = "A"
        Else
            dato = Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(GUID).NumeroPersone
            NumericUpDown1.Tag = "B"
        End If

        NumericUpDown1.Enabled = True
        NumericUpDown1.Value = dato
        ' Stored after the load so that the next selection change knows where to save the spinner
        ' value.
        oldGUID = GUID

    End Sub
End Class
