' Hosts one ctrLeZone that fills the whole area and passes its events outward, mostly unchanged,
' while turning the generic Nuovo event into one event per kind of new item. Cancel and save
' requests from the inner control are resolved here against whichever editor panel is visible.
' Cancelling asks for confirmation when the panel has unsaved changes. Saving locks the inner
' control and records which kind of item was saved. ZonaR_creata and ZonaC_creata are set only for
' the duration of the Aggiorna raised by a save, so Seleziona_ElementoAppenaCreato sees them only
' when called from an Aggiorna handler during that save.
Imports TERMOLOG.Archivi.Edificio

Public Class ctrHOME_Zone

    Friend WithEvents CtrLeZone1 As ctrLeZone

    Public Event Aggiorna()
    Public Event Annulla()
    Public Event vaiAIG()

    Public Event Selezionata_Edificio(ByVal GUID_Edificio As String)
    Public Event Selezionata_UI(ByVal GUID_UI As String)
    Public Event Selezionata_Zona(ByVal idDB As Integer)
    Public Event Selezionato_Locale(ByVal idDB As Integer)
    Public Event Selezionata_ZonaNON(ByVal idDB As Integer)
    Public Event Selezionata_CollezioneZR(ByVal GUID_EI As String)
    Public Event Selezionata_CollezioneZNR(ByVal GUID_EI As String)
    Public Event EliminaSelezione(ByVal cosa As ctrLeZone.E_COSA_HO_SELEZIONATO)
    Public Event DuplicaSelezione(ByVal cosa As ctrLeZone.E_COSA_HO_SELEZIONATO)

    Public Event Nuovo_UI()
    Public Event Nuovo_Zona()
    Public Event Nuovo_Locale()
    Public Event Nuovo_ZonaNON()
    Public Event Nuovo_Edificio()

    ''' <summary>
    ''' initForm is skipped when DesignMode reports design time, so the inner control is built only
    ''' at run time.
    ''' </summary>
    Sub New()
        InitializeComponent()
        If Not Me.DesignMode Then
            initForm()
        End If
    End Sub

    Private Sub initForm()

        ' Any failing step below is skipped and the next one still runs.
        On Error Resume Next

        ' Double buffering with user painting reduces flicker while the docked child redraws.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()

        CtrLeZone1 = New ctrLeZone
        ' Kept hidden until New_Load shows it and fills its grid.
        CtrLeZone1.Visible = False
        CtrLeZone1.Dock = DockStyle.Fill
        Me.Controls.Add(CtrLeZone1)
        ' CreateControl forces the child's handle and child controls to exist before init is
        ' called on it.
        CtrLeZone1.CreateControl()

        CtrLeZone1.init()

    End Sub

    Public Sub FlipModificato(valore As Boolean)

        ' With no zone or room editor present there is no flag to change.
        If Not CtrLeZone1.ctrZona_Locale_Presente Then Exit Sub

        CtrLeZone1.ctrZona_Locale_FlipModificato(valore)

    End Sub

    Public Sub New_Load()

        On Error Resume Next

        CtrLeZone1.Visible = True
        CtrLeZone1.Carica_Griglia(False, False)
        CtrLeZone1.Refresh()

    End Sub

    ''' <summary>
    ''' Copies the items captured by the last save back into the inner control, then lets it select
    ''' them; Nothing values leave its current selection untouched.
    ''' </summary>
    Public Sub Seleziona_ElementoAppenaCreato()

        On Error Resume Next

        If ZonaR_creata IsNot Nothing Then

            CtrLeZone1.ZonaR = ZonaR_creata

        End If

        If ZonaC_creata IsNot Nothing AndAlso CtrLeZone1.CtrZONENON1 IsNot Nothing Then

            CtrLeZone1.CtrZONENON1.LaZona = ZonaC_creata

        End If

        CtrLeZone1.Seleziona_ElementoAppenaCreato()

    End Sub

    ''' <summary>
    ''' Editors are checked in a fixed order and only the first one that is both visible and
    ''' modified is handled. Answering No leaves its edits and lock state as they were.
    ''' </summary>
    Private Sub CtrLeZone1_Annulla() Handles CtrLeZone1.Annulla


        If CtrLeZone1.CtrZONENON1 IsNot Nothing AndAlso CtrLeZone1.CtrZONENON1.Visible AndAlso CtrLeZone1.CtrZONENON1.Modificato Then

            If MsgBox(My.Resources.Abbandonare_le_modifiche, vbYesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then

                CtrLeZone1.VaiInLock()

                CtrLeZone1.CtrZONENON1.Modificato = False


                ' An id of 0 means the cancelled record was never saved, so the first existing
                ' record of that kind is selected instead of an empty editor.
                If CtrLeZone1.CtrZONENON1.idZona = 0 Then CtrLeZone1.Seleziona_Primo(ctrLeZone.E_COSA_STO_FACENDO.E_ZONANON)


                RaiseEvent Annulla()

            End If

        ElseIf CtrLeZone1.ctrZona_Locale_Visibile AndAlso CtrLeZone1.ctrZona_Locale_Modificato Then

            If MsgBox(My.Resources.Abbandonare_le_modifiche, vbYesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then

                CtrLeZone1.ctrZona_Locale_FlipModificato(False)

                CtrLeZone1.VaiInLock()

                ' Same rule as above, but the kind to reselect depends on whether the room editor
                ' or the zone editor is active.
                If CtrLeZone1.ctrZona_IdZona_Locale = 0 Then

                    If CtrLeZone1.ctrZona_SonoSuCtrLocale_2013 Then


                        CtrLeZone1.Seleziona_Primo(ctrLeZone.E_COSA_STO_FACENDO.E_LOCALE_2013)

                    Else


                        CtrLeZone1.Seleziona_Primo(ctrLeZone.E_COSA_STO_FACENDO.E_ZONA)

                    End If

                End If

                RaiseEvent Annulla()

            End If

        ElseIf CtrLeZone1.CtrUI1.Visible AndAlso CtrLeZone1.CtrUI1.Modificato Then

            If MsgBox(My.Resources.Abbandonare_le_modifiche, vbYesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then

                CtrLeZone1.CtrUI1.FlipModificato()
                CtrLeZone1.VaiInLock()

                RaiseEvent Annulla()

            End If

        ElseIf CtrLeZone1.CtrEdificio1 IsNot Nothing AndAlso CtrLeZone1.CtrEdificio1.Visible AndAlso CtrLeZone1.CtrEdificio1.Modificato Then

            If MsgBox(My.Resources.Abbandonare_le_modifiche, vbYesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then

                CtrLeZone1.CtrEdificio1.FlipModificato()
                CtrLeZone1.VaiInLock()

                ' Unlike the other branches, cancelling a building raises Aggiorna rather than
                ' Annulla.
                RaiseEvent Aggiorna()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Set during a save just before Aggiorna is raised, and cleared at the end of that save.
    ''' </summary>
    Dim ZonaR_creata As clZonaRiscaldata_11300 = Nothing
    Dim ZonaC_creata As clZonaConfinante = Nothing

    ''' <summary>
    ''' The save itself runs inside each If test: Registra is evaluated only for the first visible
    ''' editor, because AndAlso short-circuits. A False result falls through to the next branch.
    ''' </summary>
    Private Sub CtrLeZone1_Registra() Handles CtrLeZone1.Registra

        On Error Resume Next


        If CtrLeZone1.CtrZONENON1 IsNot Nothing AndAlso CtrLeZone1.CtrZONENON1.Visible AndAlso CtrLeZone1.CtrZONENON1.Registra Then

            ' pStatoNuovo records the kind just saved before the inner control is locked.
            CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_ZONANON

            CtrLeZone1.VaiInLock()

            ' Captured before Aggiorna so that listeners can reselect the new zone through
            ' Seleziona_ElementoAppenaCreato.
            ZonaC_creata = CtrLeZone1.CtrZONENON1.LaZona

            RaiseEvent Aggiorna()

        ElseIf CtrLeZone1.ctrZona_Locale_Visibile AndAlso CtrLeZone1.ctrZona_Locale_Registra(False) Then

            ' A saved room and a saved heated zone share one editor, so the recorded kind follows
            ' whichever view is active.
            If CtrLeZone1.ctrZona_SonoSuCtrLocale_2013 Then

                CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_LOCALE_2013

            Else

                CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_ZONA

            End If

            CtrLeZone1.VaiInLock()

            ZonaR_creata = CtrLeZone1.ZonaR

            RaiseEvent Aggiorna()

        ElseIf CtrLeZone1.CtrUI1.Visible AndAlso CtrLeZone1.CtrUI1.Registra Then

            CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_UNITA_IMMOBILIARE

            CtrLeZone1.VaiInLock()

            RaiseEvent Aggiorna()

        ElseIf CtrLeZone1.CtrEdificio1 IsNot Nothing AndAlso CtrLeZone1.CtrEdificio1.Visible AndAlso CtrLeZone1.CtrEdificio1.Registra Then

            CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_EDIFICIO

            CtrLeZone1.VaiInLock()

            RaiseEvent Aggiorna()

        End If

        ' Cleared on every path, even when no branch saved, so values never outlive one save.
        ZonaR_creata = Nothing
        ZonaC_creata = Nothing

    End Sub

    Private Sub CtrLeZone1_Selezionata_CollezioneZoneR(ByVal GUID_EI As String) Handles CtrLeZone1.Selezionata_CollezioneZoneR

        RaiseEvent Selezionata_CollezioneZR(GUID_EI)

    End Sub

    Private Sub CtrLeZone1_Selezionata_CollezioneZoneNR(ByVal GUID_EI As String) Handles CtrLeZone1.Selezionata_CollezioneZoneNR

        RaiseEvent Selezionata_CollezioneZNR(GUID_EI)


    End Sub

    Private Sub CtrLeZone1_Selezionata_UI(ByVal GUID_UI As String) Handles CtrLeZone1.Selezionata_UI

        RaiseEvent Selezionata_UI(GUID_UI)

    End Sub

    Private Sub CtrLeZone1_Selezionata_Zona(ByVal idDB As Integer) Handles CtrLeZone1.Selezionata_Zona

        RaiseEvent Selezionata_Zona(idDB)

    End Sub

    Private Sub CtrLeZone1_Selezionata_Edificio(ByVal GUID_Edificio As String) Handles CtrLeZone1.Selezionata_Edificio

        RaiseEvent Selezionata_Edificio(GUID_Edificio)

    End Sub

    Private Sub CtrLeZone1_Selezionata_ZonaNON(ByVal idDB As Integer) Handles CtrLeZone1.Selezionata_ZonaNON

        RaiseEvent Selezionata_ZonaNON(idDB)

    End Sub

    Private Sub CtrLeZone1_Selezionato_Locale(ByVal idDB As Integer) Handles CtrLeZone1.Selezionato_Locale

        RaiseEvent Selezionato_Locale(idDB)

    End Sub

    Private Sub CtrLeZone1_EliminaSelezione(ByVal cosa As ctrLeZone.E_COSA_HO_SELEZIONATO) Handles CtrLeZone1.EliminaSelezione

        RaiseEvent EliminaSelezione(cosa)

    End Sub

    Private Sub CtrLeZone1_VaiAIG() Handles CtrLeZone1.vaiAIG

        RaiseEvent vaiAIG()

    End Sub

    Private Sub CtrLeZone1_DuplicaSelezione(ByVal cosa As ctrLeZone.E_COSA_HO_SELEZIONATO) Handles CtrLeZone1.DuplicaSelezione

        RaiseEvent DuplicaSelezione(cosa)

    End Sub
    ''' <summary>
    ''' Maps the selection kind to a specific creation event; any other enum value raises nothing.
    ''' </summary>
    Private Sub CtrLeZone1_Nuovo(ByVal cosa As ctrLeZone.E_COSA_HO_SELEZIONATO) Handles CtrLeZone1.Nuovo

        Select Case cosa

            Case ctrLeZone.E_COSA_HO_SELEZIONATO.UI

                RaiseEvent Nuovo_UI()

            Case ctrLeZone.E_COSA_HO_SELEZIONATO.singolaZR

                RaiseEvent Nuovo_Zona()


            Case ctrLeZone.E_COSA_HO_SELEZIONATO.singoloLOCALE

                RaiseEvent Nuovo_Locale()

            Case ctrLeZone.E_COSA_HO_SELEZIONATO.singolaZNR

                RaiseEvent Nuovo_ZonaNON()

            Case ctrLeZone.E_COSA_HO_SELEZIONATO.EDIFICIO

                RaiseEvent Nuovo_Edificio()

        End Select

    End Sub

    Private Sub CtrLeZone1_Aggiorna() Handles CtrLeZone1.Aggiorna

        RaiseEvent Aggiorna()

    End Sub

End Class
