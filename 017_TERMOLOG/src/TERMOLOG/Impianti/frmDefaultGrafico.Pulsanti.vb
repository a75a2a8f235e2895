' Lets the user edit the default drawing settings for each kind of plant object, along with
' calculation and drawing defaults, and save them. The constructor fills cmbOggetto and pLista in
' matching order, so a combo index selects the archive object whose drawing instance is being
' edited. The shared field oggetto holds that current object; the font, colour and reset handlers
' change its istanzadisegno. On load the three Mostra_ methods fill the tabs. On OK the velocity
' fields are checked and the three Registra_ methods save the tabs before the dialog closes with
' OK.
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Partial Public Class frmDefaultGrafico
    Inherits RensaTra.LogicalForm

    Public Sub New()

        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' One instance of each archive class is created; only these instances are edited, through
        ' pLista.
        Dim myGen As New Archivi.clGeneratore
        Dim myRad As New Archivi.clRadiatore
        Dim myTub As New Archivi.clTubo
        Dim myCall As New Archivi.clCollettore
        Dim myCollega As New Archivi.clCollega
        Dim myProviene As New Archivi.clProviene
        Dim myPann As New Archivi.clPannello
        Dim myVent As New Archivi.clVentilconvettore
        Dim myCurva As New Archivi.clCurva
        Dim myRubi As New Archivi.clRubinetto
        Dim myValv As New Archivi.clValvola
        Dim myT As New Archivi.clT
        Dim myADD As New Archivi.clAdduzione

        ' Keep this order aligned with the pLista.Add calls below, because
        ' cmbOggetto.SelectedIndex indexes pLista directly; for example, "Adduzione" is at index
        ' 6, and so is myADD.
        cmbOggetto.Items.Add("Generatore")
        cmbOggetto.Items.Add("Radiatore")
        cmbOggetto.Items.Add("Tubo")
        cmbOggetto.Items.Add("Collettore")
        cmbOggetto.Items.Add("Pannello")
        cmbOggetto.Items.Add("Ventilconvettore")
        cmbOggetto.Items.Add("Adduzione")
        cmbOggetto.Items.Add("Collega")
        cmbOggetto.Items.Add("Proviene")
        cmbOggetto.Items.Add("Curva")
        cmbOggetto.Items.Add("Rubinetto")
        cmbOggetto.Items.Add("Valvola")
        cmbOggetto.Items.Add("T")

        pLista.Add(myGen) 'aggiunge gli oggetti, nello stesso ordine di cmbOggetto, che servono per aggiornare il DefaultGrafica
        pLista.Add(myRad)
        pLista.Add(myTub)
        pLista.Add(myCall)
        pLista.Add(myPann)
        pLista.Add(myVent)
        pLista.Add(myADD)
        pLista.Add(myCollega)
        pLista.Add(myProviene)
        pLista.Add(myCurva)
        pLista.Add(myRubi)
        pLista.Add(myValv)
        pLista.Add(myT)

        ' Each entry after the first is "label:[placeholder]", and ComboBox1_SelectedIndexChanged
        ' inserts everything after the first colon. Entries with a space after the colon, such as
        ' "Temperatura locale: [T]", therefore insert " [T]" with a leading space. Index 0 is only
        ' a prompt and inserts nothing.
        cmbInfo.Items.AddRange(New String() {"inserisci...", "Portata:[g]", "Prevalenza:[h]", "Lunghezza:[l]",
                                             "Diametro:[fi]", "Passo:[passo]", "Marca:[marca]", "Modello:[modello]", "Materiale:[materiale]",
                                             "Numero ingressi/uscite:[nporte]", "Potenza nominale:[potenza]", "Altezza:[h]", "Larghezza:[l]", "Profondità:[p]", "Temperatura locale: [T]", "Nome locale: [locale]", "Area utile:[a-utile]", "Area infittimento:[a-infittimento]", "Passo infittimento:[passo-infittimento]", "Pavimento:[pavimento]", "Resa q:[resa]", "Potenza richiesta:[w]", "T pavimento:[t-pavimento]", "T massima:[t-max]", "Percentuale di carico:[perc]", "Numero di elementi:[elementi]", "Dimensione a:[a]", "Dimensione b: [b]", "Dimensione c: [c]"})

    End Sub

    Private Sub frmDefaultGrafico_Load(sender As Object, e As EventArgs) Handles Me.Load
        Mostra_DefaultGrafica()
        Mostra_DefaultCalcolo()
        Mostra_DefaultDisegno()

        If MostraDefault Then 'apre direttamente la pagina di DefaultDisegno
            TabControlAdv1.SelectedIndex = 1
        End If

    End Sub

    ''' <summary>
    ''' Codes 46 and 44 are '.' and ','; either one is replaced with Programma.Sep_Dec, so whichever
    ''' key is pressed, the configured decimal separator is what gets typed.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or _
            Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = Programma.Sep_Dec
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        ' Values of -20 or lower count as no result and leave txtTEsterna unchanged. If
        ' ImpostaComune raises an error, the assignment is skipped, T_Amb keeps 0, and the box
        ' shows 0 formatted with two decimals.
        Dim T_Amb As Double

        T_Amb = frmMainImpianti.ImpostaComune(Impianto)

        If T_Amb > -20 Then
            txtTEsterna.Text = T_Amb.ToString("N2")
        End If

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Each archive button passes the view type and the Tag of the textbox that holds the
        ' current selection to MostraArchivio.
        MostraArchivio(frmView.E_VIEW.GENERATORI, txtGen.Tag) 'indice generatore
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' pSec is False for the txtT1 pipe and True for the txtT2 pipe in Button7. Both buttons
        ' open the same TUBI view, so this flag is what tells the two apart.
        pSec = False
        MostraArchivio(frmView.E_VIEW.TUBI, txtT1.Tag) 'indice tubo, necessario in quanto potrebbe avere solo l'ingresso primario
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        pSec = True
        MostraArchivio(frmView.E_VIEW.TUBI, txtT2.Tag) 'indice tubo
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        MostraArchivio(frmView.E_VIEW.COLLETTORI, txtColl.Tag) 'indice collettore
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        MostraArchivio(frmView.E_VIEW.RADIATORI, txtRad.Tag) 'indice radiatore
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        MostraArchivio(frmView.E_VIEW.VENTILOCONVETTORI, txtVent.Tag) 'indice ventilconvettore
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        MostraArchivio(frmView.E_VIEW.PANNELLO, txtPann.Tag) 'indice pannello radiante
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        MostraArchivio(frmView.E_VIEW.VALVOLE_TERMOSTATICHE, txtVal.Tag) 'indice valvola
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        ' The detentore uses the same VALVOLE_TERMOSTATICHE view as the valve; only the Tag
        ' passed, from txtDet rather than txtVal, differs.
        MostraArchivio(frmView.E_VIEW.VALVOLE_TERMOSTATICHE, txtDet.Tag) 'indice detentore
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next

        'Controllo che le velocità minima e massima siano correttamente impostate
        If chkVelocita.Checked Then
            ' Only txtMin is tested with IsNumeric; txtMax is converted implicitly, and under On
            ' Error Resume Next a failed conversion is skipped and vMax stays 0.
            Dim vMin, vMax As Single
            If Not IsNumeric(txtMin.Text) Then
                MsgBox("Verifica della velocità del fluido: le velocità indicate non sono corrette", MsgBoxStyle.Information, My.Resources.Resources.ATTENZIONE)
                Exit Sub
            End If
            vMin = txtMin.Text
            vMax = txtMax.Text
            ' Example: a minimum of 0.8 and a maximum of 0.5 stops here and nothing is saved.
            If vMin > vMax Then
                MsgBox("Verifica della velocità del fluido: la velocità minima è superiore a quella massima", MsgBoxStyle.Information, My.Resources.Resources.ATTENZIONE)
                Exit Sub
            End If
            ' Because of And, the entry is rejected only when both values are zero or negative; a
            ' minimum of 0 with a maximum of 1.5 passes.
            If vMin <= 0 And vMax <= 0 Then
                MsgBox("Verifica della velocità del fluido: le velocità indicate non sono corrette", MsgBoxStyle.Information, My.Resources.Resources.ATTENZIONE)
                Exit Sub
            End If
        End If

        ' The three tabs are saved in the same order in which Load showed them.
        Registra_DefaultGrafica()
        Registra_DefaultCalcolo()
        Registra_DefaultDisegno()

        Me.DialogResult = DialogResult.OK 'così le form collegate si possono aggiornare
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbOggetto_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbOggetto.SelectionChangeCommitted
        On Error Resume Next

        ' The panel edits are saved into the previously selected object before oggetto is
        ' replaced. Doing this after the switch would write them onto the new object and lose
        ' them.
        Registra_DefaultGrafica()

        oggetto = pLista(cmbOggetto.SelectedIndex) 'va aggiornato il tag

        ' The panels are enabled here, once an object has been chosen for oggetto.
        PanelGraficaBottom.Enabled = True
        PanelGraficaMiddle.Enabled = True

        Mostra_DefaultGrafica()

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbInfo.SelectedIndexChanged
        On Error Resume Next

        ' Resetting to 0 below raises this event again; this check makes that second call exit.
        If cmbInfo.SelectedIndex = 0 Then Exit Sub

        ' Inserts at the caret of txtNote, replacing any selected text. For "Portata:[g]", InStr
        ' gives 8 and Mid from 9 gives "[g]".
        txtNote.SelectedText = Mid(cmbInfo.Text, InStr(cmbInfo.Text, ":") + 1)

        ' Returning to the prompt lets the same placeholder be picked again straight away.
        cmbInfo.SelectedIndex = 0

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'selezione del font per la descrizione dell'oggetto
        On Error Resume Next

        ' The dialog starts from the object's current font, and the object changes only when the
        ' user confirms with OK. Button2, Button5 and Button6 follow the same pattern for colours.
        FontDialog1.Font = oggetto.istanzadisegno.font

        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oggetto.istanzadisegno.font = FontDialog1.Font
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        ColorDialog1.Color = oggetto.istanzadisegno.colorelineacommento
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            oggetto.istanzadisegno.colorelineacommento = ColorDialog1.Color
            ' The button background shows the chosen colour as a swatch.
            Button2.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        On Error Resume Next
        ColorDialog1.Color = oggetto.istanzadisegno.colore
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oggetto.istanzadisegno.colore = ColorDialog1.Color
            Button5.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        On Error Resume Next
        ColorDialog1.Color = oggetto.istanzadisegno.coloretesto
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oggetto.istanzadisegno.coloretesto = ColorDialog1.Color
            Button6.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        On Error Resume Next
        ' The comment-line thickness and colour controls are usable only while CheckBox2 is
        ' checked.
        Label12.Enabled = CheckBox2.Checked
        cmbSpessoreLinea.Enabled = CheckBox2.Checked
        Button2.Enabled = CheckBox2.Checked
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        ' After restoredefault, the rotation, comment offset, line thickness, colours, hidden text
        ' and lock are reset explicitly to fixed values.
        oggetto.istanzadisegno.restoredefault(oggetto.tipooggetto)
        oggetto.istanzaDisegno.Rotazione = 0
        oggetto.istanzaDisegno.Commento_SpostaX = 0
        oggetto.istanzaDisegno.Commento_SpostaY = 0
        oggetto.istanzadisegno.nasconditesto = False
        oggetto.istanzaDisegno.SpessoreLineaCommento = 1
        oggetto.istanzaDisegno.lineacommento = False
        oggetto.istanzaDisegno.RuotaCommento = False
        oggetto.istanzaDisegno.spessorelinea = 1
        oggetto.istanzaDisegno.colore = Color.Black
        oggetto.istanzadisegno.coloretesto = Color.Black
        oggetto.istanzaDisegno.bloccato = False

        ' tipooggetto is cast to clClasseBase to read its TipoOggetto, which selects the default
        ' comment template, using the same placeholders as cmbInfo. For example, RADIATORE gets
        ' "P=[potenza] W" and "G=[g] ; H=[h]" on two lines. Types that have no Case keep their
        ' current commento.
        Select Case CType(oggetto.tipooggetto, Archivi.clClasseBase).TipoOggetto
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.COLLEGA
                oggetto.istanzaDisegno.commento = "[passo]"
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.RUBINETTO
                oggetto.istanzaDisegno.commento = "[descrizione]"
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.TUBO
                oggetto.istanzaDisegno.commento = "[fi]"
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.PROVIENE
                oggetto.istanzaDisegno.commento = ""
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.RADIATORE
                oggetto.istanzaDisegno.commento = "P=[potenza] W" & vbCrLf & "G=[g] ; H=[h]"
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.CURVA
                oggetto.istanzaDisegno.commento = ""
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.ADDUZIONE
                oggetto.istanzaDisegno.commento = "[locale]" & vbCrLf & "Passo=[passo]" & vbCrLf & "P=[w] W" & " ([perc] %)"
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.VALVOLA
                oggetto.istanzaDisegno.commento = "[descrizione]"
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE
                oggetto.istanzaDisegno.commento = "[locale] T=[T]°C ([elementi] elementi)" & vbCrLf & "P=[w] W" & " ([perc] %)"
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.T
                oggetto.istanzaDisegno.commento = ""
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.PANNELLO
                oggetto.istanzaDisegno.commento = ""
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.TUBO_GENERATORE
                oggetto.istanzaDisegno.commento = "[fi]" 'tubo primario o secondario Generatore-Sonda
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.DIMENSIONI
                oggetto.istanzaDisegno.commento = ""
            Case Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE
                oggetto.istanzaDisegno.commento = ""
        End Select
        ' The panel is refreshed so it shows the restored values.
        Mostra_DefaultGrafica()
    End Sub

End Class
End Namespace
