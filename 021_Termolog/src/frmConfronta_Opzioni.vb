' Options dialog for the comparison feature, which reads and stores its settings through
' Programma. When the form is shown, the two-column material dropdown is filled from the database,
' then the stored insulation material and structures path are preselected. OK saves the selection
' and path before closing, while Cancel closes without saving. Errors throughout are suppressed
' with On Error Resume Next.
Imports Termolog.Strumenti
Imports Termolog.Archivi.Elementi
Imports System.Windows.Forms

Public Class frmConfronta_Opzioni
    ''' <summary>
    ''' Set from outside the form; while it is zero, the checkbox handlers keep the area-variation
    ''' fields and their labels hidden whatever the checkbox state.
    ''' </summary>
    Public haDispTabellari As Int32

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Registra runs before closing, so settings are only saved on OK.
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Visualizza l'elenco dei materiali caricati nell'apposito controllo.
    ''' </summary>
    Private Sub MostraMaterialiCappotto()
        On Error Resume Next

        cmbMatCappotto.Columns(1).Width.Absolute = 80
        ' The name column takes the remaining width, e.g. a 300 px combo with a 17 px scrollbar
        ' gives 300 - 80 - 17 - 10 = 193 px.
        cmbMatCappotto.Columns(0).Width.Absolute = cmbMatCappotto.Width - cmbMatCappotto.Columns(1).Width.Absolute - SystemInformation.VerticalScrollBarWidth - 10

        cmbMatCappotto.Columns(0).Text = My.Resources.MATERIALE0
        cmbMatCappotto.Columns(1).Text = "λ [W/m²K]"

        cmbMatCappotto.Nodes.Clear()

        Dim stile As New DevComponents.DotNetBar.ElementStyle
        stile.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        With Me.cmbMatCappotto.AdvTree

            .BeginUpdate()

            Dim coll As Archivi.Elementi.clCollezioneMateriali
            coll = New Archivi.Elementi.clCollezioneMateriali
            coll.RetrieveFromDB(Programma.Nome_db(), True, "", False)

            Dim i As Int32

            For i = 0 To coll.Count - 1
                Dim nodo As New DevComponents.AdvTree.Node()

                nodo.Text = coll.Item(i).Nome

                ' Lambda is shown with five decimals and right-aligned through the Far style.
                Dim cell1 As New DevComponents.AdvTree.Cell(coll.Item(i).Lambda.ToString("N5"))
                cell1.StyleNormal = stile
                nodo.Cells.Add(cell1)

                Me.cmbMatCappotto.Nodes.Add(nodo)
            Next

            .EndUpdate()

        End With
    End Sub

    ''' <summary>
    ''' Mostra le opzioni della finestra.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        MostraMaterialiCappotto()

        Me.txtPercorso.Text = Programma.Get_PercorsoStruttureConfronta()

        'Cappotto
        Dim key As String = Programma.Get_MaterialeCappottoConfronta().ToLower

        Dim i As Int32
        For i = 0 To cmbMatCappotto.Nodes.Count - 1
            ' The match ignores case, and the first matching name wins.
            If cmbMatCappotto.Nodes(i).Text.ToLower = key Then
                cmbMatCappotto.SelectedIndex = i
                Exit For
            End If
        Next

        ' Falls back to the first material when the stored name is not in the list.
        If cmbMatCappotto.SelectedIndex = -1 Then cmbMatCappotto.SelectedIndex = 0

    End Sub

    Private Sub Registra()
        On Error Resume Next
        ' With nothing selected, the previously stored material is kept.
        If cmbMatCappotto.SelectedIndex <> -1 Then
            Programma.Set_MaterialeCappottoConfronta(cmbMatCappotto.SelectedNode.Text)
        End If

        Programma.Set_PercorsoStruttureConfronta(Me.txtPercorso.Text)

    End Sub

    Private Sub frmConfronta_Opzioni_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Processes pending window messages, such as painting, before Mostra loads the materials.
        Application.DoEvents()
        Mostra()
    End Sub

    Private Sub chkCappottoInterno_CheckedChanged(sender As Object, e As EventArgs) Handles chkCappottoInterno.CheckedChanged
        On Error Resume Next

        ' Shown only when the box is checked and haDispTabellari is nonzero.
        Me.txtVarAreaLocali.Visible = chkCappottoInterno.Checked AndAlso haDispTabellari <> 0
        Me.Label126.Visible = chkCappottoInterno.Checked AndAlso haDispTabellari <> 0
        Me.Label128.Visible = chkCappottoInterno.Checked AndAlso haDispTabellari <> 0

    End Sub

    Private Sub chkCalcolaArea_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcolaArea.CheckedChanged
        On Error Resume Next
        ' Same rule as the internal-insulation handler, applied to the dispersing-area field.
        Me.txtVarAreaDisperdente.Visible = chkCalcolaArea.Checked AndAlso haDispTabellari <> 0
        Me.Label127.Visible = chkCalcolaArea.Checked AndAlso haDispTabellari <> 0
        Me.Label129.Visible = chkCalcolaArea.Checked AndAlso haDispTabellari <> 0
    End Sub
End Class
