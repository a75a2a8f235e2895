' Edits Sostituzione.NumeroColonnine through the txtUI spinner. New_Load fills the unit-count
' labels, shows them only when DataDIA_Legge178_2020 is set, then calls Mostra to load the stored
' count. Registra writes the count back, and each spinner change raises NrColonnineChanged.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione

Public Class ctrIntervento_Colonnine

    Public Property Modificato As Boolean
    Public Property Sostituzione As Sostituzione
    Event NrColonnineChanged(ByVal nrColonnine As Integer)


    Sub New()
        InitializeComponent()
        InitForm()
    End Sub
    Private Sub txtUI_ValueChanged(sender As Object, e As EventArgs) Handles txtUI.ValueChanged
        RaiseEvent NrColonnineChanged(txtUI.Value)
    End Sub
    Private Sub InitForm()

    End Sub

    Public Sub New_Load()
        lblUI.Text = ClGlobal.edificio.UnitàImmobiliari.Count
        lblUItip.Text = String.Format("Incentivabili max {0} colonnine", ClGlobal.edificio.UnitàImmobiliari.Count)

        Dim Legge178_2020 As Boolean = ClGlobal.prog.DataDIA_Legge178_2020
        Label1.Visible = Legge178_2020
        lblUI.Visible = Legge178_2020
        lblUItip.Visible = Legge178_2020

        Mostra()
    End Sub

    Private Sub Mostra()
        ' Sostituzione must be assigned before New_Load reaches this line. A stored count of 0 or
        ' less displays as 1, so calling Registra after loading such a value saves 1.
        txtUI.Value = IIf(Sostituzione.NumeroColonnine <= 0, 1, Sostituzione.NumeroColonnine)
    End Sub

    Public Sub Registra()
        Sostituzione.NumeroColonnine = txtUI.Value
    End Sub

    Public Function Controlla() As Boolean
        Return True
    End Function


End Class
