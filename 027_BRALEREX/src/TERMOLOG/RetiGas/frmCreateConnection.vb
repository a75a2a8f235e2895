' Modal dialog with three outcomes: a new drawing, the same drawing, or a drawing picked from a
' combo box filled with the text of the given tab pages. Each choice stores the outcome, sets
' DialogResult to OK and closes the form, while Escape closes it with Cancel. After closing,
' callers read Result, and for a picked page, ChoosedPage.
Imports Syncfusion.Windows.Forms.Tools
Imports Nevron.Diagram

Namespace TERMOLOG.RetiGas
Public Class frmCreateConnection
    Private pResult As RESULT_TYPE
    Public ReadOnly Property Result() As RESULT_TYPE
        Get
            Return pResult
        End Get
    End Property
    Public ReadOnly Property ChoosedPage() As NDrawingDocument
        Get
            ' Combo index matches list index because Load adds items in list order. TryCast yields
            ' Nothing when the page's Tag is not an NDrawingDocument.
            Return TryCast(pListPages(cmbPages.SelectedIndex).Tag, NDrawingDocument)
        End Get
    End Property
    Private pListPages As List(Of TabPageAdv)
    Enum RESULT_TYPE
        chooseddrawing
        newdrawing
        samedrawing
    End Enum
    Public Sub New(ListaPagine As List(Of TabPageAdv))
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        pListPages = ListaPagine
    End Sub

    Private Sub bttNewDraw_Click(sender As Object, e As EventArgs) Handles bttNewDraw.Click
        pResult = RESULT_TYPE.newdrawing
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub bttSameDraw_Click(sender As Object, e As EventArgs) Handles bttSameDraw.Click
        pResult = RESULT_TYPE.samedrawing
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmbPages_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbPages.SelectedValueChanged
        ' Picking any page closes the dialog at once, with no confirmation step.
        pResult = RESULT_TYPE.chooseddrawing
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmCreateConnection_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Result is left unset here, so it keeps its default, chooseddrawing; callers must
            ' check DialogResult first.
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub frmCreateConnection_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each page As TabPageAdv In pListPages
            cmbPages.Items.Add(page.Text)
        Next
    End Sub
End Class
End Namespace
