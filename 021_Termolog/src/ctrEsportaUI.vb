' Lists the building's property units in a checkbox ListView so the user can choose which ones to
' export. Mostra fills the list from the global building, using each unit's name as the item text
' and its GUID as the item key. Registra validates the selection through Controlla, then splits
' the item keys into checked (ListaUI) and unchecked (ListaUIDaEliminare) lists. Mostra must run
' before Registra, because both work from the same ListView items.
Imports System.ComponentModel

Public Class ctrEsportaUI

    Public Property ListaUI As List(Of String)
    Public Property ListaUIDaEliminare As List(Of String)

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        initForm()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New_Load()
        Mostra()
    End Sub

    Public Sub Mostra()
        ' Any runtime error here is skipped instead of reaching the caller, so the list can end up
        ' partly filled.
        On Error Resume Next

        Dim lv As ListViewItem

        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        For i As Integer = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
            lv = New ListViewItem()
            lv.Text = Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Nome
            lv.Name = Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID
            ' Tag keeps the unit's index in UnitàImmobiliari as it was when the list was filled.
            lv.Tag = i
            ListView1.Items.Add(lv)
        Next i

        ListView1.EndUpdate()
    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next
        If (Not (Controlla())) Then
            Return False
        End If

        ' The lists are rebuilt on each successful call; a failed validation leaves earlier values
        ' untouched.
        ListaUI = New List(Of String)
        ListaUIDaEliminare = New List(Of String)

        For i As Integer = 0 To ListView1.Items.Count - 1
            If (ListView1.Items(i).Checked) Then
                ListaUI.Add(ListView1.Items(i).Name)
            Else
                ListaUIDaEliminare.Add(ListView1.Items(i).Name)
            End If
        Next i

        Return True

    End Function

    Public Function Controlla() As Boolean
        On Error Resume Next
        Dim s As Integer

        For i = 0 To ListView1.Items.Count - 1
            If (ListView1.Items(i).Checked) Then
                s = s + 1
            End If
        Next i
        ' At least one item must be checked and at least one left unchecked: with 3 items, 3
        ' checked fails. An empty list gives s = 0 and fails with the first message.
        If (s = 0) Then
            MsgBox(My.Resources.Attenzione_non_hai_selezionato, vbInformation, My.Resources.Attenzione)
            Return False
        ElseIf (s = ListView1.Items.Count) Then
            MsgBox(My.Resources.Attenzione_hai_selezionato_tut, vbInformation, My.Resources.Attenzione)
            Return False
        End If
        Return True
    End Function

    Public Sub initForm()

        Me.BackColor = Color.White

    End Sub


End Class
