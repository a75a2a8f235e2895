Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi

Partial Public Class clInvolucro_2017
    Inherits clInvolucro

    ''' <summary>
    ''' Computes the July summer solar gain Asol_est for one window, stores it in disp.OutINV and
    ''' returns the report text. Fsol_est, Fshob, Ff_2013 and Fw must be filled beforehand. Errors
    ''' are resumed, so a failing step leaves the previous value in place.
    ''' </summary>
    Public Function INVOLUCRO_ApportiSolari_Calcola_Asol_est_LUGLIO(ByVal Finestra As Finestra, ByRef disp As clDispersione_11300) As String
        'H2Ogni orientamento si riferisce a un azimut e ad un corrispondente campo di valori dell’angolo di orientamento della parete verticale rispetto 
        'all’orizzontale (gamma), espresso in gradi, calcolati secondo la seguente regola:
        'a)	si determina e si attribuisce il valore dell’angolo alfa che il piano verticale della parete (generalmente diverso dal piano verticale passante 
        'per l’azimut) ha rispetto al piano verticale passante per la direzione dell’azimut; 
        'b)	per ogni azimut risulta associato un angolo alfa ed a un corrispondente gruppo di superfici di orientamento. 
        'Si determina, attraverso le tabelle contenute nell’Appendice, che fanno riferimento ai dati climatici, riportati in Appendice A, 
        'in cinque diverse località geografiche, la ripartizione dei valori orari e medi mensili dell'irradianza solare incidente giornaliera, 
        'media annuale, relativamente ad ogni gruppo di superfici beta-gamma orientate associate a ciascun azimut e per i 12 mesi tipo caratteristici delle zone climatiche omogenee, 
        'di seguito riportati. Da tali tabelle si determina la media annua Isol est dell’irradianza solare sulla parete in esame, 
        'relativamente alla località di interesse non nota. Se non diversamente precisato, si intende che il valore di irradianza solare sia calcolato 
        'al netto delle ombreggiature presenti. 
        'Si calcola quindi la media mensile InvSol est,mm dell'irradianza solare invernale incidente, sull’intervallo di esposizione standard, 
        'da ottobre a marzo, attraverso le tabelle e mediante la seguente relazione approssimata:
        'Inv Sol est_mm = Isol est , mm (15)
        'StrutturaI valori medi mensili dell’irradianza solare ottenuti per un valore di intensità dell’angolo di orientamento (gamma) che varia tra 0 
        'e +/-15 vengono assimilati, in via semplificata, a quelli delle pareti verticali orientate a Nord anziché a quelli corrispondenti a 
        'Gamma = 0 (pareti verticali orientate nel senso dell’azimut).
        On Error Resume Next
        Dim st As New System.Text.StringBuilder
        ' Arrays are 0-based (the reports print MonthName(index + 1)), so index 6 is July.
        Dim mese As Integer = 6 ' Luglio
        Dim Fw_LUGLIO As Double = 1
        If Finestra.boolNessunaSchermaturaMobile = False Then
            'FunzioneFw, il coefficiente di riduzione relativo ai mesi invernali e, quindi, all’assenza di schermature mobili stagionali
            Fw_LUGLIO = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(mese, Finestra.primoCoeffTrasmSolare.g_gl_n * 0.9, progettoCorrente, Finestra) '### #Mod823 20220530
        End If

        ' The screen factor, if any, is combined with the nominal glazing transmittance and July's
        ' Fw. With no mobile screen, the first factor stays 1.
        Fw_LUGLIO = Fw_LUGLIO * Finestra.primoCoeffTrasmSolare.g_gl_n * disp.OutINV.Fw(mese)
        'In assenza di schermature esterne, la trasmittanza solare del vetro per determinare il guadagno solare gratuito (Asol est), nella situazione estiva, 
        'si ottiene pari a:
        disp.OutINV.Asol_est_LUGLIO = disp.OutINV.Fsol_est * disp.OutINV.Fshob(mese) * (1 - disp.OutINV.Ff_2013) * disp.AreaNetta * Fw_LUGLIO
        st.Append("Fw (mese di LUGLIO): ") : st.AppendLine(disp.OutINV.Fw(mese))
        st.Append("g_gl_n: ") : st.AppendLine(Finestra.primoCoeffTrasmSolare.g_gl_n)
        st.Append("Fsol_est: ") : st.AppendLine(disp.OutINV.Fsol_est)
        st.Append("Ff: ") : st.AppendLine(disp.OutINV.Ff_2013)
        st.Append("Fshob (mese di LUGLIO): ") : st.AppendLine(disp.OutINV.Fshob(mese))

        'azioneSolare viene calcolato per tutte le esposizioni
        If Finestra.DisperdeVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Nord).ToLower OrElse Finestra.DisperdeVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ORIZZONTALE).ToLower Then
            st.Append("Asol_est (mese di LUGLIO): ") : st.AppendLine(disp.OutINV.Asol_est_LUGLIO)
        Else
            st.Append("Asol_est (mese di LUGLIO): ") : st.AppendLine(disp.OutINV.Asol_est_LUGLIO)
        End If
        st.AppendLine(String.Empty)

        Return st.ToString
    End Function


    ''' <summary>
    ''' Computes Fsol_est for the element from the beta/gamma irradiation table and returns the
    ''' report text. outINV must already hold that table and Rome's horizontal mean.
    ''' </summary>
    Public Function INVOLUCRO_ApportiSolari_Calcola_Fsol_est(ByRef disp As clDispersione_11300) As String
        '    Gli orientamenti di riferimento per finestre verticali e superfici trasparenti inclinate sono 8 azimut principali e 8 secondari. 
        'Ad ogni parete trasparente viene associato il primo orientamento precedente, raggruppando così le superfici rivolte a 
        'Nord-NordEst nell’orientamento Nord, quelle rivolte ad Est-SudEst nell’orientamento Est, ecc.
        'Gli orientamenti intermedi vengono definiti come segue:
        'nota  Per gli orientamenti Sud, Sud-Est, Est e Nord-Est si orientano i valori minimi ricavabili dalla banca dati della UNI EN ISO (tenendo conto 
        'anche dei casi a cielo completamente sereno e nuvoloso). 
        'Il calcolo secondo la UNI EN ISO 13790 + Appendice Naevlarix é cautelativo rispetto a quello con l'Appendice A poiché nell'UNI EN ISO ci sono due 
        'valori di irradiazione ( coperto e sereno) sotto tali valori e minore si può dire che siano cautelativi.
        'Verso Est-Sudest rispetto a verso Est inoltre il valore che si adotta é inferiore o uguale al caso precedene (Est) 

        On Error Resume Next
        Dim st As New System.Text.StringBuilder
        st.AppendLine(String.Empty)
        Dim H_GG_SenzaOstruzioni_Mese(11) As Double
        Dim MediaAnnualeIrraggiamento_Sole_per_beta_gamma As Double = 0
        Dim mese As Integer

        ' The loop covers only index 6, so the "annual" sum equals July's value.
        For mese = 6 To 6 'Luglio


            'H1 è la media mensile dell’irradiazione solare giornaliera sul piano avente determinati 
            'valori di beta e gamma, espressa in megajoule per metro quadrato (MJ/m2): viene tabulato 
            'per beta=60 e per gamma classica, ed è riportato nelle tabelle 1.2 e 1.4 dell’Appendice A.
            H_GG_SenzaOstruzioni_Mese(mese) = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(mese)

            MediaAnnualeIrraggiamento_Sole_per_beta_gamma += H_GG_SenzaOstruzioni_Mese(mese)
        Next

        st.Append("Irradiazione per questo beta e per questo gamma - media annuale: ") : st.AppendLine(MediaAnnualeIrraggiamento_Sole_per_beta_gamma)
        'H2 è la media annuale dell’irradiazione solare giornaliera sulla superficie orizzontale; essa varia a seconda della zona climatica e della località 
        'ed è riportata nelle tabelle da 1.1 a 1.6 dell’Appendice A
        disp.OutINV.Fsol_est = MediaAnnualeIrraggiamento_Sole_per_beta_gamma / outINV.Sole_MediaAnnuale_PianoOrizzontale_ROMA

        st.Append("Irradiazione media annuale sul piano orizzontale - Comune di ROMA: ") : st.AppendLine(outINV.Sole_MediaAnnuale_PianoOrizzontale_ROMA)
        st.Append("Fsol_est: ") : st.AppendLine(disp.OutINV.Fsol_est)
        st.AppendLine(String.Empty)

        Return st.ToString
    End Function

    ''' <summary>
    ''' Fills monthly hr, Fir and Fr for the element after computing the shading factors. It needs
    ''' Epsilon, Rse, the monthly air temperatures and the sky data already set.
    ''' </summary>
    Protected Function INVOLUCRO_Extraflusso(ByRef disp As clDispersione_11300) As String
        On Error Resume Next
        Dim st As New System.Text.StringBuilder
        ' Fshob_d must be computed before the loop because every month's Fr reads it.
        st.AppendLine(INVOLUCRO_Ombreggiamenti_Calcola_Fshob_d(disp))
        Dim iMese As Int16
        For iMese = 0 To 11
            st.AppendLine(String.Empty)
            st.Append("Mese: ") : st.AppendLine(MonthName(iMese + 1))
            ' Radiative coefficient: emissivity times the Stefan-Boltzmann constant times the
            ' difference of the fourth powers of air and sky temperatures in kelvin (+273),
            ' divided by Delta_theta_er. Example: Epsilon 0.9, air 10 °C, sky 0 °C and
            ' Delta_theta_er 10 give about 4.39.
            disp.OutINV.hr(iMese) = disp.OutINV.Epsilon * 5.67E-08F * _
                                    (((progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(iMese) + 273) ^ 4 - (outINV.Theta_sky(iMese) + 273) ^ 4) / outINV.Delta_theta_er(iMese))
            st.Append("hr: ") : st.AppendLine(disp.OutINV.hr(iMese))

            ' Because hr was divided by Delta_theta_er, multiplying by it here cancels it while it
            ' is non-zero. Fir therefore depends on the fourth-power difference, not on
            ' Delta_theta_er itself.
            disp.OutINV.Fir(iMese) = disp.OutINV.Rse * U(disp, iMese) * disp.AreaNetta * disp.OutINV.hr(iMese) * outINV.Delta_theta_er(iMese)
            st.Append("Fir: ") : st.AppendLine(disp.OutINV.Fir(iMese))

            'Coefficiente Fr come da UNI EN ISO 52016-1:2017 al costo della figura 17.4 ( non ho trovato la figura ma uso i costi della Ffin)
            'Il valore di Fr deve essere tabulato, % di ostruiamento dell'orizzonte rispetto all'irraggiamento diffuso e diretto 
            'dividendo il calcolo per Beta = 90 e Beta < 90 
            disp.OutINV.Fr(iMese) = disp.OutINV.Fshob_d * (1 + Math.Cos(disp.beta_radianti)) / 2
            st.Append("Fr: ") : st.AppendLine(disp.OutINV.Fr(iMese))
        Next
        Return st.ToString
    End Function

    ''' <summary>
    ''' Combines the horizon, overhang and fin factors into Fshob_d and returns a one-line summary.
    ''' </summary>
    Private Function INVOLUCRO_Ombreggiamenti_Calcola_Fshob_d(ByRef disp As clDispersione_11300) As String
        'Fhor_d:	fattore di riduzione degli ostruimenti estern i all’irraggiamento solare per mascheramento dell’orizzonte.
        'E’ un fattore che tiene conto della quota parte di ombreggiamento causato dalle ostruzioni esterne naturali o artificiali; può essere calcolato in diversi 
        'modi a seconda che si tratti di edifici esistenti/nuovi, 
        'o che sia noto/non noto lo schema topografico delle ombre generate dall’ostruzione dell’orizzonte; può essere determinato 
        'con opportuno rilievo (tipo sole-terra) o con metodi di calcolo ravvisabili nella UNI EN ISO13790. Come metodo semplificato 
        'se il progettista è in possesso solo dell’angolo di elevazione dell’ostruzione (α 0 ) può assumere il seguente valore:
        'Fhor_d:	fattore di riduzione degli ostruimenti estern i all’irraggiamento solare per mascheramento dell’orizzonte.
        'E’ un fattore che tiene conto della quota parte di ombreggiamento causato dalle ostruzioni esterne naturali o artificiali; può essere calcolato in diversi
        'modi a seconda che si tratti di edifici esistenti/nuovi, o che sia noto/non noto lo schema topografico delle ombre generate dall’ostruzione dell’orizzonte; 
        'può essere determinato con opportuno rilievo (tipo sole-terra) o con metodi di all’irraggiamento solare per mascheramento dell’orizzonte.
        'E’ un fattore che tiene conto della quota parte di ombreggiamento causato dalle ostruzioni esterne naturali o artificiali; può essere calcolato in diversi 
        'modi a seconda che si tratti di edifici esistenti/nuovi, o che sia noto/non noto lo schema topografico delle ombre generate dall’ostruzione dell’orizzonte; 
        'può essere determinato con opportuno rilievo (tipo sole-terra) o con metodi di calcolo ravvisabili nella UNI EN ISO13790. 
        'Come metodo semplificato se il progettista è in possesso solo dell’angolo di elevazione dell’ostruzione (α0) può assumere il seguente valore:
        'calcolo ravvisabili nella UNI EN ISO13790. Come metodo semplificato se il progettista è in possesso solo dell’angolo di elevazione dell’ostruzione 
        '(α0) può assumere il seguente valore:
        'Se non si dispone dell’angolo α0, esistono delle tabelle semplificate che riportano dati precalcolati a seconda della zona climatica e della 
        'fascia mensile con un grado di precisione assimilabile a quello derivante dall’applicazione delle formule precedentemente 
        'riportate. L’assenza di ostruzioni esterne comporta l’assunzione della presenza di ostruzioni generiche che determinano 
        'un ombreggiamento standard pari a 0,6.
        'Come metodo semplificato se il progettista è in possesso solo dell’angolo di elevazione dell’ostruzione (α0) può assumere il seguente valore:Fhor_d = 1 - ( α0 / 100 )
        'Se non si dispone dell’angolo α0, esistono delle tabelle semplificate che riportano dati precalcolati a seconda della zona climatica e della fascia 
        'mensile con un grado di precisione assimilabile a quello derivante dall’applicazione delle formule precedentemente riportate. L’assenza di ostruzioni 
        'esterne comporta l’assunzione della presenza di ostruzioni generiche che determinano un ombreggiamento standard pari a 0,6.

        'Fov_d:	fattore di riduzione degli ostruimenti interni all’irraggiamento solare per mascheramento verticale edificio-edificio su facciate opache e trasparenti.
        'È un fattore che tiene conto della quota parte di ombreggiamento dovuto agli edifici adiacenti (aste di fantasia in appendice).


        'Ffin_d:	fattore di riduzione degli ostruimenti esterni all’irraggiamento solare per mascheramento esterno orizzontale (aggetti orizzontali e verticali) e centrale (balconi).E’ un fattore che tiene conto della quota parte di ombreggiamento causato dagli aggetti orizzontali (verandine, pensiline, parapetti, frangisole all’esterno dei vetri – lamelle, coroncine, sporti di copertura), dagli aggetti verticali (muri perpendicolari al filo edificio di pertinenza, frangisole all’esterno dei vetri – lamelle) e dai balconi. Viene introdotto il parametro (D1/H). Con D=proiezione dell'aggetto nell'orizzontale e con H= quota da terra dell’aggetto.
        'Il valore semplificato del coefficiente di riduzione è, invece, pari a:Ffin_d = 0,3 + 0,7*(D/H)
        'Tale valore va inteso come il più piccolo dei coefficienti ombreggianti, ed è presente per un numero di mesi invernali a seconda delle zone climatiche, come previsto dalla UNI TS 11300-1 (2014).

        'Fshob_d	fattore di riduzione degli ostruimenti per mascheramento medio su favore della sicurezza. 
        'Rappresenta il fattore di riduzione finale al quale sottoporre l’irraggiamento globale solare Isol su favore della sicurezza. Viene calcolato come il prodotto fra tre fattori, ognuno con significato geometrico diverso, e, precisamente:
        'Fshob_d = Fhor_d * min (Fov_d , Ffin_d) (5)
        '(funzione min indica la scelta del minimo valore ovvero la cautela rispetto al valore da assegnare all’ombreggiamento)
        'Se non si dispone di arei tecnici misurate o reali impieghiamo i valori di default

        On Error Resume Next

        'Calcolo di Fhor_d
        'il massimo tra gli ombreggiamenti dei vetri
        If disp.collApporti.CiSono_OstruzioniEsterne OrElse disp.collApporti.CiSono_Alberi() Then
            If disp.collApporti IsNot Nothing AndAlso disp.collApporti.Count > 0 Then
                Dim Alfa0_Max As Double = 0 'Calcolo massimo come da UNI EN ISO 52000-1:2017 7.5.8
                For iApporto As Integer = 0 To disp.collApporti.Count - 1
                    ' A tilted external obstruction sets the angle outright, while natural
                    ' obstacles only raise it. The result therefore depends on item order: a later
                    ' tilted obstruction replaces a larger angle found earlier.
                    If disp.collApporti.Item(iApporto).tipoApporto = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA Then
                        Alfa0_Max = disp.collApporti.Item(iApporto).Angolo
                    End If
                    If disp.collApporti.Item(iApporto).tipoApporto = clApportoSolare.e_TIPOAPPORTO.ALBERO Then
                        Alfa0_Max = Math.Max(Alfa0_Max, disp.collApporti.Item(iApporto).Angolo)
                    End If
                Next
                disp.OutINV.Fhor_d = clFunzioni_11300.Ombreggiamenti_CalcolaFhor_d_2013(Alfa0_Max)
            End If
        End If

        ' LAMELLA UNICA
        If disp.collApporti.CiSono_AggettiOrizzontali Then
            If disp.collApporti IsNot Nothing AndAlso disp.collApporti.Count > 0 Then
                Dim Alfa1_Max As Double = 0
                ' With several horizontal overhang items, the last one in the collection sets the
                ' angle.
                For iApporto As Integer = 0 To disp.collApporti.Count - 1
                    If disp.collApporti.Item(iApporto).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE Then
                        Alfa1_Max = disp.collApporti.Item(iApporto).Angolo
                    End If
                Next
                disp.OutINV.Fov_d = clFunzioni_11300.Ombreggiamenti_CalcolaFov_d_2013(Alfa1_Max)
            End If
        End If

        'Calcolo di Ffin_d
        If disp.collApporti.CiSono_AggettiVerticali_Sinistri Then
            If disp.collApporti IsNot Nothing AndAlso disp.collApporti.Count > 0 Then
                Dim Alfa2_Max_SX As Double = 0 'Non c'è un massimo mi basta trovare quello giusto 
                ' With several left fins, the last one in the collection sets the angle.
                For iApporto As Integer = 0 To disp.collApporti.Count - 1
                    If disp.collApporti.Item(iApporto).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO Then
                        Alfa2_Max_SX = disp.collApporti.Item(iApporto).Angolo
                    End If
                Next
                disp.OutINV.Ffin_d_SX = clFunzioni_11300.Ombreggiamenti_CalcolaFfin_d_2013(Alfa2_Max_SX)
            End If
        End If

        If disp.collApporti.CiSono_AggettiVerticali_Destri Then
            If disp.collApporti IsNot Nothing AndAlso disp.collApporti.Count > 0 Then
                Dim Alfa3_Max_DX As Double = 0 'Non c'è un massimo mi basta trovare quello giusto 
                ' With several right fins, the last one in the collection sets the angle.
                For iApporto As Integer = 0 To disp.collApporti.Count - 1
                    If disp.collApporti.Item(iApporto).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO Then
                        Alfa3_Max_DX = disp.collApporti.Item(iApporto).Angolo
                    End If
                Next
                disp.OutINV.Ffin_d_DX = clFunzioni_11300.Ombreggiamenti_CalcolaFfin_d_2013(Alfa3_Max_DX)
            End If
        End If

        ' With no vertical fins on either side, Ffin_d is not assigned here and keeps whatever
        ' value it already had. The same holds for Fhor_d and Fov_d when their obstructions are
        ' absent.
        If disp.collApporti.CiSono_AggettiVerticali_Sinistri = False And disp.collApporti.CiSono_AggettiVerticali_Destri = False Then
        Else
            If disp.collApporti.CiSono_AggettiVerticali_Sinistri = True And disp.collApporti.CiSono_AggettiVerticali_Destri = False Then 'Prendo il valore che hodisponibile 
                disp.OutINV.Ffin_d = disp.OutINV.Ffin_d_SX
            Else
                If disp.collApporti.CiSono_AggettiVerticali_Sinistri = False And disp.collApporti.CiSono_AggettiVerticali_Destri = True Then 'Prendo il valore che hodisponibile 
                    disp.OutINV.Ffin_d = disp.OutINV.Ffin_d_DX
                Else
                    ' With fins on both sides, gamma ≤ -15 uses the right fin and gamma ≥ 15 the
                    ' left. Between the two, the reductions are combined as SX + DX - 1, adding
                    ' the two shading losses: 0.8 and 0.9 give 0.7.
                    If disp.gamma <= -15 Then 'Finestra esposta a Est
                        disp.OutINV.Ffin_d = disp.OutINV.Ffin_d_DX 'Considero DX
                    Else
                        If disp.gamma >= 15 Then 'Finestra esposta a Ovest
                            disp.OutINV.Ffin_d = disp.OutINV.Ffin_d_SX 'Considero SX
                        Else
                            'Considero un ombreggiamento intermedio e per questo risolviamo il problema della discontinuità
                            disp.OutINV.Ffin_d = ((disp.OutINV.Ffin_d_SX) + (disp.OutINV.Ffin_d_DX) - 1)
                        End If
                    End If
                End If
            End If
        End If

        ' Example: Fhor_d 0.9, Fov_d 0.8 and Ffin_d 0.7 give 0.9 × 0.7 = 0.63.
        disp.OutINV.Fshob_d = disp.OutINV.Fhor_d * Math.Min(disp.OutINV.Fov_d, disp.OutINV.Ffin_d)
        Return "Fhor_d: " & disp.OutINV.Fhor_d & " - Fov_d: " & disp.OutINV.Fov_d & " - Ffin_d: " & disp.OutINV.Ffin_d & " - Fshob_d: " & disp.OutINV.Fshob_d
    End Function

    ''' <summary>
    ''' Fills monthly Fw, g_gl and FShWith for a window and returns the report text.
    ''' </summary>
    Protected Function INVOLUCRO_SchermatureMobili(ByRef disp As clDispersione_11300, ByVal finestra As Finestra) As String
        'FunzioneFw, il coefficiente di riduzione relativo ai mesi invernali e, quindi, all’assenza di schermature mobili stagionali. 
        On Error Resume Next
        Dim st As New System.Text.StringBuilder

        Dim iMese As Integer
        For iMese = 0 To 11
            ' FIG.2.1 Fw Damping coefficient
            disp.OutINV.Fw(iMese) = clFunzioni_11300.function_prospetto20_Fw(iMese, finestra.primoCoeffTrasmSolare.indexTipoVetro, disp.gamma, disp.Direzione)

            ' funzioneFcShade in presenza di schermature fisse
            If Me.function_SchermatureMonovalore_Or_FineStagione_Presenti_Finestra(disp) Then
                ' With fixed or end-of-season screens, the glazing factor is set to 0.35 for every
                ' month, regardless of g_gl_n and Fw.
                disp.OutINV.G_gl(iMese) = 0.35 '### #Mod823 20220530
            Else
                disp.OutINV.G_gl(iMese) = finestra.primoCoeffTrasmSolare.g_gl_n * disp.OutINV.Fw(iMese)
            End If

            ' function_FShWith takes a 1-based month, while Fw and the arrays use 0-based indexes.
            disp.OutINV.FShWith(iMese) = function_FShWith(iMese + 1, disp.Direzione)

            st.Append("Mese: ") : st.AppendLine(MonthName(iMese + 1))
            st.Append("Fw: ") : st.AppendLine(disp.OutINV.Fw(iMese))
            st.Append("g_gl: ") : st.AppendLine(disp.OutINV.G_gl(iMese))
            st.Append("FShWith: ") : st.AppendLine(disp.OutINV.FShWith(iMese))
            st.AppendLine(String.Empty)
        Next

        Return st.ToString
    End Function

    ''' <summary>
    ''' Sets Rse from the last material of the element's opaque structure, or, for windows, of the
    ''' opaque structure named by the glass.
    ''' </summary>
    Protected Sub INVOLUCRO_ApportiSolari_Calcola_RSE(ByRef disp As clDispersione_11300)
        'E' il valore della resistenza termica superficiale esterna, corrispondente al flusso entrante, da porre a zero nel caso in cui lo strato esterno 
        'sia rappresentato da un’intercapedine interna all’involucro e chiusa con aria (la resistenza posta all’esterno dell’intercapedine termicamente non 
        'rilevante viene comunque sommata allo strato di aria); nel caso in cui l’intercapedine sia ventilata occorre assumere Rse = 0.
        'Previsto anche dalla UNI TS 11300 - 1 : 2014, il coefficiente Rse è "la resistenza termica superficiale esterna, corrispondente al flusso 
        'entrante".

        On Error Resume Next
        If disp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
            Dim Scelta As String = ""
            Dim Vetro_A_True_Vetro_B_False As Boolean = False
            Dim IDStruttura As Integer = 0
            Dim O As Opaca

            Dim Fin As Finestra = dict_FINESTRE(disp.IDStruttura)
            If (Fin Is Nothing = False) Then
                If Fin.Doppio = True Then
                    Scelta = Fin.primoVetro.NomeOpaca_Vetro
                    If Scelta <> "" Then
                        IDStruttura = CInt(progettoCorrente.IstanzaProprieta.RecuperaStrutturaPerNome(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Scelta, Vetro_A_True_Vetro_B_False).id)
                        O = dict_OPACHE(IDStruttura)
                    End If
                    ' For a double window, the second glass name replaces the first, so Rse comes
                    ' from the second glass's opaque structure.
                    Scelta = Fin.secondoVetro.NomeOpaca_Vetro
                Else
                    Scelta = Fin.primoVetro.NomeOpaca_Vetro
                End If
            End If

            ' Without a glass name, Rse defaults to 0.04. In the opaque branch below there is no
            ' default, so Rse keeps its previous value unless the last layer is homogeneous.
            If Scelta <> "" Then
                IDStruttura = CInt(progettoCorrente.IstanzaProprieta.RecuperaStrutturaPerNome(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Scelta, Vetro_A_True_Vetro_B_False).id)

                O = dict_OPACHE(IDStruttura)
                If O Is Nothing = False Then
                    If O.Materiali.Count > 0 Then
                        ' Rse is taken from the last material in the list, and only when it is
                        ' homogeneous, as 1 / Lambda. Example: Lambda 25 gives 0.04.
                        Dim Mat As Materiale = O.Materiali(O.Materiali.Count - 1)
                        If Mat.Tipo = Materiale.E_Tipo_Materiale.E_ADDUTTANZA Then
                            disp.OutINV.Rse = 1 / Mat.Lambda
                        End If
                    End If
                End If
            Else
                disp.OutINV.Rse = 0.04
            End If

        Else
            Dim O As Opaca = dict_OPACHE(disp.IDStruttura)
            If O Is Nothing = False Then
                If O.Materiali.Count > 0 Then
                    Dim Mat As Materiale = O.Materiali(O.Materiali.Count - 1)
                    If Mat.Tipo = Materiale.E_Tipo_Materiale.E_ADDUTTANZA Then
                        disp.OutINV.Rse = 1 / Mat.Lambda
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Fer is fixed at 1 for every element.
    ''' </summary>
    Protected Function INVOLUCRO_ApportiSolari_Coefficiente_Fer(ByRef disp As clDispersione_11300) As String
        'Il coefficiente di extraflusso (Fer) viene assunto convenzionalmente pari a 1, su approccio cautelativo.
        'Ferita dal quale si potrà prendere il valore finale	E’ un’assunzione assolutamente semplificata che quindi si discosta dall’eventuale applicazione 
        'della Norma UNI EN 12831
        On Error Resume Next
        disp.OutINV.Fer = 1
        Return "Fer : " & disp.OutINV.Fer
    End Function


    ''' <summary>
    ''' For each heated zone, runs the tau, design-temperature, recomputation and
    ''' recomputed-temperature steps in that order, then writes the building-wide heating and
    ''' cooling sums.
    ''' </summary>
    Private Sub INVOLUCRO_Stagione_ValoriFinali()
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_valori_relativi_al_ris0)

        Dim ZR As clZonaRiscaldata_11300
        For Each ZR In ZoneRiscaldate_INV
            ' This runs first because the later steps read this zone's tau values.
            INVOLUCRO_Stagione_ValoriFinali_tau_a(ZR)

            ' in questa sub vanno considerate le temperature di progetto, le ZR non ancora ricalcolate, gli apporti solari non corretti
            INVOLUCRO_Stagione_ValoriFinali_TProgetto(ZR)

            'in questa sub si ricalcolano le ZR e poi il loro contributo solare corretto
            INVOLUCRO_Stagione(ZR)

            ' in questa sub valori di risc finali sulla ZR ricalc
            INVOLUCRO_Stagione_ValoriFinali_TRicalcolata(ZR)
        Next

        'valori sommati col contributo di tutte le Zone
        Dim st As New System.Text.StringBuilder
        st.AppendLine("-CALCOLO CON TEMPERATURA DI PROGETTO-")
        For mese As Integer = 0 To 11
            ' Only heated months are listed here; the cooling blocks below filter on
            ' MeseRaffrescato instead.
            If progettoCorrente.MeseRiscaldato(mese) = False Then Continue For
            st.Append("Mese: ") : st.AppendLine(MonthName(mese + 1))
            st.Append("Qgn H: ") : st.AppendLine(outINV_H.risultatiHprimo.Qgn_H_sc(mese))
            st.Append("QH ht: ") : st.AppendLine(outINV_H.risultatiHprimo.QH_ht_sc(mese))
            st.Append("QH nd: ") : st.AppendLine(outINV_H.risultatiHprimo.QH_nd_sc(mese))
            st.AppendLine(String.Empty)
        Next
        ' "#,##0.000" gives thousands grouping and three decimals, using the current culture's
        ' separators.
        st.Append("QH nd stagionale: ") : st.AppendLine(Format(outINV_H.risultatiHprimo.QH_nd_sc_Stagionale, "#,##0.000"))
        st.AppendLine(String.Empty)
        st.AppendLine("-CALCOLO CON TEMPERATURA RICALCOLATA SULLA ZONA RISCALDATA-")
        For mese As Integer = 0 To 11
            If progettoCorrente.MeseRiscaldato(mese) = False Then Continue For
            st.Append("Mese: ") : st.AppendLine(MonthName(mese + 1))
            st.Append("Qgn H: ") : st.AppendLine(outINV_H.risultatiH.Qgn_H_sc(mese))
            st.Append("QH ht: ") : st.AppendLine(outINV_H.risultatiH.QH_ht_sc(mese))
            st.Append("QH nd: ") : st.AppendLine(outINV_H.risultatiH.QH_nd_sc(mese))
            st.AppendLine(String.Empty)
        Next
        st.Append("QH nd stagionale: ") : st.AppendLine(Format(outINV_H.risultatiH.QH_nd_sc_Stagionale, "#,##0.000"))
        swrScriviTXT("H_Sommatorie_ZR_Presenti_nell_Edificio", st.ToString)
        st.Clear()


        st.AppendLine("-CALCOLO CON TEMPERATURA DI PROGETTO-")
        For mese As Integer = 0 To 11
            If progettoCorrente.MeseRaffrescato(mese) = False Then Continue For
            st.Append("Mese: ") : st.AppendLine(MonthName(mese + 1))
            st.Append("Qgn C: ") : st.AppendLine(outINV_C.risultatiCprimo.Qgn_C_sc(mese))
            st.Append("QC ht RIFERIMENTO: ") : st.AppendLine(outINV_C.risultatiCprimo.QC_ht_RIF_sc(mese))
            st.Append("QC nd: ") : st.AppendLine(outINV_C.risultatiCprimo.QC_nd_sc(mese))
            st.AppendLine(String.Empty)
        Next
        st.Append("QC nd stagionale: ") : st.AppendLine(Format(outINV_C.risultatiCprimo.QC_nd_sc_Stagionale, "#,##0.000"))
        st.AppendLine(String.Empty)
        st.AppendLine("-CALCOLO CON TEMPERATURA RICALCOLATA SULLA ZONA RISCALDATA-")
        For mese As Integer = 0 To 11
            If progettoCorrente.MeseRaffrescato(mese) = False Then Continue For
            st.Append("Mese: ") : st.AppendLine(MonthName(mese + 1))
            st.Append("Qgn C: ") : st.AppendLine(outINV_C.risultatiC.Qgn_C_sc(mese))
            st.Append("QC ht RIFERIMENTO: ") : st.AppendLine(outINV_C.risultatiC.QC_ht_RIF_sc(mese))
            st.Append("QC nd: ") : st.AppendLine(outINV_C.risultatiC.QC_nd_sc(mese))
            st.AppendLine(String.Empty)
        Next
        st.Append("QC nd stagionale: ") : st.AppendLine(Format(outINV_C.risultatiC.QC_nd_sc_Stagionale, "#,##0.000"))
        swrScriviTXT("C_Sommatorie_ZR_Presenti_nell_Edificio", st.ToString)
        st.Clear()
        st = Nothing
    End Sub


    ''' <summary>
    ''' Computes monthly tau, utilisation parameters and limit gain ratios for the heated and cooled
    ''' months of one zone, then writes two reports.
    ''' </summary>
    Private Sub INVOLUCRO_Stagione_ValoriFinali_tau_a(ByRef ZR As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next
        Dim sH As New System.Text.StringBuilder
        Dim sC As New System.Text.StringBuilder
        ' Blocks until the background area thread ends when this zone's area is not yet in
        ' dict_AreaUI_Thread. Without the wait, the lookup on the next line would fail on a
        ' missing key and, under On Error Resume Next, that statement would be skipped.
        If AreaUI_Calcolate_Thread = False AndAlso dict_AreaUI_Thread.ContainsKey(ZR.GUID) = False Then ThreadAreaUI.Join()

        sH.AppendLine(INVOLUCRO_QOth_QInt(ZR, dict_AreaUI_Thread(ZR.GUID)))
        For mese As Integer = 0 To 11
            If progettoCorrente.MeseRiscaldato(mese) = True Then
                ' Time constant in hours: Cm in J/K divided by 3600 times the summed transfer
                ' coefficients in W/K. Example: Cm 36,000,000 J/K and 200 W/K give 50 h, then aH =
                ' 1 + 50/15 ≈ 4.33 and gammaH_limite = 5.33/4.33 ≈ 1.23.
                ZR.outINV.tau_Risc(mese) = ZR.outINV.Cm_J_K / (3600 * (ZR.outINV.Hd_Risc(mese) + ZR.outINV.Hg + ZR.outINV.Hu_Risc_2013 + ZR.outINV.Ha_risc(mese) + ZR.outINV.Hv_RIF_risc(mese)))
                ZR.outINV.aH(mese) = 1 + ZR.outINV.tau_Risc(mese) / 15

                If ZR.outINV.aH(mese) = 0 Then
                    ZR.outINV.gammaH_limite(mese) = 0
                Else
                    ZR.outINV.gammaH_limite(mese) = (ZR.outINV.aH(mese) + 1) / ZR.outINV.aH(mese)
                End If

                sH.Append("Mese: ") : sH.AppendLine(MonthName(mese + 1))
                sH.Append("tau: ") : sH.AppendLine(ZR.outINV.tau_Risc(mese))
                sH.Append("aH: ") : sH.AppendLine(ZR.outINV.aH(mese))
                sH.Append("gammaH_limite: ") : sH.AppendLine(ZR.outINV.gammaH_limite(mese))
                sH.AppendLine(String.Empty)
            End If

            If progettoCorrente.MeseRaffrescato(mese) = True Then
                ' Unlike heating, Hd_Raff is a single value used for every cooling month; the
                ' other coefficients are per month.
                ZR.outINV.tau_Raff(mese) = ZR.outINV.Cm_J_K / (3600 * (ZR.outINV.Hd_Raff + ZR.outINV.Hg + ZR.outINV.Hu_Raff_2013 + ZR.outINV.Ha_raff(mese) + ZR.outINV.Hv_RIF_raff(mese)))
                ' This is the cooling utilisation parameter, floored at zero on the next line.
                ' Example: tau 51 h, Aw 20 m² and SupUtile 100 m² give 8.1 + 3 - 2.6 = 8.5, so
                ' gammaC_limite = 8.5/9.5 ≈ 0.895 and its inverse ≈ 1.118.
                ZR.outINV.aC(mese) = 8.1 + ZR.outINV.tau_Raff(mese) / 17 - 13 * (ZR.outINV.Aw / ZR.SupUtile)
                If ZR.outINV.aC(mese) < 0 Then ZR.outINV.aC(mese) = 0
                If ZR.outINV.aC(mese) = 0 Then
                    ' The 0.01 floor keeps 1/gammaC_limite finite (100) when aC has been clamped
                    ' to zero.
                    ZR.outINV.gammaC_limite(mese) = 0.01
                Else
                    ZR.outINV.gammaC_limite(mese) = ZR.outINV.aC(mese) / (ZR.outINV.aC(mese) + 1)
                End If
                ZR.outINV.UnoSu_gammaC_limite(mese) = 1 / ZR.outINV.gammaC_limite(mese)

                sC.Append("Mese: ") : sC.AppendLine(MonthName(mese + 1))
                sC.Append("tau: ") : sC.AppendLine(ZR.outINV.tau_Raff(mese))
                sC.Append("aC: ") : sC.AppendLine(ZR.outINV.aC(mese))
                sC.Append("gammaC limite = aC / (aC + 1): ") : sC.AppendLine(ZR.outINV.gammaC_limite(mese))
                sC.Append("1/gammaC limite: ") : sC.AppendLine(ZR.outINV.UnoSu_gammaC_limite(mese))

                sC.AppendLine(String.Empty)
            End If


        Next

        swrScriviTXT("H_tau_aH_gammaHlimite_" & ZR.Descrizione, sH.ToString)
        sH.Clear()
        sH = Nothing

        swrScriviTXT("C_tau_aC_gammaClimite_" & ZR.Descrizione, sC.ToString)
        sC.Clear()
        sC = Nothing
    End Sub

    '#18 20170210
    Private Sub INVOLUCRO_Stagione_ValoriFinali_TProgetto(ByRef ZR As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next
        Dim sH As New System.Text.StringBuilder
        Dim sC As New System.Text.StringBuilder

        sH.AppendLine("-CALCOLO CON TEMPERATURA DI PROGETTO-")
        sC.AppendLine("-CALCOLO CON TEMPERATURA DI PROGETTO-")

        ' True selects the design-temperature pass; the same calls run with False in
        ' INVOLUCRO_Stagione_ValoriFinali_TRicalcolata.
        sH.AppendLine(INVOLUCRO_Apporti_Solari_ZoneRiscaldate_Riscaldamento(ZR, True))
        sC.AppendLine(INVOLUCRO_Apporti_Solari_ZoneRiscaldate_Raffrescamento(ZR, True))

        ' CALCOLO DI ['Attenzione che utilizziamo le variabili tau riferite alla zona riscaldata(e_sx) calcolate precedentemente]
        sH.AppendLine(INVOLUCRO_Riscaldamento_ZR(ZR, True))
        sC.AppendLine(INVOLUCRO_Raffrescamento_ZR(ZR, True))

        swrScriviTXT("H_Calcolo_Con_Temperatura_Di_Progetto_" & ZR.Descrizione, sH.ToString)
        sH.Clear()
        sH = Nothing

        swrScriviTXT("C_Calcolo_Con_Temperatura_Di_Progetto_" & ZR.Descrizione, sC.ToString)
        sC.Clear()
        sC = Nothing
    End Sub

    ''' <summary>
    ''' Heating is recomputed before cooling.
    ''' </summary>
    Private Sub INVOLUCRO_Stagione(ByRef ZR As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next
        INVOLUCRO_Stagione_Riscaldamento_ZR(ZR)
        INVOLUCRO_Stagione_Raffrescamento_ZR(ZR)
    End Sub

    Private Sub INVOLUCRO_Stagione_ValoriFinali_TRicalcolata(ByRef ZR As Archivi.Edificio.clZonaRiscaldata_11300)
        On Error Resume Next
        Dim sH As New System.Text.StringBuilder
        Dim sC As New System.Text.StringBuilder
        sH.AppendLine("-CALCOLO CON TEMPERATURA RICALCOLATA SULLA ZONA RISCALDATA-")
        sC.AppendLine("-CALCOLO CON TEMPERATURA RICALCOLATA SULLA ZONA RISCALDATA-")

        sH.AppendLine(INVOLUCRO_Apporti_Solari_ZoneRiscaldate_Riscaldamento(ZR, False))
        sC.AppendLine(INVOLUCRO_Apporti_Solari_ZoneRiscaldate_Raffrescamento(ZR, False))
        ' The solar gain duration correction is applied only in this recomputed pass, after the
        ' gains and before the zone balance that uses them.
        sH.AppendLine(INVOLUCRO_Ricalcolo_QSol_CorrezioneDurata_Riscaldamento(ZR))
        sC.AppendLine(INVOLUCRO_Ricalcolo_QSol_CorrezioneDurata_Raffrescamento(ZR))
        sH.AppendLine(INVOLUCRO_Riscaldamento_ZR(ZR, False))
        sC.AppendLine(INVOLUCRO_Raffrescamento_ZR(ZR, False))

        swrScriviTXT("H_Calcolo_Con_Temperatura_Ricalcolata_Sulla_ZR_" & ZR.Descrizione, sH.ToString)
        sH.Clear()
        sH = Nothing

        swrScriviTXT("C_Calcolo_con_Temperatura_Ricalcolata_Sulla_ZR_" & ZR.Descrizione, sC.ToString)
        sC.Clear()
        sC = Nothing
    End Sub


End Class
