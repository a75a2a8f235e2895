' A user control that shows a collection of interventions in a list view and lets the user add,
' edit and delete them through a modal dialog. Mostra rebuilds every row from Interventi; each add
' or edit reopens the dialog and then calls Mostra again, while a delete removes the row and the
' collection item together. The Modificato flag records unsaved changes: Mostra clears it, so the
' editing routines set it again after refreshing.
Imports RensaTra.Controlli.LogicalHighlighted
Imports TERMOLOG.Archivi

Public Class ctrInterventi


    Private pModificato As Boolean


    Public Property Modificato() As Boolean
        Get
            Return pModificato
        End Get
        Set(ByVal Value As Boolean)
            pModificato = Value
        End Set
    End Property

    ''' <summary>
    ''' Public so the host can assign the collection before calling New_Load; Mostra creates an
    ''' empty one when it is Nothing.
    ''' </summary>
    Public Interventi As clCollezioneInterventi

    ''' <summary>
    ''' Entry point for the host: applies the layout, then fills the list from Interventi.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        initForm()
        Mostra()

    End Sub

    Private Sub Mostra()

        On Error Resume Next


        ' Guarantees a collection so the loop below and later Add calls have an object to work on.
        If Interventi Is Nothing Then
            Interventi = New clCollezioneInterventi
        End If

        ListViewEx1.FullRowSelect = True
        ListViewEx1.BeginUpdate()


        ListViewEx1.Items.Clear()

        Dim lItemCorrente As Integer

        ' Rows are added in collection order, so a row's index is also the item's position, which
        ' the delete handler relies on.
        For Each InterventoCorrente As clIntervento In Interventi

            Dim lItemX As New ListViewItem
            lItemX.Text = InterventoCorrente.Anno
            lItemX.SubItems.Add(Globale.GetEnumDescription(InterventoCorrente.Tipo))

            ' The third column shows the intervention of the matching category.
            Select Case InterventoCorrente.Tipo
                Case clIntervento.E_TIPO_Intervento.FER
                    lItemX.SubItems.Add(Globale.GetEnumDescription(InterventoCorrente.InterventoFER))
                Case clIntervento.E_TIPO_Intervento.Impianto
                    lItemX.SubItems.Add(Globale.GetEnumDescription(InterventoCorrente.InterventoImpianto))
                Case clIntervento.E_TIPO_Intervento.Involucro
                    lItemX.SubItems.Add(Globale.GetEnumDescription(InterventoCorrente.InterventoInvolucro))
            End Select

            lItemX.SubItems.Add(InterventoCorrente.Descrizione)
            ' The GUID becomes the row key that Modifica passes to Find.
            lItemX.Name = InterventoCorrente.GUID
            lItemX.Tag = lItemCorrente
            ListViewEx1.Items.Add(lItemX)

            lItemCorrente += 1

        Next


        ' Hides the header when the list is empty.
        If ListViewEx1.Items.Count = 0 Then
            ListViewEx1.HeaderStyle = ColumnHeaderStyle.None
        Else
            ListViewEx1.HeaderStyle = ColumnHeaderStyle.Nonclickable
        End If

        ResizeListView()

        ListViewEx1.EndUpdate()

        ' A fresh display counts as unchanged, so callers that edit set the flag again afterwards.
        pModificato = False

    End Sub

    Sub ResizeListView()


        With ListViewEx1

            .Columns(0).Width = 80
            .Columns(1).Width = 140
            .Columns(2).Width = 300
            ' The last column takes the remaining width. For a 700-pixel list and a 17-pixel
            ' scroll bar: 700 - (80 + 140 + 300) - 17 = 163.
            .Columns(3).Width = .Width - (.Columns(1).Width + .Columns(2).Width + .Columns(0).Width) - SystemInformation.VerticalScrollBarWidth

        End With

    End Sub

    ''' <summary>
    ''' Errors are skipped, so a missing resource or column leaves the rest of the setup running.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next

        BackColor = System.Drawing.Color.White

        LogicalHighlighted1.Text = StrConv(My.Resources.interventi, VbStrConv.ProperCase)
        LogicalHighlighted1.Width = 110
        LogicalHighlighted1.Height = 33
        Panel1.Height = 33

        btnModifica.Image = My.Resources.Resources.modifica_16
        cmdElimina.Image = My.Resources.Resources.elimina_16

        ToolStrip2.Renderer = New Termolog.Strumenti.MyRendererToolbarPiatta


        ListViewEx1.Columns(0).Text = My.Resources.Anno
        ListViewEx1.Columns(1).Text = My.Resources.Tipo0
        ListViewEx1.Columns(2).Text = My.Resources.Intervento
        ListViewEx1.Columns(3).Text = My.Resources.Descrizione

    End Sub

    Private Sub Nuovo()

        pModificato = True

        On Error Resume Next

        Dim frm As New frmIntervento

        frm.Intervento = New clIntervento

        ' The new item joins the collection only when the dialog ends with OK.
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Interventi.Add(frm.Intervento)
        End If

        frm.Dispose()

        ' Mostra resets the flag, so it is set again on the next line.
        Mostra()

        pModificato = True

    End Sub

    Private Sub Modifica()

        If ListViewEx1.SelectedItems.Count = 0 Then Exit Sub

        pModificato = True

        On Error Resume Next

        Dim frm As New frmIntervento

        ' The dialog receives the object held in the collection, found by the selected row's GUID
        ' key.
        frm.Intervento = Interventi.Find(ListViewEx1.SelectedItems(0).Name)

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
        End If

        frm.Dispose()


        Mostra()

        pModificato = True

    End Sub


    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub


    Private Sub ListViewEx1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListViewEx1.DoubleClick

        ' With no selection a double click creates an item; otherwise it edits the selected one.
        If ListViewEx1.SelectedItems.Count = 0 Then
            butNuovo.PerformClick()
        Else
            btnModifica.PerformClick()
        End If

    End Sub
    Private Sub butNuovo_Click(sender As Object, e As System.EventArgs) Handles butNuovo.Click

        Nuovo()

    End Sub

    Private Sub btnModifica_Click(sender As Object, e As System.EventArgs) Handles btnModifica.Click

        Modifica()

    End Sub

    Private Sub cmdElimina_Click(sender As Object, e As System.EventArgs) Handles cmdElimina.Click


        On Error Resume Next

        If ListViewEx1.SelectedItems.Count = 0 Then Exit Sub

        pModificato = True


        ' The row index matches the collection position because Mostra adds rows in collection
        ' order.
        Dim lItemCorrente As String = ListViewEx1.SelectedItems(0).Index

        If MsgBox(My.Resources.ELimino_il_Intervento_selezion, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        ' The row is removed before the item so that the list and the collection stay aligned.
        ListViewEx1.SelectedItems(0).Remove()

        Interventi.RemoveAt(lItemCorrente)

    End Sub

    ''' <summary>
    ''' Keeps the last column filling the width whenever the control is resized.
    ''' </summary>
    Private Sub ctrInterventi_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        ResizeListView()
    End Sub

    Private Sub LogicalHighlighted1_Click(sender As Object, e As System.EventArgs) Handles LogicalHighlighted1.Click
        Nuovo()
    End Sub
End Class
