' Editing logic for a zone or room user control: it reports whether any edit is pending, rewrites
' decimal keys, and keeps expandable panels sized to their schedule controls. The Modificato
' property combines the control's own flag, the data listener's change state and the flags of
' child controls; which child controls count depends on Soggetto. Key presses and value-change
' handlers feed that state through FlipModificato or the Modificato setter. Some handlers first
' call the recalculation routines for lighting and ventilation limits.
#Region "Imports"
Imports System.Data.SqlServerCe
Imports System.Data.SqlTypes
Imports System.Xml.Serialization
Imports DevComponents.DotNetBar.Controls
Imports RensaTra.Controlli
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
#End Region

Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

    Public WithEvents lbl2ngiorniConsip As System.Windows.Forms.Label
    Public WithEvents txtngiorniConsip As RensaTra.Controlli.LogicalTextBox
    Public WithEvents lblngiorniConsip As System.Windows.Forms.Label
    Public WithEvents txtN50 As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label19 As System.Windows.Forms.Label

#Region "Variabili "

    Public Property GUIDUIPerNuovaZona As String
    ''' <summary>
    ''' Any single source returning True ends the check. Child controls that exist but are hidden
    ''' are ignored for lighting, seasonal loads and zone ventilation. The three room ventilation
    ''' controls and both schedules count even when not visible.
    ''' </summary>
    Public Property Modificato As Boolean
        Get
            If (dataListener.IsDataChanged OrElse pModificato) Then Return True
            If Soggetto = E_SOGGETTO.LOCALE Then
                If ctrScheduleLocale IsNot Nothing AndAlso ctrScheduleLocale.Modificato Then Return True
                If CtrIlluminazioneLocale1 IsNot Nothing AndAlso CtrIlluminazioneLocale1.Visible AndAlso CtrIlluminazioneLocale1.Modificato Then Return True


                If ventilazioneLocale_H IsNot Nothing AndAlso ventilazioneLocale_H.Modificato Then Return True
                If ventilazioneLocale_C IsNot Nothing AndAlso ventilazioneLocale_C.Modificato Then Return True
                If ventilazioneLocale_V IsNot Nothing AndAlso ventilazioneLocale_V.Modificato Then Return True

                If CtrLOCALE_CARICOESTIVO1 IsNot Nothing AndAlso CtrLOCALE_CARICOESTIVO1.Visible AndAlso CtrLOCALE_CARICOESTIVO1.Modificato Then Return True
                If CtrLOCALE_CARICOINVERNALE1 IsNot Nothing AndAlso CtrLOCALE_CARICOINVERNALE1.Visible AndAlso CtrLOCALE_CARICOINVERNALE1.Modificato Then Return True
            Else
                If ctrSchedule1 IsNot Nothing AndAlso ctrSchedule1.Modificato Then Return True
                If CtrIlluminazioneZona1 IsNot Nothing AndAlso CtrIlluminazioneZona1.Visible AndAlso CtrIlluminazioneZona1.Modificato Then Return True
                If CtrVentilazioneZona1 IsNot Nothing AndAlso CtrVentilazioneZona1.Visible AndAlso CtrVentilazioneZona1.Modificato Then Return True
            End If

            Return False
        End Get
        Set(value As Boolean)
            ' Only the local flag is written, so setting False leaves dataListener and child flags
            ' untouched, and the getter can still return True.
            pModificato = value

        End Set
    End Property

#End Region

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' The description boxes are skipped so that periods and commas typed in free text stay as
        ' typed.
        If txtDescrizione_Zona.Focused Then Exit Sub
        If txtDescrizione_Locale.Focused Then Exit Sub
        ' Character codes 46 and 44 are the period and comma; either becomes Programma.Sep_Dec(),
        ' so both keys enter the current decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec()) Then e.KeyChar = CChar(Programma.Sep_Dec())
        End If

        ' Any key press outside the description boxes marks the control as changed, even one that
        ' edits nothing.
        Call FlipModificato(True)

    End Sub
    Private Sub ctrSchedule1_ResizeNew(sender As Object, e As EventArgs) Handles ctrSchedule1.ResizeNew
        ExpandablePanelZona_Schedule.Height = ctrSchedule1.Height
    End Sub

    Private Sub ctrScheduleLocale_ResizeNew(sender As Object, e As EventArgs) Handles ctrScheduleLocale.ResizeNew
        ' The profile panel also holds panelProfiloUso, so its height is added to the schedule's
        ' height.
        ExpandablePanel_LOCALE_ProfiliUso.Height = ctrScheduleLocale.Height + panelProfiloUso.Height
    End Sub

    Private Sub txtVNetto_Locale_TextChanged(sender As Object, e As EventArgs) Handles txtVNetto_Locale.TextChanged
        ' The ventilation limit is refreshed first because it depends on the new net volume.
        ventilazione_AggiornaMax()
        If ctrScheduleLocale IsNot Nothing Then
            ctrScheduleLocale.VolumeNettoLocale = CDbl(txtVNetto_Locale.TextBox.Value)
        End If
        Me.FlipModificato(True)
    End Sub

    Private Sub txtVentilazionePercentuale_ValueChanged(sender As Object, e As EventArgs) Handles txtVentilazionePercentuale.ValueChanged
        Me.Modificato = True
    End Sub

    Private Sub cmbTipologiaAmbiente_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTipologiaAmbiente.SelectionChangeCommitted
        CalcolaIlluminazione()
        ventilazione_AggiornaMax()
        Me.Modificato = True
    End Sub

    Private Sub textBox_GotFocus(sender As Object, e As EventArgs) Handles txtDescrizione_Zona.GotFocus
        ' DirectCast assumes the sender is a TextBox; only txtDescrizione_Zona is wired here.
        Dim textBox As TextBox = DirectCast(sender, TextBox)
        textBox.SelectAll()

    End Sub

End Class
