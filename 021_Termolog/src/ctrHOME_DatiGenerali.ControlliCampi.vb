' Validates and applies the general project data on this home control: the town entered in
' txtComune drives province, postcode, cadastral code, the applicable decree and region-specific
' options. Mostra_Comune looks the town up in the archive and pushes the results into the other
' fields and into every building in ClGlobal.edificio. controlliCampi re-checks the town and
' intervention type before Registra saves through RegistraRelazione. A decree change cascades into
' AggiornaControllo, which rebuilds the measurement-basis combo. Option Compare Text makes the =
' and <> string comparisons in these methods case-insensitive.
Option Compare Text

Imports System.Drawing.Text
Imports System.IO
Imports System.Net.Mime.MediaTypeNames
Imports System.Runtime.InteropServices
Imports System.Security.Policy
Imports System.Windows.Forms.VisualStyles
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti


Partial Public Class ctrHOME_DatiGenerali
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Names read by Carica_LimitiPossibiliRispettoDecreto as an exclusion list: an XML limits file
    ''' whose extracted name matches an entry here is not added to cmbLimiti.
    ''' </summary>
    Dim pListaNomiXML_LimitiNormative As New List(Of String)


    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure with Return False, so a later
    ''' check runs only when every earlier one passed; silente suppresses the message boxes but not
    ''' the focus change.
    ''' </summary>
    Private Function controlliCampi(Optional silente As Boolean = False) As Boolean
        On Error Resume Next

        ' String.Compare is culture-sensitive and case-sensitive here, so a lowercase first letter
        ' compares as less than its uppercase form and rejects the entry. This message is
        ' skipped when silente is set.
        If String.Compare(txtComune.Text.Substring(0, 1), txtComune.Text.Substring(0, 1).ToUpper) = -1 Then
            If Not silente Then MsgBox(My.Resources.Controlla_di_aver_selezionato_, vbInformation, "TERMOLOG")
            txtComune.Focus()
            Return False
        End If

        ' An empty pProvincia means the town was never resolved, so Mostra_Comune fills it before
        ' the remaining checks.
        If pProvincia = "" Then Mostra_Comune()

        If cmbIntervento.ComboBox.SelectedIndex = -1 Then
            If Not silente Then MsgBox(My.Resources.E_necessario_selezionare_il_ti, vbExclamation, My.Resources.Attenzione)
            cmbIntervento.Focus()
            Return False
        End If

        If txtComune.Text = "" Then
            If Not silente Then MsgBox(My.Resources.E_necessario_selezionare_il_co, vbExclamation, My.Resources.Attenzione)
            txtComune.Focus()
            Return False
        End If

        Dim comu As New TERMOLOG.Archivi.Elementi.Comune
        ' An ID of 0 after RetrieveFromDb is taken as no matching town in the archive, even when
        ' the text passed the earlier checks.
        comu.RetrieveFromDb(ControlliStringhe.controlloStringaDaRegistrare(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False), False), Programma.Nome_db(), Nothing)
        If comu.ID = 0 Then
            If Not silente Then MsgBox(My.Resources.Selezionare_correttamente_il_c, vbInformation, My.Resources.Attenzione)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Modificato is cleared and HoRegistrato raised only when RegistraRelazione succeeds; on
    ''' failure the control stays marked as modified.
    ''' </summary>
    Public Function Registra(Optional ByVal noevento As Boolean = False) As Boolean
        On Error Resume Next
        Dim esito As Boolean = False
        esito = Me.RegistraRelazione
        If esito = True Then
            Me.Modificato = False
            If Not noevento Then
                RaiseEvent HoRegistrato()
            End If
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Default limits for the current decree come first, then any extra Limiti90 XML files found in
    ''' the limits folder, so the selection at the end picks the first decree default when one
    ''' exists.
    ''' </summary>
    Private Sub Carica_LimitiPossibiliRispettoDecreto()
        On Error Resume Next
        cmbLimiti.BeginUpdate()
        cmbLimiti.DropDownWidth = cmbLimiti.Width + 50
        cmbLimiti.Items.Clear()
        Dim nomiLimiti As New List(Of String)

        nomiLimiti = Archivi.LimitiENormative.NomeLimitiDefaultRispettoDecreto(Archivi.ClGlobal.prog.Decreto)
        For Each s As String In nomiLimiti
            cmbLimiti.Items.Add(Archivi.LimitiENormative.GETTesto_DaNomeXML(s))
        Next
        nomiLimiti = Nothing

        Dim mask As String = ""
        mask = "Limiti90."
        Dim fold As String() = Directory.GetFiles(Strumenti.Programma.Folder_LimitiXML, mask & "*.xml")
        Dim trovato As Boolean
        Dim nomeXML As String

        For Each s As String In fold
            nomeXML = Path.GetFileName(s)
            If nomeXML.ToLower.StartsWith("limiti90") Then
                ' The prefix and extension are cut off, e.g. "Limiti90.ABC.xml": LastIndexOf(".")
                ' is 12, so Substring(9, 3) gives "ABC".
                nomeXML = nomeXML.Substring(9, nomeXML.LastIndexOf(".") - 9)
            Else : nomeXML = nomeXML.Substring(7, nomeXML.LastIndexOf(".") - 7)
            End If
            ' trovato stays True only when the name is not in the exclusion list.
            trovato = True
            For Each s2 As String In pListaNomiXML_LimitiNormative
                If nomeXML = s2 Then
                    trovato = False
                    Exit For
                End If
            Next

            If trovato Then cmbLimiti.Items.Add(Archivi.LimitiENormative.GETTesto_DaNomeXML(nomeXML))
        Next

        cmbLimiti.EndUpdate()
        cmbLimiti.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Resolves the town typed in txtComune; a foreign town in certification-only mode is cleared
    ''' with an early exit, which also skips the building update at the end.
    ''' </summary>
    Public Sub Mostra_Comune()
        On Error Resume Next
        Dim decreto As String
        If txtComune.Text <> "" Then
            Dim comu As New TERMOLOG.Archivi.Elementi.Comune
            comu.RetrieveFromDb(ControlliStringhe.controlloStringaDaRegistrare(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False), False), Programma.Nome_db(), Nothing)
            If comu.ID > 0 Then
                If Not comu.Italiano Then
                    If Archivi.ClGlobal.prog.SoloCERTIFICAZIONE Then
                        MsgBox("Non è possibile eseguire una certificazione in un comune estero." & vbCrLf & "Seleziona un comune italiano.", vbExclamation, My.Resources.Attenzione)
                        txtComune.Text = String.Empty
                        Exit Sub
                    End If
                End If
            End If

            ' pCAP and pProvincia are read right after this call, and an empty province is what
            ' controlliCampi treats as an unresolved town.
            Archivi.Elementi.Comune.GetCAPeProvincia_SqlCE(txtComune.Text, pCAP, pProvincia)


            If pProvincia <> "" Then
                ' Capitalising the first letter here keeps the town name acceptable to the
                ' uppercase check in controlliCampi.
                txtComune.Text = txtComune.Text.Substring(0, 1).ToUpper & txtComune.Text.Substring(1)
                txtProvincia.Text = pProvincia
                txtCAP.Text = pCAP
            End If

            txtComuneCatastale.Text = Archivi.Elementi.Comune.GetCategoriaCatastale_SqlCE(txtComune.Text)

            ' The decree depends on both the town and the DIA date, so changing either can select
            ' a different cmbDecreto entry.
            decreto = clDati.DECRETO_Da_Enum_a_String(clProgetto.DecretoRispettoComune(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False), DTDataDIA.Value), True)
            If decreto <> "" Then
                If cmbDecreto.Enabled Then
                    Dim decretoOriginarioEvidenziato As String = cmbDecreto.Text
                    cmbDecreto.DropDownStyle = ComboBoxStyle.DropDown
                    For i As Integer = 0 To cmbDecreto.Items.Count - 1
                        If DirectCast(cmbDecreto.Items(i), clElementoComboInfoAggiuntiva).Text = decreto Then
                            cmbDecreto.SelectedIndex = i
                            Exit For
                        End If
                    Next
                    cmbDecreto.DropDownStyle = ComboBoxStyle.DropDownList

                    ' Only a real change of decree triggers AggiornaControllo, avoiding a rebuild
                    ' when the same decree is reselected.
                    If decretoOriginarioEvidenziato <> decreto Then
                        AggiornaControllo(True)
                    End If
                End If
            End If

            ' Pressing the coordinates button only when a previous town existed and differs keeps
            ' the first lookup from triggering it.
            If pComuneCorrente <> "" And pComuneCorrente <> txtComune.Text Then
                'richiamo routine interne su data copiadry
                btnCoordinateArchivio.RaiseClick()
            End If
            Mostra_Layout_Hilite()
            txtComune.Focus()

            'Gestione contabilizzazione acqua pozzo
            If pProvincia.ToUpper = "AO" Then
                ButtonItem5.Visible = True
                ButtonItem6.Visible = True
                Label16.Text = "(tolleranza consentita dal catasto: 15 m dalla particella)"
                Label16.Visible = ClGlobal.prog.SoloCERTIFICAZIONE
            Else : ButtonItem5.Visible = False
                ButtonItem6.Visible = False
                Label16.Visible = False
            End If

            ControllaPiemonte()
        End If

        ' Runs even when txtComune is empty, so each building's town, province and postcode are
        ' overwritten with the current values, blank ones included.
        If ClGlobal.edificio.Edifici.Count > 0 Then
            For i As Integer = 0 To ClGlobal.edificio.Edifici.Count - 1
                ClGlobal.edificio.Edifici(i).Città.Nome = txtComune.Text
                ClGlobal.edificio.Edifici(i).Città.Provincia = pProvincia
                ClGlobal.edificio.Edifici(i).Città.CAP = pCAP
            Next
        End If
    End Sub

    ''' <summary>
    ''' The current selection survives the rebuild, except that index 2 (the Lombardy-only option)
    ''' falls back to 0 outside Lombardy; e.g. sel = 2 and not Lombardy gives "Esterno".
    ''' </summary>
    Private Sub AggiornaControllo(ByVal flippa As Boolean)
        On Error Resume Next

        Dim sel As Integer = cmbFiloFisso.SelectedIndex
        cmbFiloFisso.Items.Clear()
        cmbFiloFisso.Items.Add("Esterno")
        cmbFiloFisso.Items.Add("Interno al netto dei tramezzi")
        If Archivi.ClGlobal.prog.IsLombardia Then cmbFiloFisso.Items.Add("Esterno con aree nette")
        If sel = 2 AndAlso Not Archivi.ClGlobal.prog.IsLombardia Then sel = 0
        cmbFiloFisso.SelectedIndex = sel

        ' flippa is passed through unchanged; Mostra_Comune passes True after a decree change.
        Paletti_MetodoTabellareAnalitico(flippa)
    End Sub 'AggiornaControllo

    Private Sub SetCueText(control As Control, text As String)
        ' EM_SETCUEBANNER shows grey placeholder text in an edit control; a wParam of 0 hides it
        ' once the control has focus.
        SendMessage(control.Handle, EM_SETCUEBANNER, 0, text)
    End Sub

    Public Sub New()
        InitializeComponent()
        ' init_Form is skipped when DesignMode is set, so it does not run while the control is
        ' being designed.
        If Not Me.DesignMode Then init_Form()
    End Sub

End Class
