' Edits one lighting element: setting Oggetto shows the placeholder panel when there is no element
' or it is not a lighting one, otherwise Mostra fills the fields from the element's
' semicolon-separated Dizionario string. Lost focus, committed combo choices and checkbox changes
' call Registra, which rebuilds that string, stores it and has ig1 rebuild its selection and
' recompute wall intersections. The link copies the same string to every selected lighting element
' and raises Aggiorna.
Imports TERMOLOG.Archivi.ElementiGrafici

Public Class ctrUtilizzatore_Illuminazione


    Public Event Chiudi(sender As Object, e As EventArgs)

    Dim pOggetto As Struttura
    Dim pEsci As Boolean

    Public Event Aggiorna(sender As Object, e As EventArgs)
    Public Modificato As Boolean

    Public Property Oggetto() As Object
        Get
            Return pOggetto
        End Get
        Set(ByVal value As Object)

            pOggetto = value
            If pOggetto Is Nothing OrElse pOggetto.IsIlluminazione = False Then

                CtrNoSelezione1.BringToFront()
                CtrNoSelezione1.Visible = True

            Else
                CtrNoSelezione1.Visible = False
                Mostra()
            End If
        End Set
    End Property

    Public ig1 As TERMOLOG.IG.IG

    Public Sub New()

        InitializeComponent()
        initForm()

    End Sub

    Private Sub initForm()

        ' The position of each item is what gets saved as the first Dizionario field, so
        ' reordering or inserting entries changes the meaning of stored values.
        cmbTipologia.Items.AddRange(New String() {"Incandescenza", "Alogene", "Fluorescenti", "Mercurio", "Ioduri", "Sodio a bassa pressione", "Sodio ad alta pressione", "Induzione", "LED"})

        CtrNoSelezione1.Visible = False
        CtrNoSelezione1.Dock = DockStyle.Fill

    End Sub

    Public Sub Registra()


        On Error Resume Next
        ' Mostra sets pEsci while it fills the controls, so the change events it fires do not
        ' write the previous element's values into this one.
        If Oggetto Is Nothing OrElse pEsci Then Exit Sub

        ig1.StrutturaCorrente = Oggetto
        Oggetto.Codice = txtNome.Text

        Dim tmpDizionario As String = ""

        ' Bad text is replaced in the box itself, power with 0 and count with 1, so the CDbl calls
        ' below do not fail.
        If Not IsNumeric(txtPotenza.Text) Then txtPotenza.Text = "0"
        If Not IsNumeric(txtNumero.Text) Then txtNumero.Text = "1"

        ' Field order is tipologia index, stato index, power, photo flag, count, relamping flag,
        ' automatic control flag; LED, stato 0, 12.5, photo on, 4 units, relamping off, automatic
        ' on gives "8;0;12.5;1;4;0;1".
        tmpDizionario &= cmbTipologia.SelectedIndex.ToString & ";"
        tmpDizionario &= cmbStato.SelectedIndex.ToString & ";"
        ' Str always writes a dot as decimal separator and puts a leading space before positive
        ' numbers, which Trim removes.
        tmpDizionario &= Str(CDbl(txtPotenza.Text)).Trim & ";"
        tmpDizionario &= IIf(chkFoto.Checked, "1", "0") & ";"
        tmpDizionario &= Str(CDbl(txtNumero.Text)).Trim & ";"
        tmpDizionario &= IIf(chkRelamping.Checked, "1", "0") & ";"
        tmpDizionario &= IIf(chkControlloAuto.Checked, "1", "0")


        pOggetto.Proprietà.Dizionario = tmpDizionario

        ig1.Modifica_CostruisciElencoSelezionate()
        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)

        Modificato = False

    End Sub

    Public Sub New_Load()

        Mostra()

        Modificato = False

    End Sub

    Private Sub Mostra()

        On Error Resume Next
        If Oggetto Is Nothing Then Exit Sub
        pEsci = True

        txtNome.Text = Oggetto.Codice

        Dim tmpVal = pOggetto.Proprietà.Dizionario.Split(";"c)
        ' An empty string falls back to no tipologia or stato selected, power 0, count 1 and all
        ' flags off.
        If String.IsNullOrEmpty(pOggetto.Proprietà.Dizionario) Then tmpVal = "-1;-1;0;0;1;0;0".Split(";"c)

        ' If a stored string has fewer fields, the index error is skipped by On Error Resume Next
        ' and the remaining controls keep their earlier values.
        cmbTipologia.SelectedIndex = tmpVal(0)
        cmbStato.SelectedIndex = tmpVal(1)
        txtPotenza.Text = Val(tmpVal(2))

        chkFoto.Checked = IIf(Val(tmpVal(3)) = 1, True, False)

        txtNumero.Text = Val(tmpVal(4))
        chkRelamping.Checked = IIf(Val(tmpVal(5)) = 1, True, False)

        chkControlloAuto.Checked = IIf(Val(tmpVal(6)) = 1, True, False)

        If Not IsNumeric(txtNumero.Text) Then txtNumero.Text = "1"

        ' Stato and relamping are locked while the project's intervention type is
        ' Stato_Originario.
        cmbStato.Enabled = frmMain.ilProgetto.Sostenibilita_TipoIntervento <> eDMM_TipoLista.Stato_Originario
        chkRelamping.Enabled = frmMain.ilProgetto.Sostenibilita_TipoIntervento <> eDMM_TipoLista.Stato_Originario
        pEsci = False

    End Sub


    Public Function hafocus() As Boolean
        If txtNome.Focused Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only name, tipologia and power are cleared; the other fields keep their values.
    ''' </summary>
    Public Sub Reset()

        txtNome.Text = ""
        cmbTipologia.SelectedIndex = -1
        txtPotenza.Text = ""


    End Sub


    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged, txtPotenza.TextChanged
        Modificato = True
    End Sub


    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus, txtNumero.LostFocus, txtPotenza.LostFocus
        Registra()
    End Sub

    Private Sub ctrInvolucro_Apertura_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        CtrNoSelezione1.BackColor = Me.BackColor
    End Sub

    Private Sub SelectionChangeCommitted_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipologia.SelectionChangeCommitted, cmbStato.SelectionChangeCommitted
        Registra()
    End Sub


    Private Sub chkFoto_CheckedChanged(sender As Object, e As EventArgs) Handles chkFoto.CheckedChanged, chkControlloAuto.CheckedChanged, chkRelamping.CheckedChanged
        ' Tipologia is editable only when relamping is ticked and the intervention type is not
        ' Stato_Originario.
        cmbTipologia.Enabled = chkRelamping.Checked And frmMain.ilProgetto.Sostenibilita_TipoIntervento <> eDMM_TipoLista.Stato_Originario

        Registra()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        Registra()


        ig1.StrutturaCorrente = Oggetto
        ig1.Modifica_CostruisciElencoSelezionate()

        ' Only items of type Illuminazione receive the string, and their Codice is left unchanged.
        For Each oStruttura As Struttura In ig1.listaOggettiSelezionati

            If oStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Illuminazione Then
                oStruttura.Proprietà.Dizionario = Oggetto.Proprietà.Dizionario
            End If

        Next


        ig1.helper_CalcolaIntersezioniFraMuri(False, -1)


        ' The edited element is passed as sender.
        RaiseEvent Aggiorna(Oggetto, New EventArgs)

    End Sub
End Class
