' Copies the settings entered in this radiator control onto many radiators of ilCondo at once:
' thermostatic valve and head, lockshield, radiator data, the dimension-based UNI 10200 type and
' the heat cost allocator. Each Imposta_ routine first builds its values from the form controls.
' It then asks GetGUIDToCheck for the GUID of the building or apartment that holds the control's
' Radiatore. Next it walks buildings, apartments, rooms and radiators, skipping non-matching
' buildings or apartments and advancing an optional progress bar once per radiator. The remaining
' handlers draw a border, cycle the type picker and refill the lockshield pipe diameters by
' material.
Imports RensaTra
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports TERMOLOG.Impianti
Imports Syncfusion.Windows.Forms.Grid
Imports System.Linq
Imports TERMOLOG.WordProcessor
Imports TERMOLOG.Archivi.Impianti
Imports TERMOLOG.Strumenti

Imports TERMOLOG.Archivi.Contabilizzazione
Imports Syncfusion.GridConverter
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Contabilizzazione
Partial Public Class ctrRadiatore
    Inherits System.Windows.Forms.UserControl

#Region "Gestione GUID "

    ''' <summary>
    ''' Searches the whole condominium for the radiator whose GUID equals Radiatore.GUID and returns
    ''' the GUID of its building for EDIFICIO or of its apartment for APPARTAMENTO; for any other
    ''' E_IMPOSTA value no search is made and the initial empty string is returned.
    ''' </summary>
    Private Function GetGUIDToCheck(ByVal come As E_IMPOSTA) As String
        Dim _ret As String = ""

        Select Case come
            Case E_IMPOSTA.EDIFICIO
                'devo cercare a quale edificio il radiatore che sto controllando appartiene
                For Each _edificio In ilCondo.Edifici
                    For Each _appartamento As Appartamento In _edificio.Appartamenti
                        For Each _ambiente As Ambiente In _appartamento.Ambienti
                            For Each _radiatore As Radiatore In _ambiente.Radiatori
                                If _radiatore.GUID = Radiatore.GUID Then
                                    _ret = _edificio.GUID
                                    ' Exit For leaves only the radiator loop; the _ret checks
                                    ' after each enclosing loop carry the exit outward, so the
                                    ' scan stops at the first match.
                                    Exit For
                                End If
                            Next
                            If _ret <> "" Then Exit For
                        Next
                        If _ret <> "" Then Exit For
                    Next
                    If _ret <> "" Then Exit For
                Next
            ' Same four-level walk as above, but keeping the apartment's GUID rather than the
            ' building's.
            Case E_IMPOSTA.APPARTAMENTO
                For Each _edificio In ilCondo.Edifici
                    For Each _appartamento As Appartamento In _edificio.Appartamenti
                        For Each _ambiente As Ambiente In _appartamento.Ambienti
                            For Each _radiatore As Radiatore In _ambiente.Radiatori
                                If _radiatore.GUID = Radiatore.GUID Then
                                    _ret = _appartamento.GUID
                                    Exit For
                                End If
                            Next
                            If _ret <> "" Then Exit For
                        Next
                        If _ret <> "" Then Exit For
                    Next
                    If _ret <> "" Then Exit For
                Next

        End Select
        Return _ret

    End Function

#End Region

#Region "Impostazione parametri Contabilizzazione globali"

    Private Sub Imposta_ValvolaTermostatica(ByVal come As E_IMPOSTA, Optional ByRef progress As System.Windows.Forms.ProgressBar = Nothing)

        ' With On Error Resume Next a failing statement, such as a text value that does not
        ' convert, is skipped while the remaining assignments and radiators are still processed.
        On Error Resume Next

        ' The valve template is filled once from the form and then cloned into each target
        ' radiator.
        Dim _ValvolaTermostatica As New ValvolaDetentore

        If Not lookupValvola.ValvolaTermostaticaSelezionato Is Nothing Then
            _ValvolaTermostatica.Anagrafica.IDDB = lookupValvola.ID
        Else
            ' With nothing chosen in the lookup, IDDB 0 is stored, and the thermostatic head's
            ' IDDB copied from it below is then 0 as well.
            _ValvolaTermostatica.Anagrafica.IDDB = 0
        End If
        _ValvolaTermostatica.Posizione = cmbPosizioneValvola.SelectedIndex
        _ValvolaTermostatica.Tipologia = cmbTipologiaValvola.SelectedIndex
        _ValvolaTermostatica.MaterialeTubo = cmbMaterialeTuboValvola.SelectedIndex
        _ValvolaTermostatica.DiametroTubo = cmbDiametroTuboValvola.Text
        _ValvolaTermostatica.LunghezzaTubo = txtLunghezzaTuboValvola.Text

        Dim _GUIDtoCheck As String = GetGUIDToCheck(come)

        ' With EDIFICIO only the building holding the edited radiator passes; with APPARTAMENTO
        ' every building is entered but only the matching apartment passes; any other mode applies
        ' no filter and updates every radiator in the condominium.
        For Each _edificio In ilCondo.Edifici
            If come = E_IMPOSTA.EDIFICIO Then
                If _edificio.GUID <> _GUIDtoCheck Then Continue For
            End If
            For Each _appartamento As Appartamento In _edificio.Appartamenti
                If come = E_IMPOSTA.APPARTAMENTO Then
                    If _appartamento.GUID <> _GUIDtoCheck Then Continue For
                End If

                For Each _ambiente As Ambiente In _appartamento.Ambienti
                    For Each _radiatore As Radiatore In _ambiente.Radiatori
                        _radiatore.valvola = _ValvolaTermostatica.Clone
                        ' A newly generated GUID is assigned to the cloned valve on each
                        ' iteration, after Clone, so each radiator's valve gets its own identifier
                        ' value.
                        _radiatore.valvola.GUID = Guid.NewGuid.ToString
                        ' The head's brand, model and type come from the selected lookup record,
                        ' or are blank when none is selected.
                        _radiatore.TestinaTermostatica.Marca = If(lookupValvola.ValvolaTermostaticaSelezionato Is Nothing, "", lookupValvola.ValvolaTermostaticaSelezionato.Marca)
                        _radiatore.TestinaTermostatica.Modello = If(lookupValvola.ValvolaTermostaticaSelezionato Is Nothing, "", lookupValvola.ValvolaTermostaticaSelezionato.Modello)
                        _radiatore.TestinaTermostatica.Tipo = If(lookupValvola.ValvolaTermostaticaSelezionato Is Nothing, "", lookupValvola.ValvolaTermostaticaSelezionato.Tipo)

                        'RADIATORE ripartitore monofunevlarix
                        _radiatore.MontaggioTestina = cmbTestina_Montaggio.SelectedIndex
                        _radiatore.AltezzaTestinadaTerra = txtTestina_Altezza.Text
                        _radiatore.DistanzaTestinaDalRadiatore = txtTestina_Distanza.Text

                        _radiatore.TestinaTermostatica.IDDB = _ValvolaTermostatica.Anagrafica.IDDB

                        ' Value rises by one per updated radiator, so the caller's Maximum must
                        ' cover all radiators touched; going past it raises an error that On Error
                        ' Resume Next absorbs.
                        If Not progress Is Nothing Then progress.Value += 1 : progress.Refresh()
                    Next
                Next
            Next

        Next

    End Sub

    Private Sub Imposta_detentore(ByVal come As E_IMPOSTA, Optional ByRef progress As System.Windows.Forms.ProgressBar = Nothing)

        On Error Resume Next

        ' Built like the valve template: filled once from the lockshield controls, then cloned per
        ' radiator with a fresh GUID.
        Dim _Detentore As New ValvolaDetentore

        If Not lookupDetentore.ValvolaDetentoreSelezionato Is Nothing Then
            _Detentore.Anagrafica.IDDB = lookupDetentore.ID
        Else
            _Detentore.Anagrafica.IDDB = 0
        End If
        _Detentore.Posizione = cmbPosizioneDetentore.SelectedIndex
        _Detentore.Tipologia = cmbTipologiaDetentore.SelectedIndex
        _Detentore.MaterialeTubo = cmbMaterialeTuboDetentore.SelectedIndex
        _Detentore.DiametroTubo = cmbDiametroTuboDetentore.Text
        _Detentore.LunghezzaTubo = txtLunghezzaTuboDetentore.Text

        Dim _GUIDtoCheck As String = GetGUIDToCheck(come)

        For Each _edificio In ilCondo.Edifici
            If come = E_IMPOSTA.EDIFICIO Then
                If _edificio.GUID <> _GUIDtoCheck Then Continue For
            End If
            For Each _appartamento As Appartamento In _edificio.Appartamenti
                If come = E_IMPOSTA.APPARTAMENTO Then
                    If _appartamento.GUID <> _GUIDtoCheck Then Continue For
                End If

                For Each _ambiente As Ambiente In _appartamento.Ambienti
                    For Each _radiatore As Radiatore In _ambiente.Radiatori
                        _radiatore.Detentore = _Detentore.Clone
                        _radiatore.Detentore.GUID = Guid.NewGuid.ToString

                        If Not progress Is Nothing Then progress.Value += 1 : progress.Refresh()
                    Next
                Next
            Next

        Next

    End Sub

    Private Sub Imposta_Radiatore(ByVal come As E_IMPOSTA, Optional ByRef progress As System.Windows.Forms.ProgressBar = Nothing)

        On Error Resume Next

        ' _ID keeps its default 0 when no radiator is selected in the lookup.
        Dim _ID As Integer

        If Not lookupRadiatore.RadiatoreSelezionato Is Nothing Then
            _ID = lookupRadiatore.ID
        End If

        Dim _GUIDtoCheck As String = GetGUIDToCheck(come)
        For Each _edificio In ilCondo.Edifici
            If come = E_IMPOSTA.EDIFICIO Then
                If _edificio.GUID <> _GUIDtoCheck Then Continue For
            End If
            For Each _appartamento As Appartamento In _edificio.Appartamenti
                If come = E_IMPOSTA.APPARTAMENTO Then
                    If _appartamento.GUID <> _GUIDtoCheck Then Continue For
                End If

                For Each _ambiente As Ambiente In _appartamento.Ambienti
                    For Each _radiatore As Radiatore In _ambiente.Radiatori
                        _radiatore.Anagrafica.IDDB = _ID
                        _radiatore.Anagrafica.Marca = If(lookupRadiatore.RadiatoreSelezionato Is Nothing, "", lookupRadiatore.RadiatoreSelezionato.Marca)
                        _radiatore.Anagrafica.Modello = If(lookupRadiatore.RadiatoreSelezionato Is Nothing, "", lookupRadiatore.RadiatoreSelezionato.Modello)
                        _radiatore.Anagrafica.Tipo = If(lookupRadiatore.RadiatoreSelezionato Is Nothing, "", lookupRadiatore.RadiatoreSelezionato.Tipo)

                        ' With no radiator selected this read raises an error, which On Error
                        ' Resume Next skips, leaving ElementoSingolo as it was.
                        _radiatore.ElementoSingolo = lookupRadiatore.RadiatoreSelezionato.PezzoUnico

                        'RADIATORE DIMENSIONI
                        _radiatore.Larghezza = txta.Value
                        _radiatore.Altezza = txtb.Value
                        _radiatore.Profondità = txtc.Value
                        _radiatore.Esponente442 = txtEsp.Value
                        _radiatore.NumeroElementi = txtNumElem.Value
                        _radiatore.C = txtCoeff442.Value
                        _radiatore.Qn = txtQn.Value
                        _radiatore.DeltaT = txtDeltaT.Value

                        _radiatore.MetodoCalcolo = cmbMetodoCalcolo.SelectedIndex
                        ' Only in manual mode is PotenzaRadiatore taken from txtPrad; in other
                        ' modes the value already on the radiator is left for Calcola.
                        If _radiatore.MetodoCalcolo = Radiatore.E_TIPO_CALCOLO.Manuale Then

                            _radiatore.PotenzaRadiatore = txtPrad.Value

                        End If
                        ' Calcola runs after every input above is assigned, so it works on the new
                        ' dimensions and coefficients, and it receives the condominium's
                        ' NuovaNorma setting.
                        _radiatore.Calcola(ilCondo.NuovaNorma)

                        If Not progress Is Nothing Then progress.Value += 1 : progress.Refresh()
                    Next
                Next
            Next

        Next

    End Sub


    ''' <summary>
    ''' Applies only the dimension-based fields from the Dim controls, for the UNI 10200 method, and
    ''' recalculates each radiator.
    ''' </summary>
    Private Sub Imposta_Radiatore10200(ByVal come As E_IMPOSTA, Optional ByRef progress As System.Windows.Forms.ProgressBar = Nothing)

        On Error Resume Next

        Dim _GUIDtoCheck As String = GetGUIDToCheck(come)
        For Each _edificio In ilCondo.Edifici
            If come = E_IMPOSTA.EDIFICIO Then
                If _edificio.GUID <> _GUIDtoCheck Then Continue For
            End If
            For Each _appartamento As Appartamento In _edificio.Appartamenti
                If come = E_IMPOSTA.APPARTAMENTO Then
                    If _appartamento.GUID <> _GUIDtoCheck Then Continue For
                End If

                For Each _ambiente As Ambiente In _appartamento.Ambienti
                    For Each _radiatore As Radiatore In _ambiente.Radiatori
                        'RADIATORE DIMENSIONI
                        _radiatore.Larghezza = txtaDim.Value
                        _radiatore.Altezza = txtbDim.Value
                        _radiatore.Profondità = txtcDim.Value
                        ' Both the UNI10200 and UNI10200_2018 type fields receive the same combo
                        ' index, so they stay aligned for either norm.
                        _radiatore.TipologiaUNI10200 = cmbTipoRadiatoreDim.SelectedIndex
                        _radiatore.TipologiaUNI10200_2018 = cmbTipoRadiatoreDim.SelectedIndex

                        ' The calculation method is set before Calcola so the recalculation
                        ' follows the method chosen on the form.
                        _radiatore.MetodoCalcolo = cmbMetodoCalcolo.SelectedIndex
                        _radiatore.Calcola(ilCondo.NuovaNorma)
                        If Not progress Is Nothing Then progress.Value += 1 : progress.Refresh()
                    Next
                Next
            Next

        Next

    End Sub

    Private Sub Imposta_Ripartitore(ByVal come As E_IMPOSTA, Optional ByRef progress As System.Windows.Forms.ProgressBar = Nothing)

        On Error Resume Next

        ' The allocator template is built once from the form and cloned into each radiator,
        ' replacing any allocator it had.
        Dim _ripartitore As New Ripartitore

        'RADIATORE ripartitore CAMPI PRECONFIGURATI
        _ripartitore.Installazione = cmbRip_Installazione.SelectedIndex
        _ripartitore.Lettura = cmbRip_Lettura.SelectedIndex
        _ripartitore.SensoriTemperatura = cmbRip_Sensori.SelectedIndex
        _ripartitore.AltezzaMontaggio = txtRip_h.Value
        _ripartitore.AltezzaRealeMontaggio = txtRip_Hmont.Value
        _ripartitore.Kc = txtRip_Kc.Value
        _ripartitore.Kq = txtRip_Kq.Value

        If Not lookupRipartitore.RipartitoreSelezionato Is Nothing Then
            _ripartitore.Anagrafica.IDDB = lookupRipartitore.ID
        Else
            _ripartitore.Anagrafica.IDDB = 0
        End If
        _ripartitore.AltezzaPosizioneSulRadiatore = txtRip_Perc.Value
        _ripartitore.DistanzaDaRadiatore = txtRip_Dis.Value

        ' Marca, Modello and Tipo are read from the selected record without a Nothing test; with
        ' no selection each assignment errors and is skipped, so Anagrafica keeps what New
        ' Ripartitore gave it.
        _ripartitore.Anagrafica.Marca = lookupRipartitore.RipartitoreSelezionato.Marca
        _ripartitore.Anagrafica.Modello = lookupRipartitore.RipartitoreSelezionato.Modello
        _ripartitore.Anagrafica.Tipo = lookupRipartitore.RipartitoreSelezionato.Tipo

        Dim _GUIDtoCheck As String = GetGUIDToCheck(come)

        For Each _edificio In ilCondo.Edifici
            If come = E_IMPOSTA.EDIFICIO Then
                If _edificio.GUID <> _GUIDtoCheck Then Continue For
            End If

            For Each _appartamento As Appartamento In _edificio.Appartamenti
                If come = E_IMPOSTA.APPARTAMENTO Then
                    If _appartamento.GUID <> _GUIDtoCheck Then Continue For
                End If

                For Each _ambiente As Ambiente In _appartamento.Ambienti
                    For Each _radiatore As Radiatore In _ambiente.Radiatori

                        'RADIATORE ripartitore COPIA CAMPI PRECONFIGURATI
                        _radiatore.Ripartitore = _ripartitore.Clone

                        If Not progress Is Nothing Then progress.Value += 1 : progress.Refresh()
                    Next
                Next
            Next

        Next

    End Sub

#End Region

    Public Sub New()
        oldNorma = -1

        InitializeComponent()

        ' The change listener and initForm are set up only when not in design mode;
        ' RegistraControllo receives the whole control.
        If Not Me.DesignMode Then
            dataListener = New Controlli.DataChangeListener
            dataListener.RegistraControllo(Me)
            initForm()
        End If
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctTipologia.Paint
        On Error Resume Next
        ' Width - 1 and Height - 1 are used because GDI+ DrawRectangle covers width + 1 by height
        ' + 1 pixels, so this keeps the silver border inside the picture box.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctTipologia.Width - 1, pctTipologia.Height - 1)
    End Sub

    Private Sub pctTipologia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctTipologia.Click
        On Error Resume Next
        ' Clicking the picture cycles the type combo: with 4 items, index 3 wraps to 0, while
        ' index 1 moves to 2; with nothing selected, -1 + 1 gives 0.
        If cmbTipoRadiatoreDim.SelectedIndex = cmbTipoRadiatoreDim.Items.Count - 1 Then
            cmbTipoRadiatoreDim.SelectedIndex = 0
        Else
            cmbTipoRadiatoreDim.SelectedIndex += 1
        End If
    End Sub

    Private Sub cmbMaterialeTuboDetentore_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMaterialeTuboDetentore.SelectedIndexChanged
        On Error Resume Next
        ' Clearing the list drops the previous diameter choice, so the diameter always matches the
        ' current material before Imposta_detentore reads its Text.
        cmbDiametroTuboDetentore.Items.Clear()
        ' Index 1 offers inch sizes, indexes 0 and 2 offer the numeric sizes 10 to 16; any other
        ' index leaves the list empty.
        Select Case cmbMaterialeTuboDetentore.SelectedIndex
            Case 1
                cmbDiametroTuboDetentore.Items.Add("3/8""")
                cmbDiametroTuboDetentore.Items.Add("1/2""")
                cmbDiametroTuboDetentore.Items.Add("3/4""")
                cmbDiametroTuboDetentore.Items.Add("1""")
            Case 0, 2
                cmbDiametroTuboDetentore.Items.Add("10")
                cmbDiametroTuboDetentore.Items.Add("12")
                cmbDiametroTuboDetentore.Items.Add("14")
                cmbDiametroTuboDetentore.Items.Add("16")
        End Select
        ' Picks the first entry, for example 3/8" for material 1 or 10 for materials 0 and 2; on
        ' an empty list this errors and is skipped.
        cmbDiametroTuboDetentore.SelectedIndex = 0
    End Sub

End Class
End Namespace
