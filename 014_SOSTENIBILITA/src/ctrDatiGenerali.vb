' Binds a project's general data (town, address, street number, description, image, GIS
' coordinates and designer) to a form. New_Load copies the values from prog into the fields and
' clears Modificato. Registra writes them back to prog and to frmMain.ilProgetto. Leaving any of
' the five text boxes that have focus handlers runs Registra, and the town and CAP boxes first
' fill each other from a lookup. Coordinates can come from the clipboard after the map form
' returns an image.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ClGlobal
Public Class ctrDatiGenerali
    Inherits UserControl

    Public Sub New()
        'InizializzaComponente
        InitializeComponent()

        'inizializzazione forma generale
        initForm()
    End Sub

    Private Sub initForm()
        txtCitta.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtCitta.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtCitta.AutoCompleteCustomSource = Comune.elencaComuniAutoComplete_SqlCE(False)
    End Sub


    ''' <summary>
    ''' Set by TextChanged on five text boxes and cleared by Registra and New_Load. Edits to the two
    ''' coordinate boxes do not set it.
    ''' </summary>
    Public Modificato As Boolean
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)


    Public Sub Registra()
        ' With On Error Resume Next, a failing assignment is skipped and the remaining fields are
        ' still saved.
        On Error Resume Next
        prog.Comune = txtCitta.Text
        prog.Indirizzo = txtIndirizzo.Text
        prog.NCivico = txtNumero.Text
        prog.Descrizione = txtDescrizione.Text

        prog.Immagine = CtrImmagine1.NomeImmagine


        prog.CoordinateGISLon = txtCoordinateGISLon.Text
        prog.CoordinateGISLat = txtCoordinateGISLat.Text
        ' Copies the town to frmMain.ilProgetto so its Comune matches the value just saved in
        ' prog.
        frmMain.ilProgetto.Comune = prog.Comune
        Me.Modificato = False
    End Sub


    Public Sub New_Load()
        On Error Resume Next
        txtCitta.Text = prog.Comune
        txtIndirizzo.Text = prog.Indirizzo
        txtNumero.Text = prog.NCivico
        txtDescrizione.Text = prog.Descrizione

        txtCoordinateGISLon.Text = prog.CoordinateGISLon
        txtCoordinateGISLat.Text = prog.CoordinateGISLat

        CtrImmagine1.NomeImmagine = prog.Immagine

        ' A designer with ID 0 is treated like Nothing, and the control is reset.
        If Not (IsNothing(frmMain.ilProgetto.Progettista)) AndAlso frmMain.ilProgetto.Progettista.ID <> 0 Then
            Me.CtrElementoAnagrafico1.Nome = frmMain.ilProgetto.Progettista.titolo & " " & frmMain.ilProgetto.Progettista.Nome & " " & frmMain.ilProgetto.Progettista.Cognome
            ' Trim removes the leading space left by an empty title, for example " Mario Rossi"
            ' becomes "Mario Rossi".
            Me.CtrElementoAnagrafico1.Nome = Me.CtrElementoAnagrafico1.Nome.Trim
            Me.CtrElementoAnagrafico1.Indirizzo = frmMain.ilProgetto.Progettista.Indirizzo
            Me.CtrElementoAnagrafico1.Telefono = frmMain.ilProgetto.Progettista.Telefono
        Else
            Me.CtrElementoAnagrafico1.Reset()
        End If
      
        ' Filling the text boxes above raises TextChanged, so the flag is cleared only after they
        ' are loaded.
        Modificato = False

        txtCitta.Focus()
    End Sub

    ''' <summary>
    ''' Created on the first link click and then reused.
    ''' </summary>
    Dim frmMaps1 As TERMOLOG.Strumenti.frmMaps

    Private Sub immaginePronta(ByVal nomeImmagine As String)
        CtrImmagine1.NomeImmagine = nomeImmagine
        ' Called without Domanda, so coordinates found on the clipboard are applied without
        ' asking.
        decodificaClipBoard()
    End Sub

    Private Sub decodificaClipBoard(Optional ByVal Domanda As Boolean = False)
        On Error Resume Next
        If Clipboard.ContainsText Then
            ' Only text with exactly one comma is used. For example, "45.1,9.2" gives Lat 45.1 and
            ' Lon 9.2, while "45,1,9" gives three parts and is ignored.
            Dim numeri() As String = Clipboard.GetText.Split(","c)
            If numeri.Length = 2 Then
                Dim Lat As Single = Val(numeri(0))
                Dim Lon As Single = Val(numeri(1))
                ' The values are applied only when Lat is between 35 and 47 and Lon is between 6
                ' and 19. Out-of-range pairs are dropped silently.
                If ((Lat >= 35 AndAlso Lat <= 47 AndAlso Lon >= 6) And Lon <= 19) Then
                    If Domanda Then
                        If MsgBox(String.Format("Vuoi usare le coordinate che ho trovato degli appunti di Windows: [{0},{1}]?", Lat.ToString, Lon.ToString), vbQuestion Or vbYesNo, "TERMOLOG") = vbNo Then
                            Exit Sub
                        End If
                    End If
                    txtCoordinateGISLat.Text = Lat
                    txtCoordinateGISLon.Text = Lon
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when any of the seven text boxes, including txtCap, has focus.
    ''' </summary>
    Public Function hafocus() As Boolean
        On Error Resume Next
        If txtCitta.Focused Then Return True
        If txtCap.Focused Then Return True
        If txtCoordinateGISLat.Focused Then Return True
        If txtCoordinateGISLon.Focused Then Return True
        If txtDescrizione.Focused Then Return True
        If txtIndirizzo.Focused Then Return True
        If txtNumero.Focused Then Return True
        Return False
    End Function
    Private Sub txtCAP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.GotFocus, txtCitta.GotFocus, txtDescrizione.GotFocus, txtIndirizzo.GotFocus, txtCap.GotFocus
        On Error Resume Next
        ' Hides any tooltip still shown for this control, then shows the control's own tooltip
        ' text 2 pixels below its bottom edge.
        ToolTip1.Hide(CType(sender, IWin32Window))
        ToolTip1.Show(ToolTip1.GetToolTip(sender), CType(sender, IWin32Window), New Point(2, sender.height + 2))
    End Sub

    Private Sub txtCAP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.LostFocus, txtCitta.LostFocus, txtDescrizione.LostFocus, txtIndirizzo.LostFocus, txtCap.LostFocus
        On Error Resume Next
        ToolTip1.Hide(CType(sender, IWin32Window))
        Dim Provincia As String = ""
        If sender Is txtCitta Then
            If txtCitta.Text <> "" Then
                ' The lookup runs only when the town differs from the saved one, ignoring case.
                ' This is checked before Registra below saves the new value.
                If txtCitta.Text.ToLower <> prog.Comune.ToLower Then
                    Comune.GetCAPeProvincia_SqlCE(Me.txtCitta.Text, Me.txtCap.Text, Provincia)
                End If
            End If
        ElseIf sender Is txtCap Then
            If txtCap.Text <> "" Then
                If IsNumeric(txtCap.Text) Then
                    Dim nomeComune As String = ""
                    Comune.GetProvinciaeComuneFromCAP_SqlCE(TERMOLOG.Strumenti.Programma.Nome_db, txtCap.Text, nomeComune, Provincia)
                    ' Setting the town raises TextChanged and sets Modificato. Registra below
                    ' clears it again.
                    If nomeComune <> "" Then Me.txtCitta.Text = nomeComune
                End If
            End If
        End If
        ' Runs for each of the five boxes, so leaving any of them saves every field.
        Registra()
    End Sub

    Private Sub txtNumero_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.TextChanged, txtCitta.TextChanged, txtDescrizione.TextChanged, txtIndirizzo.TextChanged, txtCap.TextChanged
        Modificato = True
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The map form is created once and reused, and the handler is attached only once. Town,
        ' address and number are copied on every click.
        If IsNothing(Me.frmMaps1) Then
            frmMaps1 = New TERMOLOG.Strumenti.frmMaps("")
            With frmMaps1
                .CaptureMaps = True
                .folder = folderTemp
                AddHandler .aggiorna, AddressOf immaginePronta
            End With
        End If
        Me.frmMaps1.Comune = Me.txtCitta.Text
        Me.frmMaps1.Indirizzo = Me.txtIndirizzo.Text
        Me.frmMaps1.Civico = Me.txtNumero.Text
        Me.frmMaps1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Stores the person chosen in the anagraphic control as the project's designer.
    ''' </summary>
    Private Sub selezionatoProgettista() Handles CtrElementoAnagrafico1.Selezionato
        frmMain.ilProgetto.Progettista = Me.CtrElementoAnagrafico1.Persona
    End Sub

    Private Sub cancellatoProgettista() Handles CtrElementoAnagrafico1.Cancellato
        ' Clearing the control removes the designer from the project.
        frmMain.ilProgetto.Progettista = Nothing
    End Sub
End Class
