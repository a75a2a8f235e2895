' A user control for choosing a MiTE category for a wall structure and entering its costs. The
' combo is filled once from prog's categories, filtered for structure interventions on walls with
' heating service H. Picking a category shows its spending text and name, and any cost change
' updates the displayed total. Registra then copies the selection and the three costs into
' Struttura, which must be assigned first.
Imports System.Windows.Forms.LinkLabel
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione

Public Class ctrOpaca_Mite

    ''' <summary>
    ''' Registra writes into this object, so it must be set before Registra is called.
    ''' </summary>
    Public Struttura As TERMOLOG.Archivi.Elementi.Opaca

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
        initForm()

    End Sub


    '------------------------------------------------------------------
    'Inizializza i controlli sulla form
    '------------------------------------------------------------------
    Private Sub initForm()
        ' Failing statements are skipped and later ones still run, so the numeric textboxes are
        ' set up even if loading the combo fails.
        On Error Resume Next

        'carica i dati sulle combo
        If prog IsNot Nothing Then

            cmbMite.DisplayMember = "Text"
            cmbMite.ValueMember = "Id"


            cmbMite.MaxDropDownItems = 10
            cmbMite.DropDownWidth = 450

            ' BeginUpdate and EndUpdate stop repainting while the items are added.
            cmbMite.BeginUpdate()
            cmbMite.Items.Clear()

            For Each categoriaMite In prog.CategorieDecretoMiTE.CategoriePerIntervento(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Archivi.Certificazione.Sostituzione.E_SOTTOTIPO.NonAssegnato, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, False)
                ' The category is stored as the item's Id, which CategoriaMiTESelezionata casts
                ' back to the enum.
                cmbMite.Items.Add(New Strumenti.clElementoCombo(categoriaMite.Nome, categoriaMite.Categoria, String.Empty))
            Next
            cmbMite.EndUpdate()


        End If


        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoMite)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoNonMite)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtCostoIVA)


    End Sub

    '------------------------------------------------------------------
    'Alla registrazione memorizza i valori della form sui field.
    '------------------------------------------------------------------
    Public Sub Registra()

        Struttura.CategoriaMiTE = Me.CategoriaMiTESelezionata
        Struttura.CostoMiTE = txtCostoMite.Value
        Struttura.CostoNonMiTE = txtCostoNonMite.Value
        Struttura.IVA = txtCostoIVA.Value

    End Sub

    ''' <summary>
    ''' One handler serves all three cost boxes, so the total follows a change in any of them.
    ''' </summary>
    Private Sub txtCostoMite_ValueChanged(sender As Object, e As EventArgs) Handles txtCostoMite.ValueChanged, txtCostoNonMite.ValueChanged, txtCostoIVA.ValueChanged

        On Error Resume Next

        ' For example, 1000 + 200 + 264 gives 1464, shown with two decimals and group separators
        ' of the current culture.
        txtCostoTotale.Text = CDec(txtCostoMite.Value + txtCostoNonMite.Value + txtCostoIVA.Value).ToString("N2")


    End Sub


    Private Sub cmbMite_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMite.SelectedIndexChanged

        On Error Resume Next
        Dim categoriaMiTE As Archivi.BonusFiscali.clCategoriaMiTE

        ' The defaults are set first, so they remain when nothing is selected or the lookup finds
        ' no category.
        txtMite.Text = "0.00 €"

        ToolTip1.SetToolTip(cmbMite, My.Resources.Resources.Seleziona_la_categoria_MiTE)


        If cmbMite.SelectedIndex >= 0 Then


            categoriaMiTE = prog.CategorieDecretoMiTE.Find(Me.CategoriaMiTESelezionata)
            If categoriaMiTE IsNot Nothing Then

                txtMite.Text = categoriaMiTE.SpesaToString
                ToolTip1.SetToolTip(cmbMite, categoriaMiTE.Nome)


            End If

        End If



    End Sub

    Public ReadOnly Property CategoriaMiTESelezionata As Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE
        Get

            If cmbMite.SelectedIndex < 0 Then

                ' -1 marks no selection, converted to the enum type.
                Return -1

            Else

                Return CType(CType(cmbMite.SelectedItem, TERMOLOG.Strumenti.clElementoCombo).Id, Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)

            End If

        End Get

    End Property

End Class
