' Binds the general data of a heating-plant record (clImpianto2) to a form: building, address,
' municipality, linked people, altitude, image and attachments. The caller sets Impianto and
' FolderTemp, then calls New_Load, which copies the object's values into the controls. The user
' edits, and Registra copies the control values back into the same object. Modificato records
' whether any watched text changed since the last load or successful save. Pressing Enter in the
' municipality box fills dependent fields and may push a new outside design temperature to every
' room.
Option Explicit On
Option Strict On
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Public Class ctrDatiGenerali
    Public Property FolderTemp As String 'xchè la collezione ha bisogno della cartella di lovoro

    Public Property Impianto As clImpianto2

    Dim _Modificato As Boolean
    ''' <summary>
    ''' Set to True by the shared TextChanged handler. Reset to False at the end of Mostra and by a
    ''' Registra whose altitude converts.
    ''' </summary>
    Public Property Modificato As Boolean
        Get
            Return _Modificato
        End Get
        Set(value As Boolean)
            _Modificato = value
        End Set
    End Property

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'qui ci iserisco il mio codice
        InitForm()

    End Sub


    Private Sub Panel2_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        'serve solo per'disegnare la riga a destra
        e.Graphics.DrawLine(Pens.Silver, Panel2.Width - 1, 0, Panel2.Width - 1, Panel2.Height)
    End Sub


    Private Sub txtComune_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtComune.KeyDown
        ' Any failing step is skipped and the rest still runs. For example, an empty box makes
        ' Substring fail, and the lookups then run with the unchanged text.
        On Error Resume Next
        If (e.KeyCode = Keys.Enter) Then
            txtComune.Text = txtComune.Text.Substring(0, 1).ToUpper & txtComune.Text.Substring(1)
            txtH.Text = CStr(Comune.dammi_H_Comune_SqlCE(txtComune.Text, Programma.Nome_db()))
            Comune.GetCAPeProvincia_SqlCE(txtComune.Text, txtCAP.Text, txtProvincia.Text)
            Dim oldT As Double = Impianto.TempEsternaProgetto
            Impianto.TempEsternaProgetto = CSng(Comune.GetTextSqlCE(txtComune.Text, Programma.Nome_db()))
            Impianto.TempEsternaProgetto = Impianto.TempEsternaProgetto
            ' Rooms are overwritten only when the design temperature really moves. For example,
            ' old -5 and new -7 differ by 2, which is over 0.01, so each room in collLocali gets
            ' -7. An equal value leaves rooms that were edited one by one untouched.
            If (Math.Abs(oldT - Impianto.TempEsternaProgetto) > 0.01) Then
                For i As Integer = 0 To Impianto.collLocali.Count - 1
                    Impianto.collLocali(i).TempEsterna = Impianto.TempEsternaProgetto
                Next
            End If
        End If
    End Sub

    Private Sub LinkLabel11_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked
        AnagraficaStudio.ModificaDati()
    End Sub

    Private Sub txtComune_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComune.TextChanged, _
                                                                                                   txtCAP.TextChanged, _
                                                                                                   txtIntro.TextChanged, _
                                                                                                   txtEdificio.TextChanged, _
                                                                                                   txtImpianto.TextChanged, _
                                                                                                   txtH.TextChanged, _
                                                                                                   txtIndirizzo.TextChanged
        Modificato = True


    End Sub
    Private Sub KeyPress_NumericTextBox_NEGATIVE(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtH.KeyPress
        ' When the helper returns True, e.Handled is True and the keystroke is dropped. The
        ' decimal separator comes from the program settings, trimmed, and its first character is
        ' used.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec())))
    End Sub


    Private Sub InitForm()
        On Error Resume Next
        RibbonControl.initExpandable(ExpandablePanel1, True, False, True)
        RibbonControl.initExpandable(ExpandablePanel2, False, False, True)

        CtrImage1.NomeImmagine = ""
        ' The autocomplete list is filled only while empty, so the lookup runs at most once per
        ' control instance.
        If (txtComune.AutoCompleteCustomSource.Count = 0) Then
            Comune.elencaComuniAutoComplete_SqlCE(txtComune)
            txtComune.AutoCompleteMode = AutoCompleteMode.Suggest
            txtComune.AutoCompleteSource = AutoCompleteSource.CustomSource
        End If

        txtCommittente.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Committente
        txtDirLavImp.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.DirettoreLavoriImpianto
        txtDirLavIsol.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.DirettoreLavoriImpianto
        txtProgArch.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Architetto
        txtProgImp.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Architetto
        txtProprietario.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Proprietario
    End Sub

    ''' <summary>
    ''' Impianto and FolderTemp must already be set, because Mostra reads both. SplitContainer1 is
    ''' shown only after the fields are filled.
    ''' </summary>
    Public Sub New_Load()
        Mostra()
        SplitContainer1.Visible = True
    End Sub
    Private Sub Mostra()
        On Error Resume Next
        CtrAllegati1.FolderTemp = FolderTemp
        ' The attachment control receives the work folder before it refreshes.
        CtrAllegati1.Aggiorna(-1)

        txtEdificio.Text = ControlliStringhe.controlloStringaDaVisualizzare(Impianto.Impianto_Edificio)
        txtIndirizzo.Text = ControlliStringhe.controlloStringaDaVisualizzare(Impianto.Impianto_Indirizzo)
        txtImpianto.Text = ControlliStringhe.controlloStringaDaVisualizzare(Impianto.Impianto_Impianto)
        txtCivico.Text = Impianto.Impianto_NumeroCivico
        txtComune.Text = Impianto.Impianto_Comune
        txtProvincia.Text = Impianto.Impianto_Provincia
        txtCAP.Text = Impianto.Impianto_CAP

        txtIntro.Text = Impianto.Intro

        txtCommittente.ID = Impianto.Id_Comm
        txtDirLavImp.ID = Impianto.ID_DirLavImp
        txtDirLavIsol.ID = Impianto.ID_DirLavISol
        txtProgArch.ID = Impianto.ID_ProgArch
        txtProgImp.ID = Impianto.ID_ProgImp
        txtProprietario.ID = Impianto.Id_Prop

        ' N0 rounds to a whole number with group separators. For example, 1250.6 is shown as 1,251
        ' under an English culture, so the decimals are lost on the next save.
        txtH.Text = Impianto.Altezza.ToString("N0")

        If (Impianto.Impianto_Immagine <> "") Then
            ' A stored image name is resolved against the global temporary folder. An empty name
            ' clears the picture.
            CtrImage1.NomeImmagine = IO.Path.Combine(ClGlobal.folderTemp, Impianto.Impianto_Immagine)
        Else
            CtrImage1.NomeImmagine = ""
        End If

        ' Filling the text boxes above fires TextChanged, which sets Modificato to True. Resetting
        ' it last makes a fresh load count as unmodified.
        Modificato = False
    End Sub

    Public Function Registra() As Boolean
        ' Returns True even when a step here other than the altitude failed and was skipped.
        On Error Resume Next
        Impianto.Impianto_Edificio = ControlliStringhe.controlloStringaDaRegistrare(txtEdificio.Text, False)
        Impianto.Impianto_Indirizzo = ControlliStringhe.controlloStringaDaRegistrare(txtIndirizzo.Text, False)
        Impianto.Impianto_Impianto = ControlliStringhe.controlloStringaDaRegistrare(txtImpianto.Text, False)

        Impianto.Impianto_Committente = ControlliStringhe.controlloStringaDaRegistrare(txtCommittente.Text, False)

        Impianto.Impianto_Comune = ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False)
        Impianto.Impianto_Provincia = ControlliStringhe.controlloStringaDaRegistrare(txtProvincia.Text, False)

        Impianto.Impianto_NumeroCivico = txtCivico.Text
        ' Clearing first means the check below reflects only the altitude conversion, not an
        ' earlier skipped error.
        Err.Clear()
        Impianto.Altezza = CDbl(txtH.Text)
        Dim altezzaOk As Boolean = (Err.Number = 0)

        Impianto.Impianto_Immagine = CtrImage1.NomeImmagine
        Impianto.Impianto_CAP = txtCAP.Text


        Impianto.ID_ProgArch = txtProgArch.ID
        Impianto.ID_ProgImp = txtProgImp.ID
        Impianto.ID_DirLavISol = txtDirLavIsol.ID
        Impianto.ID_DirLavImp = txtDirLavImp.ID
        Impianto.Id_Comm = txtCommittente.ID
        Impianto.Id_Prop = txtProprietario.ID

        Impianto.Intro = txtIntro.Text

        ' On a failed conversion every other field has already been written to Impianto.
        ' Modificato stays True, so the form still counts as unsaved.
        If Not altezzaOk Then Return False
        Modificato = False
        Return True

    End Function


End Class
End Namespace
