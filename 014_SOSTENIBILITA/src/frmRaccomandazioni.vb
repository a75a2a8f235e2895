' Lists the recommendation areas of the current project as tree nodes and loads the chosen area
' into the embedded recommendations control. New_Load rebuilds one node per distinct Ambito found
' in frmMain.ilProgetto.Raccomandazioni, then selects the node for the public Ambito field. A
' selection change saves the control's pending edits before pointing it at the new area. Closing
' the form also saves pending edits, and the control's Aggiorna event rebuilds the tree.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Programma
Imports SOSTENIBILITA.ProgettoSostenibilita

Public Class frmRaccomandazioni
    Public Ambito As clSostenibilita_Raccomandazione.E_AMBITO


#Region "Inizializzazione"
    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    Private Sub initForm()
        CtrRaccomandazioni1.Indietro = False

        helper.advTree_SistemaColori(AdvTree1, True, True, 3)
        AdvTree1.Font = fontNuovo
    End Sub

    Public Sub New_Load()
        On Error Resume Next

        AdvTree1.SelectedNode = Nothing
        AdvTree1.BeginUpdate()
        AdvTree1.Nodes.Clear()

        For Each a As clSostenibilita_Raccomandazione In frmMain.ilProgetto.Raccomandazioni
            ' The key is "rac_" plus the area's integer value, so an area of 2 gives "rac_2" and
            ' one node serves every recommendation sharing that area.
            Dim k As String = "rac_" & CInt(a.Ambito).ToString
            Dim n As Node = AdvTree1.FindNodeByName(k)
            If n Is Nothing Then
                Dim t As New Node(a.AmbitoString)
                t.Name = k
                t.Image = My.Resources.Resources.generica_TV_2
                AdvTree1.Nodes.Add(t)
                t.Tag = CInt(a.Ambito)
                n = t
            End If
        Next
        AdvTree1.EndUpdate()
        ' Ambito must be set before loading; if no recommendation has that area, nothing is
        ' selected.
        AdvTree1.SelectedNode = AdvTree1.FindNodeByName("rac_" & CInt(Ambito).ToString)
    End Sub

#End Region

#Region "Gestione"
    Private Sub frmRaccomandazioni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        New_Load()
    End Sub

    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        If e.Node Is Nothing Then Exit Sub

        ' Edits to the area being left are saved first, otherwise the reload below would discard
        ' them.
        If Not CtrRaccomandazioni1.raccomandazioni Is Nothing Then
            If CtrRaccomandazioni1.Modificato Then
                CtrRaccomandazioni1.Registra()
            End If
        End If

        Dim s As Integer = CInt(e.Node.Tag)
        CtrRaccomandazioni1.Ambito = CType(s, clSostenibilita_Raccomandazione.E_AMBITO)
        CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
        CtrRaccomandazioni1.New_Load()
    End Sub


    Private Sub frmRaccomandazioni_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        If Not CtrRaccomandazioni1.raccomandazioni Is Nothing Then
            If CtrRaccomandazioni1.Modificato Then
                CtrRaccomandazioni1.Registra()
            End If
        End If
    End Sub

    Private Sub CtrRaccomandazioni1_Aggiorna(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrRaccomandazioni1.Aggiorna
        New_Load()
    End Sub

#End Region

End Class
