' Crea builds a new PonteTermico from the wizard's page controls. It reads the temperatures and
' the choices, and empties the current PonteTermico. For the first checked archetype button, it
' loads the needed Opaca structures and Materiale entries from the global archives and passes
' them, with the temperatures, to the matching PonteTermicoFEMHelper factory, whose result
' replaces the form's PonteTermico. Every later step works on that returned object: optional
' default dimensioning, copying climate, surface-check and wizard data onto it, fixing heat-flow
' directions, cleaning the name, refreshing climate data, recalibrating, and finally recording the
' structure ids chosen for the archetype through SalvaUltimeScelte.
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports BRALEREX.Viewer.UI
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper

Partial Public Class frmWizard
    Inherits RensaTra.LogicalForm

    Private Sub Crea()

        ' Any runtime error in Crea, such as an archive id that is not found or a member read on
        ' Nothing, is swallowed and execution resumes at the next statement. A failed assignment
        ' leaves its variable with the value it already had, so later steps can run on an empty
        ' Materiale or Opaca, on Nothing, or on the emptied previous PonteTermico.
        On Error Resume Next

        ' ml starts as an empty Materiale, so the final write of ml.Id to Wizard.idMatStruttura
        ' has an object to read even in the archetypes that never load a structural material.
        Dim ml As New TERMOLOG.Archivi.Elementi.Materiale

        '....altre variabili (cosi' non crea problemi)
        'variabili materiali
        Dim mIc As TERMOLOG.Archivi.Elementi.Materiale = Nothing
        ' These four layers stay Nothing unless their checkbox is on, and are passed to the
        ' factories as Nothing when absent.
        Dim mIi As TERMOLOG.Archivi.Elementi.Materiale = Nothing
        Dim mSi As TERMOLOG.Archivi.Elementi.Materiale = Nothing
        Dim mSe As TERMOLOG.Archivi.Elementi.Materiale = Nothing

        'variabili varie
        Dim mTerra As TERMOLOG.Archivi.Elementi.Materiale
        ' Matt carries the beam, foundation or frame material, depending on the archetype; it
        ' stays Nothing where no such material is loaded.
        Dim Matt As TERMOLOG.Archivi.Elementi.Materiale = Nothing

        ' chi, che, chd and chb are the main, second, third and balcony structures. Each begins as
        ' a new empty Opaca and is replaced by an archive entry only in the branches that need it.
        Dim chi As TERMOLOG.Archivi.Elementi.Opaca = New TERMOLOG.Archivi.Elementi.Opaca
        Dim che As TERMOLOG.Archivi.Elementi.Opaca = New TERMOLOG.Archivi.Elementi.Opaca
        Dim chd As TERMOLOG.Archivi.Elementi.Opaca = New TERMOLOG.Archivi.Elementi.Opaca
        Dim chb As TERMOLOG.Archivi.Elementi.Opaca = New TERMOLOG.Archivi.Elementi.Opaca

        Dim rsi As Double
        Dim rse As Double

        Dim rsiFin As Double
        Dim rseFin As Double

        Dim rsiGiun As Double
        Dim rseGiun As Double

        'variabili dati
        Dim ltas As Double = Nothing
        Dim lmo As Double = Nothing
        Dim lmp As Double

        'variabili dati
        Dim spic As Double = Nothing
        Dim spic1 As Double = Nothing

        'variabili terreno
        Dim lps As Double
        Dim hps As Double
        Dim pti As Integer
        Dim lfps As Double
        Dim lip As Double
        Dim hfps As Double
        Dim hip As Double
        Dim hv As Double
        Dim hmag As Double
        Dim ddx As Double
        Dim ah As E_ALLINEAMENTO

        'variabili isolante
        Dim posI1 As Boolean
        'variabili fasciatura
        Dim fI1 As Boolean

        'variabili fasciatura
        Dim lf1 As Double

        'variabili isolante
        Dim lf2 As Double

        'variabili znr
        Dim zfi1 As Boolean
        Dim iDove As Integer

        'variabili alette
        Dim ma As Double
        Dim ag As Double

        'variabili ponte termico
        Dim mur As Double
        Dim allineaPonte As Boolean

        'variabili piano arbitrario
        Dim mpi As Double

        'variabili per copertura
        Dim ang As Double
        Dim lmc As Double
        Dim spc As Double
        Dim smsi As Double

        'variabili per solaio
        Dim lmt As Double
        Dim hmt As Double
        Dim postp As Integer

        'variabili finestra
        Dim tpf As Integer
        Dim sspv As Integer
        Dim sspe As Integer
        Dim p1 As Double

        'variabili locale
        Dim archSezione As Integer
        Dim idMu As Integer

        'variabili copertura piana
        Dim hm As Double
        Dim smm As Boolean

        'TEMPERATURE
        Dim tint As Double = Me.ctrWizard_cc1.Tint
        ' The temperatures are read once here and passed to the factories. The same control
        ' properties are read again after the Select Case to fill the temperature fields of the
        ' result.
        Dim test As Double = Me.ctrWizard_cc1.Test
        Dim tterra As Double = Me.ctrWizard_cc1.TTerra
        Dim tznr As Double = Me.ctrWizard_cc1.TZnr
        Dim ae As Integer = Me.ctrWizard_cc1.AmbienteEsterno

        ' rsi and rse end up in PonteTermico.RsiH and RseH at the end. rsiFin, rse and rseFin are
        ' passed to the ground-floor factories, with rsiFin given for both internal-resistance
        ' arguments.
        rsi = 0.13
        rse = 0.04
        rsiFin = 0.17
        rseFin = 0.04
        rsiGiun = 0.1
        rseGiun = 0.04

        'ZNR 
        If Me.ctrWizard_ZNR1 IsNot Nothing Then

            ' zfi1 is True when either ZNR flag is set. When the ZNR page control is Nothing, zfi1
            ' stays False and iDove stays 0 for the factories that take them.
            zfi1 = Me.ctrWizard_ZNR1.InternoZNR OrElse Me.ctrWizard_ZNR1.ZNRInterno
            iDove = Me.ctrWizard_ZNR1.Dove
        End If

        'varie alette
        If mIc IsNot Nothing Then

            spic = mIc.Spessore

        End If

        'fasciatura
        If mIi IsNot Nothing Then

            spic1 = mIi.Spessore

        End If

        '....ripulisco l'oggetto ponte termico
        If PonteTermico IsNot Nothing Then
            ' The existing object's geometry and annotation lists are emptied before rebuilding.
            ' If no branch assigns a new PonteTermico (no button checked, or a failing factory
            ' call skipped by On Error), the rest of Crea decorates this emptied object.
            PonteTermico.Poligoni.Clear()
            PonteTermico.SegmentiDiMisura.Clear()
            PonteTermico.SegmentiInfittimento.Clear()
            PonteTermico.LineeCostruzione.Clear()
            PonteTermico.CondizioniAlContorno.Clear()
            PonteTermico.Callout.Clear()
            PonteTermico.Quote.Clear()
        End If

        ' Select Case True tests the buttons from top to bottom and runs only the first one whose
        ' Checked is True, so the order of the cases decides which archetype wins.
        Select Case True
            Case Me.btnPareteConPilastro.Checked

                ml = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Pilastro1.idPilastro)
                ' The column material's thickness is set from LPilastro * 10.0, while the column
                ' width for the factory is LPilastro / cento in ltas.
                ml.Spessore = Me.ctrWizard_Pilastro1.LPilastro * 10.0

                ltas = (Me.ctrWizard_Pilastro1.LPilastro) / cento

                chi = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id1)

                If ctrWizard_Pilastro1.IntonacoInterno = True Then

                    mIi = New Materiale

                    mIi = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Pilastro1.idIntonacoInterno)
                    mIi.Spessore = Me.ctrWizard_Pilastro1.sIntonacoInterno

                End If

                If ctrWizard_Pilastro1.IntonacoEsterno = True Then

                    mIc = New Materiale

                    mIc = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Pilastro1.idIntonacoEsterno)
                    mIc.Spessore = Me.ctrWizard_Pilastro1.sIntonacoEsterno

                End If

                If Me.ctrWizard_Isolamento1.Isolato = True Then

                    mSi = New Materiale

                    mSi = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Isolamento1.idIsolante1)
                    mSi.Spessore = Me.ctrWizard_Isolamento1.sIsolante1
                    ' posI1 is True only when the first insulant's position index is 0.
                    posI1 = (Me.ctrWizard_Isolamento1.posizioneIsolante1 = 0)

                    ' lmp is the wall thickness left after removing whichever plasters are
                    ' present. For example, a wall of 300 with an external plaster of 15 and an
                    ' internal plaster of 20 gives 265.
                    lmp = chi.Spessore

                    If mIc IsNot Nothing Then
                        lmp -= mIc.Spessore
                    End If
                    If mIi IsNot Nothing Then
                        lmp -= mIi.Spessore
                    End If

                    ' fasciaturaIsolante1 = 1 wraps the whole lmp. A value of 2 takes
                    ' Lfasciatura1, clipped to lmp; if it falls below spic, the user gets a
                    ' message and the value is reset to lmp. Any other value leaves lf1 at 0. With
                    ' lmp 265 and Lfasciatura1 400, lf1 becomes 265.
                    If Me.ctrWizard_Isolamento1.fasciaturaIsolante1 = 1 Then

                        lf1 = lmp

                    ElseIf Me.ctrWizard_Isolamento1.fasciaturaIsolante1 = 2 Then

                        lf1 = Me.ctrWizard_Isolamento1.Lfasciatura1

                        If lf1 > lmp Then

                            lf1 = lmp

                        End If

                        If lf1 < spic Then

                            MsgBox(My.Resources.La_lunghezza_della_fasciatura_, vbInformation, My.Resources.Attenzione)
                            lf1 = lmp

                        End If

                    End If

                    ' The flag passed as fI1 is True for any mode of 1 or more, including values
                    ' other than 1 and 2 that left lf1 at 0.
                    fI1 = (Me.ctrWizard_Isolamento1.fasciaturaIsolante1 >= 1)

                End If

                If ctrWizard_Isolamento1.IsolatoAltro = True Then

                    mSe = New Materiale
                    mSe = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Isolamento1.idIsolante2)
                    mSe.Spessore = Me.ctrWizard_Isolamento1.sIsolante2

                    ' lmo works like lmp but also subtracts the first insulant's thickness when
                    ' Isolato is set. For example, 265 minus 50 of insulant gives 215.
                    lmo = chi.Spessore

                    If mIc IsNot Nothing Then
                        lmo -= mIc.Spessore
                    End If

                    If mIi IsNot Nothing Then
                        lmo -= mIi.Spessore
                    End If

                    If Me.ctrWizard_Isolamento1.Isolato Then
                        lmo -= mSi.Spessore
                    End If

                    ' Unlike the first insulant, any mode other than 1 (0 included) takes
                    ' Lfasciatura2, clipped to lmo.
                    If Me.ctrWizard_Isolamento1.fasciaturaIsolante2 = 1 Then

                        lf2 = lmo

                    Else

                        lf2 = Me.ctrWizard_Isolamento1.Lfasciatura2

                        If lf2 > lmo Then

                            lf2 = lmo

                        End If

                        If lf2 < spic1 Then

                            MsgBox(My.Resources.La_lunghezza_della_fasciatura_, vbInformation, My.Resources.Attenzione)
                            lf2 = lmo

                        End If

                    End If

                    ' fI1 is recomputed from the second insulant's mode here, so when both
                    ' insulants are on, this value is the one passed to the factory.
                    fI1 = (Me.ctrWizard_Isolamento1.fasciaturaIsolante2 >= 1)

                End If

                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteConPilastro(chi, ltas, ml, mSi, mSe, posI1, lf1, lf2, fI1, mIi, mIc, test, tint)
                ' allineaPonte = True makes the code after the Select Case skip the default
                ' QuotaPonte dimensioning.
                allineaPonte = True

            Case Me.btnAngoloSporgente.Checked

                mpi = Me.ctrWizard_Pilastro1.LPilastro / cento
                ' mpi and mur are the column's width and height, both divided by cento before they
                ' reach the factory.
                mur = Me.ctrWizard_Pilastro1.HPilastro / cento

                ml = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Pilastro1.idPilastro).Clone, Materiale)

                '....isolante interno

                If Me.ctrWizard_Isolamento1.Isolato = True Then

                    mSi = New Materiale

                    ' Math.Abs makes a negative id look up the same entry as its positive value;
                    ' for example, -7 and 7 both pass 7 to Item.
                    mSi = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Math.Abs(Me.ctrWizard_Isolamento1.idIsolante1)).Clone, Materiale)
                    mSi.Spessore = Me.ctrWizard_Isolamento1.sIsolante1
                    ' In this archetype fI1 is True whenever the inner insulant is on, and lf1
                    ' takes Lfasciatura1 as entered, without the clipping used for the wall with
                    ' column.
                    fI1 = True

                    lf1 = Me.ctrWizard_Isolamento1.Lfasciatura1

                End If

                '....isolante esterno
                If Me.ctrWizard_Isolamento1.IsolatoAltro = True Then

                    mSe = New Materiale

                    mSe = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Math.Abs(Me.ctrWizard_Isolamento1.idIsolante2)).Clone, Materiale)
                    mSe.Spessore = Me.ctrWizard_Isolamento1.sIsolante2

                    lf2 = Me.ctrWizard_Isolamento1.Lfasciatura2

                End If

                '....intonaco interno
                If Me.ctrWizard_Pilastro1.IntonacoInterno = True Then

                    mIi = New Materiale

                    mIi = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Pilastro1.idIntonacoInterno).Clone, Materiale)
                    mIi.Spessore = Me.ctrWizard_Pilastro1.sIntonacoInterno

                End If

                '....intonaco esterno
                If Me.ctrWizard_Pilastro1.IntonacoEsterno = True Then

                    mIc = New Materiale

                    mIc = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Pilastro1.idIntonacoEsterno).Clone, Materiale)
                    mIc.Spessore = Me.ctrWizard_Pilastro1.sIntonacoEsterno

                End If

                '....sezione

                chi = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id1)
                ml.Spessore = chi.Spessore
                ltas = (ml.Spessore) / mille

                ' With a column, the factory gets every layer and dimension. Without one, the
                ' simpler factory uses only the corner orientation, the structure and the
                ' temperatures.
                If Me.ctrWizard_Pilastro1.Pilastro Then

                    PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_AngoloInternoConPilastroNew(Me.ctrWizard_Angolo1.AngoloRientrante, chi, mpi, mur, ml, mSi, mSe, fI1, lf1, lf2, mIi, mIc, test, tint)

                Else

                    PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_AngoloInternoEsterno(Me.ctrWizard_Angolo1.AngoloRientrante, chi, tint, test)

                End If
                allineaPonte = True


            Case Me.btnPareteDiversa.Checked

                chi = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id1)
                che = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id2)

                ' Only the two chosen structures and the temperatures define this junction.
                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_Parete1ConParete2(chi, che, tint, test)

                allineaPonte = True

            Case Me.btnAngoloDiverso.Checked

                chi = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id1)
                che = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id2)

                ' IIf turns AngoloRientrante True into 0, which CType makes False, and False into
                ' 1, which becomes True; the factory therefore receives the negation of
                ' AngoloRientrante. This branch leaves allineaPonte False, so default dimensions
                ' are added later.
                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_AngoloPareteConPareteDiversa(0, 0, chi, che, tint, test, CType(IIf(Me.ctrWizard_Angolo1.AngoloRientrante = True, 0, 1), Boolean))

            Case Me.btnPareteInterna.Checked

                chi = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id1)
                che = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id2)
                If Me.ctrWizard_Strutture1.Id3 > 0 Then
                    chd = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id3)
                Else
                    chd = chi
                End If

                ' The ZNR temperature, zfi1 and iDove from the ZNR page decide how the factory
                ' treats the unheated side.
                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteConParete(0, 0, chi, che, tint, test, tznr, zfi1, iDove)

                allineaPonte = True

            Case Me.btnPareteCopertura.Checked


                ' The angle is passed as entered, while the overhang, the beam height, the beam
                ' width and the penetration are each divided by cento.
                ang = Me.ctrWizard_Copertura1.Angolo
                lmc = Me.ctrWizard_Copertura1.lsporto / cento
                spc = Me.ctrWizard_Copertura1.htrave / cento
                ltas = Me.ctrWizard_Copertura1.ltrave / cento
                smsi = Me.ctrWizard_Copertura1.lComp / cento

                ' Without a beam, the width and the height are zeroed so the factory draws none,
                ' although Matt is still loaded below.
                If Me.ctrWizard_Copertura1.Trave = False Then
                    ltas = 0
                    spc = 0
                End If

                'sezioni
                chi = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id1)

                che = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id2)

                'materiale
                Matt = New Materiale
                Matt = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Copertura1.idTrave)

                'ponte termico
                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteConCopertura(0, 0, chi, che, ang, lmc, Matt, ltas, spc, smsi, tint, test)

            Case Me.btnPareteConSolaio.Checked

                ' Without a beam, ltas and spc stay 0 and Matt stays Nothing. With LTraveLock, the
                ' width in cento units is reduced by the penetration divided by mille.
                If Me.ctrWizard_Trave1.HaTrave = True Then
                    ltas = (Me.ctrWizard_Trave1.Larghezza / cento)
                    If Me.ctrWizard_Trave1.LTraveLock = True Then
                        ltas -= (Me.ctrWizard_Strutture1.Compenetrazione / mille)
                    End If

                    spc = (Me.ctrWizard_Trave1.Altezza / cento)

                    Matt = New Materiale

                    Matt = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Trave1.idMateriale)

                End If

                ' In this branch smsi gets the raw Compenetrazione, whereas the ground-floor
                ' branch divides it by mille.
                smsi = Me.ctrWizard_Strutture1.Compenetrazione

                chi = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id1)
                che = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id2)
                ' A third-structure id of 0 or less makes the wall below the slab the same
                ' structure as chi.
                If Me.ctrWizard_Strutture1.Id3 > 0 Then
                    chd = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id3)
                Else
                    chd = chi
                End If
                tpf = Me.ctrWizard_Trave1.TipoTrave
                sspv = Me.ctrWizard_Trave1.StratoSolaio
                ' The slab's type is saved before the reversal so the same test can decide, after
                ' the factory call, whether to restore the order.
                archSezione = che.TipoOpaca

                If (che.TipoOpaca = Opaca.E_TIPO.Solaio_Industrializzato OrElse che.TipoOpaca = Opaca.E_TIPO.PannelloSandwich) Then
                    ' invertire vettore materiali
                    che.Materiali.Reverse()
                    ' The layer list is reversed and the chosen layer index is mirrored to match.
                    ' With 5 materials and StratoSolaio 1, sspv becomes (5-1)-1 = 3; a
                    ' construction element first in the list lowers it to 2, and one also last
                    ' lowers it to 1.
                    sspv = (che.Materiali.Count - 1) - sspv


                    ' The Materiali.Reverse() above reversed the layering. (0, the
                    '    lowest, has become n, and vice versa.).
                    ' Then, if outer or inner layer is a construction element, number
                    '   of materials is increased by 1.
                    '   Hence (if kept into account) user-set "strato solaio value"
                    '   among wizard values (4 instead of 3).
                    ' In such case, we eliminate "extra" reversed board.

                    ' ==================================================================================
                    ' eliminazione di un eventuale strato di muratura ulteriore, presente fra i materiali
                    ' ==================================================================================
                    If (che.Materiali(0).Tipo = 0) Then 'ELEMENTO COSTRUTTIVO
                        sspv -= 1
                    End If
                    If (che.Materiali(che.Materiali.Count - 1).Tipo = 0) Then ' ELEMENTO COSTRUTTIVO
                        sspv -= 1
                    End If
                End If

                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteConSolaio(0, 0, smsi, ltas, spc, tpf, sspv, chi, che, chd, Matt, tint, test, tznr, zfi1, iDove)

                ' The slab's material list is reversed back after the factory has used it, so che
                ' ends in the order it had on entry. This must stay after the call.
                If ((archSezione = Opaca.E_TIPO.Solaio_Industrializzato OrElse archSezione = Opaca.E_TIPO.PannelloSandwich)) Then che.Materiali.Reverse()

                allineaPonte = True

            Case Me.btnSolaioBalcone.Checked

                If Me.ctrWizard_Trave1.HaTrave = True Then
                    ltas = (Me.ctrWizard_Trave1.Larghezza / cento)
                    If Me.ctrWizard_Trave1.LTraveLock Then
                        ltas -= (Me.ctrWizard_Strutture1.Compenetrazione / mille)
                    End If


                    spc = (Me.ctrWizard_Trave1.Altezza / cento)

                    Matt = New Materiale

                    Matt = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Trave1.idMateriale)

                End If

                smsi = Me.ctrWizard_Strutture1.Compenetrazione
                ' The balcony length is divided by cento; sspe is the balcony's own slab layer.
                ma = Me.ctrWizard_Balcone1.Lbalcone / cento

                chi = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id1)
                che = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id2)
                chb = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Balcone1.Id1)
                If Me.ctrWizard_Strutture1.Id3 > 0 Then
                    chd = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id3)
                Else
                    chd = chi
                End If
                tpf = Me.ctrWizard_Trave1.TipoTrave
                sspv = Me.ctrWizard_Trave1.StratoSolaio
                sspe = Me.ctrWizard_Balcone1.StratoSolaio

                ' Both the slab and the balcony lists are reversed for the factory when their type
                ' requires it. Unlike the wall-with-slab case, sspv and sspe are not mirrored.
                If (che.TipoOpaca = Opaca.E_TIPO.Solaio_Industrializzato OrElse che.TipoOpaca = Opaca.E_TIPO.PannelloSandwich) Then
                    che.Materiali.Reverse()
                End If

                If (chb.TipoOpaca = Opaca.E_TIPO.Solaio_Industrializzato OrElse chb.TipoOpaca = Opaca.E_TIPO.PannelloSandwich) Then
                    chb.Materiali.Reverse()
                End If

                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteConSolaioEBalcone(0, 0, smsi, ma, sspe, ltas, spc, tpf, sspv, chi, che, chd, chb, Matt, tint, test, tznr, zfi1, iDove)

                ' The type tests are repeated here to reverse each list back after the factory
                ' call.
                If (che.TipoOpaca = Opaca.E_TIPO.Solaio_Industrializzato OrElse che.TipoOpaca = Opaca.E_TIPO.PannelloSandwich) Then
                    che.Materiali.Reverse()
                End If

                If (chb.TipoOpaca = Opaca.E_TIPO.Solaio_Industrializzato OrElse chb.TipoOpaca = Opaca.E_TIPO.PannelloSandwich) Then
                    chb.Materiali.Reverse()
                End If

                allineaPonte = True

            Case Me.btnPareteCoperturaPiana.Checked


                ' In this branch tpf and sspv are also set only when there is a beam; otherwise
                ' they stay 0 and Matt stays Nothing.
                If Me.ctrWizard_Trave1.HaTrave = True Then

                    ltas = Me.ctrWizard_Trave1.Larghezza / cento

                    If Me.ctrWizard_Trave1.LTraveLock Then
                        ltas -= (Me.ctrWizard_Strutture1.Compenetrazione / mille)
                    End If


                    spc = Me.ctrWizard_Trave1.Altezza / cento
                    tpf = Me.ctrWizard_Trave1.TipoTrave
                    sspv = Me.ctrWizard_Trave1.StratoSolaio

                    Matt = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Trave1.idMateriale)

                End If

                smsi = Me.ctrWizard_Strutture1.Compenetrazione
                ma = Me.ctrWizard_Balcone1.Lbalcone / cento

                chi = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id1)
                che = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id2)
                chb = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Balcone1.Id1)

                ' With a parapet, chd becomes the parapet structure and hm its height; a height of
                ' 0 marks it as absent by zeroing chd.Id. Without haMuretto, chd stays the empty
                ' Opaca and hm stays 0.
                If Me.ctrWizard_CoperturaPiana1.haMuretto Then

                    chd = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_CoperturaPiana1.Id1)

                    hm = Me.ctrWizard_CoperturaPiana1.HMuretto

                    If hm = 0 Then

                        chd.Id = 0

                    End If

                End If

                sspe = Me.ctrWizard_Balcone1.StratoSolaio

                smm = Me.ctrWizard_Balcone1.HaMensola
                ' Without a ledge, the balcony structure's Id is zeroed before the call.
                If Me.ctrWizard_Balcone1.HaMensola = False Then
                    chb.Id = 0
                End If
                ' This factory takes the structures in the order chd, che, chi, chb, unlike the
                ' other factories, which start with chi.
                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteConCoperturaPiana(hm, 0, smsi, ma, sspe, ltas, spc, tpf, sspv, chd, che, chi, chb, Matt, tint, test)


                allineaPonte = True

            Case Me.btnCompluvioDispluvio.Checked

                ' Only the angle and the main structure define the valley or ridge, and
                ' allineaPonte stays False, so default dimensions are added.
                ag = Me.ctrWizard_Angolo1.Angolo

                idMu = Me.ctrWizard_Strutture1.Id1
                chi = TERMOLOG.Archivi.Globale.leOpache.Item(idMu)

                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_CompluvioDispluvio(chi, ag, tint, test)

            Case Me.btnPavimentoSuTerreno.Checked

                ' The ledge length and the soil height are passed as entered, while the footing,
                ' crawl-space, lean-concrete and offset sizes below are divided by cento.
                lps = Me.ctrWizard_Terreno1.lMensola
                hps = Me.ctrWizard_Terreno1.hTerra
                pti = CInt(Me.ctrWizard_Terreno1.hTerra)

                '....aggiorno la base se depositata
                If Me.ctrWizard_Terreno1.Fondazione = True Then
                    spc = Me.ctrWizard_Terreno1.lInfFondazione / cento
                End If

                Matt = New Materiale
                Matt = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Terreno1.idFondazione)

                '....terreno
                mTerra = New Materiale
                mTerra = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Terreno1.idTerra)

                '....aria
                Dim mAria As New Materiale
                mAria = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Terreno1.idAria)

                ' Here the penetration is divided by mille before it reaches the factories.
                smsi = Me.ctrWizard_Strutture1.Compenetrazione / mille

                idMu = Me.ctrWizard_Strutture1.Id1
                chi = TERMOLOG.Archivi.Globale.leOpache.Item(idMu)
                idMu = Me.ctrWizard_Strutture1.Id2
                che = TERMOLOG.Archivi.Globale.leOpache.Item(idMu)
                ' Id3 above 0 selects the third structure and 0 reuses chi; a negative value
                ' leaves chd as the empty Opaca created at the start.
                If Me.ctrWizard_Strutture1.Id3 > 0 Then
                    chd = TERMOLOG.Archivi.Globale.leOpache.Item(Me.ctrWizard_Strutture1.Id3)
                ElseIf Me.ctrWizard_Strutture1.Id3 = 0 Then
                    'chd equivale a chi
                    chd = chi
                End If

                lfps = Me.ctrWizard_Terreno1.lSupFondazione / cento
                lip = Me.ctrWizard_Terreno1.lInfFondazione / cento
                hfps = Me.ctrWizard_Terreno1.hSupFondazione / cento
                hip = Me.ctrWizard_Terreno1.hInfFondazione / cento
                hv = Me.ctrWizard_Terreno1.hVespaio / cento
                hmag = Me.ctrWizard_Terreno1.hMagrone / cento
                ddx = Me.ctrWizard_Terreno1.DeltaF / cento

                ah = Me.ctrWizard_Terreno1.Allineamento

                ' Each foundation type calls one factory. A value matching none of the cases
                ' leaves PonteTermico as the emptied previous object.
                Select Case Me.ctrWizard_Terreno1.tipoFondazione

                    Case E_TIPO_FONDAZIONE.PAVIMENTO_APPOGGIATO

                        ' A floor resting on the ground uses no footing or air material, only the
                        ' soil material and the penetration.
                        PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteConPavimento_Appoggiato(lps, hps, chi, chd, che, smsi, mTerra, tint, test, tterra, rsiFin, rse, rsiFin, rseFin)

                    Case E_TIPO_FONDAZIONE.ElevataConVespaio

                        PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteConPavimento_Fondazione(lps, hps, chi, chd, che, mTerra, Matt, mAria, lfps, lip, hfps, hip, tint, smsi, hv, hmag, ddx, ah, test, tterra, rsiFin, rse, rsiFin, rseFin)


                    Case E_TIPO_FONDAZIONE.ElevataSenzaVespaio
                        ' A raised floor without crawl space uses the same factory as the raised
                        ' case, with the upper footing width and height forced to 0.
                        lfps = 0
                        hfps = 0

                        PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteConPavimento_Fondazione(lps, hps, chi, chd, che, mTerra, Matt, mAria, lfps, lip, hfps, hip, tint, smsi, hv, hmag, ddx, ah, test, tterra, rsiFin, rse, rsiFin, rseFin)

                    Case E_TIPO_FONDAZIONE.AppoggiataConVespaio

                        ' A resting floor with crawl space also zeroes the upper footing, and
                        ' passes -1 in place of the lower footing width.
                        lfps = 0
                        hfps = 0
                        lip = -1

                        PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteConPavimento_Fondazione(lps, hps, chi, chd, che, mTerra, Matt, mAria, lfps, lip, hfps, hip, tint, smsi, hv, hmag, ddx, ah, test, tterra, rsiFin, rse, rsiFin, rseFin)

                End Select

                ' The wall thickness is stored on the result, divided by mille.
                PonteTermico.SpessorePareteSuPavimento = chi.Spessore / mille

                allineaPonte = True

            Case Me.btnPareteSerramento.Checked

                '....parete base

                idMu = Me.ctrWizard_Strutture1.Id1
                chi = TERMOLOG.Archivi.Globale.leOpache.Item(idMu)

                '....elemento opaco vetro
                chd = New TERMOLOG.Archivi.Elementi.Opaca
                idMu = Me.ctrWizard_Serramento1.IdVetro
                ' chd here is the glazing element chosen by IdVetro, not a third wall.
                chd = TERMOLOG.Archivi.Globale.leOpache.Item(idMu)

                '....materiale telaio
                Dim mTel As New Materiale

                mTel = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeTelaio)
                ' The frame material's thickness is LTelaio. The factory separately gets LTelaio
                ' and HTelaio divided by mille as the frame's size.
                mTel.Spessore = Me.ctrWizard_Serramento1.LTelaio

                '....soglia
                Dim mSo As Materiale = Nothing
                If Me.ctrWizard_Serramento1.Soglia = True Then

                    mSo = New Materiale

                    mSo = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdSoglia).Clone, Materiale)
                    mSo.Spessore = Me.ctrWizard_Serramento1.SpessoreSoglia

                End If

                '....davanzale
                Dim mDa As New Materiale
                ' Only sill type 2 fills mDa. With a positive id it is the archive material with
                ' the external sill thickness; otherwise it is a new Materiale carrying the
                ' non-positive id. Other sill types pass the default empty Materiale.
                If Me.ctrWizard_Serramento1.TipoDavanzale = 2 Then

                    If Me.ctrWizard_Serramento1.IdSogliaEsterna > 0 Then

                        mDa = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdSogliaEsterna).Clone, Materiale)
                        mDa.Spessore = Me.ctrWizard_Serramento1.SpessoreSogliaEsterno

                    Else

                        mDa = New Materiale
                        mDa.Id = Me.ctrWizard_Serramento1.IdSogliaEsterna

                    End If

                End If

                '....isolante
                If Me.ctrWizard_Serramento1.Isolato = True Then

                    mSi = New Materiale

                    mSi = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeIsolante).Clone, Materiale)
                    mSi.Spessore = Me.ctrWizard_Serramento1.SpessoreIsolamento

                End If


                '....taglio termico
                Dim mtt As New Materiale
                mtt = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeIsolanteTaglioTermico).Clone, Materiale)
                mtt.Spessore = Me.ctrWizard_Serramento1.SpessoretaglioTermico

                '....dati generali
                p1 = Me.ctrWizard_Serramento1.LunghezzaIsolamento


                ' A locked insulation length is passed as 0; otherwise the entered length is
                ' divided by mille. For example, 50 becomes 50 / mille.
                If Me.ctrWizard_Serramento1.LunghezzaIsolamentoBloccata = True Then p1 = 0
                p1 = p1 / mille


                '....trave se presente
                If Me.ctrWizard_TipoSerramento1.Tipo = 2 Then

                    Matt = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeTrave).Clone, Materiale)

                    ' A locked beam width is passed as the negative wall thickness divided by
                    ' mille. Its absolute value is written back to the control's LTrave, which is
                    ' the value Wizard.LTrave saves later.
                    If Me.ctrWizard_Serramento1.LarghezzaTraveBloccata = True Then
                        lmt = -(chi.Spessore / mille)
                        Me.ctrWizard_Serramento1.LTrave = Math.Abs(lmt)
                    Else
                        lmt = (Me.ctrWizard_Serramento1.LTrave / cento)
                    End If

                    hmt = (Me.ctrWizard_Serramento1.HTrave / cento)
                    postp = Me.ctrWizard_Serramento1.PosTrave

                Else

                    ' For types other than 2 there is no beam, so Matt is Nothing and lmt, hmt and
                    ' postp stay 0.
                    Matt = Nothing

                End If

                allineaPonte = True

                '....ponte termico

                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteSerramento(0, chi, chd, mTel, (Me.ctrWizard_Serramento1.LTelaio / mille), (Me.ctrWizard_Serramento1.HTelaio / mille), Me.ctrWizard_Serramento1.posizioneTelaio, mSo, mSi, mtt, p1, Me.ctrWizard_Serramento1.TipoDavanzale, mDa, Matt, lmt, hmt, postp, tint, test)

                '....ottieni la geometria finale in relazione al posizionamento impostato
                Select Case Me.ctrWizard_TipoSerramento1.Tipo

                    ' Type 0 keeps the geometry as built. Type 1 rotates it by -90 about (0, 0)
                    ' and sets the weight direction to X_POSITIVO. Type 2 rotates it by 180.
                    Case 0
                        '....serramento con soglia su traversa(muro compreso con cappotto)

                    Case 1

                        PonteTermicoFEMHelper.RuotaPonte(PonteTermico, 0.0, 0.0, -90, False)

                        PonteTermico.DirezionePeso = E_DIREZIONE_PESO.X_POSITIVO
                    Case 2

                        PonteTermicoFEMHelper.RuotaPonte(PonteTermico, 0.0, 0.0, 180, False)


                End Select

            Case Me.btnVelux.Checked
                idMu = Me.ctrWizard_Strutture1.Id1
                ' The velux branch builds its materials exactly as the wall-with-window branch
                ' does, then reorients the result.
                chi = TERMOLOG.Archivi.Globale.leOpache.Item(idMu)

                '....elemento opaco vetro
                chd = New TERMOLOG.Archivi.Elementi.Opaca
                idMu = Me.ctrWizard_Serramento1.IdVetro
                chd = TERMOLOG.Archivi.Globale.leOpache.Item(idMu)

                '....materiale telaio
                Dim mTel As New Materiale

                mTel = TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeTelaio)
                mTel.Spessore = Me.ctrWizard_Serramento1.LTelaio

                '....soglia
                Dim mSo As Materiale = Nothing
                If Me.ctrWizard_Serramento1.Soglia = True Then

                    mSo = New Materiale

                    mSo = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdSoglia).Clone, Materiale)
                    mSo.Spessore = Me.ctrWizard_Serramento1.SpessoreSoglia

                End If

                '....davanzale
                Dim mArr As New Materiale
                If Me.ctrWizard_Serramento1.TipoDavanzale = 2 Then

                    If Me.ctrWizard_Serramento1.IdSogliaEsterna > 0 Then

                        mArr = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdSogliaEsterna).Clone, Materiale)
                        mArr.Spessore = Me.ctrWizard_Serramento1.SpessoreSogliaEsterno

                    Else
                        mArr = New Materiale
                        mArr.Id = Me.ctrWizard_Serramento1.IdSogliaEsterna
                    End If

                End If

                '....isolante se presente
                If Me.ctrWizard_Serramento1.Isolato = True Then

                    mSi = New Materiale

                    mSi = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeIsolante).Clone, Materiale)
                    mSi.Spessore = Me.ctrWizard_Serramento1.SpessoreIsolamento

                End If


                '....taglio termico
                Dim mtt As New Materiale
                mtt = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeIsolanteTaglioTermico).Clone, Materiale)
                mtt.Spessore = Me.ctrWizard_Serramento1.SpessoretaglioTermico

                '....dati generali

                p1 = Me.ctrWizard_Serramento1.LunghezzaIsolamento
                If Me.ctrWizard_Serramento1.LunghezzaIsolamentoBloccata = True Then p1 = 0
                p1 = p1 / mille

                '....trave se presente
                If Me.ctrWizard_TipoSerramento1.Tipo = 2 Then

                    Matt = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeTrave).Clone, Materiale)

                    If Me.ctrWizard_Serramento1.LarghezzaTraveBloccata = True Then

                        lmt = -(chi.Spessore / mille)
                        Me.ctrWizard_Serramento1.LTrave = Math.Abs(lmt)

                    Else

                        lmt = (Me.ctrWizard_Serramento1.LTrave / cento)

                    End If

                    hmt = Me.ctrWizard_Serramento1.HTrave / cento
                    postp = Me.ctrWizard_Serramento1.PosTrave

                Else
                    Matt = Nothing
                End If

                allineaPonte = True

                '....ponte termico

                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteSerramento(0, chi, chd, mTel, (Me.ctrWizard_Serramento1.LTelaio / mille), (Me.ctrWizard_Serramento1.HTelaio / mille), Me.ctrWizard_Serramento1.posizioneTelaio, mSo, mSi, mtt, p1, Me.ctrWizard_Serramento1.TipoDavanzale, mArr, Matt, lmt, hmt, postp, tint, test)
                ' Archetipo is set here because this branch uses the same factory as the plain
                ' window.
                PonteTermico.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Pareti_Serramento_velux
                ' The rotation is -(90 - |Angolo|). For example, Angolo 30 and Angolo -30 both
                ' rotate by -60; a negative angle then also mirrors the geometry.
                Dim leftToRotazione As Boolean = Me.ctrWizard_Angolo1.Angolo < 0
                PonteTermicoFEMHelper.RuotaPonte(PonteTermico, 0, 0, -(90 - Math.Abs(Me.ctrWizard_Angolo1.Angolo)), False)
                If leftToRotazione Then
                    Dim boxToSpecchiatura As RectangleF
                    boxToSpecchiatura = PonteTermico.getBoundingBox()
                    ' The mirror axis is the vertical line through the bounding box's horizontal
                    ' centre, from Top to Bottom. For a box from Left 0 to Right 2 the axis is x =
                    ' 1.
                    PonteTermicoFEMHelper.SpecchiaPonteGenerico(PonteTermico, ((boxToSpecchiatura.Left + boxToSpecchiatura.Right) / 2), boxToSpecchiatura.Top, ((boxToSpecchiatura.Left + boxToSpecchiatura.Right) / 2), boxToSpecchiatura.Bottom, False)
                End If
                ' Dimension lines are dropped after the rotation and the mirroring, and
                ' allineaPonte is True, so QuotaPonte adds none either.
                PonteTermico.Quote.Clear()

            Case Me.btnPareteSerramentoCassonetto.Checked

                '....parete base

                idMu = Me.ctrWizard_Strutture1.Id1
                chi = TERMOLOG.Archivi.Globale.leOpache.Item(idMu)

                '....elemento opaco
                chd = New TERMOLOG.Archivi.Elementi.Opaca
                idMu = Me.ctrWizard_Serramento1.IdVetro
                chd = TERMOLOG.Archivi.Globale.leOpache.Item(idMu)

                '....materiale
                Matt = New Materiale

                ' In this branch the frame material goes through Matt, and its thickness is
                ' LTelaio.
                Matt = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeTelaio), Materiale)
                Matt.Spessore = Me.ctrWizard_Serramento1.LTelaio

                '....soglia
                Dim mSo As Materiale = Nothing
                If Me.ctrWizard_Serramento1.Soglia = True Then

                    mSo = New Materiale

                    mSo = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdSoglia).Clone, Materiale)
                    mSo.Spessore = Me.ctrWizard_Serramento1.SpessoreSoglia

                End If


                '....isolante
                If Me.ctrWizard_Serramento1.Isolato = True Then

                    mSi = New Materiale

                    mSi = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeIsolante).Clone, Materiale)
                    mSi.Spessore = Me.ctrWizard_Serramento1.SpessoreIsolamento

                End If


                '....taglio termico
                Dim mtt As New Materiale

                mtt = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdMaterialeIsolanteTaglioTermico), Materiale)
                mtt.Spessore = Me.ctrWizard_Serramento1.SpessoretaglioTermico

                '....cassonetto
                Dim mctsp As New Materiale
                ' mctsp is the box material with the box thickness. Its length and height are
                ' passed separately, divided by mille.
                mctsp = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdCassonetto), Materiale)
                mctsp.Spessore = Me.ctrWizard_Serramento1.SpessoreCassonetto

                '....isolante cassonetto
                If Me.ctrWizard_Serramento1.CassonettoIsolato = True Then

                    ' The box insulant goes in mSe only when CassonettoIsolato is set; otherwise
                    ' the factory gets Nothing.
                    mSe = New Materiale

                    mSe = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdCassonettoIsolante).Clone, Materiale)
                    mSe.Spessore = Me.ctrWizard_Serramento1.SpessoreIsolamentoCassonetto

                End If

                '....aria tra finestra e cassonetto
                Dim mria As New Materiale
                ' The air material fills the gap between window and box. This branch leaves
                ' allineaPonte False, so default dimensions are added.
                mria = CType(TERMOLOG.Archivi.Globale.iMateriali.Item(Me.ctrWizard_Serramento1.IdAria), Materiale)

                '....ponte termico
                PonteTermico = TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Crea_PareteSerramentoCassonetto(0, chi, chd, Matt, mtt, (Me.ctrWizard_Serramento1.LTelaio / mille), (Me.ctrWizard_Serramento1.HTelaio / mille), Me.ctrWizard_Serramento1.posizioneTelaio, mSo, mSi, False, mctsp, (Me.ctrWizard_Serramento1.LCassonetto / mille), (Me.ctrWizard_Serramento1.HCassonetto / mille), mSe, mria, tint, test)

        End Select

        'aggiorna nomenclatura e bounding box
        Dim box As RectangleF = PonteTermico.getBoundingBox

        ' The dimension offset is 0.2 times the bounding-box width; for example, a width of 2.5
        ' gives 0.5.
        Dim dimeQ As Single = CSng(box.Width * 0.2)

        ' Only the branches that leave allineaPonte False get default dimensions: the
        ' different-wall corner, the roof, the valley or ridge, and the window with box.
        If allineaPonte = False Then
            'quota di default solo se non allineo!
            PonteTermicoFEMHelper.QuotaPonte(PonteTermico, 0.1, dimeQ)
        End If

        'setto i campi costanti
        PonteTermico.Note = Me.ctrWizard_Descrizione1.Descrizione
        ' The location and the temperatures are copied from the climate control after the factory
        ' has run, whichever archetype was built.
        PonteTermico.Città.CAP = ctrWizard_cc1.CAP
        PonteTermico.Città.Provincia = ctrWizard_cc1.Provincia
        PonteTermico.Città.Nome = ctrWizard_cc1.Comune
        PonteTermico.TemperaturaEsterna = ctrWizard_cc1.Test
        PonteTermico.TemperaturaInterna = ctrWizard_cc1.Tint
        PonteTermico.TemperaturaTerreno = ctrWizard_cc1.TTerra
        ' AmbienteEsterno is stored both in the saved wizard data and on the PonteTermico itself.
        PonteTermico.Wizard.AmbienteEsterno = ctrWizard_cc1.AmbienteEsterno
        PonteTermico.AmbienteEsterno = ctrWizard_cc1.AmbienteEsterno
        PonteTermico.TemperaturaZnrLocked = ctrWizard_cc1.Tznrlocked
        ' The surface-check settings come from the climate control's Muffa_ properties.
        PonteTermico.VerificaSuperficiale.TipoDiCalcolo = ctrWizard_cc1.Muffa_TipoDiCalcolo
        PonteTermico.VerificaSuperficiale.ApplicaRsiDiversa = ctrWizard_cc1.Muffa_ApplicaRs
        PonteTermico.VerificaSuperficiale.G = ctrWizard_cc1.Muffa_G
        PonteTermico.VerificaSuperficiale.V = ctrWizard_cc1.Muffa_V

        'modifica la ponte in modo che i flussi termici ricadano all'interno
        PonteTermicoFEMHelper.SistemaDirezioneFlussiCC(PonteTermico, False)

        'se non esiste allora id_1 e id_3 = 0
        PonteTermico.IdStrutturaPrincipale = Me.ctrWizard_Strutture1.Id1
        ' A second-structure id of 0 or below is stored as 0.
        If ctrWizard_Strutture1.Id2 > 0 Then
            PonteTermico.IdStrutturaSecondaria = Me.ctrWizard_Strutture1.Id2
        Else
            PonteTermico.IdStrutturaSecondaria = 0
        End If

        'si puo' instaziare la forma del balcone solo per alcuni ponti termici
        If Me.ctrWizard_Balcone1 IsNot Nothing AndAlso ctrWizard_Balcone1.Id1 > 0 Then
            ' The third id comes from the balcony page only when that page exists and has a
            ' positive id; it is 0 otherwise.
            PonteTermico.IdStrutturaTerziaria = Me.ctrWizard_Balcone1.Id1
        Else
            PonteTermico.IdStrutturaTerziaria = 0
        End If

        ' The fourth id is Id3 as entered, negative values included. The flat-roof block below
        ' replaces it with the parapet id.
        PonteTermico.IdStrutturaQuarta = Me.ctrWizard_Strutture1.Id3


        ' For the pitched roof, this value is overwritten below with the roof page's lComp.
        PonteTermico.Wizard.compenetrazione = ctrWizard_Strutture1.Compenetrazione

        PonteTermico.RseH = rse
        PonteTermico.RsiH = rsi

        'azzero l'area del pavimento
        If ctrWizard_Terreno1 IsNot Nothing Then
            ' The floor area and perimeter are reset whenever the ground page exists, whichever
            ' archetype was built.
            PonteTermico.AreaPavimento = 0
            PonteTermico.PerimetroPavimento = 0
        End If

        ' ml.Id is the loaded column material only in the two column archetypes; the others store
        ' the Id of the empty Materiale created at the start.
        PonteTermico.Wizard.idMatStruttura = ml.Id

        ' Both branches store the same value; the Else branch only adds a check that the angle
        ' control exists.
        If Me.btnAngoloSporgente.Checked Then
            PonteTermico.Wizard.AngoloRientrante = Me.ctrWizard_Angolo1.AngoloRientrante
        Else
            If (ctrWizard_Angolo1 IsNot Nothing) Then
                PonteTermico.Wizard.AngoloRientrante = Me.ctrWizard_Angolo1.AngoloRientrante
            End If
        End If

        'salvo gli elementi pilastro
        If ctrWizard_Pilastro1 IsNot Nothing Then

            ' Column data is saved whenever the column page exists, not only for the column
            ' archetypes.
            PonteTermico.Wizard.LStruttura = ctrWizard_Pilastro1.LPilastro
            PonteTermico.Wizard.HStruttura = ctrWizard_Pilastro1.HPilastro
            PonteTermico.Wizard.Pilastro = ctrWizard_Pilastro1.Pilastro

            If ctrWizard_Pilastro1.IntonacoEsterno = True Then

                PonteTermico.Wizard.LStratoEst = ctrWizard_Pilastro1.sIntonacoEsterno

                If mIc IsNot Nothing Then
                    PonteTermico.Wizard.idMatStratoEst = mIc.Id
                End If

            End If

            If ctrWizard_Pilastro1.IntonacoInterno = True Then
                PonteTermico.Wizard.LStratoInt = ctrWizard_Pilastro1.sIntonacoInterno
                If mIi IsNot Nothing Then
                    PonteTermico.Wizard.idMatStratoInt = mIi.Id
                End If


            End If

        End If


        'salvo gli elementi isolamento
        PonteTermico.Wizard.LIsolante1 = 0
        ' Both insulant lengths are zeroed first, so a bridge without insulation never keeps
        ' values from an earlier build.
        PonteTermico.Wizard.LIsolante2 = 0
        If ctrWizard_Isolamento1 IsNot Nothing Then

            If ctrWizard_Isolamento1.Isolato = True Then
                'isolante interno

                PonteTermico.Wizard.LIsolante1 = ctrWizard_Isolamento1.sIsolante1
                PonteTermico.Wizard.Fasciatura1 = ctrWizard_Isolamento1.fasciaturaIsolante1
                PonteTermico.Wizard.LAggIsolante1 = ctrWizard_Isolamento1.Lfasciatura1
                PonteTermico.Wizard.idMatIsolante1 = mSi.Id
                PonteTermico.Wizard.PosIsolante1 = ctrWizard_Isolamento1.posizioneIsolante1

            End If

            If ctrWizard_Isolamento1.IsolatoAltro = True Then
                'isolante esterno

                PonteTermico.Wizard.LIsolante2 = ctrWizard_Isolamento1.sIsolante2
                PonteTermico.Wizard.Fasciatura2 = ctrWizard_Isolamento1.fasciaturaIsolante2
                PonteTermico.Wizard.LAggIsolante2 = ctrWizard_Isolamento1.Lfasciatura2
                PonteTermico.Wizard.idMatIsolante2 = mSe.Id
                PonteTermico.Wizard.PosIsolante2 = ctrWizard_Isolamento1.posizioneIsolante1
            End If
        End If
        'salvo gli elementi znr
        If ctrWizard_ZNR1 IsNot Nothing Then

            ' ZNR position and flag are saved the same way they were computed before the factory
            ' call.
            PonteTermico.Wizard.ZNRPosizione = ctrWizard_ZNR1.Dove
            PonteTermico.Wizard.ZNR = ctrWizard_ZNR1.InternoZNR OrElse ctrWizard_ZNR1.ZNRInterno

        End If

        ' For the pitched roof, the trave block below runs later and overwrites Trave, Htrave,
        ' LTrave and idMAtTrave with the beam page's values.
        If Me.btnPareteCopertura.Checked Then

            'salvo gli elementi trave
            PonteTermico.Wizard.Trave = ctrWizard_Copertura1.Trave
            PonteTermico.Wizard.LTrave = ctrWizard_Copertura1.ltrave
            PonteTermico.Wizard.Htrave = ctrWizard_Copertura1.htrave
            PonteTermico.Wizard.idMAtTrave = ctrWizard_Copertura1.idTrave
            PonteTermico.Wizard.compenetrazione = ctrWizard_Copertura1.lComp
            PonteTermico.Wizard.AngoloCopertura = ctrWizard_Copertura1.Angolo
            PonteTermico.Wizard.LMensolaCopertura = ctrWizard_Copertura1.lsporto

        End If

        ' For the flat roof, IdStrutturaQuarta becomes the parapet structure's id, replacing Id3.
        If Me.btnPareteCoperturaPiana.Checked Then

            'salvo gli elementi muretto
            PonteTermico.Wizard.HaMuretto = ctrWizard_CoperturaPiana1.haMuretto
            PonteTermico.Wizard.HMuretto = ctrWizard_CoperturaPiana1.HMuretto
            PonteTermico.IdStrutturaQuarta = ctrWizard_CoperturaPiana1.Id1

            'salvo gli elementi balcone
            PonteTermico.Wizard.LBalcone = ctrWizard_Balcone1.Lbalcone
            PonteTermico.Wizard.haMensola = ctrWizard_Balcone1.HaMensola
            PonteTermico.Wizard.StratoBalcone = ctrWizard_Balcone1.StratoSolaio
        End If

        ' Ground and foundation sizes are saved as entered in the control, not divided as they
        ' were for the factory.
        If Me.btnPavimentoSuTerreno.Checked Then

            'salvo gli elementi mensola
            PonteTermico.Wizard.idTerreno = ctrWizard_Terreno1.idTerra
            PonteTermico.Wizard.lMensolaSuTerra = ctrWizard_Terreno1.lMensola


            'fondazione
            PonteTermico.Wizard.hTerra = ctrWizard_Terreno1.hTerra
            PonteTermico.Wizard.Fondazione = ctrWizard_Terreno1.Fondazione
            PonteTermico.Wizard.idMatFondazione = ctrWizard_Terreno1.idFondazione
            PonteTermico.Wizard.HFondazione = ctrWizard_Terreno1.hInfFondazione
            PonteTermico.Wizard.LFondazione = ctrWizard_Terreno1.lInfFondazione
            PonteTermico.Wizard.HFondazioneSup = ctrWizard_Terreno1.hSupFondazione
            PonteTermico.Wizard.LFondazioneSup = ctrWizard_Terreno1.lSupFondazione
            PonteTermico.Wizard.AllineamentoHFondazione = ctrWizard_Terreno1.Allineamento
            PonteTermico.Wizard.DeltaYFondazione = ctrWizard_Terreno1.DeltaF
            PonteTermico.Wizard.HMagrone = ctrWizard_Terreno1.hMagrone
            PonteTermico.Wizard.idMatMagrone = ctrWizard_Terreno1.idMagrone
            PonteTermico.Wizard.Vespaio = ctrWizard_Terreno1.Vespaio
            PonteTermico.Wizard.HVespaio = ctrWizard_Terreno1.hVespaio

            ' The foundation type is saved in the TipoTrave field.
            PonteTermico.Wizard.TipoTrave = ctrWizard_Terreno1.tipoFondazione

        End If

        'salvo gli elementi serramento
        If Me.btnPareteSerramentoCassonetto.Checked OrElse Me.btnPareteSerramento.Checked OrElse Me.btnVelux.Checked = True Then

            ' Ids of 0 or less are saved as 0 for the glazing, the frame, the sill and the
            ' insulant.
            If Me.ctrWizard_Serramento1.IdVetro > 0 Then
                PonteTermico.Wizard.idVetroFinestra = Me.ctrWizard_Serramento1.IdVetro
            Else
                PonteTermico.Wizard.idVetroFinestra = 0
            End If

            If Me.ctrWizard_Serramento1.IdMaterialeTelaio > 0 Then
                PonteTermico.Wizard.idMatTelaio = Me.ctrWizard_Serramento1.IdMaterialeTelaio
            Else
                PonteTermico.Wizard.idMatTelaio = 0
            End If

            If Me.ctrWizard_Serramento1.Soglia Then
                If Me.ctrWizard_Serramento1.IdSoglia > 0 Then
                    PonteTermico.Wizard.idSogliaFinestra = Me.ctrWizard_Serramento1.IdSoglia
                Else
                    PonteTermico.Wizard.idSogliaFinestra = 0
                End If
            Else
                PonteTermico.Wizard.idSogliaFinestra = 0
            End If

            'isolante
            If Me.ctrWizard_Serramento1.Isolato = True Then
                If Me.ctrWizard_Serramento1.IdMaterialeIsolante > 0 Then
                    PonteTermico.Wizard.idIsolanteFinestra = Me.ctrWizard_Serramento1.IdMaterialeIsolante
                Else
                    PonteTermico.Wizard.idIsolanteFinestra = 0
                End If
            Else
                PonteTermico.Wizard.idIsolanteFinestra = 0
            End If

            'trave
            PonteTermico.Wizard.Trave = CType(IIf(Me.ctrWizard_TipoSerramento1.Tipo = 2, True, False), Boolean)
            PonteTermico.Wizard.LTrave = Me.ctrWizard_Serramento1.LTrave
            PonteTermico.Wizard.Htrave = Me.ctrWizard_Serramento1.HTrave
            PonteTermico.Wizard.idMAtTrave = Me.ctrWizard_Serramento1.IdMaterialeTrave
            PonteTermico.Wizard.PosTrave = Me.ctrWizard_Serramento1.PosTrave


            'isolante

            PonteTermico.Wizard.PosIsolanteFinestra = 0
            PonteTermico.Wizard.LIsolanteFinestra = Me.ctrWizard_Serramento1.Lisolamento

            PonteTermico.Wizard.TipoDavanzale = Me.ctrWizard_Serramento1.TipoDavanzale
            PonteTermico.Wizard.TipoSerramento = Me.ctrWizard_TipoSerramento1.Tipo

            'taglio termico
            PonteTermico.Wizard.spessoretagliotermico = Me.ctrWizard_Serramento1.SpessoretaglioTermico
            PonteTermico.Wizard.idMatTaglioTermico = Me.ctrWizard_Serramento1.IdMaterialeIsolanteTaglioTermico

            'Velux
            If Me.btnVelux.Checked Then
                PonteTermico.Wizard.AngoloStrutturaPrincipale = Me.ctrWizard_Angolo1.Angolo
            End If


            PonteTermico.Wizard.posizioneFinestra = Me.ctrWizard_Serramento1.posizioneTelaio

            PonteTermico.Wizard.HTelFinestra = Me.ctrWizard_Serramento1.HTelaio
            PonteTermico.Wizard.LTelFinestra = Me.ctrWizard_Serramento1.LTelaio

            PonteTermico.Wizard.SSogliaFinestra = Me.ctrWizard_Serramento1.SpessoreSoglia
            PonteTermico.Wizard.SSogliaFinestraEsterno = Me.ctrWizard_Serramento1.SpessoreSogliaEsterno


            PonteTermico.Wizard.SIsolanteFinestra = Me.ctrWizard_Serramento1.SpessoreIsolamento
            ' LIsolanteFinestra was set from Lisolamento above and is replaced here by
            ' LunghezzaIsolamento, so this value is the one kept.
            PonteTermico.Wizard.LIsolanteFinestra = Me.ctrWizard_Serramento1.LunghezzaIsolamento
            PonteTermico.Wizard.LIsolanteFinestraBloccato = Me.ctrWizard_Serramento1.LunghezzaIsolamentoBloccata

            ' Box data is saved only for the window with box. Its insulant fields are written only
            ' when CassonettoIsolato is set.
            If Me.btnPareteSerramentoCassonetto.Checked = True Then
                PonteTermico.Wizard.idCassonetto = Me.ctrWizard_Serramento1.IdCassonetto
                PonteTermico.Wizard.CassonettoIsolato = Me.ctrWizard_Serramento1.CassonettoIsolato
                If Me.ctrWizard_Serramento1.CassonettoIsolato = True Then
                    PonteTermico.Wizard.CassonettoSisolamento = Me.ctrWizard_Serramento1.SpessoreIsolamentoCassonetto
                    PonteTermico.Wizard.Cassonettoidsolamento = Me.ctrWizard_Serramento1.IdCassonettoIsolante
                End If

                'aria
                PonteTermico.Wizard.CassonettoidAria = Me.ctrWizard_Serramento1.IdAria
            End If

        End If

        'salvo gli elementi balcone
        If Me.btnSolaioBalcone.Checked Then PonteTermico.Wizard.LBalcone = Me.ctrWizard_Balcone1.Lbalcone

        ' The valley or ridge angle is saved in the same field the velux uses for its angle.
        If (Me.btnCompluvioDispluvio.Checked) Then
            PonteTermico.Wizard.AngoloStrutturaPrincipale = Me.ctrWizard_Angolo1.Angolo
        End If

        'salvo gli elementi trave
        If Me.btnPareteConSolaio.Checked OrElse Me.btnSolaioBalcone.Checked OrElse Me.btnPareteCoperturaPiana.Checked OrElse Me.btnPareteCopertura.Checked Then
            ' This block also runs for the pitched roof, so its beam-page values win over the roof
            ' values written earlier.
            PonteTermico.Wizard.Trave = Me.ctrWizard_Trave1.HaTrave
            PonteTermico.Wizard.Htrave = Me.ctrWizard_Trave1.Altezza
            PonteTermico.Wizard.LTrave = Me.ctrWizard_Trave1.Larghezza
            PonteTermico.Wizard.StratoTrave = Me.ctrWizard_Trave1.StratoSolaio
            PonteTermico.Wizard.LtraveLock = Me.ctrWizard_Trave1.LTraveLock
            PonteTermico.Wizard.StratoParete = Me.ctrWizard_Trave1.StratoParete
            PonteTermico.Wizard.TipoTrave = Me.ctrWizard_Trave1.TipoTrave
            PonteTermico.Wizard.idMAtTrave = Me.ctrWizard_Trave1.idMateriale
        End If

        'salvo gli elementi balcone
        If Me.btnSolaioBalcone.Checked Then
            'salvataggio ponte termico
            PonteTermico.Wizard.StratoBalcone = ctrWizard_Balcone1.StratoSolaio
        End If

        ' The description name is passed through the string check, then through ControlloPercorso
        ' with "_" as replacement, and finally any backslash left is replaced by "_".
        PonteTermico.Nome = controlloStringaDaRegistrare(Me.ctrWizard_Descrizione1.Nome, False)
        PonteTermico.Nome = ControlloPercorso(PonteTermico.Nome, "_")
        PonteTermico.Nome = PonteTermico.Nome.Replace("\", "_")

        ' modifica per caricamento temperature esterne con provincia avviato da certificatore
        PonteTermicoFEMHelper.AggiornaDatiClimatici(PonteTermico, AvviatoDaProgettistaOCertificatore AndAlso DatiClimaticiProvincia, 0.0)

        ' 2016.0.3064 Ricalibro temperature stanze e ZNR se aggiorno temperature filtro locali

        'aggiorna ponte termico nel caso di locali classificati
        PonteTermicoFEMHelper.Ricalibra(PonteTermico)

        'salvataggio ultime struttura usate
        SalvaUltimeScelte(PonteTermico.Archetipo, E_SEZIONE.E_STRUTTURA_1, Me.ctrWizard_Strutture1.Id1)
        ' The three structure slots are recorded for every archetype, with the ids as entered,
        ' including 0 or negative values.
        SalvaUltimeScelte(PonteTermico.Archetipo, E_SEZIONE.E_STRUTTURA_2, Me.ctrWizard_Strutture1.Id2)
        SalvaUltimeScelte(PonteTermico.Archetipo, E_SEZIONE.E_STRUTTURA_3, Me.ctrWizard_Strutture1.Id3)

        ' Extra slots are recorded only for these four archetypes; for the velux, Archetipo was
        ' set explicitly earlier.
        Select Case PonteTermico.Archetipo

            Case E_ARCHETIPO_PONTE_TERMICO.Parete_SegnapassoMuretto_balconeciglio

                ' For this archetype, both the balcony structure and the parapet structure are
                ' recorded.
                SalvaUltimeScelte(PonteTermico.Archetipo, E_SEZIONE.E_BALCONE, Me.ctrWizard_Balcone1.Id1)
                SalvaUltimeScelte(PonteTermico.Archetipo, E_SEZIONE.E_MURETTO, Me.ctrWizard_CoperturaPiana1.Id1)

            Case E_ARCHETIPO_PONTE_TERMICO.Pareti_Balcone_mensola


                SalvaUltimeScelte(PonteTermico.Archetipo, E_SEZIONE.E_BALCONE, Me.ctrWizard_Balcone1.Id1)

            Case E_ARCHETIPO_PONTE_TERMICO.Pareti_Serramento

                SalvaUltimeScelte(PonteTermico.Archetipo, E_SEZIONE.E_VETRO, Me.ctrWizard_Serramento1.IdVetro)

            Case E_ARCHETIPO_PONTE_TERMICO.Pareti_Serramento_velux

                SalvaUltimeScelte(PonteTermico.Archetipo, E_SEZIONE.E_VETRO, Me.ctrWizard_Serramento1.IdVetro)

        End Select
    End Sub
End Class
