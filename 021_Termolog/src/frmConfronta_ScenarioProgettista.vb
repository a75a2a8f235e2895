' A dialog that builds or edits a combined scenario from the other scenarios in Scenari. The
' constructor creates one list group per intervention type. On Shown, Mostra fills the list with
' eligible scenarios and checks the ones already referenced by ScenarioInsieme. OK runs Controlla
' and then Registra, which rebuilds ScenarioInsieme from clones of the checked scenarios'
' substitutions. Modificato drives the discard prompt on closing, and Duplicato reports whether
' VerificaDoppione reused an existing combined scenario.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports RensaTra
Imports System.Windows.Forms

Public Class frmConfronta_ScenarioProgettista
    Inherits RensaTra.LogicalForm
    ''' <summary>
    ''' Set only by a mouse press in the list, so edits to the name alone never trigger the discard
    ''' prompt; Registra clears it so the Close after OK does not ask.
    ''' </summary>
    Private Modificato As Boolean
    Property ScenarioInsieme As Archivi.Certificazione.Scenario
    Property Scenari As Archivi.Certificazione.Scenari
    ''' <summary>
    ''' Written by VerificaDoppione; True means ScenarioInsieme now points to an existing combined
    ''' scenario instead of a newly built one.
    ''' </summary>
    Property Duplicato As Boolean

    Sub New()
        InitializeComponent()
        If Not DesignMode Then
            ListView1.BeginUpdate()
            ListView1.Groups.Clear()
            ' One group per enum value, titled with its description; Mostra looks groups up with
            ' the same enum value.
            For Each item As Archivi.Certificazione.Scenario.E_TIPO_REN In System.Enum.GetValues(GetType(Archivi.Certificazione.Scenario.E_TIPO_REN))
                ListView1.Groups.Add(item, Archivi.Globale.GetEnumDescription(item))
            Next
            ListView1.ShowGroups = True
            ListView1.EndUpdate()
        End If
    End Sub

    Private Sub frmConfronta_ScenarioProgettista_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Call Mostra()
        ' When the filters in Mostra leave nothing to pick, the dialog cancels itself; Modificato
        ' is still False, so no prompt appears.
        If ListView1.Items.Count = 0 Then
            MsgBox(My.Resources.Non_ci_sono_scenari_da_utilizz, MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
        txtNome.Focus()
    End Sub

    Private Sub frmConfronta_ScenarioProgettista_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.Modificato Then
            ' Answering No keeps the form open by cancelling the close.
            If MsgBox(My.Resources.Abbandonare_le_modifiche, CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle), My.Resources.Attenzione) = MsgBoxResult.No Then e.Cancel = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        If Controlla() = False Then Exit Sub
        Call Registra()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ListView1_MouseDown(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDown
        Me.Modificato = True
    End Sub
    Private Sub Mostra()
        ' Errors are skipped. For example, if a scenario referenced by the combined one was
        ' filtered out of the list, Items.Find returns an empty array, and indexing it fails
        ' without stopping the load.
        On Error Resume Next
        txtNome.Text = "Nuovo scenario collettivo"
        If Me.ScenarioInsieme IsNot Nothing Then
            txtNome.Text = Me.ScenarioInsieme.Descrizione
        End If

        ListView1.BeginUpdate()
        ListView1.Columns(1).Width = 10
        ' The name column takes the remaining width after the narrow second column and a vertical
        ' scrollbar.
        ListView1.Columns(0).Width = ListView1.Width - ListView1.Columns(1).Width - SystemInformation.VerticalScrollBarWidth

        ListView1.Items.Clear()
        For i = 0 To Me.Scenari.Count - 1
            Dim Sc As Scenario = Me.Scenari.Item(i)
            ' Only single scenarios are offered. Combined ones, PROGETTO ones, and any whose
            ' Dinamico flag differs from the program's mode are skipped.
            If Sc.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO OrElse Sc.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA Then Continue For
            If ClGlobal.prog.isDinamico = False AndAlso Sc.Dinamico = True Then Continue For
            If ClGlobal.prog.isDinamico = True AndAlso Sc.Dinamico = False Then Continue For
            If Sc.TipoDiIntervento = Scenario.E_TIPO_REN.PROGETTO Then Continue For

            Dim Elemento As New ListViewItem(Sc.Descrizione)
            ' The item key is the scenario GUID, which Controlla, Registra and VerificaDoppione
            ' pass to Scenari.Find.
            Elemento.Name = Sc.GUID
            Elemento.Tag = i
            Elemento.Group = ListView1.Groups.Item(Sc.TipoDiIntervento)
            Me.ListView1.Items.Add(Elemento)
            Sc = Nothing
        Next

        If Me.ScenarioInsieme IsNot Nothing Then
            Dim Sx As Archivi.Certificazione.Scenario
            ' Each stored substitution carries the GUID of its source scenario in GUID_Madre, so
            ' this re-checks every source that contributed at least one substitution.
            For i = 0 To Me.ScenarioInsieme.Sostituzioni.Count - 1
                Sx = Nothing
                Sx = Me.Scenari.Find(Me.ScenarioInsieme.Sostituzioni.Item(i).GUID_Madre)
                If Sx Is Nothing Then Continue For
                ListView1.Items.Find(Sx.GUID, True)(0).Checked = True
            Next
        End If

        ' Groups are hidden in SuperBonus mode.
        ListView1.ShowGroups = Not ClGlobal.prog.SuperBonus
        ListView1.EndUpdate()
    End Sub
    Private Function Controlla() As Boolean
        On Error Resume Next

        ' A blank or whitespace-only name is rejected.
        If txtNome.Text.Trim = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Return False
        End If

        ' In dynamic mode, at most one checked scenario may be of type DINAMICO; with two such
        ' checked, Verificati reaches 2 and the loop stops early.
        If ClGlobal.prog.isDinamico = True Then
            Dim Verificati As Integer = 0
            Dim Sc As Scenario
            For Each Elemento As ListViewItem In ListView1.CheckedItems
                Sc = Me.Scenari.Find(Elemento.Name)
                If Sc.TipoDiIntervento = Scenario.E_TIPO_REN.DINAMICO Then
                    Verificati += 1
                End If
                If Verificati > 1 Then Exit For
            Next

            If Verificati > 1 Then
                MsgBox("Nello scenario collettivo può essere presente solo un intervento di modifica dello schedule di zona", MsgBoxStyle.Information, My.Resources.Attenzione)
                Return False
            End If
        End If

        Return True
    End Function
    Private Sub Registra()
        On Error Resume Next
        ' When no scenario was passed in, a new one is created here; the caller reads it back
        ' through ScenarioInsieme.
        If Me.ScenarioInsieme Is Nothing Then Me.ScenarioInsieme = New Scenario("", ClGlobal.folderTemp)
        Me.ScenarioInsieme.Descrizione = txtNome.Text
        ' If a certifier's selection matches an existing combined scenario, that scenario is kept
        ' as is; otherwise the substitutions are rebuilt from scratch.
        If Not (ClGlobal.prog.SuperBonusCertificatore AndAlso VerificaDoppione()) Then
            Me.ScenarioInsieme.Dinamico = ClGlobal.prog.isDinamico
            Me.ScenarioInsieme.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA
            Me.ScenarioInsieme.Sostituzioni.Clear()
            Dim Sx As Scenario
            For Each Elemento As ListViewItem In ListView1.CheckedItems
                Sx = Nothing
                Sx = Me.Scenari.Find(Elemento.Name)
                For Each S As Sostituzione In Sx.Sostituzioni
                    ' Each copy records its source scenario in GUID_Madre, which Mostra uses to
                    ' restore the checks later.
                    Dim Copia As Sostituzione = CType(S.Clone, Sostituzione)
                    Copia.GUID_Madre = Sx.GUID
                    Me.ScenarioInsieme.Sostituzioni.Add(Copia)
                Next
            Next
        End If
        Modificato = False
    End Sub
    Private Function VerificaDoppione() As Boolean
        On Error Resume Next
        Me.Duplicato = False
        Dim Sx As Archivi.Certificazione.Scenario
        Dim ListaGUid As New List(Of String)
        Dim ref As New List(Of String)
        Dim VecchioComplesso As Integer
        For Each Vx As ListViewItem In Me.ListView1.CheckedItems
            Sx = Me.Scenari.Find(Vx.Name)
            'Tutti gli ID delle sostituzioni inserite nello scenario coattivo inserito e spuntato dall'utente
            For Each Sostituzione In Sx.Sostituzioni
                ListaGUid.Add(Sostituzione.GUID)
            Next
        Next
        ' ref keeps the full GUID set so each candidate below starts again from the same list.
        ref.AddRange(ListaGUid.ToArray) 'Salvo gli elementi inseriti nella lista di riferimento
        VecchioComplesso = -1
        If ListaGUid.Count > 0 Then
            'Doppione se sono presenti tutte le sostituzioni in Coattivo
            For i = 0 To Me.Scenari.Count - 1
                If Me.Scenari(i).TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO_PROGETTISTA Then
                    'Pulisco la lista degli elementi e riporto quelli iniziali
                    ListaGUid.Clear()
                    ListaGUid.AddRange(ref.ToArray)
                    Dim Prima As Integer = ListaGUid.Count
                    'Faccio pulizia degli ID delle sostituzioni inserite nello scenario coattivo inserito e spuntato dall'utente
                    For Each Sostituzione In Me.Scenari(i).Sostituzioni
                        If ListaGUid.Contains(Sostituzione.GUID) Then ListaGUid.Remove(Sostituzione.GUID)
                    Next
                    VecchioComplesso = i
                    ' For a duplicate, every collected GUID must be removed and the counts must
                    ' match. For example, checked {a,b} against an existing {a,b} gives 0 left and
                    ' 2 = 2, a duplicate; against {a,b,c} it gives 0 left but 2 ≠ 3, not a
                    ' duplicate.
                    If ListaGUid.Count = 0 AndAlso Prima = Me.Scenari(i).Sostituzioni.Count Then 'Se la lista dei elementi collegati ai GUID è zero significa che ogni scenario è presente in questo scenario collettivo --> quindi doppione
                        Me.ScenarioInsieme = Me.Scenari(VecchioComplesso)
                        Duplicato = True
                        Return True
                    End If
                End If
            Next
        End If

        Return False
    End Function
End Class
