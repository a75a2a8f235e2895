' Extends the search-and-edit form with one tab per search/edit pair, keeping each pair in a list
' whose order matches the tab order. Tabs are added after construction. On Load, the base form's
' cloud control is passed to the tabs already in the list, so a tab added after Load does not get
' it here. Closing is cancelled if any tab reports that it cannot close.
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports System.Windows.Forms

Namespace SearchAndEdit
Public Class FormTabbedSearchAndEdit
    Inherits FormSearchAndEdit

    Private tabs As List(Of UcSearchAndEdit)

    Public Sub New(Titolo As String)
        MyBase.new()
        InitializeComponent()
        If (Me.DesignMode) Then
            Return
        End If
        Me.Text = Titolo
        tabs = New List(Of UcSearchAndEdit)
    End Sub

    Public Sub AddTabSearchAndEdit(nomeTab As String, ByRef SearchAndEdit As UcSearchAndEdit)
        Dim tabPage As New TabPageAdv(nomeTab)
        TabControl.TabPages.Add(tabPage)
        tabPage.Controls.Add(SearchAndEdit)
        tabPage.Dock = System.Windows.Forms.DockStyle.Fill
        SearchAndEdit.Dock = System.Windows.Forms.DockStyle.Fill
        tabs.Add(SearchAndEdit)
        AddHandler SearchAndEdit.RichiestaShowCloud, AddressOf RichiestaShowCloudControlli
    End Sub

    Public Sub AddTabSearchAndEdit(nomeTab As String, Search As SearchControlBase, Edit As EditControlBase)
        AddTabSearchAndEdit(nomeTab, New UcSearchAndEdit(Search, Edit))
    End Sub

    Protected Overrides Sub FormSearchAndEdit_FormClosing(ByVal sender As Object, e As System.Windows.Forms.FormClosingEventArgs)
        Dim CancelClose As Boolean = False
        For Each tabSearchAndEdit In tabs
            ' Every tab is checked, and a single tab that refuses is enough to cancel the close.
            CancelClose = CancelClose Or Not tabSearchAndEdit.CanClose
        Next
        e.Cancel = CancelClose
    End Sub

    Protected Overrides Sub FormSearchAndEdit_Load(sender As Object, e As EventArgs)
        If (_cloudControl IsNot Nothing) Then
            For Each tabSearchAndEdit In tabs
                tabSearchAndEdit.SetCloudControl(_cloudControl)
            Next
        End If
    End Sub

    Protected Overrides Sub TabControlMain_SelectedIndexChanged(sender As Object, e As System.EventArgs)
        If (TabControlMain.SelectedIndex = 0) Then
            ' Indexing tabs by TabControl.SelectedIndex relies on each AddTabSearchAndEdit call
            ' adding one page and one list entry in the same order.
            tabs(TabControl.SelectedIndex).TabChanged(TabFromSE.Archivio)
        ElseIf (TabControlMain.SelectedIndex = 1) Then
            tabs(TabControl.SelectedIndex).TabChanged(TabFromSE.Cloud)
        End If

    End Sub

End Class
End Namespace
