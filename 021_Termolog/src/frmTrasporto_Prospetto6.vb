Imports TERMOLOG.Archivi

''' <summary>
''' The table of the lifts' destinations of use (prospetto 6: frequency of use by kind and size of building) that the
''' lift panel opens from its destination field: each category with its full description, the current one (Scelta)
''' selected; OK or a double click takes the selected one into Scelta.
''' </summary>
Partial Public Class frmTrasporto_Prospetto6
    Inherits RensaTra.LogicalForm

    ''' <summary>The destination of use shown selected, and the one chosen on OK.</summary>
    Public Property Scelta As Ascensore.E_DESTINAZIONE_USO_ASCENSORE

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmTrasporto_Prospetto6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lstDestinazioni.BeginUpdate()
        lstDestinazioni.Items.Clear()
        For Each valore As Ascensore.E_DESTINAZIONE_USO_ASCENSORE In [Enum].GetValues(GetType(Ascensore.E_DESTINAZIONE_USO_ASCENSORE))
            lstDestinazioni.Items.Add(Globale.GetEnumDescription(valore))
        Next
        lstDestinazioni.EndUpdate()
        If CInt(Scelta) < lstDestinazioni.Items.Count Then lstDestinazioni.SelectedIndex = CInt(Scelta)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click, lstDestinazioni.DoubleClick
        If lstDestinazioni.SelectedIndex >= 0 Then Scelta = CType(lstDestinazioni.SelectedIndex, Ascensore.E_DESTINAZIONE_USO_ASCENSORE)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
