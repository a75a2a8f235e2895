' Solar thermal plant editor shown in the plant tree (ctrLeZone_Centrali) and in the measures
' (ctrConfrontaIntervento). Written from its callers: it edits the name and the services
' (heating / hot water) of a cl_SolareTermico of the current building, found by GUIDImpianto.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione

Public Class ctrIntervento_SolareTermico
    Inherits UserControl

    Friend WithEvents txtNome As TextBox
    Friend WithEvents chkServoH As CheckBox
    Friend WithEvents chkServoW As CheckBox
    Friend WithEvents btnIG As Button

    Public Property Modificato As Boolean
    Public Property Sostituzione As Sostituzione
    ''' <summary>Empty: a new plant is made on Registra.</summary>
    Public Property GUIDImpianto As String = ""

    Public Event istanziaIG()

    Private pStato As String = "STATODIFATTO"
    Private pCarico As Boolean

    Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim lblNome As New Label With {.Text = "Nome", .Left = 10, .Top = 14, .Width = 80}
        txtNome = New TextBox With {.Left = 95, .Top = 10, .Width = 250}
        chkServoH = New CheckBox With {.Text = "Riscaldamento", .Left = 95, .Top = 40, .Width = 250}
        chkServoW = New CheckBox With {.Text = "Acqua calda sanitaria", .Left = 95, .Top = 65, .Width = 250}
        btnIG = New Button With {.Text = "Input grafico", .Left = 95, .Top = 95, .Width = 150}
        Me.Controls.AddRange(New Control() {lblNome, txtNome, chkServoH, chkServoW, btnIG})
        Me.BackColor = Drawing.Color.White
        Me.Size = New Drawing.Size(400, 130)
    End Sub

    Private Function Impianto() As cl_SolareTermico
        If String.IsNullOrEmpty(GUIDImpianto) Then Return Nothing
        Return ClGlobal.edificio.SolariTermici.Find(GUIDImpianto)
    End Function

    Public Sub New_Load(GUID_UI As String, Stato As String, Diagnosi As Boolean)
        On Error Resume Next
        pCarico = True
        pStato = Stato
        Dim st As cl_SolareTermico = Impianto()
        If st Is Nothing Then
            txtNome.Text = "Solare Termico" & (ClGlobal.edificio.SolariTermici.Count + 1).ToString
            chkServoH.Checked = False
            chkServoW.Checked = True
        Else
            txtNome.Text = st.Nome
            chkServoH.Checked = st.boolServoH
            chkServoW.Checked = st.boolServoW
        End If
        pCarico = False
        FlipModificato(False)
    End Sub

    Public Sub FlipModificato(Valore As Boolean)
        Modificato = Valore
    End Sub

    Public Function Controlla() As Boolean
        If txtNome.Text.Trim = "" Then
            MsgBox("Inserire il nome dell'impianto solare termico", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Public Function Registra() As Boolean
        If Not Controlla() Then Return False
        Dim st As cl_SolareTermico = Impianto()
        If st Is Nothing Then
            st = New cl_SolareTermico With {.Stato = pStato}
            ClGlobal.edificio.SolariTermici.Add(st)
            GUIDImpianto = st.GUID
        End If
        st.Nome = txtNome.Text.Trim
        st.boolServoH = chkServoH.Checked
        st.boolServoW = chkServoW.Checked
        If Sostituzione IsNot Nothing Then Sostituzione.GUIDSolareTermico = st.GUID
        FlipModificato(False)
        Return True
    End Function

    Private Sub Cambiato(sender As Object, e As EventArgs) Handles txtNome.TextChanged, chkServoH.CheckedChanged, chkServoW.CheckedChanged
        If Not pCarico Then FlipModificato(True)
    End Sub

    Private Sub btnIG_Click(sender As Object, e As EventArgs) Handles btnIG.Click
        RaiseEvent istanziaIG()
    End Sub

End Class
