' A user control for editing data about the generator being replaced: whether the generator is
' part of the intervention, the category of the replaced unit and its nominal power. init binds
' one generator instance, and optionally a second one, then fills the fields from the first.
' RegistraGeneratore copies the fields back into both instances. A DataChangeListener watches the
' panel, and the Modificato property reports its IsDataChanged result. The listener is suspended
' while the code fills fields and reset after init and after saving.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra.HelperUserControl.HelperTextBox
Imports RensaTra.Controlli

Public Class ctrGEN_DatiIntervento

#Region "Variabili"
    Public istanzaGeneratore As clGeneratoreBase_XML
    Public istanzaGeneratoreRev As clGeneratoreBase_XML
#End Region

#Region "Eventi Change"
    Private WithEvents dataListener As DataChangeListener
    Public ReadOnly Property Modificato As Boolean 
        Get
            ' The listener is only created outside design mode, so in the designer this property
            ' returns False.
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Init del controllo
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        If Not Me.DesignMode Then
            dataListener = New DataChangeListener
            dataListener.RegistraControllo(Me.ExpandablePanel_DatiIntervento)
            ' Filling the category list runs while the listener is suspended, and the listener is
            ' reactivated at the end.
            dataListener.SospendiListener()
            RibbonControl.initExpandable(Me.ExpandablePanel_DatiIntervento, True, False, True)
            InitNumericTextbox(txtPn, Single.MaxValue, 2, 0)
            txtCategoria.Items.Clear()
            txtCategoria.Items.Add("Caldaia standard")
            txtCategoria.Items.Add("Caldaia a bassa temperatura")
            txtCategoria.Items.Add("Caldaia a condensazione e gas")
            txtCategoria.Items.Add("Caldaia a condensazione e gasolio")
            txtCategoria.Items.Add("Pompa di calore anche con sonda geotermica")
            txtCategoria.Items.Add("Generatori di aria calda")
            txtCategoria.Items.Add("Teleriscaldamento (solo in caso di distacco obbligato)")
            txtCategoria.Items.Add("Impianto a biomassa")
            txtCategoria.Items.Add("Boiler elettrico")
            txtCategoria.Items.Add("Scaldacqua a pompa di calore")
            txtCategoria.Items.Add("Scaldacqua gas / gasolio")
            txtCategoria.Items.Add("Altro")
            ' With the twelve items added above, this selects index 11, "Altro", as the default.
            txtCategoria.SelectedIndex = txtCategoria.Items.Count - 1
            dataListener.AttivaListener()
        End If
    End Sub

    Public Sub init(_istanzaGeneratore As clGeneratoreBase_XML, Optional ByVal _istanzaGeneratoreRev As clGeneratoreBase_XML = Nothing)
        ' With Resume Next, an error on one step skips only that step and does not stop the rest.
        On Error Resume Next

        dataListener.ResetListener()
        dataListener.SospendiListener()
        istanzaGeneratore = _istanzaGeneratore
        istanzaGeneratoreRev = _istanzaGeneratoreRev
        Me.Visible = ClGlobal.prog.SuperBonusProgettista
        Me.ExpandablePanel_DatiIntervento.Expanded = True
        ' The panel starts disabled and VisualizzaGeneratore re-enables it from OggettoIntervento.
        Me.PanelSostituito.Enabled = False

        VisualizzaGeneratore()
        dataListener.AttivaListener()
    End Sub

    Public Function RegistraGeneratore() As Boolean
        On Error Resume Next
        Dim result As Boolean = True

        ' When the flag is off, nothing is written and only the change state is reset.
        If ClGlobal.prog.SuperBonusProgettista Then
            istanzaGeneratore.OggettoIntervento = ChkOggetto.Checked
            istanzaGeneratore.CategoriaSostituito = txtCategoria.Text
            istanzaGeneratore.PnSostituito = txtPn.Value

            ' The optional second instance receives the same three values as the first.
            If Not IsNothing(istanzaGeneratoreRev) Then
                istanzaGeneratoreRev.OggettoIntervento = ChkOggetto.Checked
                istanzaGeneratoreRev.CategoriaSostituito = txtCategoria.Text
                istanzaGeneratoreRev.PnSostituito = txtPn.Value
            End If
        End If

        ' After saving, Modificato reports no pending changes.
        dataListener.ResetListener()

        Return result
    End Function

    Private Sub VisualizzaGeneratore()
        On Error Resume Next

        If ClGlobal.prog.SuperBonusProgettista Then
            ChkOggetto.Checked = istanzaGeneratore.OggettoIntervento
            PanelSostituito.Enabled = istanzaGeneratore.OggettoIntervento
            txtCategoria.Text = istanzaGeneratore.CategoriaSostituito
            txtPn.Value = istanzaGeneratore.PnSostituito
        End If
    End Sub

    Private Sub ChkOggetto_CheckedChanged(sender As Object, e As EventArgs) Handles ChkOggetto.CheckedChanged
        ' Keeps the replaced-unit fields editable only while the checkbox is ticked.
        PanelSostituito.Enabled = ChkOggetto.Checked
    End Sub
End Class
