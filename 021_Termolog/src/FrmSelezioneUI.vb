' Lets the user tick one or more property units of the current building and hands back their
' GUIDs. The caller runs new_load to fill the list from ClGlobal.edificio.UnitàImmobiliari, each
' entry keeping the unit's GUID and showing its name. After the dialog closes with OK,
' unitàSelezionate reads the ticked entries and returns their GUIDs in list order.
Imports TERMOLOG.Archivi

Public Class FrmSelezioneUI
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        Me.ControlBox = False
        ' A single click toggles the tick, with no need to select the row first.
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Visible = True

    End Sub
    Private Sub ButtonSi_Click(sender As Object, e As EventArgs) Handles ButtonSi.Click

        On Error Resume Next
        ' With nothing ticked the form stays open and DialogResult is not set to OK.
        If IsNothing(CheckedListBox1.CheckedItems) OrElse CheckedListBox1.CheckedItems.Count = 0 Then
            MsgBox("Seleziona almeno una unità immobiliare", MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub
    Public Sub new_load()

        ' Clearing first means calling new_load again rebuilds the list without duplicates.
        Me.CheckedListBox1.Items.Clear()
        For i As Integer = 0 To (ClGlobal.edificio.UnitàImmobiliari.Count - 1)
            Dim item As checkedListBoxCustomItem = New checkedListBoxCustomItem()
            With item
                .GUID = ClGlobal.edificio.UnitàImmobiliari(i).GUID
                .Text = ClGlobal.edificio.UnitàImmobiliari(i).Nome
            End With
            ' Each unit starts unticked.
            Me.CheckedListBox1.Items.Add(item, False)
        Next
    End Sub

    Public Function unitàSelezionate() As Generic.List(Of String)
        Dim lista As New List(Of String)
        For i As Integer = 0 To Me.CheckedListBox1.CheckedItems.Count - 1
            ' The cast assumes every item was added by new_load as a checkedListBoxCustomItem.
            lista.Add(CType(Me.CheckedListBox1.CheckedItems.Item(i), checkedListBoxCustomItem).GUID)
        Next
        Return lista
    End Function
End Class
