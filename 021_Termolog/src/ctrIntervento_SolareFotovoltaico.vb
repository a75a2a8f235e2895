' Photovoltaic plant editor shown in the plant tree (ctrLeZone_Centrali) and in the measures
' (ctrConfrontaIntervento). Written from its callers: it edits the name and the state
' of a cl_SolareFotovoltaico of the current building, found by GUIDImpianto; the plant's design
' data stay in its own file (getNameFileSolare).
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione

Public Class ctrIntervento_SolareFotovoltaico
    Inherits UserControl

    Friend WithEvents txtNome As TextBox
    Friend WithEvents cmbStatoImpianto As ComboBox
    Friend WithEvents btnIG As Button

    Public Property Modificato As Boolean
    Public Property Sostituzione As Sostituzione
    ''' <summary>Empty: a new plant is made on Registra.</summary>
    Public Property GUIDImpianto As String = ""

    Public Event istanziaIG()
    Public Event cambiatoBatteria(ByVal numero As Integer)
    Public Event CreaImpiantoCompleto(ByVal ListaImpiantiDaCompletare As List(Of cl_SolareFotovoltaico))

    Private pStato As String = "STATODIFATTO"
    Private pGUID_UI As String = ""
    Private pCarico As Boolean

    Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim lblNome As New Label With {.Text = "Nome", .Left = 10, .Top = 14, .Width = 80}
        txtNome = New TextBox With {.Left = 95, .Top = 10, .Width = 250}
        Dim lblStato As New Label With {.Text = "Impianto", .Left = 10, .Top = 44, .Width = 80}
        cmbStatoImpianto = New ComboBox With {.Left = 95, .Top = 40, .Width = 150, .DropDownStyle = ComboBoxStyle.DropDownList}
        cmbStatoImpianto.Items.AddRange(New Object() {"Nuovo", "Esistente", "Conservato"})
        btnIG = New Button With {.Text = "Input grafico", .Left = 95, .Top = 70, .Width = 150}
        Me.Controls.AddRange(New Control() {lblNome, txtNome, lblStato, cmbStatoImpianto, btnIG})
        Me.BackColor = Drawing.Color.White
        Me.Size = New Drawing.Size(400, 105)
    End Sub

    Private Function Impianto() As cl_SolareFotovoltaico
        If String.IsNullOrEmpty(GUIDImpianto) Then Return Nothing
        Return ClGlobal.edificio.SolariFotovoltaici.Find(GUIDImpianto)
    End Function

    Public ReadOnly Property Nome As String
        Get
            Return txtNome.Text.Trim
        End Get
    End Property

    ''' <summary>True when the plant's last results give a battery power.</summary>
    Public ReadOnly Property haBatteria As Boolean
        Get
            Dim sf As cl_SolareFotovoltaico = Impianto()
            Return sf IsNot Nothing AndAlso sf.out IsNot Nothing AndAlso sf.out.PnpBatt > 0
        End Get
    End Property

    ''' <summary>The design data file of the plant shown (copied to the plants made from it).</summary>
    Public Function getNameFileSolare() As String
        Dim sf As cl_SolareFotovoltaico = Impianto()
        If sf Is Nothing Then Return ""
        Return sf.nomeFileSlrY(ClGlobal.folderTemp)
    End Function

    Public Sub New_Load(GUID_UI As String, Stato As String, Diagnosi As Boolean)
        On Error Resume Next
        pCarico = True
        pStato = Stato
        pGUID_UI = GUID_UI
        Dim sf As cl_SolareFotovoltaico = Impianto()
        If sf Is Nothing Then
            txtNome.Text = cl_SolareFotovoltaico.CreaNome_Default(ClGlobal.edificio.SolariFotovoltaici.Count)
            cmbStatoImpianto.SelectedIndex = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo
        Else
            txtNome.Text = sf.Nome
            cmbStatoImpianto.SelectedIndex = Math.Max(0, CInt(sf.StatoImpianto))
        End If
        pCarico = False
        FlipModificato(False)
    End Sub

    Public Sub FlipModificato(Valore As Boolean)
        Modificato = Valore
    End Sub

    Public Function Controlla() As Boolean
        If txtNome.Text.Trim = "" Then
            MsgBox("Inserire il nome dell'impianto fotovoltaico", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Public Function Registra() As Boolean
        If Not Controlla() Then Return False
        Dim sf As cl_SolareFotovoltaico = Impianto()
        If sf Is Nothing Then
            sf = New cl_SolareFotovoltaico With {.Stato = pStato}
            ' Made from one housing unit: it serves that unit only.
            If pGUID_UI <> "" AndAlso pGUID_UI <> ClGlobal.edificio.GUID Then
                sf.SelezioneUI = cl_SolareFotovoltaico.E_SEL_UI.Selezione
                sf.listGUID_UI.Add(pGUID_UI)
            End If
            ClGlobal.edificio.SolariFotovoltaici.Add(sf)
            GUIDImpianto = sf.GUID
        End If
        sf.Nome = txtNome.Text.Trim
        sf.StatoImpianto = CType(cmbStatoImpianto.SelectedIndex, cl_SolareFotovoltaico.E_STATO_IMPIANTO)
        If Sostituzione IsNot Nothing Then Sostituzione.GUIDSolareFoto = sf.GUID
        FlipModificato(False)
        Return True
    End Function

    Private Sub Cambiato(sender As Object, e As EventArgs) Handles txtNome.TextChanged, cmbStatoImpianto.SelectedIndexChanged
        If Not pCarico Then FlipModificato(True)
    End Sub

    Private Sub btnIG_Click(sender As Object, e As EventArgs) Handles btnIG.Click
        RaiseEvent istanziaIG()
    End Sub

End Class
