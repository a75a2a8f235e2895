' Validates the dispersion rows read from an Excel sheet into the import grid of
' frmImportaDispersioniExcel. verificaDati walks the grid rows and reads each field from the
' column chosen in the matching combo box. It runs four checks: a zone keeps one UI across rows,
' some structure classes may not disperse towards 'terreno', a structure's stored dispersion
' direction matches the row, and negative deductions in a room do not exceed the positive value
' before them. Problems are gathered into per-category message blocks and appended to the caller's
' errmsg at the end.
Option Explicit On

Imports System.Data.SqlServerCe
Imports Termolog.Archivi
Imports RensaTra
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Public Class frmImportaDispersioniExcel
    Inherits LogicalForm

#Region "Validazioni"

    ''' <summary>
    ''' Returns True when no check fails. Otherwise it returns False and appends one text block per
    ''' failing category to errmsg, which is extended rather than cleared. The grid and combo boxes
    ''' must already be filled, because each combo's SelectedIndex is used as the column number for
    ''' its field.
    ''' </summary>
    Private Function verificaDati(ByRef errmsg As String) As Boolean
        Me.Cursor = Cursors.WaitCursor
        ' Templates are filled with String.Format, so their placeholders must match the arguments
        ' passed below: five for msgError0 and msgError1, four for msgError2.
        Dim msgError0 As String = My.Resources.impD_errmsg0
        Dim msgError1 As String = My.Resources.impD_errmsg1
        Dim msgError2 As String = My.Resources.impD_errmsg2
        ' Each title string collects the lines of its category. It reaches errmsg only if the
        ' matching flag is set, so a title with no lines is never emitted.
        Dim msgTitleError0 As String = My.Resources.impD_strutture_con_versi_di_dispersione_ & Environment.NewLine
        Dim msgTitleError1 As String = My.Resources.impD_strutture_gia_presenti_ma_ & Environment.NewLine
        Dim msgTitleError2 As String = My.Resources.impD_detrazioni_errate & Environment.NewLine
        Dim msgTitleError3 As String = "Zone riscaldate già presenti ma associate a Unità immobiliari diverse:" & Environment.NewLine
        Dim msgBodyError3 As String = "Zona '{0}' -> Il nome deve essere univoco se appartenente a diverse UI"
        ' Maps each zone name to the UI of the first row where it appeared. zoneGiaAnalizzate
        ' lists zones already reported, so a zone with conflicting UIs yields one message rather
        ' than one per row.
        Dim unitaImmobiliariCaricate As New Dictionary(Of String, String)
        Dim zoneGiaAnalizzate As New List(Of String)
        ' Flag to block mapping: err0 is the zone/UI conflict (msgTitleError3), err1 the 'terreno'
        ' direction (msgTitleError0), err2 the direction mismatch (msgTitleError1), and err3 the
        ' excessive deduction (msgTitleError2).
        Dim err0 As Boolean = False
        Dim err1 As Boolean = False
        Dim err2 As Boolean = False
        Dim err3 As Boolean = False
        ' Running deduction state carried across rows. detraz holds what is left of the last
        ' baseline row, and the four ids record that baseline's zone, UI, locale and structure.
        ' Because this state survives between iterations, row order in the sheet matters.
        Dim detraz As Double = 0
        Dim detrazIdLocale As String = String.Empty
        Dim detrazIdUI As String = String.Empty
        Dim detrazIdZona As String = String.Empty
        Dim detrazIdStruttura As String = String.Empty
        ' Rows are scanned from iin up to RowCount inclusive. The end-of-sheet marker stops the
        ' scan early, and blank rows are skipped without touching any state.
        For i As Integer = iin To gridDispersioni.RowCount
            If isFineFoglioExcel(i) Then Exit For
            If isRigaVuota(i) Then Continue For
            Dim idStruttura As String = gridDispersioni(i, cmbStruttura.SelectedIndex).Text
            ' The 'terreno' checks below compare the lower-case form of this validated verso.
            ' Direction comparisons pass it through normalizzaVerso as well.
            Dim verso As String = validaVerso(gridDispersioni(i, cmbVerso.SelectedIndex).Text)
            Dim idUI As String = gridDispersioni(i, cmbUI.SelectedIndex).Text
            Dim idZona As String = gridDispersioni(i, cmbZona.SelectedIndex).Text
            Dim idLocale As String = gridDispersioni(i, cmbLocale.SelectedIndex).Text
            ' A negative area, or a negative base times height for class 2, marks a deduction row.
            Dim area As Double = ConvertiNum(gridDispersioni(i, cmbArea.SelectedIndex).Text)
            Dim base As Double = ConvertiNum(gridDispersioni(i, cmbBase.SelectedIndex).Text)
            Dim altezza As Double = ConvertiNum(gridDispersioni(i, cmbAltezza.SelectedIndex).Text)
            'Controllo che l'UI sia sempre la stessa per la zona
            If Not zoneGiaAnalizzate.Contains(idZona) Then
                ' Example: zone Z1 first seen with UI A is stored. A later Z1 row with UI B adds
                ' one line and marks Z1 as reported, and every further Z1 row skips this check.
                If Not unitaImmobiliariCaricate.ContainsKey(idZona) Then
                    unitaImmobiliariCaricate.Add(idZona, idUI)
                Else
                    If unitaImmobiliariCaricate(idZona) <> idUI Then
                        msgTitleError3 &= String.Format(msgBodyError3.Clone(), idZona) & Environment.NewLine
                        err0 = True
                        zoneGiaAnalizzate.Add(idZona)
                    End If
                End If
            End If
            ' The structure class is narrowed to Byte. Only values 1 to 7 have a branch, so a row
            ' of any other class gets only the zone check above.
            Dim classeStruttura As Byte = CType(identificaStruttura(idStruttura), Byte)
            ' Both lookup objects are created fresh for every row, so a record loaded for one row
            ' never carries into the next.
            Dim precalc As New Precalcolata
            Dim finestra As New Finestra
            Select Case classeStruttura
                Case 1 'VETRO
                    'controllo verso di dispersione
                    precalc.RetrieveFromNome(Programma.Nome_dbRelazioneCorrente(pFolderTemp), idStruttura, Nothing)
                    If Not IsNothing(precalc.DisperdeVerso) _
                        AndAlso precalc.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PARETE _
                        AndAlso precalc.Id <> 0 Then
                        If Not precalc.DisperdeVerso.Equals(normalizzaVerso(verso)) Then
                            ' msgError1 receives the structure id twice, as its first and fifth
                            ' argument.
                            msgTitleError1 &= String.Format(msgError1.Clone, idStruttura, idUI, idZona, idLocale, idStruttura) & Environment.NewLine
                            err2 = True
                        End If
                    End If
                    ' A negative area subtracts from the baseline only if the row is in the same
                    ' zone, UI and locale; a deduction in any other room is ignored. Example:
                    ' baseline 10, then -6 leaves 4, then -5 gives -1 and reports an error; every
                    ' further negative row in that room reports again.
                    If area < 0 Then
                        If detrazIdZona = idZona And detrazIdUI = idUI And detrazIdLocale = idLocale Then 'detrazione in detrazIdLocale
                            detraz -= Math.Abs(area)
                            If detraz < 0 Then
                                ' The message names the baseline's structure and room, not the row
                                ' doing the deduction.
                                msgTitleError2 &= String.Format(msgError2.Clone, detrazIdStruttura, detrazIdUI, detrazIdZona, detrazIdLocale) & Environment.NewLine
                                err3 = True
                            End If
                        End If
                    Else 'nuovo valore di detrazione in un diverso locale
                        ' A zero or positive area opens a new baseline and discards any leftover
                        ' value, even in the same room. After a zero area, any following deduction
                        ' there fails at once.
                        detraz = Math.Abs(area)
                        detrazIdLocale = idLocale
                        detrazIdUI = idUI
                        detrazIdZona = idZona
                        detrazIdStruttura = idStruttura
                    End If
                Case 2 'ELEMENTI TOTALI
                    'controllo verso di dispersione
                    If verso.ToLower = "terreno" Then
                        ' 'terreno' is rejected for this class whatever the database says, and the
                        ' comparison ignores case through ToLower.
                        msgTitleError0 &= String.Format(msgError0.Clone, idStruttura, idUI, idZona, idLocale, verso) & Environment.NewLine
                        err1 = True
                    End If
                    ' This class is looked up as a Finestra by description. Its direction check
                    ' needs only a set DisperdeVerso and a nonzero Id, with no type filter.
                    finestra.RetrieveFromDescrizione(Programma.Nome_dbRelazioneCorrente(pFolderTemp), idStruttura, Nothing)
                    If Not IsNothing(finestra.DisperdeVerso) _
                        AndAlso finestra.Id <> 0 Then
                        If Not finestra.DisperdeVerso.Equals(normalizzaVerso(verso)) Then
                            msgTitleError1 &= String.Format(msgError1.Clone, idStruttura, idUI, idZona, idLocale, idStruttura) & Environment.NewLine
                            err2 = True
                        End If
                    End If
                    'controllo detrazione
                    If altezza * base < 0 Then
                        ' Here the deduction size is base times height. This class only subtracts:
                        ' a non-negative product never opens a baseline, so it consumes one set
                        ' earlier by a class 1, 3, 4 or 7 row.
                        If detrazIdZona = idZona And detrazIdUI = idUI And detrazIdLocale = idLocale Then 'detrazione in detrazIdLocale
                            detraz -= Math.Abs(altezza * base)
                            If detraz < 0 Then
                                msgTitleError2 &= String.Format(msgError2.Clone, detrazIdStruttura, detrazIdUI, detrazIdZona, detrazIdLocale) & Environment.NewLine
                                err3 = True
                            End If
                        End If
                    End If
                Case 3 'PONTI TERMICI SINGOLI
                    'controllo verso di dispersione
                    precalc.RetrieveFromNome(Programma.Nome_dbRelazioneCorrente(pFolderTemp), idStruttura, Nothing)
                    ' Same direction check as class 1, except the record must be of type
                    ' PAVIMENTO.
                    If Not IsNothing(precalc.DisperdeVerso) _
                        AndAlso precalc.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO _
                        AndAlso precalc.Id <> 0 Then
                        If Not precalc.DisperdeVerso.Equals(normalizzaVerso(verso)) Then
                            msgTitleError1 &= String.Format(msgError1.Clone, idStruttura, idUI, idZona, idLocale, idStruttura) & Environment.NewLine
                            err2 = True
                        End If
                    End If
                    If area < 0 Then
                        If detrazIdZona = idZona And detrazIdUI = idUI And detrazIdLocale = idLocale Then 'detrazione in detrazIdLocale
                            detraz -= Math.Abs(area)
                            If detraz < 0 Then
                                msgTitleError2 &= String.Format(msgError2.Clone, detrazIdStruttura, detrazIdUI, detrazIdZona, detrazIdLocale) & Environment.NewLine
                                err3 = True
                            End If
                        End If
                    Else 'nuovo valore di detrazione in un diverso locale
                        detraz = Math.Abs(area)
                        detrazIdLocale = idLocale
                        detrazIdUI = idUI
                        detrazIdZona = idZona
                        detrazIdStruttura = idStruttura
                    End If
                Case 4 'PONTI TERMICI MISTI
                    'controllo verso di dispersione
                    If verso.ToLower = "terreno" Then
                        ' 'terreno' is rejected here as for class 2. The direction check below
                        ' requires type COPERTURA.
                        msgTitleError0 &= String.Format(msgError0.Clone, idStruttura, idUI, idZona, idLocale, verso) & Environment.NewLine
                        err1 = True
                    End If
                    precalc.RetrieveFromNome(Programma.Nome_dbRelazioneCorrente(pFolderTemp), idStruttura, Nothing)
                    If Not IsNothing(precalc.DisperdeVerso) _
                        AndAlso precalc.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA _
                        AndAlso precalc.Id <> 0 Then
                        If Not precalc.DisperdeVerso.Equals(normalizzaVerso(verso)) Then
                            msgTitleError1 &= String.Format(msgError1.Clone, idStruttura, idUI, idZona, idLocale, idStruttura) & Environment.NewLine
                            err2 = True
                        End If
                    End If
                    'controllo detrazione
                    If area < 0 Then
                        If detrazIdZona = idZona And detrazIdUI = idUI And detrazIdLocale = idLocale Then 'detrazione in detrazIdLocale
                            detraz -= Math.Abs(area)
                            If detraz < 0 Then
                                msgTitleError2 &= String.Format(msgError2.Clone, detrazIdStruttura, detrazIdUI, detrazIdZona, detrazIdLocale) & Environment.NewLine
                                err3 = True
                            End If
                        End If
                    Else 'nuovo valore di detrazione in un diverso locale
                        ' As with classes 1 and 3, a non-negative area here starts a new baseline
                        ' for the following deductions.
                        detraz = Math.Abs(area)
                        detrazIdLocale = idLocale
                        detrazIdUI = idUI
                        detrazIdZona = idZona
                        detrazIdStruttura = idStruttura
                    End If
                Case 5 'ELEMENTI PARETE TETRAEDRICI (tipo COVER)
                    'controllo verso di dispersione
                    If verso.ToLower = "terreno" Then
                        msgTitleError0 &= String.Format(msgError0.Clone, idStruttura, idUI, idZona, idLocale, verso) & Environment.NewLine
                        err1 = True
                    End If
                    precalc.RetrieveFromNome(Programma.Nome_dbRelazioneCorrente(pFolderTemp), idStruttura, Nothing)
                    ' The record must be of type PORTA. Like classes 2 and 6, this class has no
                    ' baseline branch and only subtracts its area from the current baseline.
                    If Not IsNothing(precalc.DisperdeVerso) _
                        AndAlso precalc.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PORTA _
                        AndAlso precalc.Id <> 0 Then
                        If Not precalc.DisperdeVerso.Equals(normalizzaVerso(verso)) Then
                            msgTitleError1 &= String.Format(msgError1.Clone, idStruttura, idUI, idZona, idLocale, idStruttura) & Environment.NewLine
                            err2 = True
                        End If
                    End If
                    'controllo detrazione
                    If area < 0 Then
                        If detrazIdZona = idZona And detrazIdUI = idUI And detrazIdLocale = idLocale Then 'detrazione in detrazIdLocale
                            detraz -= Math.Abs(area)
                            If detraz < 0 Then
                                msgTitleError2 &= String.Format(msgError2.Clone, detrazIdStruttura, detrazIdUI, detrazIdZona, detrazIdLocale) & Environment.NewLine
                                err3 = True
                            End If
                        End If
                    End If
                Case 6 'ELEMENTI COVER
                    'controllo verso di dispersione
                    If verso.ToLower = "terreno" Then
                        msgTitleError0 &= String.Format(msgError0.Clone, idStruttura, idUI, idZona, idLocale, verso) & Environment.NewLine
                        err1 = True
                    End If
                    precalc.RetrieveFromNome(Programma.Nome_dbRelazioneCorrente(pFolderTemp), idStruttura, Nothing)
                    ' Type CASSONETTO is required here. A non-negative area is ignored for
                    ' deductions, so the running baseline passes untouched to the next row.
                    If Not IsNothing(precalc.DisperdeVerso) _
                        AndAlso precalc.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO _
                        AndAlso precalc.Id <> 0 Then
                        If Not precalc.DisperdeVerso.Equals(normalizzaVerso(verso)) Then
                            msgTitleError1 &= String.Format(msgError1.Clone, idStruttura, idUI, idZona, idLocale, idStruttura) & Environment.NewLine
                            err2 = True
                        End If
                    End If
                    'controllo detrazione
                    If area < 0 Then
                        If detrazIdZona = idZona And detrazIdUI = idUI And detrazIdLocale = idLocale Then 'detrazione in detrazIdLocale
                            detraz -= Math.Abs(area)
                            If detraz < 0 Then
                                msgTitleError2 &= String.Format(msgError2.Clone, detrazIdStruttura, detrazIdUI, detrazIdZona, detrazIdLocale) & Environment.NewLine
                                err3 = True
                            End If
                        End If
                    End If
                Case 7 'TETTO A FALDA
                    'controllo verso di dispersione
                    precalc.RetrieveFromNome(Programma.Nome_dbRelazioneCorrente(pFolderTemp), idStruttura, Nothing)
                    ' The direction check requires type SOFFITTO. Like classes 1, 3 and 4, a
                    ' non-negative area opens a new baseline.
                    If Not IsNothing(precalc.DisperdeVerso) _
                        AndAlso precalc.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO _
                        AndAlso precalc.Id <> 0 Then
                        If Not precalc.DisperdeVerso.Equals(normalizzaVerso(verso)) Then
                            msgTitleError1 &= String.Format(msgError1.Clone, idStruttura, idUI, idZona, idLocale, idStruttura) & Environment.NewLine
                            err2 = True
                        End If
                    End If
                    'controllo detrazione
                    If area < 0 Then
                        If detrazIdZona = idZona And detrazIdUI = idUI And detrazIdLocale = idLocale Then 'detrazione in detrazIdLocale
                            detraz -= Math.Abs(area)
                            If detraz < 0 Then
                                msgTitleError2 &= String.Format(msgError2.Clone, detrazIdStruttura, detrazIdUI, detrazIdZona, detrazIdLocale) & Environment.NewLine
                                err3 = True
                            End If
                        End If
                    Else 'nuovo valore di detrazione in un diverso locale
                        detraz = Math.Abs(area)
                        detrazIdLocale = idLocale
                        detrazIdUI = idUI
                        detrazIdZona = idZona
                        detrazIdStruttura = idStruttura
                    End If
            End Select
        Next
        ' Blocks are appended in a fixed order, each followed by a blank line: zone conflicts,
        ' then 'terreno' directions, then direction mismatches, then deductions.
        If err0 Then errmsg &= msgTitleError3 & Environment.NewLine
        If err1 Then errmsg &= msgTitleError0 & Environment.NewLine
        If err2 Then errmsg &= msgTitleError1 & Environment.NewLine
        If err3 Then errmsg &= msgTitleError2 & Environment.NewLine
        ' The wait cursor set at entry is restored here, on the path that reaches the end of the
        ' method.
        Me.Cursor = Cursors.Default
        ' The result is True only if none of the four flags was raised, matching the case where
        ' nothing was appended to errmsg.
        Return Not (err0 OrElse err1 OrElse err2 OrElse err3)
    End Function

#End Region


End Class
