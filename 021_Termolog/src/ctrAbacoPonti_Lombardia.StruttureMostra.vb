' Fills the cmbStru1 structure picker of ctrAbacoPonti_Lombardia with the opaque elements from
' pOpache that suit the bridge type held in pCasoScelto. The bridge type is first mapped to a
' required insulation position (pPosIsol) and element type (pTipoStruttura, plus pTipoStruttura2
' for the intradosso cases). The filtering loop then reads these values, so the mapping must run
' before the loop. Each element that passes becomes a clElementoCombo row showing name, thickness
' and U value, and the combo is rebound to that new list. When nothing matches, a warning label is
' shown and the insulating-layer picker is cleared and hidden.
Imports System.Collections.Generic
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.PonteTermicoLombardo
Imports TERMOLOG.ArchiviUI.Extensions
Imports TERMOLOG.Strumenti

Partial Public Class ctrAbacoPonti_Lombardia
    Inherits UserControl

#Region "Strutture"

    ''' <summary>
    ''' Rebuilds cmbStru1 from scratch on every call: it drops the old data source, recomputes the
    ''' filter parameters from pCasoScelto, builds and binds a new list, and selects the first entry
    ''' when there is one. The visibility of the warning, Label45 and cmbStratoIsolante is then set
    ''' from the number of rows found.
    ''' </summary>
    Private Sub Strutture_Mostra()
        ' With On Error Resume Next, a statement that raises an error is skipped and execution
        ' goes on with the next one. A failure inside the loop or the styling block therefore
        ' still lets EndUpdate run and cmbStru1 be re-enabled.
        On Error Resume Next

        ' Set to True only by the six intradosso_coperto_pilastropilastro cases; it widens the
        ' type filter in the loop so that it also accepts pTipoStruttura2.
        Dim mStratificazione2 As Boolean = False

        ' The combo is disabled and its painting suspended while the list is rebuilt; the matching
        ' EndUpdate and Enabled = True come only after the new DataSource is bound.
        cmbStru1.Enabled = False
        cmbStru1.BeginUpdate()
        ' Detaching the previous list first removes the old rows before the new filter is applied,
        ' and binding a fresh List later makes the combo read its items again.
        cmbStru1.DataSource = Nothing

        'l'if successivo serve a controllare se il ponte termico nuovo ha un corrispettivo nel procedimento manuale secondo i ponti nomarlizzati, nel caso non ci sia è il tipo vecchio si pone mStratificazione2 a vero per fare un controllo preciso
        'questo controllo serve per i punti: imbotte, davanzale, H trave, legno, balconi

        Select Case pCasoScelto
            ' Every branch pairs the bridge type with one insulation position (INTERNO, CENTRALE
            ' or ESTERNO) and sets PARETE as the main structure type. For example,
            ' Cassonetto_rollInterno22 gives ESTERNO, so only walls whose insulating layer reports
            ' ESTERNO are offered. A value with no branch leaves pPosIsol and pTipoStruttura as
            ' they were before the call, so the previous filter is reused.
            Case E_TIPO_PONTE.Pilastro_Tipo, E_TIPO_PONTE.ManualeVecchio0
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.ManualeOption1
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.ManualeOptionRoll2
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.ManualeOptionPunctual3
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Pilastro_IntonacoTipo4, E_TIPO_PONTE.Pilastro_IntonacoTipo5
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.EsclusoCalcoloAccessorio6
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Angolare_IntoInterno7
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Angolare_IntoEsterno8
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Angolare_rollInterno9
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Angolare_rollEsterno10
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Angolare_PuntualeInterno11
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Angolare_PuntualeEsterno12
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Pilastro_IntoInterno13
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Pilastro_IntoEsterno14
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Pilastro_RollInterno15
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Pilastro_rollEsterno16
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Pilastro_PuntualeInterno17
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Pilastro_PuntualeEsterno18
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Pilastro_PuntualeEsterno19
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cassonetto_intoInterno20
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cassonetto_intoEsterno21
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cassonetto_rollInterno22
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cassonetto_rollEsterno23
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cassonetto_puntualeInterno24
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cassonetto_puntualeEsterno25
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cornicione_intoInterno26
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cornicione_intoEsterno27
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cornicione_rollInterno28
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cornicione_rollEsterno29
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cornicione_puntualeInterno30
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Cornicione_puntualeEsterno31
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Architrave32
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Struttura_al_rustico33
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_intoInterno34, E_TIPO_PONTE.Balconi_intoInterno35
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollInterno36
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollInterno37
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollEsterno38
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollEsterno39
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollEsterno40
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollEsterno41 'lombardia non ha questo ponte
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollEsterno42 'lombardia non ha questo ponte 'non ha il piastrino int
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollEsterno43
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollEsterno44
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollEsterno45 'lombardia non ha questo ponte
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollEsterno46
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Balconi_rollEsterno47
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.h_trave_intoInterno55
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.h_trave_rollInterno56
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.h_trave_PuntualeInterno57
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.h_trave_rollInterno58
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.h_trave_puntualeEsterno59
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.h_trave_rollEsterno60
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.h_trave_puntualeEsterno61
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Finestra_corrisp_al_centro_parete_InToInterno62
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Finestra_corrisp_al_centro_parete_InToEsterno63
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Finestra_corrisp_al_centro_parete_rollInterno64
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Finestra_corrisp_al_centro_parete_rollEsterno65
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            ' The six intradosso_coperto_pilastropilastro cases are the only ones that also set
            ' pTipoStruttura2 = SOFFITTO and raise mStratificazione2, so their list mixes walls
            ' and ceilings. Their positions run INTERNO, CENTRALE, ESTERNO for 1 to 3 and again
            ' for 4 to 6. In every other case pTipoStruttura2 keeps its previous value, which does
            ' not matter because the loop reads it only when mStratificazione2 is True.
            Case E_TIPO_PONTE.intradosso_coperto_pilastropilastro1
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
                pTipoStruttura2 = Opaca.E_TIPO.SOFFITTO
                mStratificazione2 = True
            Case E_TIPO_PONTE.intradosso_coperto_pilastropilastro2
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
                pTipoStruttura2 = Opaca.E_TIPO.SOFFITTO
                mStratificazione2 = True
            Case E_TIPO_PONTE.intradosso_coperto_pilastropilastro3
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
                pTipoStruttura2 = Opaca.E_TIPO.SOFFITTO
                mStratificazione2 = True
            Case E_TIPO_PONTE.intradosso_coperto_pilastropilastro4
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
                pTipoStruttura2 = Opaca.E_TIPO.SOFFITTO
                mStratificazione2 = True
            Case E_TIPO_PONTE.intradosso_coperto_pilastropilastro5
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
                pTipoStruttura2 = Opaca.E_TIPO.SOFFITTO
                mStratificazione2 = True
            Case E_TIPO_PONTE.intradosso_coperto_pilastropilastro6
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
                pTipoStruttura2 = Opaca.E_TIPO.SOFFITTO
                mStratificazione2 = True
            Case E_TIPO_PONTE.Manuale48
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Manuale49
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Manuale50
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Manuale51
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Manuale52
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Manuale53
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Manuale54
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            ' Groups of Solettavetrocemento values share one branch. To give a value another
            ' position, move it between these Case lists: if a value appears in two Case lists,
            ' Select Case only ever takes the first one that matches.
            Case E_TIPO_PONTE.Balconi_Solettavetrocemento68, E_TIPO_PONTE.Solettavetrocemento_intoInterno66, E_TIPO_PONTE.totaleSolettavetrocemento72
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO 'da 66 in poi le calcola con la parete esterna intonacata
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Solettavetrocemento_rollInterno67, E_TIPO_PONTE.Solettavetrocemento_rollInterno73, E_TIPO_PONTE.totaleSolettavetrocemento78
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.CENTRALE
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Solettavetrocemento_rollEsterno69, E_TIPO_PONTE.Solettavetrocemento_puntualeInterno70, E_TIPO_PONTE.Solettavetrocemento_rollEsterno75, E_TIPO_PONTE.Solettavetrocemento_puntualeInterno76, E_TIPO_PONTE.Solettavetrocemento_rollEsterno81, E_TIPO_PONTE.Solettavetrocemento_puntualeInterno82
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Solettavetrocemento_puntualeEsterno71, E_TIPO_PONTE.Solettavetrocemento_puntualeInterno77, E_TIPO_PONTE.Solettavetrocemento_puntualeEsterno83
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Solettavetrocemento_intoInterno74
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Solettavetrocemento_intoInterno80
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO
                pTipoStruttura = Opaca.E_TIPO.PARETE
            Case E_TIPO_PONTE.Solettavetrocemento_puntualeEsterno79
                pPosIsol = Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO 'da 66 in poi le calcola con la parete esterna intonacata
                pTipoStruttura = Opaca.E_TIPO.PARETE
        End Select

        ' A cut-off that is zero or negative is replaced by 0.07 before the loop, so
        ' getStratoIsolante always receives a positive threshold. For example, 0 or -1 becomes
        ' 0.07, while 0.04 is used unchanged. The replacement is written back to plambdaCutOff, so
        ' it stays in place after this call.
        If plambdaCutOff <= 0 Then plambdaCutOff = 0.07

        Dim combo As clElementoCombo
        ' Built fresh on every call and then handed to cmbStru1 as its DataSource, so rows from a
        ' previously chosen bridge type never carry over.
        Dim listaelementiCombo As New List(Of clElementoCombo)
        For i As Integer = 0 To pOpache.Count - 1

            ' Type filter: normally only elements whose TipoOpaca equals pTipoStruttura pass; with
            ' mStratificazione2 set, elements of type pTipoStruttura2 (SOFFITTO) pass as well.
            ' Elements that fail are skipped before any layer lookup is made.
            If mStratificazione2 Then

                If Not (pOpache(i).TipoOpaca = pTipoStruttura Or pOpache(i).TipoOpaca = pTipoStruttura2) Then        '1) filtro la struttura interna
                    Continue For
                End If

            Else
                If Not pOpache(i).TipoOpaca = pTipoStruttura Then        '1) filtro la struttura interna
                    Continue For
                End If
            End If

            'ponti lombardo
            Dim stratoIso1 As Integer = pOpache(i).getStratoIsolante(True, plambdaCutOff) ' Sequenza stratigrafica complessiva. Materiali non isolanti possono comportarsi da isolanti.
            Dim stratoIso2 As Integer = pOpache(i).getStratoIsolante(True, plambdaCutOff) ''3) filtro la struttura se ha lo strato isolante nella posizione

            ' Position filter: PosizioneIsolante turns the layer index from getStratoIsolante into
            ' an E_POSIZIONE_ISOLANTE, which is compared with the value chosen in the Select Case.
            ' For intradosso_coperto_pilastropilastro2, only walls or ceilings whose layer reports
            ' CENTRALE are listed.
            If pOpache(i).PosizioneIsolante(stratoIso1) = pPosIsol Or pOpache(i).PosizioneIsolante(stratoIso2) = pPosIsol Then
                combo = New clElementoCombo
                combo.Text = pOpache(i).Nome
                combo.Id = pOpache(i).Id
                ' Campo1 holds U and Campo2 the thickness, both already turned into text with the
                ' Formattazione patterns. The drop-down shows these strings as they are, so
                ' FormatU and FormatSpessori decide the displayed precision.
                combo.Campo1 = pOpache(i).U.ToString(Strumenti.Formattazione.FormatU)
                combo.Campo2 = pOpache(i).Spessore.ToString(Strumenti.Formattazione.FormatSpessori)
                listaelementiCombo.Add(combo)
            End If

        Next

        ' The connector and colour styling applies only when the combo exposes a
        ' MultiColumnDisplayControl; when it is Nothing, the list is still bound, just without
        ' this styling.
        If Me.cmbStru1.MultiColumnDisplayControl IsNot Nothing Then
            Me.cmbStru1.MultiColumnDisplayControl.NodesConnector.DashStyle = Drawing2D.DashStyle.Solid
            Me.cmbStru1.MultiColumnDisplayControl.NodesConnector.LineColor = Color.Silver
            TERMOLOG.Archivi.helper.advTree_SistemaColori(Me.cmbStru1.MultiColumnDisplayControl, True, False, 3)
        End If

        'titoli dropdowncolumns
        cmbStru1.DropDownColumns = "Text,Campo2,Campo1"

        'imposto parametri specifici
        cmbStru1.DropDownHeight = 300
        cmbStru1.IntegralHeight = True
        ' DropDownList lets the user pick only one of the listed structures and never type free
        ' text.
        cmbStru1.DropDownStyle = ComboBoxStyle.DropDownList
        ' The drop-down is half as wide again as the box, to fit three columns. A 200-pixel combo
        ' opens 300 pixels wide, while 201 gives 301.5, which CInt rounds to the even value 302.
        cmbStru1.DropDownWidth = CInt(cmbStru1.Width * 1.5)
        ' The headers are split by vbCrLf and must follow the DropDownColumns order Text, Campo2,
        ' Campo1: the structure name, then S over Campo2 (thickness), then U over Campo1.
        cmbStru1.DropDownColumnsHeaders = My.Resources.Resources.Struttura & vbCrLf & "S" & vbCrLf & "U"

        cmbStru1.DisplayMember = "Text"
        ' DisplayMember is set before binding, so the closed combo shows each element's Nome from
        ' the Text field as soon as the list is attached.
        cmbStru1.DataSource = listaelementiCombo

        cmbStru1.EndUpdate()

        ' With an empty list no entry is selected, but the combo is still re-enabled just below.
        If cmbStru1.Items.Count > 0 Then
            cmbStru1.SelectedIndex = 0
        End If
        cmbStru1.Enabled = True


        ' An empty result shows lblWarning and clears cmbStratoIsolante, so no layer from the
        ' previous structure remains. When rows exist, the warning is hidden, but
        ' cmbStratoIsolante is not refilled here.
        If cmbStru1.Items.Count = 0 Then
            lblWarning.Visible = True
            Me.cmbStratoIsolante.Items.Clear()
        Else
            lblWarning.Visible = False
        End If
        ' Label45 and cmbStratoIsolante are shown only when at least one structure was found,
        ' which mirrors the warning test just above.
        Label45.Visible = (cmbStru1.Items.Count > 0)
        Me.cmbStratoIsolante.Visible = (cmbStru1.Items.Count > 0)

    End Sub

#End Region

End Class
