<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSopralluoghi
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSopralluoghi))
        Me.DataSopralluogo = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbDatiIngresso = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkProprietario = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkDelegato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAltro = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtPresenza = New TERMOLOG.Archivi.Lookup.ComboAnagrafica()
        Me.txtNote = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataSopralluogo
        '
        resources.ApplyResources(Me.DataSopralluogo, "DataSopralluogo")
        Me.DataSopralluogo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataSopralluogo.Name = "DataSopralluogo"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbDatiIngresso
        '
        resources.ApplyResources(Me.cmbDatiIngresso, "cmbDatiIngresso")
        Me.cmbDatiIngresso.DisplayMember = "Text"
        Me.cmbDatiIngresso.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDatiIngresso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDatiIngresso.ForeColor = System.Drawing.Color.Black
        Me.cmbDatiIngresso.FormattingEnabled = True
        Me.cmbDatiIngresso.Name = "cmbDatiIngresso"
        Me.cmbDatiIngresso.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtDescrizione.AutoCompleteCustomSource"), resources.GetString("txtDescrizione.AutoCompleteCustomSource1"), resources.GetString("txtDescrizione.AutoCompleteCustomSource2"), resources.GetString("txtDescrizione.AutoCompleteCustomSource3"), resources.GetString("txtDescrizione.AutoCompleteCustomSource4"), resources.GetString("txtDescrizione.AutoCompleteCustomSource5"), resources.GetString("txtDescrizione.AutoCompleteCustomSource6"), resources.GetString("txtDescrizione.AutoCompleteCustomSource7"), resources.GetString("txtDescrizione.AutoCompleteCustomSource8"), resources.GetString("txtDescrizione.AutoCompleteCustomSource9")})
        Me.txtDescrizione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtDescrizione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDescrizione.Name = "txtDescrizione"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'chkProprietario
        '
        resources.ApplyResources(Me.chkProprietario, "chkProprietario")
        '
        '
        '
        Me.chkProprietario.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkProprietario.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkProprietario.Name = "chkProprietario"
        Me.chkProprietario.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkDelegato
        '
        resources.ApplyResources(Me.chkDelegato, "chkDelegato")
        '
        '
        '
        Me.chkDelegato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDelegato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkDelegato.Name = "chkDelegato"
        Me.chkDelegato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkAltro
        '
        resources.ApplyResources(Me.chkAltro, "chkAltro")
        '
        '
        '
        Me.chkAltro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAltro.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkAltro.Name = "chkAltro"
        Me.chkAltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtPresenza
        '
        Me.txtPresenza.BackColor = System.Drawing.Color.White
        Me.txtPresenza.CampoID = "IDAnagrafica"
        Me.txtPresenza.CampoRicerca = "Anagrafica"
        resources.ApplyResources(Me.txtPresenza, "txtPresenza")
        Me.txtPresenza.ID = -1
        Me.txtPresenza.Name = "txtPresenza"
        Me.txtPresenza.TextRicerca = Nothing
        '
        'txtNote
        '
        '
        '
        '
        Me.txtNote.Border.Class = "TextBoxBorder"
        Me.txtNote.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.txtNote, "txtNote")
        Me.txtNote.Name = "txtNote"
        Me.txtNote.PreventEnterBeep = True
        '
        'frmSopralluoghi
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.txtPresenza)
        Me.Controls.Add(Me.chkAltro)
        Me.Controls.Add(Me.chkDelegato)
        Me.Controls.Add(Me.chkProprietario)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cmbDatiIngresso)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DataSopralluogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSopralluoghi"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataSopralluogo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents cmbDatiIngresso As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkProprietario As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkDelegato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkAltro As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtPresenza As TERMOLOG.Archivi.Lookup.ComboAnagrafica
    Friend WithEvents txtNote As DevComponents.DotNetBar.Controls.TextBoxX

End Class
