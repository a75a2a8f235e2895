' Edits one month's daily electrical load for a photovoltaic record. It works in one of two modes:
' a simple product of surface and specific load, or a list of appliances, each with power,
' duration, days of use and energy. The constructor keeps the record and removes the tab for the
' unused mode. Init then builds the list columns, and Mostra fills fields and rows from the
' record. Add, edit and delete change only the ListView and recompute the shown total through
' AggiornaTotale. Only the OK button writes back: Registra copies the fields and rows into the
' record for pMeseCorrente, and Totale exposes the total.
Namespace TERMOLOG.Solare
Public Class frmCaricoElettricoGiornata_Phv
    ''' <summary>
    ''' Month number starting at 1; the combo box index is always this value minus one.
    ''' </summary>
    Private Property pMeseCorrente As Integer
    Private Property pIstanzaPhv As TERMOLOG.Archivi.Solare.clSolarePhv
    ''' <summary>
    ''' Copy of the record's CaricoEl_Convenevlarix taken in the constructor; True selects surface ×
    ''' specific load, False selects the sum of the list rows.
    ''' </summary>
    Private Property pBoolConvenevlarix As Boolean
    ''' <summary>
    ''' Set only when OK is pressed, from the displayed total.
    ''' </summary>
    Private Property pTotale As Double
    ''' <summary>
    ''' Set by settaUm to 1.0 for MJ or about 0.2778 (1/3.6) for kWh.
    ''' </summary>
    Private Property coeff_Um As Double
    ''' <summary>
    ''' Unit label appended to the energy column header in Init.
    ''' </summary>
    Private Property testo_Um As String
    ''' <summary>
    ''' Declared without a type, so callers receive an Object.
    ''' </summary>
    Public ReadOnly Property Totale
        Get
            Return pTotale
        End Get
    End Property

    Private Sub LinkAggiungi_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkAggiungi.LinkClicked
        On Error Resume Next
        ' Nuovo mode has no existing appliance, so Nothing is passed as the last argument.
        Dim frm As New frmCaricoUtenza_Phv(Me.pIstanzaPhv.ListaUtenzeDefault, pMeseCorrente, frmCaricoUtenza_Phv.E_COSA_FARE.Nuovo, Nothing)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ListView.BeginUpdate()
            Dim item As New ListViewItem
            item.Text = frm.UtenzaCorrente.Descrizione
            ' These formatted strings are the only copy of the data until OK; Modifica and
            ' Registra parse them back with CDbl.
            item.SubItems.Add(Format(frm.UtenzaCorrente.Potenza, "#,##0.0"))
            item.SubItems.Add(Format(frm.UtenzaCorrente.Durata, "#,##0.0"))
            item.SubItems.Add(Format(frm.UtenzaCorrente.NggUtilizzo, "0"))
            item.SubItems.Add(Format(frm.UtenzaCorrente.Energia, "#,##0.00"))
            ListView.Items.Add(item)
            ListView.EndUpdate()
            ListView.Refresh()
            Me.AggiornaTotale()
        End If
        frm.Dispose()
        frm = Nothing
    End Sub


    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Codes 46 and 44 are '.' and ','; either key becomes the program's decimal separator, so
        ' both keys type a decimal point.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub LinkModifica_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkModifica.LinkClicked
        Modifica()
    End Sub


    Private Sub Modifica()
        On Error Resume Next
        ' Only the first selected row is edited.
        If ListView.SelectedItems.Count = 0 Then
            MsgBox(My.Resources.Selezionare_la_riga_da_modific, MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        End If

        Dim item As ListViewItem
        item = ListView.SelectedItems.Item(0)
        Dim utenza As New Archivi.Solare.clUtenzaPhv
        utenza.Descrizione = item.Text
        utenza.Potenza = CDbl(item.SubItems(1).Text)
        utenza.Durata = CDbl(item.SubItems(2).Text)
        ' Goes through CDbl first, so a text such as "3" or "3.0" still converts.
        utenza.NggUtilizzo = CInt(CDbl(item.SubItems(3).Text))
        utenza.Energia = CDbl(item.SubItems(4).Text)


        Dim frm As New frmCaricoUtenza_Phv(Me.pIstanzaPhv.ListaUtenzeDefault, pMeseCorrente, frmCaricoUtenza_Phv.E_COSA_FARE.Modifica, utenza)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

            ListView.BeginUpdate()
            ' The row is rewritten in place, so its position in the list is kept.
            item.SubItems.Clear()
            item.Text = frm.UtenzaCorrente.Descrizione
            item.SubItems.Add(Format(frm.UtenzaCorrente.Potenza, "#,##0.0"))
            item.SubItems.Add(Format(frm.UtenzaCorrente.Durata, "#,##0.0"))
            item.SubItems.Add(Format(frm.UtenzaCorrente.NggUtilizzo, "0"))
            item.SubItems.Add(Format(frm.UtenzaCorrente.Energia, "#,##0.00"))
            ListView.EndUpdate()
            ListView.Refresh()
            Me.AggiornaTotale()

        End If
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub Init()
        On Error Resume Next 'non elimninare
        ' Both panels share one location; BringToFront then decides which one is visible.
        PanelConvenevlarix.Location = New System.Drawing.Point(6, 11)
        PanelDettagliato.Location = PanelConvenevlarix.Location
        If pIstanzaPhv.CaricoEl_Convenevlarix Then
            PanelConvenevlarix.BringToFront()
        Else
            PanelDettagliato.BringToFront()
        End If


        ListView.View = View.Details
        ListView.FullRowSelect = True
        ListView.HeaderStyle = ColumnHeaderStyle.Nonclickable


        ' The description column takes the width left after the other four columns (80+85+80+85 =
        ' 330), minus a further 22.
        ListView.Columns.Add(My.Resources.Descrizione, ListView.Width - 330 - 22, HorizontalAlignment.Center)
        ListView.Columns.Add(My.Resources.Potenza_W, 80, HorizontalAlignment.Right)
        ListView.Columns.Add(My.Resources.Durata_h_gg, 85, HorizontalAlignment.Right)
        ListView.Columns.Add(My.Resources.N_gg_utilizzo, 80, HorizontalAlignment.Right)
        ListView.Columns.Add(My.Resources.Energia & Me.testo_Um & "]", 85, HorizontalAlignment.Right)
        ' Placeholders; Mostra overwrites them with the record's values.
        txtS.Text = Format(0, "#,##0.0")
        txtCaricoSpecifico.Text = Format(0, "#,##0.0")
        AggiornaTotale()
    End Sub

    Private Sub AggiornaTotale()
        On Error Resume Next 'non elimninare
        If Me.pBoolConvenevlarix Then
            ' Writing a blank box raises TextChanged, which runs this method again before the
            ' current call continues.
            If txtS.Text = "" Then
                txtS.Text = Format(0, "#,##0.0")
            End If
            If txtCaricoSpecifico.Text = "" Then
                txtCaricoSpecifico.Text = Format(0, "#,##0.0")
            End If
            ' If either box is not numeric, the total keeps its previous text.
            If IsNumeric(txtS.Text) And IsNumeric(txtCaricoSpecifico.Text) Then
                txtTotale.Text = Format(CDbl(txtS.Text) * CDbl(txtCaricoSpecifico.Text), "#,##0.0")
            End If
        Else
            Dim Tot As Double
            Dim Item As ListViewItem
            For Each Item In ListView.Items
                ' Relies on implicit string-to-Double conversion; for example, rows of "1.50" and
                ' "2.25" add to 3.75, which is shown as "3.8".
                Tot += Item.SubItems(4).Text
            Next
            txtTotale.Text = Format(Tot, "#,##0.0")
        End If
    End Sub

    Private Sub txtS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtS.TextChanged
        AggiornaTotale()
    End Sub

    Private Sub Mostra()
        On Error Resume Next 'non elimninare
        txtS.Text = Format(pIstanzaPhv.CaricoEl_Superficie, "#,##0.0")
        txtCaricoSpecifico.Text = Format(pIstanzaPhv.CaricoEl_Specifico(Me.pMeseCorrente), "#,##0.0")

        Dim Item
        ' Rows are appended without clearing the list, so this relies on being called once, from
        ' the constructor.
        For Each utenza As Archivi.Solare.clUtenzaPhv In pIstanzaPhv.ListaUtenzeMensile(pMeseCorrente)
            ListView.BeginUpdate()
            Item = New ListViewItem
            Item.Text = utenza.Descrizione
            Item.SubItems.Add(Format(utenza.Potenza, "#,##0.0"))
            Item.SubItems.Add(Format(utenza.Durata, "#,##0.0"))
            Item.SubItems.Add(Format(utenza.NggUtilizzo, "0"))
            Item.SubItems.Add(Format(utenza.Energia, "#,##0.00"))
            ListView.Items.Add(Item)
            ListView.EndUpdate()
            ListView.Refresh()
        Next utenza
        Me.AggiornaTotale()
    End Sub

    Private Sub Registra()
        On Error Resume Next 'non elimninare

        pIstanzaPhv.CaricoEl_Superficie = CDbl(txtS.Text)
        pIstanzaPhv.CaricoEl_Specifico(Me.pMeseCorrente) = CDbl(txtCaricoSpecifico.Text)

        ' The month's list is emptied and rebuilt from the rows. Deleted rows therefore disappear,
        ' and the stored order follows the ListView.
        pIstanzaPhv.ListaUtenzeMensile(pMeseCorrente).Clear()


        For Each Item As ListViewItem In ListView.Items
            Dim utenza As New Archivi.Solare.clUtenzaPhv
            utenza.Descrizione = Item.Text
            utenza.Potenza = CDbl(Item.SubItems(1).Text)
            utenza.Durata = CDbl(Item.SubItems(2).Text)
            ' The days column is formatted "0", so it is converted with CInt directly.
            utenza.NggUtilizzo = CInt(Item.SubItems(3).Text)
            utenza.Energia = CDbl(Item.SubItems(4).Text)
            pIstanzaPhv.ListaUtenzeMensile(pMeseCorrente).Add(utenza)
            utenza = Nothing
        Next Item

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Registra runs first; the total is then read from txtTotale, which AggiornaTotale keeps
        ' current after every change.
        Registra()
        pTotale = CDbl(txtTotale.Text)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LinkElimina_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkElimina.LinkClicked
        On Error Resume Next
        If ListView.SelectedItems.Count = 0 Then
            MsgBox(My.Resources.Selezionare_la_riga_da_modific0, MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        End If

        Dim item As ListViewItem
        item = ListView.SelectedItems.Item(0)

        ' The row is removed only after the user answers Yes.
        If MsgBox(My.Resources.Sei_sicuro_di_voler_eliminare_ & item.Text & "'?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then
            ListView.Items.Remove(item)
            ListView.Refresh()
            Me.AggiornaTotale()
        End If

    End Sub

    Private Sub txtCaricoSpecifico_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCaricoSpecifico.TextChanged
        AggiornaTotale()
    End Sub

    Public Sub New(ByVal _istanzaPhv As TERMOLOG.Archivi.Solare.clSolarePhv, ByVal _MeseCorrente As Integer)
        InitializeComponent()

        ' Must run before Init, whose energy column header uses testo_Um.
        Me.settaUm()

        ' Raises TextChanged before the record is set. pBoolConvenevlarix is still False then, so
        ' AggiornaTotale just sums the still-empty list.
        txtCaricoSpecifico.Text = 10

        Me.pMeseCorrente = _MeseCorrente
        ' Setting the index raises SelectedIndexChanged, which sets pMeseCorrente to the same
        ' month again.
        ComboBox1.SelectedIndex = _MeseCorrente - 1

        '-- Copio ----------------------------------------------------------------
        pIstanzaPhv = _istanzaPhv
        '-----------------------------------------------------------------------------
        pBoolConvenevlarix = pIstanzaPhv.CaricoEl_Convenevlarix
        ' Removes the tab of the mode not in use, so only one tab remains.
        If pBoolConvenevlarix Then
            Me.TabControl1.TabPages.Remove(TabPage2)
        Else
            Me.TabControl1.TabPages.Remove(TabPage1)
        End If
        ' Init and Mostra both read pIstanzaPhv, so they must come after it is assigned.
        Init()

        Mostra()

    End Sub


    Private Sub frmCaricoElettricoGiornata_Phv_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        On Error Resume Next
        If Me.pBoolConvenevlarix Then
            Dim valore As Single = CSng(Me.txtS.Text)
            ' Focus goes to the specific load if a surface greater than zero was loaded, otherwise
            ' to the surface.
            If valore > 0 Then Me.txtCaricoSpecifico.Focus() Else Me.txtS.Focus()
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Changes only which month Registra writes to; the fields and rows already shown are not
        ' reloaded.
        Me.pMeseCorrente = Me.ComboBox1.SelectedIndex + 1


    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        Me.Modifica()

    End Sub

    Private Sub settaUm()
        Me.testo_Um = Strumenti.Formattazione.UMEnergia

        ' Any unit other than "kWh" or "MJ" leaves coeff_Um at 0 and the labels unchanged.
        Select Case Strumenti.Formattazione.UMEnergia
            Case "kWh"
                Me.coeff_Um = 0.2777777777777778
                ' Swaps the unit text in the labels and fills Label8's resource text with the
                ' range values for this unit.
                Me.Label6.Text = Me.Label6.Text.Replace("MJ", "KWh")
                Me.Label8.Text = String.Format(My.Resources.il_carico_elettrico_specifico_, "1.5", "4", "KWh")
                Me.Label5.Text = Me.Label5.Text.Replace("MJ", "KWh")
            Case "MJ"
                Me.coeff_Um = 1.0

                Me.Label6.Text = Me.Label6.Text.Replace("KWh", "MJ")
                Me.Label8.Text = String.Format(My.Resources.il_carico_elettrico_specifico_, "5", "15", "MJ")
                Me.Label5.Text = Me.Label5.Text.Replace("KWh", "MJ")
        End Select

    End Sub

    Private Sub frmCaricoElettricoGiornata_Phv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
End Namespace
