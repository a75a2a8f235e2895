Namespace TERMOLOG.IG
    ''' <summary>
    ''' Asks the size and outline of an element drawn from one click (lighting, geothermal field, pillar ...): width,
    ''' depth, height, recesses, angle and one of the outlines the IG builds (Tipo: centred rectangle, L, notched,
    ''' round, or a generic outline drawn by hand, which RimuoviGenerico takes away).
    ''' </summary>
    Public Class frmPoligonoAssegnato
        Inherits Form

        ''' <summary>The outlines, as the IG's Select Case on Tipo builds them.</summary>
        Public Enum eTipoPolCentrali
            Centrale_quadrato = 0
            Centrale_ell = 1
            Centrale_ell_rovesciato = 2
            Centrale_tondeggiante = 3
        End Enum

        Private ReadOnly txtNome As New TextBox With {.Width = 160}
        Private ReadOnly numeri As New Dictionary(Of String, NumericUpDown)
        Private ReadOnly cmbTipo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 160}

        Public Sub New()
            Text = "Dimensioni"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            Dim pannello As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
            pannello.Controls.Add(New Label With {.Text = "Nome", .AutoSize = True})
            pannello.Controls.Add(txtNome)
            For Each n In {"Larghezza", "Profondita", "Altezza", "RientranzaX", "RientranzaY", "Angolo"}
                Dim num As New NumericUpDown With {.DecimalPlaces = 2, .Minimum = -100000, .Maximum = 100000, .Increment = 0.05D, .Width = 160}
                numeri(n) = num
                pannello.Controls.Add(New Label With {.Text = n, .AutoSize = True})
                pannello.Controls.Add(num)
            Next
            cmbTipo.Items.AddRange({"Rettangolo", "L", "Rientranza", "Cerchio", "Generico"})
            cmbTipo.SelectedIndex = 0
            pannello.Controls.Add(New Label With {.Text = "Forma", .AutoSize = True})
            pannello.Controls.Add(cmbTipo)
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            pannello.Controls.Add(ok)
            pannello.Controls.Add(annulla)
            AcceptButton = ok
            CancelButton = annulla
            Controls.Add(pannello)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub

        Private Property Valore(nome As String) As Single
            Get
                Return CSng(numeri(nome).Value)
            End Get
            Set(value As Single)
                numeri(nome).Value = Math.Max(numeri(nome).Minimum, Math.Min(numeri(nome).Maximum, CDec(value)))
            End Set
        End Property

        Public Property Nome As String
            Get
                Return txtNome.Text
            End Get
            Set(value As String)
                txtNome.Text = value
            End Set
        End Property

        Public Property Larghezza As Single
            Get
                Return Valore("Larghezza")
            End Get
            Set(value As Single)
                Valore("Larghezza") = value
            End Set
        End Property

        Public Property Profondita As Single
            Get
                Return Valore("Profondita")
            End Get
            Set(value As Single)
                Valore("Profondita") = value
            End Set
        End Property

        Public Property Altezza As Single
            Get
                Return Valore("Altezza")
            End Get
            Set(value As Single)
                Valore("Altezza") = value
            End Set
        End Property

        Public Property RientranzaX As Single
            Get
                Return Valore("RientranzaX")
            End Get
            Set(value As Single)
                Valore("RientranzaX") = value
            End Set
        End Property

        Public Property RientranzaY As Single
            Get
                Return Valore("RientranzaY")
            End Get
            Set(value As Single)
                Valore("RientranzaY") = value
            End Set
        End Property

        Public Property Angolo As Single
            Get
                Return Valore("Angolo")
            End Get
            Set(value As Single)
                Valore("Angolo") = value
            End Set
        End Property

        ''' <summary>The outline chosen: the index in the list (see eTipoPolCentrali; 4 the generic outline).</summary>
        Public Property Tipo As Integer
            Get
                Return cmbTipo.SelectedIndex
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < cmbTipo.Items.Count Then cmbTipo.SelectedIndex = value
            End Set
        End Property

        ''' <summary>Takes away the generic outline, for elements that must have one of the given shapes.</summary>
        Public Sub RimuoviGenerico()
            If cmbTipo.Items.Count > 4 Then
                If cmbTipo.SelectedIndex = 4 Then cmbTipo.SelectedIndex = 0
                cmbTipo.Items.RemoveAt(4)
            End If
        End Sub
    End Class
End Namespace
