Imports TERMOLOG.Archivi

''' <summary>
''' The window dialog's "import from" choice: the windows of the project that have schedules of their
''' shading and closures (the project's scheduling file), but the one being edited (idDaEscludere);
''' idDaCopiare is the id of the one chosen.
''' </summary>
Public Class frm_Finestra_Schedulings
    Inherits RensaTra.LogicalForm

    Public Property idDaEscludere As Integer
    Public Property idDaCopiare As Integer

    Private ReadOnly lista As New ListBox With {.Dock = DockStyle.Fill}
    Private ReadOnly ids As New List(Of Integer)

    Public Sub New()
        Me.Text = "Importa le programmazioni da"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(380, 420)
        Dim pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
        Dim ok As New Button With {.Text = "OK"}
        AddHandler ok.Click, Sub()
                                 If lista.SelectedIndex < 0 Then Exit Sub
                                 idDaCopiare = ids(lista.SelectedIndex)
                                 Me.DialogResult = DialogResult.OK
                             End Sub
        pulsanti.Controls.Add(annulla)
        pulsanti.Controls.Add(ok)
        Me.Controls.Add(lista)
        Me.Controls.Add(pulsanti)
        Me.CancelButton = annulla
    End Sub

    Private Sub frm_Finestra_Schedulings_Load(sender As Object, e As EventArgs) Handles Me.Load
        lista.Items.Clear()
        ids.Clear()
        If ClGlobal.prog Is Nothing OrElse ClGlobal.prog.IstanzaProprieta Is Nothing Then Exit Sub
        Dim conSchedulazioni As New HashSet(Of Integer)
        Dim sched = ClGlobal.getScheduling()
        If sched IsNot Nothing Then
            For Each s In sched
                conSchedulazioni.Add(s.IdSerramento)
            Next
        End If
        For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(i)
                If .Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then Continue For
                If .id = idDaEscludere OrElse Not conSchedulazioni.Contains(CInt(.id)) Then Continue For
                ids.Add(CInt(.id))
                lista.Items.Add(.Nome)
            End With
        Next
    End Sub
End Class
