' Hosts a scrolling stack of per-structure controls for one opaque-structure type in the
' structures wizard. New_Load and New_LoadMigliorate clear the panel, keep only codes whose type
' matches Tipo, attach a cached control for each and fill it with a freshly built structure; the
' improved variant may also add an insulation layer sized from a target U value. Controls are kept
' in ControlliStrutture across loads, so Controlla and GetStruttureSelezionate look only at those
' currently on the panel.
Imports TERMOLOG

Public Class ctrStrutture_Wizard_Strutture
    Private Tipo As Archivi.Elementi.Opaca.E_TIPO = Archivi.Elementi.Opaca.E_TIPO.CONTROTERRA     'Deve essere diverso da 0, altrimenti il proprietà browsable(false) non viene applicata!!

    '///////////////////////////////////////////////////////////////////////////////
    Private ControlliStrutture As New Dictionary(Of Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA, ctrStrutture_Wizard_Struttura)

    '///////////////////////////////////////////////////////////////////////////////
    Public Sub New()
        InitializeComponent()

        InitForm()
    End Sub

    <System.ComponentModel.Browsable(False), System.ComponentModel.DefaultValue(1), System.ComponentModel.Description("Tipologia di struttura opaca da mostrare.")> _
    Public Property TipoStruttura() As Archivi.Elementi.Opaca.E_TIPO
        Get
            Return Tipo
        End Get
        Set(ByVal value As Archivi.Elementi.Opaca.E_TIPO)
            Tipo = value
        End Set
    End Property

    '///////////////////////////////////////////////////////////////////////////////
    Private Sub InitForm()
        On Error Resume Next

        Me.AutoScroll = True
    End Sub

    Public Sub New_Load(ByVal elencoStrutture As List(Of Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA))
        On Error Resume Next

        Me.Controls.Clear()

        For Each codice As Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA In elencoStrutture
            If Tipo = Archivi.Elementi.clWizardStrutture_Opaca.TipoFromCodice(codice) Then
                AggiungiControlloStruttura(codice)
                New_Load_Opaca(codice)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as New_Load, except that codes allowing insulation get an extra layer of
    ''' materialeCappotto sized so the structure reaches ULimiteStruttura.
    ''' </summary>
    Public Sub New_LoadMigliorate(ByVal elencoStrutture As List(Of Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA), ByVal materialeCappotto As Archivi.Elementi.Materiale, ByVal ULimiteStruttura As Double)
        On Error Resume Next

        Me.Controls.Clear()

        For Each codice As Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA In elencoStrutture
            If Tipo = Archivi.Elementi.clWizardStrutture_Opaca.TipoFromCodice(codice) Then
                AggiungiControlloStruttura(codice)

                If Archivi.Elementi.clWizardStrutture_Opaca.PermetteIsolamento(codice) Then
                    New_Load_OpacaMigliorata(codice, materialeCappotto, ULimiteStruttura)
                Else
                    New_Load_Opaca(codice)
                End If
            End If
        Next
    End Sub

    '///////////////////////////////////////////////////////////////////////////////
    Private Function InitControlloStruttura() As ctrStrutture_Wizard_Struttura
        On Error Resume Next

        Dim controllo As New ctrStrutture_Wizard_Struttura
        controllo.Dock = DockStyle.Top
        controllo.AutoSize = True

        Return controllo
    End Function

    Private Sub AggiungiControlloStruttura(ByVal codice As Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA)
        On Error Resume Next

        Dim controllo As ctrStrutture_Wizard_Struttura

        ' Controls.Clear only detaches children, so the cached control for a code shown before is
        ' attached again rather than rebuilt.
        If ControlliStrutture.ContainsKey(codice) Then
            controllo = ControlliStrutture.Item(codice)
        Else
            controllo = InitControlloStruttura()
            ControlliStrutture.Add(codice, controllo)
        End If

        Me.Controls.Add(controllo)
        ' With Dock = Top, the control brought to the front docks last, so each added control
        ' lands below the previous ones and the stack follows list order.
        controllo.BringToFront()
    End Sub

    Private Sub New_Load_Opaca(ByVal codice As Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA)
        On Error Resume Next

        Dim struttura As Archivi.Elementi.clWizardStrutture_Opaca

        struttura = Archivi.Elementi.clWizardStrutture_Opaca.CreaOpaca(codice)

        ' Relies on AggiungiControlloStruttura having already put this code into the cache.
        ControlliStrutture.Item(codice).New_Load(struttura)
    End Sub

    Private Sub New_Load_OpacaMigliorata(ByVal codice As Archivi.Elementi.clWizardStrutture_Opaca.CODICE_STRUTTURA, ByVal materialeCappotto As Archivi.Elementi.Materiale, ByVal ULimiteStruttura As Double)
        On Error Resume Next

        Dim struttura As Archivi.Elementi.clWizardStrutture_Opaca
        Dim materiale As Archivi.Elementi.Materiale

        struttura = Archivi.Elementi.clWizardStrutture_Opaca.CreaOpaca(codice)

        materiale = materialeCappotto.Clone
        ' Thickness is the extra resistance needed, times 1000 and Lambda; e.g. limit 0.25 and
        ' structure U 1.0 give (4 − 1) = 3, and with Lambda 0.04 that is 120.
        materiale.Spessore = 1000 * (1 / ULimiteStruttura - 1 / struttura.CalcolaU) * materiale.Lambda
        ' Rounds up, e.g. 119.2 becomes 120; a structure already at or below the limit gives zero
        ' or less and gets no layer.
        materiale.Spessore = Math.Ceiling(materiale.Spessore)

        If materiale.Spessore > 0 Then
            Dim posizioneIdeale As Integer = struttura.GetPosizioneIdealeCappotto(False)

            Select Case posizioneIdeale
                ' A position of -1 leaves the layers as built.
                Case Is = -1 'Struttura senza isolamento

                Case Is < struttura.Materiali.Count - 1
                    ' The layer goes right after the ideal position; if the editable layer index
                    ' was past that point it moves up by one so it still points at the same
                    ' material, e.g. position 1 with editable index 3 inserts at 2 and the index
                    ' becomes 4.
                    struttura.Materiali.Insert(posizioneIdeale + 1, materiale)
                    If posizioneIdeale < struttura.MaterialeModificabile Then struttura.MaterialeModificabile += 1

                Case Else
                    ' The ideal position is the last layer, so the insulation is appended.
                    struttura.Materiali.Add(materiale)
            End Select
        End If

        ControlliStrutture.Item(codice).New_Load(struttura)
    End Sub

    Public Function Controlla() As Boolean
        On Error Resume Next

        Dim controlloNessunaSelezionata As Boolean = True

        For Each controllo As ctrStrutture_Wizard_Struttura In ControlliStrutture.Values
            ' Skips cached controls that the last load did not attach.
            If Me.Controls.Contains(controllo) Then
                If controllo.Selezionata Then
                    controlloNessunaSelezionata = False
                    ' Stops at the first selected control that fails its own check.
                    If Not controllo.Controlla() Then Return False
                End If
            End If
        Next controllo

        If Not controlloNessunaSelezionata Then Return True

        Dim messaggio As String

        messaggio = String.Format("Non hai selezionato nessuna struttura di tipo [{0}].", Archivi.Elementi.Opaca.FromTipoToString(Tipo).ToUpper)
        messaggio &= vbCrLf & "Proseguendo non verrà creata nessuna struttura di questa tipologia."
        messaggio &= vbCrLf & "Vuoi proseguire?"

        ' Reached only when nothing is selected; OK lets the wizard continue with no structure of
        ' this type.
        Using msgBox As New RensaTra.Controlli.LogicalMsgBox(messaggio, 0)
            If msgBox.ShowDialog(Me) = DialogResult.OK Then
                Return True
            Else
                Return False
            End If
        End Using
    End Function

    Public Function GetStruttureSelezionate() As List(Of Archivi.Elementi.clWizardStrutture_Opaca)
        On Error Resume Next

        Dim selezionate As New List(Of Archivi.Elementi.clWizardStrutture_Opaca)

        For Each controllo As ctrStrutture_Wizard_Struttura In ControlliStrutture.Values
            ' Returns structures from attached, selected controls only, in the cache's insertion
            ' order.
            If Me.Controls.Contains(controllo) Then
                If controllo.Selezionata Then
                    selezionate.AddRange(controllo.GetStruttureSelezionate)
                End If
            End If
        Next

        Return selezionate
    End Function
End Class
