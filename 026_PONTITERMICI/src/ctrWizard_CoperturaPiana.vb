''' <summary>
''' Wizard page of the flat roof: whether the roof edge has a parapet (haMuretto), its height (HMuretto, cm) and the
''' opaque structure it is built with (Id1, -1 while none is chosen), listed from the archive of structures.
''' </summary>
Public Class ctrWizard_CoperturaPiana
    Inherits System.Windows.Forms.UserControl

    Public Property nomeDB As String

    Private ReadOnly chkMuretto As New System.Windows.Forms.CheckBox With {.Text = "Presenza del muretto d'attico", .AutoSize = True}
    Private ReadOnly txtAltezza As New System.Windows.Forms.NumericUpDown With {.Maximum = 1000, .DecimalPlaces = 1, .Value = 100}
    Private ReadOnly cmbStruttura As New System.Windows.Forms.ComboBox With {.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Width = 320, .DisplayMember = "Nome"}

    Public Sub New()
        Dim p As New System.Windows.Forms.TableLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Fill, .ColumnCount = 2, .Padding = New System.Windows.Forms.Padding(20)}
        p.Controls.Add(chkMuretto) : p.SetColumnSpan(chkMuretto, 2)
        p.Controls.Add(New System.Windows.Forms.Label With {.Text = "Altezza del muretto [cm]", .AutoSize = True})
        p.Controls.Add(txtAltezza)
        p.Controls.Add(New System.Windows.Forms.Label With {.Text = "Struttura del muretto", .AutoSize = True})
        p.Controls.Add(cmbStruttura)
        Controls.Add(p)
        AddHandler chkMuretto.CheckedChanged, Sub() Abilita()
        Abilita()
    End Sub

    Private Sub Abilita()
        txtAltezza.Enabled = chkMuretto.Checked
        cmbStruttura.Enabled = chkMuretto.Checked
    End Sub

    ' The archive's opaque structures, the first time they are needed.
    Private Sub Riempi()
        If cmbStruttura.Items.Count > 0 OrElse TERMOLOG.Archivi.Globale.leOpache Is Nothing Then Exit Sub
        For Each o As TERMOLOG.Archivi.Elementi.Opaca In TERMOLOG.Archivi.Globale.leOpache.Values
            cmbStruttura.Items.Add(o)
        Next
    End Sub

    Public Property haMuretto As Boolean
        Get
            Return chkMuretto.Checked
        End Get
        Set(value As Boolean)
            chkMuretto.Checked = value
        End Set
    End Property

    Public Property HMuretto As Double
        Get
            Return txtAltezza.Value
        End Get
        Set(value As Double)
            txtAltezza.Value = CDec(Math.Max(txtAltezza.Minimum, Math.Min(txtAltezza.Maximum, value)))
        End Set
    End Property

    Public Property Id1 As Integer
        Get
            Dim o = TryCast(cmbStruttura.SelectedItem, TERMOLOG.Archivi.Elementi.Opaca)
            Return If(o Is Nothing, -1, o.Id)
        End Get
        Set(value As Integer)
            Riempi()
            For i As Integer = 0 To cmbStruttura.Items.Count - 1
                If CType(cmbStruttura.Items(i), TERMOLOG.Archivi.Elementi.Opaca).Id = value Then cmbStruttura.SelectedIndex = i : Exit Property
            Next
        End Set
    End Property

    Public Sub selezionaprimastruttura()
        Riempi()
        If cmbStruttura.Items.Count > 0 Then cmbStruttura.SelectedIndex = 0
    End Sub
End Class
