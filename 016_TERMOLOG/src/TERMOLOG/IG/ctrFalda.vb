Imports System.Globalization

Namespace TERMOLOG.IG
    ''' <summary>
    ''' A roof pitch (or sloping overhang) as the roof dialog asks it: the slope in degrees, the height it starts from
    ''' (altezzaMinima), whether that height is at the eave or at the ridge (gronda), the thickness, and whether the points
    ''' are the user's own. Its parameters travel as one string ("slope;height;eave;thickness", invariant culture), which a
    ''' structure keeps (ParametriCopertura); the values confirmed with "use as default" are what GetDefault gives back.
    ''' </summary>
    Public Class ctrFalda
        Inherits UserControl

        Public Event CambiatoRiferimento(ByVal sender As Object, ByVal e As EventArgs)

        Private Shared pDefault As String = ""

        Public Property altezzaDefault As Double
        Public Property altezzaMinima As Single
        Public Property Pendenza As Single
        ''' <summary>Whether the pitch's points are the user's own; a change is told with CoordinateManualiCambiate.</summary>
        Public Property coordinateUtente As Boolean
            Get
                Return pCoordinateUtente
            End Get
            Set(value As Boolean)
                If value = pCoordinateUtente Then Return
                pCoordinateUtente = value
                RaiseEvent CoordinateManualiCambiate(Me, EventArgs.Empty)
            End Set
        End Property
        Private pCoordinateUtente As Boolean
        Public Event CoordinateManualiCambiate(ByVal sender As Object, ByVal e As EventArgs)

        Friend ReadOnly txtSpessore As New TextBox With {.Width = 80, .Text = "0.30"}
        Private ReadOnly txtPendenza As New TextBox With {.Width = 80, .Text = "0"}
        Private ReadOnly txtAltezza As New TextBox With {.Width = 80, .Text = "0"}
        Private ReadOnly cmbRiferimento As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 160}
        Private ReadOnly chkDefault As New CheckBox With {.Text = "Usa come predefinito", .AutoSize = True}
        Private ReadOnly lblSpessore As New Label With {.Text = "Spessore [m]", .AutoSize = True}

        Public Sub New()
            Dim p As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
            p.Controls.Add(New Label With {.Text = "Pendenza [°]", .AutoSize = True})
            p.Controls.Add(txtPendenza)
            p.Controls.Add(New Label With {.Text = "Altezza [m]", .AutoSize = True})
            p.Controls.Add(txtAltezza)
            p.Controls.Add(New Label With {.Text = "Riferimento", .AutoSize = True})
            p.Controls.Add(cmbRiferimento)
            p.Controls.Add(lblSpessore)
            p.Controls.Add(txtSpessore)
            p.Controls.Add(chkDefault)
            Controls.Add(p)
            AddHandler cmbRiferimento.SelectedIndexChanged, Sub() RaiseEvent CambiatoRiferimento(Me, EventArgs.Empty)
        End Sub

        ''' <summary>True when the height is at the eave (the low edge), False at the ridge.</summary>
        Public Property gronda As Boolean
            Get
                Return cmbRiferimento.SelectedIndex <> 1
            End Get
            Set(value As Boolean)
                If cmbRiferimento.Items.Count > 1 Then cmbRiferimento.SelectedIndex = If(value, 0, 1)
            End Set
        End Property

        ''' <summary>True once parameters have been confirmed as the default.</summary>
        Public ReadOnly Property HoDefault As Boolean
            Get
                Return pDefault <> ""
            End Get
        End Property

        Public Sub New_Load()
            If altezzaMinima = 0 Then altezzaMinima = CSng(altezzaDefault)
            txtPendenza.Text = Pendenza.ToString("0.00")
            txtAltezza.Text = altezzaMinima.ToString("0.00")
        End Sub

        ''' <summary>The references offered: eave and ridge; a sloping overhang (modoAggetto) starts at the wall.</summary>
        Public Sub settaComboRiferimento(ByVal modoAggetto As Boolean)
            cmbRiferimento.Items.Clear()
            cmbRiferimento.Items.Add(If(modoAggetto, "Attacco alla parete", "Gronda"))
            cmbRiferimento.Items.Add("Colmo")
            cmbRiferimento.SelectedIndex = 0
        End Sub

        Public Sub mostraNascondiSpessore(ByVal modoAggetto As Boolean)
            txtSpessore.Visible = Not modoAggetto
            lblSpessore.Visible = Not modoAggetto
        End Sub

        ''' <summary>Takes the values typed (an unreadable one stays as it was) and keeps them as the default when asked.</summary>
        Public Sub Registra()
            Dim v As Single
            If Single.TryParse(txtPendenza.Text.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Pendenza = v
            If Single.TryParse(txtAltezza.Text.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, v) Then altezzaMinima = v
            If chkDefault.Checked Then pDefault = GetParametri()
        End Sub

        Public Function GetParametri() As String
            Dim s As Single
            Single.TryParse(txtSpessore.Text.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, s)
            Return String.Join(";", {Pendenza.ToString(CultureInfo.InvariantCulture), altezzaMinima.ToString(CultureInfo.InvariantCulture), If(gronda, "1", "0"), s.ToString(CultureInfo.InvariantCulture)})
        End Function

        Public Function GetDefault() As String
            Return pDefault
        End Function

        Public Sub SetParametri(ByVal parametri As String, ByVal mostra As Boolean)
            If String.IsNullOrEmpty(parametri) Then Return
            Dim p = parametri.Split(";"c)
            Dim v As Single
            If p.Length > 0 AndAlso Single.TryParse(p(0), NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Pendenza = v
            If p.Length > 1 AndAlso Single.TryParse(p(1), NumberStyles.Float, CultureInfo.InvariantCulture, v) Then altezzaMinima = v
            If p.Length > 2 Then gronda = p(2) = "1"
            If p.Length > 3 Then txtSpessore.Text = p(3)
            If mostra Then New_Load()
        End Sub
        ''' <summary>
        ''' Sets the pitch the structure window measured on the drawn roof: reference (0 eave, 1 ridge), whether it
        ''' slopes, the slope in degrees and the height it starts from; x and y, the plan point of that height, are
        ''' not kept (the pitch is described by slope and height alone). Shown at once.
        ''' </summary>
        Public Sub SetValori(ByVal riferimento As Integer, ByVal inclinata As Boolean, ByVal pendenza As Double, ByVal x As Double, ByVal y As Double, ByVal altezza As Single)
            Me.Pendenza = If(inclinata, CSng(pendenza), 0)
            altezzaMinima = altezza
            gronda = riferimento <> 1
            New_Load()
        End Sub
    End Class
End Namespace
