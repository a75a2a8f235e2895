' Fills and locks the combo boxes of the structure insertion form: the side the structure faces
' (cmbVerso), its compass orientation (cmbDir) and its count (cmbNo). All choices are driven by
' strutturaAttuale and by the flag p_disp_di_ZNR_generica, which the idZona setter derives.
' preparaForm_RispettoStruttura fills cmbDir before anything selects its index 8 ("-"), and
' RiempiCmb_SettaVersoDellaStruttura relies on that same list. Most routines run under On Error
' Resume Next, so a failing statement is skipped and the following steps still run.
Imports System.ComponentModel
Imports System.Net.Mime.MediaTypeNames
Imports ConfApp.DialogoStratigrafia_New
Imports DevComponents.DotNetBar
Imports RensaTra
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal

Partial Public Class frmInserisciStruttura
    Inherits LogicalForm

#Region "Dichiarazione Variabili"

    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents PicSole As PictureBox




    Public Property Gruppi As List(Of String)



#End Region

#Region "Inizializzazione Variabili"

#End Region

#Region "Form"

    ''' <summary>
    ''' Each set recomputes the generic-zone flag from the sign of the id. For example, -1 sets
    ''' p_disp_di_ZNR_generica to True, while 0 or 3 set it to False.
    ''' </summary>
    Public Property idZona As Integer
        Get
            Return pIdZona
        End Get
        Set(ByVal value As Integer)
            pIdZona = value
            p_disp_di_ZNR_generica = pIdZona < 0
        End Set
    End Property

    Public Property idLocale As Integer
        Get
            Return pIdLocale
        End Get
        Set(ByVal value As Integer)
            pIdLocale = value
        End Set
    End Property

    ''' <summary>
    ''' Both checks can succeed. Because txtAreaSingola is focused second, it ends up with focus
    ''' whenever both boxes are editable.
    ''' </summary>
    Private Sub frmInserisciStruttura_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        On Error Resume Next
        If txtAltezza1.TextBox.ReadOnly = False Then
            txtAltezza1.Focus()
        End If
        If txtAreaSingola.TextBox.ReadOnly = False Then
            txtAreaSingola.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Character codes 46 and 44 are "." and ",". Either one is rewritten to Programma.Sep_Dec, so
    ''' both keys type the current separator. For example, with Sep_Dec "," a typed "." becomes ",".
    ''' </summary>
    Private Sub frm_KeyPress(sender As Object, e As Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not (e.KeyChar.ToString.Equals(Programma.Sep_Dec)) Then
                e.KeyChar = CChar(Programma.Sep_Dec)
            End If
        End If
    End Sub
    'Gestisce eventi KeyPress sulla casella di testo, gestendo il ".", "," e il segno "-" come caratteri numerici
    Private Sub KeyPress_NumericTextBox_NEGATIVE(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtgamma.KeyPress, txtbeta.KeyPress
        ' Setting Handled to True suppresses the key. CChar keeps only the first character of the
        ' trimmed separator.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec())))
    End Sub
    'Gestisce eventi KeyPress sulla casella di testo, gestendo il ".", "," come caratteri numerici
    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFattoreEsposizione.KeyPress
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec())))
    End Sub


    ''' <summary>
    ''' The three images are added only once, on the first call, while the list is empty. This gives
    ''' index 0 sole, index 1 sole_nuvola and index 2 luna.
    ''' </summary>
    Private Sub ApportiSolari()
        On Error Resume Next
        If ImageList1.Images.Count = 0 Then
            ImageList1.Images.Add(My.Resources.sole)
            ImageList1.Images.Add(My.Resources.sole_nuvola)
            ImageList1.Images.Add(My.Resources.luna)
            Me.TabControl1.ImageList = ImageList1
        End If

        ' Exclusion wins and shows image 2. Otherwise image 1 is shown when grid cell (1,1) holds
        ' text, and image 0 when it is empty.
        If RadioEscludi.Checked Then
            TabApportiSolari.ImageIndex = 2
        Else
            If Me.GridApporti.Item(1, 1).Text <> "" Then
                TabApportiSolari.ImageIndex = 1
            Else
                TabApportiSolari.ImageIndex = 0
            End If
        End If
    End Sub
    '-----------------------------------------------------------------------
    'Proc.  (23/04/2012)
    'Abilita o disabilita i campi della zona e della locale nel caso di un esterno-orizzontale
    'inclinato, diagonale o di una cupola
    '-----------------------------------------------------------------------
    Private Sub AbilitaDisabilita_e()
        On Error Resume Next
        ' Any one of the three conditions disables Panele. It is enabled only when the direction
        ' is not enum 5, the type is not 7 and chkDetrazione is unchecked. The direction is read
        ' from cmbVerso.Text, so cmbVerso must already hold its selection.
        If Verso_DaStringaAEnum(Me.cmbVerso.Text) = 5 Then
            Me.Panele.Enabled = False
        ElseIf strutturaAttuale.Tipo = 7 Then
            Me.Panele.Enabled = False
        ElseIf Me.chkDetrazione.Checked = True Then
            Me.Panele.Enabled = False
        Else
            Me.Panele.Enabled = True
        End If
    End Sub
    'Riempi combo verso
    Public Sub RiempiCmb_SettaVersoDellaStruttura(VersoStruttura As String)

        On Error Resume Next
        ' An empty argument falls back to the string for enum value 0.
        If VersoStruttura = "" Then VersoStruttura = VERSO_DaEnumAStringa(0)
        ' BeginUpdate/EndUpdate suppress redrawing while the list is rebuilt. Clear makes every
        ' call start from an empty list.
        cmbVerso.BeginUpdate()
        cmbVerso.Items.Clear()

        'Se nessuna zona né dir
        '-----------------------------------------------------------------------
        '-----------------------------si è scelto esterno verticale-----verso
        '-----------------------------si è scelto esterno orizzontale-bassa
        '-----------------------------si è scelto esterno orizzontale-alta
        '-----------------------------si è scelto esterno orizzontale-inclinato
        '-----------------------------si è scelto esterno orizzontale-diagonale
        '-----------------------------si è scelto pavimento controterra
        If p_disp_di_ZNR_generica = True Then
            ' Directions are compared in lower case, so the match ignores case. In the
            ' generic-zone branch only enum values 0, 4 and 1 are handled. Enum 4 offers the
            ' enum-0 entry, and any other direction leaves the list empty.
            Select Case strutturaAttuale.verso.ToLower()
                Case Verso_DaEnumAStringa(0).ToLower()
                    cmbVerso.Items.Add(Verso_DaEnumAStringa(0))
                    cmbVerso.SelectedIndex = 0
                    PanelVerso = False

                Case Verso_DaEnumAStringa(4).ToLower()
                    cmbVerso.Items.Add(Verso_DaEnumAStringa(0))
                    cmbVerso.SelectedIndex = 0
                    PanelVerso = False
                Case Verso_DaEnumAStringa(1).ToLower()
                    cmbVerso.Items.Add(Verso_DaEnumAStringa(1))
                    cmbVerso.SelectedIndex = 0
                    PanelVerso = False
                    ' Index 8 is "-" in the list built by RiempiCmbDir. Choosing it and disabling
                    ' PanelDir marks the orientation as fixed.
                    cmbDir.ComboBox.SelectedIndex = 8
                    PanelDir.Enabled = False
                    orientamentoBloccato = True

            End Select

        Else
            Select Case strutturaAttuale.verso.ToLower()
                Case Verso_DaEnumAStringa(0).ToLower()
                    cmbVerso.Items.Add(Verso_DaEnumAStringa(0))
                    cmbVerso.SelectedIndex = 0
                    PanelVerso = False
                Case Verso_DaEnumAStringa(1).ToLower()
                    cmbVerso.Items.Add(Verso_DaEnumAStringa(1))
                    cmbVerso.SelectedIndex = 0
                    PanelVerso = False
                    cmbDir.ComboBox.SelectedIndex = 8
                    PanelDir.Enabled = False
                    orientamentoBloccato = True
                Case Verso_DaEnumAStringa(5).ToLower()
                    cmbVerso.Items.Add(Verso_DaEnumAStringa(5))
                    cmbVerso.SelectedIndex = 0
                    PanelVerso = False
                    cmbDir.ComboBox.SelectedIndex = 8
                    PanelDir.Enabled = False
                    orientamentoBloccato = True
                ' Enum values 2 and 6 list the project's non-heated zones whose TipoZNR is 0 or 1,
                ' looping from 1 to gb_numZoneNon. If a zone name equals VERSO it is selected by
                ' text; otherwise the first entry is selected. When no zone qualifies, the list
                ' stays empty.
                Case Verso_DaEnumAStringa(2).ToLower(), Verso_DaEnumAStringa(6).ToLower()
                    PanelVerso = True
                    Dim trovato As Boolean = False
                    For i As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                        With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                            If .TipoZNR = 0 Or .TipoZNR = 1 Then
                                cmbVerso.Items.Add(.Nome)
                                If .Nome = VERSO Then trovato = True
                            End If
                        End With
                    Next
                    If trovato = True Then
                        cmbVerso.Text = VERSO
                    Else
                        cmbVerso.SelectedIndex = 0
                    End If

                ' Enum value 3 lists only zones with TipoZNR 2. Unlike cases 2 and 6, it also
                ' fixes the orientation to "-".
                Case Verso_DaEnumAStringa(3).ToLower()
                    PanelVerso = True
                    Dim trovato As Boolean = False
                    For i As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                        With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                            If .TipoZNR = 2 Then
                                cmbVerso.Items.Add(.Nome)
                                If .Nome = VERSO Then trovato = True
                            End If
                        End With
                    Next
                    If trovato = True Then
                        cmbVerso.Text = VERSO
                    Else
                        cmbVerso.SelectedIndex = 0
                    End If

                    cmbDir.ComboBox.SelectedIndex = 8
                    PanelDir.Enabled = False
                    orientamentoBloccato = True

            End Select

        End If

        ' The refreshes run only after cmbVerso holds its final entries and selection, because
        ' AbilitaDisabilita_e reads cmbVerso.Text.
        cmbVerso.EndUpdate()
        ApportiSolari_ControlloTab()
        AbilitaDisabilita_e()
        AggiornaForm_PonteAssociato_oppure_MaggPonteTermico_oppure_Btrx()
    End Sub

    ''' <summary>
    ''' The item order is relied on elsewhere. Indices 0 to 7 are the compass points, and index 8
    ''' "-" is the value that code selects to mean no orientation.
    ''' </summary>
    Private Sub RiempiCmbDir()
        On Error Resume Next
        cmbDir.ComboBox.BeginUpdate()
        cmbDir.ComboBox.Items.Clear()
        cmbDir.ComboBox.Items.Add("N")
        cmbDir.ComboBox.Items.Add("E")
        cmbDir.ComboBox.Items.Add("W")
        cmbDir.ComboBox.Items.Add("S")
        cmbDir.ComboBox.Items.Add("NE")
        cmbDir.ComboBox.Items.Add("NW")
        cmbDir.ComboBox.Items.Add("SE")
        cmbDir.ComboBox.Items.Add("SW")
        cmbDir.ComboBox.Items.Add("-")
        cmbDir.ComboBox.EndUpdate()
    End Sub

    Private Sub RiempiComboN()
        On Error Resume Next
        ' Items "1" to "20" are appended without clearing the list first, so calling this again
        ' would add duplicates. The initial selection is "1".
        For i As Integer = 1 To 20
            cmbNo.Items.Add(CStr(i))
        Next
        cmbNo.SelectedIndex = 0
    End Sub
    '-----------------------------------------------------------------------
    'Proc.  (31/01/2011)
    'Setta o disabilita il combo "dir" in base al tipo dell´elemento cliccato 
    'e/o gamma se vale 1 o 6
    '-----------------------------------------------------------------------
    Private Sub preparaForm_RispettoStruttura()
        ' Both lists are filled first, because every case below selects cmbDir entries by index.
        ' cmbDir is re-enabled, and then the structure's Tipo decides what gets locked.
        On Error Resume Next
        RiempiCmbDir()
        RiempiComboN()

        cmbDir.Enabled = True
        cmbDir.Highlighted = True

        ' Types 1, 2, 5 and 10 default to "N" (index 0). The listed subtypes then override that to
        ' "-" and disable PanelDir. Types not handled here keep whatever cmbDir selection they had
        ' after Clear.
        Select Case strutturaAttuale.Tipo
            Case 1, 2, 5, 10
                cmbDir.ComboBox.SelectedIndex = 0
                If strutturaAttuale.Tipo = 1 And strutturaAttuale.TipoOpaca = 3 Then '(Muro controterra)
                    cmbDir.ComboBox.SelectedIndex = 8 '(-)
                    cmbTetto.Visible = False
                    Label5.Enabled = False
                    PanelDir.Enabled = False
                    orientamentoBloccato = True
                ElseIf strutturaAttuale.Tipo = 5 And strutturaAttuale.TipoPrecalcolata = 3 Then '(Ponte termico, cod 3:"Balcone")
                    cmbDir.ComboBox.SelectedIndex = 8 '(-)
                    PanelDir.Enabled = False
                    orientamentoBloccato = True
                ElseIf strutturaAttuale.Tipo = 1 And strutturaAttuale.TipoOpaca = 6 Then '(Partizione)
                    cmbDir.ComboBox.SelectedIndex = 8
                    cmbTetto.SelectedIndex = 3 '(-)
                    PanelDir.Enabled = False
                    orientamentoBloccato = True
                ElseIf strutturaAttuale.Tipo = 5 And strutturaAttuale.TipoPrecalcolata = 5 Then '(Ponte termico, cod 5:"Locale Scaldato-Non scaldato")
                    cmbDir.ComboBox.SelectedIndex = 8
                    PanelDir.Enabled = False
                    orientamentoBloccato = True
                ElseIf strutturaAttuale.Tipo = 5 And strutturaAttuale.TipoPrecalcolata = 2 Then
                    cmbDir.ComboBox.SelectedIndex = 8
                    ' For ponte termico code 2 the roof combo is set to its first entry. For the
                    ' partition case above it was set to index 3 instead.
                    cmbTetto.SelectedIndex = 0
                    PanelDir.Enabled = False
                    orientamentoBloccato = True
                End If

            ' Type 4 gets "-" as its orientation, and the detrazione checkbox is both disabled and
            ' cleared.
            Case 4
                cmbDir.ComboBox.SelectedIndex = 8
                cmbDir.Enabled = False
                chkDetrazione.Enabled = False
                chkDetrazione.Checked = False

            ' Type 7 replaces the direction list with the single entry "Terreno" and fixes the
            ' orientation. The count combo is disabled and repainted in the form's background
            ' colour.
            Case 7
                cmbVerso.Items.Clear()
                cmbVerso.Items.Add("Terreno")
                cmbVerso.SelectedIndex = 0
                cmbDir.ComboBox.SelectedIndex = 8
                PanelDir.Enabled = False
                orientamentoBloccato = True

                cmbNo.Enabled = False
                cmbNo.BackColor = Me.BackColor
        End Select
        ' Structure dimensions are loaded last, after every combo has been filled and set.
        CaricaDimensioniStruttura()
    End Sub

#End Region
End Class
