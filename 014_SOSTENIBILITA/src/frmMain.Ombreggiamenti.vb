' Computes the solar shading factor of a structure from its overhangs and obstructions, using
' piecewise-linear tables keyed on angle, and decodes the semicolon-separated Dizionario string of
' a structure into a colour factor and into pipe-separated descriptions for insulation, ventilated
' walls and green roofs. The remaining handlers of this part of frmMain route menu and toolbar
' clicks to the Ig1 drawing control. One of them captures a drawing image into the photographic
' documentation of ilProgetto. The shading and decoding functions are Shared and read the
' project-wide ilProgetto for the shading switch and for the fallback colour.
Imports System.IO
Imports Newtonsoft.Json
Imports SOSTENIBILITA.ProgettoSostenibilita
Imports SOSTENIBILITA.Utilita
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Utilita_File
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti.Programma

Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    Private Const cmbIMMAGINE As Integer = 21


    ''' <summary>
    ''' Returns a multiplying factor where 1 means no reduction: 1 is returned when the structure
    ''' has no overhangs or shading is off in the project. Otherwise the horizon factor always
    ''' multiplies, while the overhang and fin factors compete and the smaller one wins. Example:
    ''' horizon 15° gives 0.75, overhang 30° gives 0.8, side fins give 0.89, so the result is 0.75 *
    ''' min(0.8, 0.89) = 0.6.
    ''' </summary>
    Private Shared Function CalcolaAggettiEOstruzioni(unastru As Struttura) As Single
        On Error Resume Next
        If unastru.Proprietà.GliAggetti.Count = 0 OrElse ilProgetto.Sostenibilita_Ombre = False Then Return 1
        'verifico se ce ne sono per gli orientamenti d viciniori
        Dim angHV As Single
        Dim angV As Single
        Dim alfaRad As Single
        Dim fraz As Single
        ''
        Dim angHfin As Single
        Dim angOv As Single
        Dim angvfin As Single
        Dim angHfinD As Single   ' direttamente tre anta calcolato
        Dim Fhor As Single
        Dim Fov As Single
        Dim ffin As Single
        Dim ffinD As Single
        Dim Ftot As Single
        ' Each factor starts at 1 so that a group with no elements leaves the product unchanged.
        Fhor = 1
        Fov = 1
        ffin = 1
        ffinD = 1
        ' Preset to 1 so that, under On Error Resume Next, a failure before the final assignment
        ' still returns "no reduction".
        CalcolaAggettiEOstruzioni = 1
        angHV = 0
        angV = 0
        ' Only the largest angle of each group counts, because a larger angle gives a smaller
        ' factor in every table below. Elements of the same group are not multiplied together.
        For Each unaggetto In unastru.Proprietà.GliAggetti
            ' Types 0 and 4 both feed the horizon factor, 1 feeds the overhang, and 2 and 3 feed
            ' fins on the two sides. Any other type is ignored.
            Select Case unaggetto.tipo_Apporto
                Case 0, 4
                    angHV = Math.Max(angHV, unaggetto.Angolo)
                Case 1
                    angV = Math.Max(angV, unaggetto.Angolo)
                Case 3
                    angOv = Math.Max(angOv, unaggetto.Angolo)
                Case 2
                    angHfin = Math.Max(angHfin, unaggetto.Angolo)
            End Select
        Next
        ' The Single angles are widened to Double for the table functions, and their results are
        ' narrowed back to Single.
        If angHV > 0 Then
            Fhor = Ombreggiamenti_CalcolaFhor_d_2013(angHV)
        End If

        If angV > 0 Then
            Fov = Ombreggiamenti_CalcolaFov_d_2013(angV)
        End If
        If angHfin > 0 Then
            ffin = Ombreggiamenti_CalcolaFfin_d_2013(angHfin)
        End If
        If angOv > 0 Then
            ffinD = Ombreggiamenti_CalcolaFfin_d_2013(angOv)
        End If
        '5.2.11 Effetto filtrante o ombreggiante (Fse)
        ' in presenza di filtri solari a lamelle (ad esempio integrati nel vetrocamera) o di esposizioni multiple di
        ' diverse pareti, può essere difficoltoso individuare la condizione peggiore per ciascun giorno. é permessa
        ' in questo caso una ponderazione dei fattori che tiene conto delle varie condizioni, ma è altrettanto
        ' ammessa la condizione di massimo effetto solare, individuando anche in caso di incertezza il fattore di
        ' riduzione minore.
        If unastru.Gamma <= -15 Then
            ' Gamma at or below -15 uses only the type-3 fins, and at or above 15 only the type-2
            ' fins. Between them both sides act, and their reductions add: 0.89 and 0.85 give 0.89
            ' + 0.85 - 1 = 0.74.
            Ftot = ffinD
        ElseIf unastru.Gamma >= 15 Then
            Ftot = ffin
        Else
            Ftot = ffin + ffinD - 1
        End If

        CalcolaAggettiEOstruzioni = Fhor * Math.Min(Fov, Ftot)
    End Function


#Region "calcola funzioni"

    ''' <summary>
    ''' calcola fhor fov 
    ''' </summary>
    Public Shared Function Ombreggiamenti_CalcolaFhor_d_2013(ByVal angolo As Double) As Double
        On Error Resume Next
        Dim G_da, G, G_a As Double
        Dim f_da, f, f_a As Double

        Dim valore As Double

        ' Linear interpolation on the breakpoints 0→1, 10→0.83, 20→0.67, 30→0.52 and 40→0.38,
        ' clamped to 0.38 above 40. The first matching Case wins, so a boundary such as 10 uses
        ' the lower segment, which gives the same value. Example: 25° gives 0.67 + (0.52 - 0.67) *
        ' 5/10 = 0.595.
        Select Case angolo
            Case 0 To 10
                G_da = 0
                f_da = 1
                G_a = 10
                f_a = 0.83
            Case 10 To 20
                G_da = 10
                f_da = 0.83
                G_a = 20
                f_a = 0.67
            Case 20 To 30
                G_da = 20
                f_da = 0.67
                G_a = 30
                f_a = 0.52
            Case 30 To 40
                G_da = 30
                f_da = 0.52
                G_a = 40
                f_a = 0.38
            ' A negative angle reaches here with all bounds still 0, so the formula below is 0/0
            ' and yields NaN. The isNumero check then decides the result.
            Case Else
                If angolo > 40 Then Return 0.38
        End Select
        G = angolo

        valore = (f_a - f_da) * (G - G_da) / (G_a - G_da) + f_da
        ' A value rejected by isNumero becomes 0.
        If isNumero(valore) = False Then valore = 0
        Ombreggiamenti_CalcolaFhor_d_2013 = valore

        Return valore

    End Function
    Public Shared Function Ombreggiamenti_CalcolaFov_d_2013(ByVal angolo As Double) As Double
        On Error Resume Next
        Dim G_da, G, G_a As Double
        Dim f_da, f, f_a As Double

        Dim valore As Double

        ' Breakpoints 0→1, 30→0.8, 45→0.72 and 60→0.65, clamped to 0.65 above 60. Example: 50°
        ' gives 0.72 + (0.65 - 0.72) * 5/15 ≈ 0.697.
        Select Case angolo
            Case 0 To 30
                G_da = 0
                f_da = 1
                G_a = 30
                f_a = 0.8
            Case 30 To 45
                G_da = 30
                f_da = 0.8
                G_a = 45
                f_a = 0.72
            Case 45 To 60
                G_da = 45
                f_da = 0.72
                G_a = 60
                f_a = 0.65
            Case Else
                If angolo > 60 Then Return 0.65
        End Select
        G = angolo

        valore = (f_a - f_da) * (G - G_da) / (G_a - G_da) + f_da
        If isNumero(valore) = False Then valore = 0
        Ombreggiamenti_CalcolaFov_d_2013 = valore

        Return valore

    End Function
    Public Shared Function Ombreggiamenti_CalcolaFfin_d_2013(ByVal angolo As Double) As Double
        On Error Resume Next
        Dim G_da, G, G_a As Double
        Dim f_da, f, f_a As Double

        Dim valore As Double

        ' Breakpoints 0→1, 30→0.89, 45→0.85 and 60→0.8, clamped to 0.8 above 60. Example: 40°
        ' gives 0.89 + (0.85 - 0.89) * 10/15 ≈ 0.863.
        Select Case angolo
            Case 0 To 30
                G_da = 0
                f_da = 1
                G_a = 30
                f_a = 0.89
            Case 30 To 45
                G_da = 30
                f_da = 0.89
                G_a = 45
                f_a = 0.85
            Case 45 To 60
                G_da = 45
                f_da = 0.85
                G_a = 60
                f_a = 0.8
            Case Else
                If angolo > 60 Then Return 0.8
        End Select
        G = angolo

        valore = (f_a - f_da) * (G - G_da) / (G_a - G_da) + f_da
        If isNumero(valore) = False Then valore = 0
        Ombreggiamenti_CalcolaFfin_d_2013 = valore

        Return valore

    End Function

#End Region

    ''' <summary>
    ''' Needs more than 4 fields in Dizionario and field 4 equal to "1". The colour code in field 2
    ''' then maps 0/1/2 to 0.3/0.6/0.9. In every other case, including an unknown code, the value
    ''' stays 0 and the project's RisultatiAnte.Colore is used instead.
    ''' </summary>
    Private Shared Function Calcola_getSchermo(unastru As Struttura) As Single
        Dim uno As Single
        uno = 0
        If unastru.Proprietà.Dizionario <> "" Then
            Dim campo = unastru.Proprietà.Dizionario.Split(";"c)
            If campo.Length > 4 Then
                If campo(4) = "1" Then
                    Select Case campo(2)
                        Case "0"
                            uno = 0.3
                        Case "1"
                            uno = 0.6
                        Case "2"
                            uno = 0.9
                    End Select
                End If
            Else
            End If
        Else
        End If
        If uno = 0 Then uno = ilProgetto.RisultatiAnte.Colore
        Return uno
    End Function

    ''' <summary>
    ''' Fills campi as "material|position|colour|Si/No|Si/No|code0|code1|code2|". Example:
    ''' "4;0;2;0;1" gives "Polistirene espanso|Esterno|Scuro|No|Si|4|0|2|". Returns True when the
    ''' material code is above 0. An empty or short Dizionario also returns True, with campi empty.
    ''' Choose gives Nothing for an index out of range, so that label becomes empty. There is no
    ''' error handler, so a non-numeric field makes CInt throw to the caller.
    ''' </summary>
    Private Shared Function Calcola_getCappotto(unastru As Struttura, ByRef campi As String) As Boolean
        ''NO FRAGIREMENTI 08 07 2021
        Dim ok As Boolean = True

        campi = ""
        If unastru.Proprietà.Dizionario <> "" Then
            Dim campo = unastru.Proprietà.Dizionario.Split(";"c)
            If campo.Length > 4 Then
                ok = (CInt(campo(0)) > 0)
                campi = Choose(CInt(campo(0)) + 1, "Nessun cappotto", "Lana di roccia", "Lana di vetro", "Lana di legno", "Polistirene espanso", "Sughero naturale", "Calcestruzzo aerato autoclavato") & "|" 'a 25 agosto
                campi = campi & Choose(CInt(campo(1)) + 1, "Esterno", "Interno", "Insufflaggio") & "|" 'a 25 agosto
                campi = campi & Choose(CInt(campo(2)) + 1, "Chiaro", "Medio", "Scuro") & "|"
                If CInt(campo(3)) = 0 Then campi = campi & "No" Else campi = campi & "Si"
                campi = campi & "|"
                If CInt(campo(4)) = 0 Then campi = campi & "No" Else campi = campi & "Si"
                campi = campi & "|"
                campi = campi & campo(0) & "|"
                campi = campi & campo(1) & "|"
                campi = campi & campo(2) & "|"
            Else
            End If
        Else
        End If
        Return ok
    End Function
    ''' <summary>
    ''' se è un pannello ventilato (da prima campo 5)
    ''' </summary>
    Private Shared Function Calcola_getPareteVentilata(unastru As Struttura, ByRef sezione As Single, ByRef riduzioneApporti As Single, ByRef campi As String) As Boolean
        ''NO FRAGIREMENTI
        Dim ok As Boolean = True
        campi = ""
        sezione = 0
        riduzioneApporti = 0
        If unastru.Proprietà.Dizionario <> "" Then
            Dim campo = unastru.Proprietà.Dizionario.Split(";"c)
            If campo.Length > 8 Then
                ok = (CInt(campo(5)) = 1)
                ' Choose returns Nothing for a code outside 0–2, which converts to 0 in the Single
                ' outputs.
                sezione = Choose(CInt(campo(7)) + 1, 0.002, 0.003, 0.03)
                riduzioneApporti = Choose(CInt(campo(7)) + 1, 16, 40, 64) ' 03 decembre 
                campi = Choose(CInt(campo(6)) + 1, "Ancoraggio puntiforme", "Ancoraggio su montanti", "Ancoraggio su traversi", "Ancoraggio a telaio") & "|"
                campi = campi & Choose(CInt(campo(7)) + 1, "Debolmente ventilata", "Mediamente ventilata", "Fortemente  ventilata") & "|"
                ' 03 dec 
                campi = campi & Choose(CInt(campo(8)) + 1, "Alluminio", "Pannelli HPL", "Legno", "Pietra", "Laterizio", "Gres porcellanato", "Policarbonato") 'a 25 agosto
                campi = campi & "|"
                campi = campi & campo(6) & "|"
                campi = campi & campo(7) & "|"
                campi = campi & campo(8) & "|"
            Else
            End If
        Else
            ok = False
        End If
        Return ok
    End Function
    ''' <summary>
    ''' Needs more than 7 fields and returns True when field 5 is above 0, the same field the
    ''' ventilated-wall check reads. campi holds the vegetation label from field 7 and the
    ''' Intensivo/Estensivo label from field 6, then their raw codes in that same order, 7 before 6.
    ''' </summary>
    Private Shared Function Calcola_getTettoGiardino(unastru As Struttura, ByRef campi As String) As Boolean
        ''NO FRAGIREMENTI
        Dim ok As Boolean = False
        campi = ""
        If unastru.Proprietà.Dizionario <> "" Then
            Dim campo = unastru.Proprietà.Dizionario.Split(";"c)
            If campo.Length > 7 Then
                ok = (CInt(campo(5)) > 0)
                campi = Choose(CInt(campo(7)) + 1, "Sedum e licheni", "Erbacee perenni a piccolo sviluppo", "Grandi erbacee perenni, piccoli arbusti tappezzanti", "Tappeti erbosi", "Arbusti di piccola taglia", "Arbusti di grande taglia e piccoli alberti", "Alberi di III grandezza", "Alberi di II grandezza", "Alberi di I grandezza") & "|"
                campi = campi & Choose(CInt(campo(6)) + 1, "Intensivo", "Estensivo") & "|"

                campi = campi & campo(7) & "|"
                campi = campi & campo(6) & "|"
            Else
            End If
        Else
        End If
        Return ok
    End Function


    ''' <summary>
    ''' Builds a lookup key from the two angles rounded to two decimals, e.g. 90 and -45 give
    ''' "90.00*-45.00", with the decimal separator taken from the current culture. Angles equal to
    ''' two decimals share one key.
    ''' </summary>
    Private Function Calcola_function_KEY_Sole_per_beta_gamma(ByVal beta As Double, ByVal gamma As Double) As String
        On Error Resume Next

        Return Format(beta, "0.00") & "*" & Format(gamma, "0.00")
    End Function

    Private Sub btnDisegna_ScattaFoto_Click(sender As Object, e As EventArgs) Handles btnDisegna_ScattaFoto.Click
        On Error Resume Next

        'AZZERA CHECK TUTTI GLI OGGETTI
        Me.IG_SpegniToolbar()
        Me.IG_TogliCheck(sender)

        'PROSEGUI
        Dim diroutput, FILE_dest, FILE_ori As String
        ' The attachments folder and the photo folder both live under the temporary folder and are
        ' created on demand.
        diroutput = Path.Combine(ClGlobal.folderTemp, "Allegati")
        If Not Directory.Exists(diroutput) Then Directory.CreateDirectory(diroutput)

        'AGGIUNTA FOTO ALLA DOCUMENTAZIONE FOTOGRAFICA
        '---------------------------------------------------------
        'cartella
        Dim folderdoc As String = Path.Combine(ClGlobal.folderTemp, "DocumentazioneFotografica")
        If Not Directory.Exists(folderdoc) Then Directory.CreateDirectory(folderdoc)
        'foto e copia 
        Dim fileOri As String = Me.Ig1.Immagine_Salva(True, True)
        If File.Exists(fileOri) Then
            Dim fileDes As String = Path.Combine(ClGlobal.folderTemp, "DocumentazioneFotografica\" & Path.GetFileName(fileOri))
            Dim openfoto As New SOSTENIBILITA.Archivio.clDocumentazioneFotograficaFoto
            openfoto.Nome = Path.GetFileName(fileDes)
            ' Nome and URL both hold only the file name, so the entry is resolved relative to the
            ' DocumentazioneFotografica folder.
            openfoto.URL = Path.GetFileName(fileDes)
            openfoto.Codice = ""
            ' The entry is added before the file is copied. Under On Error Resume Next, a failed
            ' copy, for example when a file of that name already exists, still leaves the entry in
            ' the list and still opens the dialog.
            ilProgetto.docs.Capitoli(7).Fotografie.Add(openfoto)
            File.Copy(fileOri, fileDes)

            'apre controllo
            Dim ff As New frmFoto_Aggiungi()
            ff.foto = openfoto
            ' The dialog edits the same object that was just added to the chapter, so changes made
            ' there land in the project.
            ff.ShowDialog()
        End If
    End Sub

    Private Sub mnu_Modifica_Copia_Click(sender As Object, e As EventArgs) Handles mnu_Modifica_Copia.Click,
                                                                                   mnu_Modifica_Taglia.Click, mnu_Modifica_Sostituzione.Click, mnu_Modifica_Filo.Click
        ' Select Case True runs the first Case whose condition is True, which identifies the
        ' clicked menu item. Filo and Sostituzione match but do nothing.
        Select Case True
            Case (sender Is Me.mnu_Modifica_Copia) : Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_COPIA)
            Case (sender Is Me.mnu_Modifica_Filo)
            Case (sender Is Me.mnu_Modifica_Sostituzione)
            Case (sender Is Me.mnu_Modifica_Taglia) : Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_TAGLIA)

        End Select
    End Sub


#Region "spostamenti"
    Private Sub mnu_Sposta_Click(sender As Object, e As EventArgs) Handles mnu_Sposta_Su.Click, mnu_Sposta_Selezione.Click, mnu_Sposta_Ruota.Click, mnu_Sposta_Orienta.Click, mnu_Sposta_Giu.Click, mnu_Sposta_Specchia.Click
        Select Case True
            Case (sender Is Me.mnu_Sposta_Giu) : Me.Ig1.Selezione_SpostaCopia_Oggetti_In_Su_Giu(False)
            Case (sender Is Me.mnu_Sposta_Orienta) : Me.Ig1.Stage_CambiaOrientamentoDisegno()
            Case (sender Is Me.mnu_Sposta_Ruota) : Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_RUOTA)
            ' Moving a selection uses the same E_TAGLIA mode as the Taglia menu item.
            Case (sender Is Me.mnu_Sposta_Selezione) : Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_TAGLIA)
            Case (sender Is Me.mnu_Sposta_Specchia) : Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_SPECCHIA)
            ' True moves the selected objects up and False moves them down.
            Case (sender Is Me.mnu_Sposta_Su) : Me.Ig1.Selezione_SpostaCopia_Oggetti_In_Su_Giu(True)
        End Select
    End Sub
#End Region
#Region "Strumenti"
    Private Sub mnu_Strumenti_Guida_Click(sender As Object, e As EventArgs) Handles mnu_Strumenti_Guida.Click, mnu_Strumenti_Misura.Click
        Select Case True
            Case (sender Is Me.mnu_Strumenti_Guida) : Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_INSERT_GUIDA_G)
            Case (sender Is Me.mnu_Strumenti_Misura) : Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_MISURA_L)

        End Select
    End Sub

#End Region
#Region "sfondo"
    Private Sub mnu_Sfondo_Allinea_Click(sender As Object, e As EventArgs) Handles mnu_Sfondo_Allinea.Click, mnu_Sfondo_Copia.Click,
                                                                                   mnu_Sfondo_Elimina.Click, mnu_Sfondo_Ruota.Click,
                                                                                   mnu_Sfondo_Trasla.Click, mnu_Sfondo_Specchia.Click


        Select Case True
            Case (sender Is Me.mnu_Sfondo_Allinea) : Me.Ig1.Sfondo_Allinea()
            Case (sender Is Me.mnu_Sfondo_Copia)
                ' Copying is offered only when Ig1 reports it is possible. A background that
                ' cannot be copied gets a message, and no background at all gets none.
                If Me.Ig1.Sfondo_CanCopy Then
                    Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_COPIA_SFONDODXF)
                Else
                    If (Me.Ig1.Sfondo_HaSfondo) Then
                        MsgBox("Il comando copia sfondo è attivo solo per gli sfondi vettoriali (dxf, dwg)", MsgBoxStyle.Information, "BRALEREX GREEN")
                    Else
                    End If
                End If
            Case (sender Is Me.mnu_Sfondo_Elimina) : Me.Ig1.Sfondo_Elimina(True, True)
            Case (sender Is Me.mnu_Sfondo_Ruota) : Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_RUOTA_SFONDODXF)
            Case (sender Is Me.mnu_Sfondo_Specchia) : Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_SPECCHIA_SFONDODXF)
            Case (sender Is Me.mnu_Sfondo_Trasla) : Me.Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_TRASLA_SFONDODXF)
        End Select
    End Sub
#End Region

    Private Sub ctrRisultati_Seleziona(sender As Object, e As EventArgs) Handles ctrRisultati.Seleziona
        ' The drawing is refreshed first, and the 3D selection is refreshed only while the 3D view
        ' button is checked.
        Me.Ig1.Aggiorna(False)
        If Me.btnDisegna_3D.Checked = True Then

            Me.Ig1.TreD_AggiornaSelezione()
        End If

    End Sub

    Private Sub PanelToolbar1_Click(sender As Object, e As EventArgs) Handles PanelToolbar1.Click
        On Error Resume Next
        ' The test is exact equality, so Ctrl combined with another modifier does not open
        ' Explorer.
        If Control.ModifierKeys = Keys.Control Then
            ' Opens Explorer with the immagini folder under the temporary folder selected.
            Process.Start("Explorer.exe", String.Format("/select,{0}", ClGlobal.folderTemp & "\immagini"))
        End If

    End Sub

    Private Sub ctrRisultati_VaiACosti(sender As Object, e As EventArgs) Handles ctrRisultati.VaiACosti
        On Error Resume Next
        ' The panel is switched and Pannello_Cambia applied before MostraCosti, so the costs are
        ' shown on the panel that has just been made visible.
        Me.cmbPannello.SelectedIndex = 1
        Pannello_Cambia()
        Me.ctrEdificio.MostraCosti()
    End Sub

    Private Sub Ig1_MouseUp(sender As Object, e As MouseEventArgs) Handles Ig1.Mouse_Up
    End Sub

    ''' <summary>
    ''' The implicit values give 0 and 1 to the first two members, and E_chiuso is set explicitly to
    ''' 2.
    ''' </summary>
    Public Enum E_MODO
        E_SHOW_LASTFILES

        E_PROGETTO_APERTO
        E_chiuso = 2
    End Enum
End Class
