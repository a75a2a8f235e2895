' Lets the user choose how an IFC file is imported and hands those choices back through public
' properties. The caller sets the properties, then shows the form. On Shown, Mostra copies the
' properties into the controls. On OK, Registra copies the controls back and the dialog closes
' with DialogResult.OK. When the program was started from the BIM viewer, Load makes the form
' fully transparent and Shown forces two options on and confirms by itself, so no user input is
' needed.
Namespace TERMOLOG.IG
Public Class frmImportaIFC
    ''' <summary>
    ''' Caption used by every help message box.
    ''' </summary>
    Private Const ctxtImp = "Importazione IFC"
    ''' <summary>
    ''' Each Importa_ property is both an input used to set up the controls and an output written
    ''' back when OK is confirmed.
    ''' </summary>
    Public Property Importa_Strutture As Boolean
    Public Property Importa_StruttureSpessoreNullo As Boolean
    Public Property Importa_EliminaMateriali As Boolean
    Public Property Importa_UsaDizionarioPerIMateriali As Boolean
    Public Property Importa_RiusaMateriali As Boolean
    Public Property Importa_AssociaStrutture As Boolean
    Public Property Importa_Raccorda As Boolean
    Public Property Importa_Spezza As Boolean
    Public Property Importa_SoloGeometria As Boolean
    Public Property Importa_LCatturaIntersezione As Single
    Public Property Importa_ViewIFC As Boolean
    ''' <summary>
    ''' Decides whether the associate-structures checkbox gets its value and text and is enabled, or
    ''' is simply cleared.
    ''' </summary>
    Public Property HaStrutture As Boolean
    ''' <summary>
    ''' Path of the IFC file that iMateriali scans for material names.
    ''' </summary>
    Public Property nomeIFC As String

    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    ''' <summary>
    ''' Character 46 is '.' and 44 is ','. Either one is turned into the current culture's decimal
    ''' separator, so both keys type the same separator.
    ''' </summary>
    Private Sub Me_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Mid converts 1.1 to a string in the current culture, and its second character is
            ' that culture's decimal separator, for example "," in "1,1".
            If Not e.KeyChar.ToString.Equals(Trim(Mid(1.1, 2, 1))) Then
                e.KeyChar = Trim(Mid(1.1, 2, 1))
            End If
        End If
    End Sub
    Private Sub frmImportaIFC_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        Mostra()
        ' Auto-confirm path: with the form hidden by Load, intersection and stratigraphy import
        ' are forced on and OK is pressed in code.
        If TERMOLOG.Archivi.ClGlobal.prog.avviatoDaBIMViewer Then
            chkInterseca.Checked = True
            chkImportaLeStratigrafie.Checked = True
            OK_Button.PerformClick()
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' If the text cannot be converted, On Error Resume Next skips the assignment, so the value
        ' stays at 0 and the same warning is shown.
        Dim valoreNumerico As Single = CSng(txtLCattura.Text)
        ' A zero or negative capture length keeps the dialog open and moves focus back to the
        ' field instead of closing.
        If valoreNumerico <= 0 Then
            MsgBox(My.Resources.Valore_di_lunghezza_di_cattura, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtLCattura.Focus()
            Return
        End If

        ' The controls must be saved into the properties before DialogResult is set, because the
        ' caller reads the properties once ShowDialog returns.
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLCattura.KeyPress
        ' Filters typed characters so the field only takes digits plus the program's decimal
        ' separator.
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
    End Sub
    ''' <summary>
    ''' Reads the IFC file one line at a time. For each line containing IFCMATERIAL( it keeps the
    ''' text between the first two single quotes, so "#5=IFCMATERIAL('Brick');" gives "Brick". Names
    ''' that repeat are added again. If the file does not exist, the list is empty.
    ''' </summary>
    Private Function iMateriali() As List(Of String)
        On Error Resume Next
        Dim La_Lista As New List(Of String)
        If System.IO.File.Exists(nomeIFC) Then
            Dim Stringa_Contenuto As String = Nothing
            Dim Lettore_File As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(nomeIFC)
            While Lettore_File.Peek <> -1
                Stringa_Contenuto = Lettore_File.ReadLine()
                If Stringa_Contenuto.Contains("IFCMATERIAL(") Then
                    Stringa_Contenuto = Stringa_Contenuto.Substring((Stringa_Contenuto.IndexOf("'") + 1))
                    Stringa_Contenuto = Stringa_Contenuto.Substring(0, Stringa_Contenuto.IndexOf("'"))
                    La_Lista.Add(Stringa_Contenuto)
                End If
            End While
            Lettore_File.Close()
        End If
        Return La_Lista
    End Function
    Private Sub initForm()
        Me.pcthHelp_Spezza.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.pcthHelp_racc.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.pcthHelp_ImportaStrati.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.pcthHelp_Associa.Image = My.Resources.Resources._023_Tip_16x16_72
        Me.pctHelp_IFCView.Image = My.Resources.Resources._023_Tip_16x16_72

    End Sub
    Private Sub Registra()
        On Error Resume Next
        Me.Importa_AssociaStrutture = chkAssocia.Checked
        ' These two values are fixed here whatever the user chose.
        Importa_EliminaMateriali = False
        Importa_RiusaMateriali = True
        Me.Importa_Strutture = chkImportaLeStratigrafie.Checked
        Me.Importa_Spezza = chkInterseca.Checked
        Me.Importa_Raccorda = chkRaccorda.Checked
        Me.Importa_LCatturaIntersezione = CSng(txtLCattura.Text)
        Me.Importa_ViewIFC = chkIFCView.Checked
        ' Index 1 of the materials combo means the dictionary is used, and any other index means
        ' it is not.
        Me.Importa_UsaDizionarioPerIMateriali = cmbMateriali.SelectedIndex = 1
    End Sub
    Private Sub Mostra()
        On Error Resume Next
        chkImportaLeStratigrafie.Checked = Importa_Strutture
        chkInterseca.Checked = Importa_Spezza
        chkRaccorda.Checked = Importa_Raccorda
        ' The Single is turned into text in the current culture, which matches the separator
        ' forced by the key handlers.
        txtLCattura.Text = Importa_LCatturaIntersezione
        ' Without existing structures, the checkbox is cleared and its text and enabled state are
        ' left as they are.
        If HaStrutture Then
            chkAssocia.Checked = Importa_AssociaStrutture
            chkAssocia.Text = My.Resources.Associa_le_strutture_importate
            chkAssocia.Enabled = True
        Else
            chkAssocia.Checked = False
        End If
        cmbMateriali.SelectedIndex = IIf(Importa_UsaDizionarioPerIMateriali, 1, 0)
        chkIFCView.Checked = Importa_ViewIFC

    End Sub

    ''' <summary>
    ''' Capture length only matters for intersecting or joining, so its label and field are enabled
    ''' while either box is checked.
    ''' </summary>
    Private Sub chkInterseca_CheckedChanged(sender As Object, e As EventArgs) Handles chkInterseca.CheckedChanged, chkRaccorda.CheckedChanged
        On Error Resume Next
        lblCattura.Enabled = chkInterseca.Checked Or chkRaccorda.Checked
        txtLCattura.Enabled = chkInterseca.Checked Or chkRaccorda.Checked
    End Sub

    Private Sub pcthHelp_Spezza_Click(sender As Object, e As EventArgs) Handles pcthHelp_Spezza.Click
        MsgBox(My.Resources.Imposta_la_distanza_massima_en, MsgBoxStyle.Information, ctxtImp)
    End Sub

    Private Sub pcthHelp_racc_Click(sender As Object, e As EventArgs) Handles pcthHelp_racc.Click
        MsgBox(My.Resources.Al_termine_dell_importazione_r, MsgBoxStyle.Information, ctxtImp)
    End Sub

    Private Sub pcthHelp_ImportaStrati_Click(sender As Object, e As EventArgs) Handles pcthHelp_ImportaStrati.Click
        MsgBox(My.Resources.Importa_le_stratigrafie_e_i_ma, MsgBoxStyle.Information, ctxtImp)
    End Sub

    Private Sub pcthHelp_Associa_Click(sender As Object, e As EventArgs) Handles pcthHelp_Associa.Click
        MsgBox(My.Resources.Al_termine_dell_importazione_a, MsgBoxStyle.Information, ctxtImp)
    End Sub

    Private Sub pctHelp_IFCView_Click(sender As Object, e As EventArgs) Handles pctHelp_IFCView.Click
        MsgBox(My.Resources.Visualizza_il_file_IFC_nel_vis, MsgBoxStyle.Information, ctxtImp)
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim FormMateriali As New frmImportaIFC_AssociaMateriali
        ' Passes the material names read from the IFC file to the association dialog so they can
        ' be matched.
        FormMateriali.CtrAssociaMateriali1.Materiali = iMateriali()
        FormMateriali.CtrAssociaMateriali1.Colonna1 = "Materiale IFC"
        FormMateriali.ShowDialog()
    End Sub

    Private Sub chkImportaLeStratigrafie_CheckedChanged(sender As Object, e As EventArgs) Handles chkImportaLeStratigrafie.CheckedChanged
        ' The materials combo appears only while stratigraphies are being imported.
        Me.cmbMateriali.Visible = Me.chkImportaLeStratigrafie.Checked
    End Sub

    Private Sub cmbMateriali_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMateriali.SelectedIndexChanged
        ' The association button appears only in dictionary mode, which is index 1.
        Me.Button1.Visible = Me.cmbMateriali.SelectedIndex = 1
    End Sub

    Private Sub frmImportaIFC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If TERMOLOG.Archivi.ClGlobal.prog.avviatoDaBIMViewer Then
            ' An opacity of 0 hides the dialog during the automatic confirmation done in the Shown
            ' handler.
            Me.Opacity = 0
        Else
            Me.Opacity = 1
        End If
    End Sub
End Class
End Namespace
