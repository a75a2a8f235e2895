/*
 * Computes monthly heating and cooling balances for a building in two scenarios, before and after
 * an intervention, and stores them in two result objects. caricaDati puts the JSON input into the
 * static clGlobal.clInput, Calcola reads it, and salvaRisultati writes both results, so the three
 * are called in that order. Calcola first sums areas per orientation through
 * calcolaPerOrientamento and then picks U values by intervention type. It then runs two
 * twelve-month loops that combine transmission, ventilation, solar and internal gains into need
 * values. The two scenarios share the same geometry and differ in the U values and solar factors
 * they apply.
 */
using System;
using System.Collections.Generic;
using MotoreGreen;


namespace MotoreGreen
{

    public class calcolo
    {
        /// <summary>
        /// Both result objects are created anew by each Calcola call and stay null until the first
        /// one, so calling salvaRisultati before Calcola throws a NullReferenceException.
        /// </summary>
        clSostenibilita_Risultati RisultatiAnte;
        clSostenibilita_Risultati RisultatiPost;

        /// <summary>
        /// Replaces the shared input, so any code reading clGlobal.clInput sees the new file; if
        /// the file does not exist, carica returns null and Calcola then returns false.
        /// </summary>
        public void caricaDati(string nomeFileInput)
        {

            clGlobal.clInput = clInput.carica(nomeFileInput);


        }
        public void salvaRisultati(string nomeFileAnte, string nomeFilePost)
        {
            // Each scenario writes its own file, Ante first and then Post.
            RisultatiAnte.salva(nomeFileAnte);
            RisultatiPost.salva(nomeFilePost);
        }
        public bool Calcola()
        {
            // Without input or project, nothing is computed and any results from an earlier run
            // are kept.
            if ((clGlobal.clInput == null) || (clGlobal.clInput.ilProgetto == null)) return false;

            RisultatiAnte = new clSostenibilita_Risultati();
            RisultatiPost = new clSostenibilita_Risultati();


            // argomenti per chiamato funzione
            Dictionary<string, double> dizioPareti = new Dictionary<string, double>();
            Dictionary<string, double> dizioParetiColore = new Dictionary<string, double>();
            Dictionary<string, double> dizioAperturePost = new Dictionary<string, double>();
            Dictionary<string, double> qSolIngPre = new Dictionary<string, double>();
            List<double> SupLocali = new List<double>();
            Dictionary<string, double> Sparetheta = new Dictionary<string, double>();
            Dictionary<string, double> Seineta = new Dictionary<string, double>();

            // fine

            double UdispIng = 0.0;
            double UExt = 0.0;
            double UftIng = 0.0;
            double UftExt = 0.0;
            double UZnrIng = 0.0;
            double UZnrExt = 0.0;

            double SuperficiCoperturenonRiscaldate = 0.0;

            double SuperficiAperture = 0.0;
            double SuperficiDisperdenti = 0.0;


            // parete ventilata
            double PareteVentilata_SMedio = 0.0;
            double PareteVentilata_RiduzioneApporti = 0.0;  // 0 no, 0.5 medio, 0.9 basso


            // Ante shares the input's sun table instance, so the month loops read irradiation for
            // each orientation key straight from the loaded input.
            RisultatiAnte.dct_Sole_per_beta_gamma_semplificato = clGlobal.clInput.dct_Sole_per_beta_gamma_semplificato;


            // This call must come before the switch, because intervention type 1 reads the mean U
            // values from RisultatiAnte.
            clGlobal.clInput.ilProgetto.Calcolo(RisultatiAnte, RisultatiPost);

            // The Ing values feed the Ante loop and are mixed with the Ext values for Post. Type 0
            // takes every value from the project. Type 1 takes the existing opaque and window
            // means from RisultatiAnte, reuses the opaque mean for the unheated zone, and uses the
            // project values as the Ext ones. Any other type leaves all six at 0, which zeroes the
            // transmission and opaque solar terms below.
            switch (clGlobal.clInput.ilProgetto.Sostenibilita_TipoIntervento)
            {
                case 0:
                    UdispIng = clGlobal.clInput.ilProgetto.Uopache;
                    UExt = clGlobal.clInput.ilProgetto.Uopache;

                    UftIng = clGlobal.clInput.ilProgetto.UFinestre;
                    UftExt = clGlobal.clInput.ilProgetto.UFinestre;

                    UZnrIng = clGlobal.clInput.ilProgetto.UZnr;
                    UZnrExt = clGlobal.clInput.ilProgetto.UZnr;
                    break;
                case 1:
                    UdispIng = RisultatiAnte.UmediaOpache;
                    UExt = clGlobal.clInput.ilProgetto.Uopache;

                    UftIng = RisultatiAnte.UmediaFinestre;
                    UftExt = clGlobal.clInput.ilProgetto.UFinestre;

                    UZnrIng = UdispIng;
                    UZnrExt = clGlobal.clInput.ilProgetto.UZnr;
                    break;

            }



            #region "Area Dispersioni e orientamento"

            // There are nine keys: eight compass points plus "-" for horizontal elements. The loop
            // seeds the same keys in four more dictionaries, because calcolaPerOrientamento adds
            // through the indexer and would throw KeyNotFoundException on an absent key.
            qSolIngPre.Add("N", 0.0);
            qSolIngPre.Add("NE", 0.0);
            qSolIngPre.Add("NW", 0.0);
            qSolIngPre.Add("S", 0.0);
            qSolIngPre.Add("SE", 0.0);
            qSolIngPre.Add("SW", 0.0);
            qSolIngPre.Add("E", 0.0);
            qSolIngPre.Add("W", 0.0);
            qSolIngPre.Add("-", 0.0);
            foreach (var k in qSolIngPre)
            {
                dizioPareti.Add(k.Key, 0.0);
                dizioParetiColore.Add(k.Key, 0.0);
                Seineta.Add(k.Key, 0.0);
                Sparetheta.Add(k.Key, 0.0);
            }
            double LPonH = 0.0;
            double LPonV = 0.0;
            double supIso = 0;

            double ParetiEsterne = 0.0;
            double suppav = 0.0;      // OK
            double suppavnr = 0.0;    // OK
            double supcop = 0.0;     // OK
            double supcopnr = 0.0;     // OK
            double supPar = 0.0;      // OK
            double supApp = 0.0;      // OK
            double antifon = 0.0;      // OK

            // Arguments bind by position, not by name. qSolIngPre gets the external wall area
            // times fshob_d, Seineta the wall area times colour, and Sparetheta the plain external
            // wall area. dizioPareti and dizioParetiColore get the screened window areas,
            // SuperficiDisperdenti the external wall area, ParetiEsterne the wall area not towards
            // outside, and supApp the raw window area. Every call adds to the running totals.
            calcolaPerOrientamento("N", clGlobal.clInput.paretiInput.N,
                ref qSolIngPre, ref Seineta,
                ref Sparetheta, ref dizioPareti,
                ref dizioParetiColore, ref SuperficiDisperdenti,
                ref ParetiEsterne, ref supPar,
                ref suppav, ref suppavnr,
                ref supcop, ref supcopnr,
                ref supApp, ref LPonH, ref LPonV);
            calcolaPerOrientamento("S", clGlobal.clInput.paretiInput.S,
               ref qSolIngPre, ref Seineta,
               ref Sparetheta, ref dizioPareti,
               ref dizioParetiColore, ref SuperficiDisperdenti,
               ref ParetiEsterne, ref supPar,
               ref suppav, ref suppavnr,
               ref supcop, ref supcopnr,
               ref supApp, ref LPonH, ref LPonV);
            calcolaPerOrientamento("E", clGlobal.clInput.paretiInput.E,
               ref qSolIngPre, ref Seineta,
               ref Sparetheta, ref dizioPareti,
               ref dizioParetiColore, ref SuperficiDisperdenti,
               ref ParetiEsterne, ref supPar,
               ref suppav, ref suppavnr,
               ref supcop, ref supcopnr,
               ref supApp, ref LPonH, ref LPonV);
            calcolaPerOrientamento("W", clGlobal.clInput.paretiInput.W,
               ref qSolIngPre, ref Seineta,
               ref Sparetheta, ref dizioPareti,
               ref dizioParetiColore, ref SuperficiDisperdenti,
               ref ParetiEsterne, ref supPar,
               ref suppav, ref suppavnr,
               ref supcop, ref supcopnr,
               ref supApp, ref LPonH, ref LPonV);

            calcolaPerOrientamento("NE", clGlobal.clInput.paretiInput.NE,
               ref qSolIngPre, ref Seineta,
               ref Sparetheta, ref dizioPareti,
               ref dizioParetiColore, ref SuperficiDisperdenti,
               ref ParetiEsterne, ref supPar,
               ref suppav, ref suppavnr,
               ref supcop, ref supcopnr,
               ref supApp, ref LPonH, ref LPonV);
            calcolaPerOrientamento("NW", clGlobal.clInput.paretiInput.NW,
              ref qSolIngPre, ref Seineta,
              ref Sparetheta, ref dizioPareti,
              ref dizioParetiColore, ref SuperficiDisperdenti,
              ref ParetiEsterne, ref supPar,
              ref suppav, ref suppavnr,
              ref supcop, ref supcopnr,
              ref supApp, ref LPonH, ref LPonV);
            calcolaPerOrientamento("SE", clGlobal.clInput.paretiInput.SE,
              ref qSolIngPre, ref Seineta,
              ref Sparetheta, ref dizioPareti,
              ref dizioParetiColore, ref SuperficiDisperdenti,
              ref ParetiEsterne, ref supPar,
              ref suppav, ref suppavnr,
              ref supcop, ref supcopnr,
              ref supApp, ref LPonH, ref LPonV);
            calcolaPerOrientamento("SW", clGlobal.clInput.paretiInput.SW,
              ref qSolIngPre, ref Seineta,
              ref Sparetheta, ref dizioPareti,
              ref dizioParetiColore, ref SuperficiDisperdenti,
              ref ParetiEsterne, ref supPar,
              ref suppav, ref suppavnr,
              ref supcop, ref supcopnr,
              ref supApp, ref LPonH, ref LPonV);

            // The horizontal list is summed under "-", so its walls and windows use the horizontal
            // sun entry; roofs, floors and bridges join the shared totals whichever list holds
            // them.
            calcolaPerOrientamento("-", clGlobal.clInput.paretiInput.Orizzontali,
              ref qSolIngPre, ref Seineta,
              ref Sparetheta, ref dizioPareti,
              ref dizioParetiColore, ref SuperficiDisperdenti,
              ref ParetiEsterne, ref supPar,
              ref suppav, ref suppavnr,
              ref supcop, ref supcopnr,
              ref supApp, ref LPonH, ref LPonV);


            double SuperficiUtili = 0.0;
            double Volume = 0.0;

            // The useful area always comes from the rooms, while the volume sum is only a default
            // that the project may override below.
            for (int j = 0; j < clGlobal.clInput.localiInput.Count; j++)
            {
                SupLocali.Add(clGlobal.clInput.localiInput[j].SUtile);
                SuperficiUtili += clGlobal.clInput.localiInput[j].SUtile;
                Volume += clGlobal.clInput.localiInput[j].Volume;
            }


            // Turns each orientation's colour sum into an area-weighted mean colour. For example,
            // on N, 10 m² at 0.6 and 20 m² at 0.3 give 12 / 30 = 0.4. Orientations without
            // external walls keep 0. This runs before roofs and floors join the total, so the
            // guard sees wall area only.
            if (SuperficiDisperdenti > 0)
            {
                foreach (var k in qSolIngPre)
                {
                    if (Sparetheta[k.Key] > 0) Seineta[k.Key] /= Sparetheta[k.Key];

                }
            }

            // The dispersing area now adds external roofs, ceilings and floors, and the
            // non-external area adds the roofs and floors not towards outside.
            SuperficiDisperdenti += supcop + suppav + antifon;
            ParetiEsterne += supcopnr + suppavnr;

            // With the auto flag, the computed area is written back to the project. Otherwise the
            // project's stored area replaces the computed one in all later formulas, while supApp
            // and the other partial areas stay as summed.
            if (clGlobal.clInput.ilProgetto.Sostenibilita_SupAuto)
            {
                clGlobal.clInput.ilProgetto.Sostenibilita_Sup = SuperficiDisperdenti;

            }
            else
            {
                SuperficiDisperdenti = clGlobal.clInput.ilProgetto.Sostenibilita_Sup;
            }

            // Volume follows the same rule: auto writes the room sum back, otherwise the project
            // value is used.
            if (clGlobal.clInput.ilProgetto.Sostenibilita_VolAuto)
                clGlobal.clInput.ilProgetto.Sostenibilita_Vol = Volume;
            else
                Volume = clGlobal.clInput.ilProgetto.Sostenibilita_Vol;

            // The summed useful area is stored on the project and then passed to Calcola_ACS.
            clGlobal.clInput.ilProgetto.Sostenibilita_SupUtile = SuperficiUtili;

            // 2016 
            clGlobal.clInput.ilProgetto.Calcola_ACS(SuperficiUtili);

            #endregion

            // Both scenarios get identical geometry, so the Ante and Post months differ only in
            // the U values and solar factors applied.
            RisultatiAnte.Volume = Volume;
            RisultatiAnte.Sutile = SuperficiUtili;

            RisultatiPost.Volume = Volume;
            RisultatiPost.Sutile = SuperficiUtili;


 
            RisultatiAnte.supDisp = SuperficiDisperdenti;
            RisultatiAnte.supIso = supIso;
            RisultatiAnte.supAp = supApp;
            RisultatiAnte.supVerde = antifon;
            RisultatiAnte.supPav = suppav;
            RisultatiAnte.supCop = supcop;
            RisultatiAnte.supVent = 0;
            RisultatiAnte.supPar = supPar;
            RisultatiAnte.LPonH = LPonH;
            RisultatiAnte.LPonV = LPonV;


            RisultatiPost.supDisp = SuperficiDisperdenti;
            RisultatiPost.supIso = supIso;
            RisultatiPost.supAp = supApp;
            RisultatiPost.supPar = supPar;
            RisultatiPost.supVerde = antifon;
            RisultatiPost.supPav = suppav;
            RisultatiPost.supCop = supcop;
            RisultatiPost.supVent = 0;
            RisultatiPost.LPonH = LPonH;
            RisultatiPost.LPonV = LPonV;

            // parete ventilata
            RisultatiAnte.PareteVentilata_SMedio = PareteVentilata_SMedio;
            RisultatiAnte.PareteVentilata_RiduzioneApporti = PareteVentilata_RiduzioneApporti;

            RisultatiPost.PareteVentilata_SMedio = PareteVentilata_SMedio;
            RisultatiPost.PareteVentilata_RiduzioneApporti = PareteVentilata_RiduzioneApporti;

            // Window-to-floor ratio: 12 m² of windows over 100 m² gives 0.12. With no useful area
            // the project keeps its previous value.
            if (SuperficiUtili > 0)  clGlobal.clInput.ilProgetto.Sostenibilita_RAIMedio = supApp / SuperficiUtili;





            #region "Calcola"


            string vers = "";
            // Maps each orientation key to a sun-table key. The second number is the azimuth
            // described below; the first is 90 for the eight compass points and 0 for "-".
            // Orientations whose key is not in the table add no solar gain in the loops.
            Dictionary<string, string> dizionarioVersi = new Dictionary<string, string>();
            // angTheta - Azimuth "180*0.0;0.0;90.0;-90.0"; // 0 - sud, est 90, nordest -45, nord 180

            foreach (KeyValuePair<string, double> kvp in qSolIngPre)
            {
                // vers would keep its previous value for any other key, but qSolIngPre holds only
                // these nine.
                switch (kvp.Key)
                {
                    case "N":
                        vers = "90.00*180.00";
                        break;
                    case "S":
                        vers = "90.00*0.00";
                        break;
                    case "E":
                        vers = "90.00*90.00";
                        break;
                    case "W":
                        vers = "90.00*-90.00";
                        break;
                    case "NW":
                        vers = "90.00*-135.00";
                        break;
                    case "NE":
                        vers = "90.00*135.00";
                        break;
                    case "SW":
                        vers = "90.00*-45.00";
                        break;
                    case "SE":
                        vers = "90.00*45.00";
                        break;
                    case "-":
                        vers = "0.00*0.00";
                        break;
                }
                dizionarioVersi.Add(kvp.Key, vers);
            }


            // This factor multiplies every opaque solar term, both walls and roof, in both
            // scenarios.
            double ycCopVert = 0.04;// 0.04
            double colore;

            // Both scenarios take the same hot-water volume from the project.
            RisultatiAnte.LitriACS = clGlobal.clInput.ilProgetto.Sostenibilita_pVolACS;
            RisultatiPost.LitriACS = clGlobal.clInput.ilProgetto.Sostenibilita_pVolACS;

            double FshobIng;
            double FshobPost;

            // calcolo form factor cavità opache
            double SpereteEsteriori1 = (UdispIng * (SuperficiDisperdenti - supIso - supApp) + UdispIng * supIso) / (SuperficiDisperdenti - supApp); // isolate
            // The ratio weights the opaque U over insulated and non-insulated area. Since both
            // parts use UdispIng, it equals UdispIng: 0.8 × 170 / 170 = 0.8 for 200 m² dispersing
            // and 30 m² of windows. When the dispersing area equals the window area it is 0/0 =
            // NaN, reset here to 0, which zeroes the Ante opaque solar gains.
            if (Double.IsNaN(SpereteEsteriori1)) SpereteEsteriori1 = 0;
            FshobIng = SpereteEsteriori1;

            if (Double.IsNaN(SpereteEsteriori1)) SpereteEsteriori1 = 0;
            // intero calcolo
            for (int i = 0; i < 12; i++)
            {
                // In the Ante month, the roof uses the plain ColoreCopertura and the walls use the
                // single RisultatiAnte.Colore, unlike the per-orientation wall colours in the Post
                // loop.
                colore = RisultatiAnte.ColoreCopertura;
                // The opaque gain sums, over all nine keys, shaded wall area × table value / 3.6 ×
                // FshobIng × Colore × 0.04.
                RisultatiAnte.QsolO[i] = 0.0;
                foreach (var k in qSolIngPre)
                {
                    if (RisultatiAnte.dct_Sole_per_beta_gamma_semplificato.ContainsKey(dizionarioVersi[k.Key]))
                    {
                        vers = dizionarioVersi[k.Key];
                        double coef = RisultatiAnte.dct_Sole_per_beta_gamma_semplificato[vers][i] / 3.6;
                        RisultatiAnte.QsolO[i] += (k.Value * coef * FshobIng * RisultatiAnte.Colore * ycCopVert);
                    }
                }
                // QsolCop is not zeroed in this loop, so the roof term adds to whatever the array
                // already holds.
                if (RisultatiAnte.dct_Sole_per_beta_gamma_semplificato.ContainsKey(dizionarioVersi["-"]))
                {
                    vers = dizionarioVersi["-"];
                    double coef = RisultatiAnte.dct_Sole_per_beta_gamma_semplificato[vers][i] / 3.6;
                    RisultatiAnte.QsolCop[i] += ((supcop + antifon) * coef * FshobIng * colore * ycCopVert);
                }
                RisultatiAnte.QsolA[i] = 0.0;
                // The window gain is the screened window area times the table value / 3.6, with no
                // colour or U factor.
                foreach (var k in dizioPareti)   // Solo acdua accumulo       
                {
                    if (RisultatiAnte.dct_Sole_per_beta_gamma_semplificato.ContainsKey(dizionarioVersi[k.Key]))
                    {
                        vers = dizionarioVersi[k.Key];
                        double coef = RisultatiAnte.dct_Sole_per_beta_gamma_semplificato[vers][i] / 3.6;
                        RisultatiAnte.QsolA[i] += (k.Value * coef);
                    }
                }

                if (RisultatiAnte.DurataH[i] > 0.0)
                {

                    double delta = clGlobal.clInput.ilProgetto.Sostenibilita_SetPointH - RisultatiAnte.TComune[i];   // eccesso temperatura senza impianto perchè gli apporti interni non sono 24 ore
                    // For example, set point 20, TComune 5 and DurataH 720 give delta 15 and QqsTr
                    // 10.8. With U 0.8, 200 m² dispersing and 30 m² of windows, the opaque term is
                    // 0.8 × 170 × 10.8 = 1468.8. Walls not towards outside count at half weight
                    // through the 0.5 factor.
                    double QqsTr = delta * RisultatiAnte.DurataH[i] / 1000;

                    RisultatiAnte.QtrH[i] = UdispIng * (SuperficiDisperdenti - supApp) * QqsTr;
                    RisultatiAnte.QtrH[i] += UZnrIng * ParetiEsterne * QqsTr * 0.5;
                    RisultatiAnte.QtrH[i] += UftIng * supApp * QqsTr;

                    // Ventilation: with delta 15, DurataH 720 and 500 m³, the result is 0.30 × 15
                    // / 3 × 720 × 500 / 1000 = 540.
                    RisultatiAnte.QvH[i] = 0.30 * delta * (1.0 / 3.0) * RisultatiAnte.DurataH[i] * Volume / 1000;

                    // Potenza divides the heating loss by DurataH; the branch guard keeps the
                    // divisor above zero.
                    RisultatiAnte.Potenza[i] = (RisultatiAnte.QtrH[i] + RisultatiAnte.QvH[i]) / RisultatiAnte.DurataH[i];
                }
                if (RisultatiAnte.DurataC[i] > 0.0)
                {
                    // Cooling has the same structure; delta is negative when TComune exceeds the
                    // cooling set point, which makes QtrC and QvC negative.
                    double delta = (clGlobal.clInput.ilProgetto.Sostenibilita_SetPointC - RisultatiAnte.TComune[i]);
                    double QqsTr = delta * RisultatiAnte.DurataC[i] / 1000;

                    RisultatiAnte.QtrC[i] = UdispIng * (SuperficiDisperdenti - supApp) * QqsTr;
                    RisultatiAnte.QtrC[i] += UZnrIng * ParetiEsterne * QqsTr * 0.5;
                    RisultatiAnte.QtrC[i] += UftIng * supApp * QqsTr;

                    RisultatiAnte.QvC[i] = 0.3 * delta * (1.0 / 3.0) * RisultatiAnte.DurataC[i] * Volume / 1000;
                }

                //  inverno senza uso, questo valore poi verrà aggiornato con i calcoli precedenti
                RisultatiAnte.Qgn[i] = SuperficiUtili * RisultatiAnte.ApportiInterni;
                // Gains are scaled by the active durations. If a month has both DurataH and
                // DurataC above zero, both factors apply one after the other. If it has neither,
                // the solar terms stay unscaled and Qgn keeps the plain area × ApportiInterni
                // value.
                if (RisultatiAnte.DurataH[i] > 0.0)
                {
                    RisultatiAnte.QsolO[i] *= RisultatiAnte.DurataH[i] / 24.0;                 // sole opache verticali e copertura
                    RisultatiAnte.QsolA[i] *= RisultatiAnte.DurataH[i] / 24.0;                 // sole aperture
                    RisultatiAnte.QsolCop[i] *= RisultatiAnte.DurataH[i] / 24.0;              // copertura
                    RisultatiAnte.Qgn[i] *= RisultatiAnte.DurataH[i] / 1000.0;
                }
                if (RisultatiAnte.DurataC[i] > 0.0)
                {
                    RisultatiAnte.QsolO[i] *= RisultatiAnte.DurataC[i] / 24.0;                 // sole opache verticali e copertura
                    RisultatiAnte.QsolA[i] *= RisultatiAnte.DurataC[i] / 24.0;                 // sole aperture
                    RisultatiAnte.QsolCop[i] *= RisultatiAnte.DurataC[i] / 24.0;              // copertura
                    RisultatiAnte.Qgn[i] *= RisultatiAnte.DurataC[i] / 1000.0;

                }

                // apporti totali invernali
                RisultatiAnte.Qapp[i] = RisultatiAnte.Qgn[i] + RisultatiAnte.QsolA[i] + RisultatiAnte.QsolO[i] + RisultatiAnte.QsolCop[i];

                if (RisultatiAnte.DurataH[i] > 0.0)
                {
                    // Only 90% of the gains offset the losses, and the need is clipped at 0:
                    // losses of 2000 and gains of 1000 give 2000 − 900 = 1100. Energia per m² is
                    // set only when the useful area is positive.
                    RisultatiAnte.Qhnd[i] = RisultatiAnte.QtrH[i] + RisultatiAnte.QvH[i] - 0.9 * RisultatiAnte.Qapp[i];  // Qhnd><0

                    if (RisultatiAnte.Qhnd[i] < 0) RisultatiAnte.Qhnd[i] = 0.0;

                    if (SuperficiUtili > 0) RisultatiAnte.Energia[i] = RisultatiAnte.Qhnd[i] / SuperficiUtili;
                }
                // Qwnd comes from the project by month index and is the same in both scenarios.
                if (RisultatiAnte.DurataW[i] > 0.0) RisultatiAnte.Qwnd[i] = clGlobal.clInput.ilProgetto.GetQwnd(i);

                if (RisultatiAnte.DurataC[i] > 0.0)
                {
                    // The cooling need is the gains minus 90% of the cooling losses, clipped at 0.
                    RisultatiAnte.Qcnd[i] = RisultatiAnte.Qapp[i] - (RisultatiAnte.QtrC[i] + RisultatiAnte.QvC[i]) * 0.9;
                    if (RisultatiAnte.Qcnd[i] < 0) RisultatiAnte.Qcnd[i] = 0.0;
                }

            }

            //------------------------


            double qvtHPost = 0.0;
            double qvtCPost = 0.0;
            //-----------
            // calcolo 
            // resistenza copoerture 

            double SpereteEsteriori2 = (UdispIng * (SuperficiDisperdenti - supIso - supApp) + UExt * supIso) / (SuperficiDisperdenti - supApp); // isolate
            if (ParetiEsterne > 0) qvtHPost = (UZnrIng * (ParetiEsterne - SuperficiCoperturenonRiscaldate) + UZnrExt * SuperficiCoperturenonRiscaldate) / ParetiEsterne;
            // Each Post U value stays 0 when its weighting area (ParetiEsterne for the unheated
            // zone, supApp for the windows) is 0, which drops that term from the Post losses.
            if (supApp > 0.0) qvtCPost = (UftIng * (supApp - SuperficiAperture) - UftExt * SuperficiAperture) / supApp;

            // FshobPost takes the place of the opaque U in the Post loop: the insulated share
            // supIso uses UExt and the rest UdispIng. For example, 200 m² dispersing, 30 m² of
            // windows, 50 m² insulated, 0.8 and 0.3 give (0.8 × 120 + 0.3 × 50) / 170 ≈ 0.653. A
            // NaN from 0/0 becomes 0.
            if (Double.IsNaN(SpereteEsteriori2)) SpereteEsteriori2 = 0;
            FshobPost = SpereteEsteriori2;

            // intero calcolo


            for (int i = 0; i < 12; i++)
            {

                // The roof colour is area-weighted, with the antifon area counted at 0.3: 100 m²
                // at 0.6 plus 50 m² give (60 + 15) / 150 = 0.5. With no roof area the plain
                // ColoreCopertura is used.
                if (antifon + supcop > 0) colore = (RisultatiPost.ColoreCopertura * supcop + antifon * 0.3) / (antifon + supcop);
                else colore = RisultatiPost.ColoreCopertura;
                RisultatiPost.QsolO[i] = 0.0;
                foreach (var k in qSolIngPre)
                {
                    if (RisultatiPost.dct_Sole_per_beta_gamma_semplificato.ContainsKey(dizionarioVersi[k.Key]))
                    {
                        vers = dizionarioVersi[k.Key];
                        var coef = RisultatiPost.dct_Sole_per_beta_gamma_semplificato[vers][i] / 3.6;
                        double fshob = 1.0;
                        // A percentage stored for the orientation lowers the gain, so 30 gives a
                        // factor of 0.7; without an entry the factor is 1.
                        if (dizioAperturePost.ContainsKey(k.Key)) fshob = 1.0 - dizioAperturePost[k.Key] / 100.0;
                        // Unlike Ante, each orientation here uses its mean wall colour from
                        // Seineta instead of a single colour.
                        RisultatiPost.QsolO[i] += k.Value * fshob * coef * FshobPost * Seineta[k.Key] * ycCopVert;
                    }

                }
                if (RisultatiPost.dct_Sole_per_beta_gamma_semplificato.ContainsKey(dizionarioVersi["-"]))
                {
                    vers = dizionarioVersi["-"];
                    var coef = RisultatiPost.dct_Sole_per_beta_gamma_semplificato[vers][i] / 3.6;
                    RisultatiPost.QsolCop[i] += (supcop + antifon) * coef * FshobPost * colore * ycCopVert;
                }
                RisultatiPost.QsolA[i] = 0.0;
                // The Post window gain reads the dictionary filled with the FI-screened window
                // areas.
                foreach (var k in dizioParetiColore)   // Solo acdua accumulo       
                {
                    if (RisultatiPost.dct_Sole_per_beta_gamma_semplificato.ContainsKey(dizionarioVersi[k.Key]))
                    {
                        vers = dizionarioVersi[k.Key];
                        var coef = RisultatiPost.dct_Sole_per_beta_gamma_semplificato[vers][i] / 3.6;
                        RisultatiPost.QsolA[i] += (k.Value * coef);

                    }

                }


                // The month guards and the gain scaling read RisultatiAnte's durations, while
                // QqsTr, QvH and Potenza read RisultatiPost's.
                if (RisultatiAnte.DurataH[i] > 0.0)
                {

                    double delta = clGlobal.clInput.ilProgetto.Sostenibilita_SetPointH - RisultatiPost.TComune[i];   // eccesso temperatura senza impianto perchè gli apporti interni non sono 24 ore
                    double QqsTr = delta * RisultatiPost.DurataH[i] / 1000;

                    // Post transmission uses the mixed U values: FshobPost for the opaque area,
                    // qvtHPost at half weight for walls not towards outside, and qvtCPost for
                    // windows.
                    RisultatiPost.QtrH[i] = FshobPost * (SuperficiDisperdenti - supApp) * QqsTr;
                    RisultatiPost.QtrH[i] += qvtHPost * ParetiEsterne * QqsTr * 0.5;
                    RisultatiPost.QtrH[i] += qvtCPost * supApp * QqsTr;

                    RisultatiPost.QvH[i] = 0.30 * delta * (1.0 / 3.0) * RisultatiPost.DurataH[i] * Volume / 1000;

                    RisultatiPost.Potenza[i] = (RisultatiPost.QtrH[i] + RisultatiPost.QvH[i]) / RisultatiPost.DurataH[i];
                }
                if (RisultatiAnte.DurataC[i] > 0.0)
                {
                    double delta = (clGlobal.clInput.ilProgetto.Sostenibilita_SetPointC - RisultatiPost.TComune[i]);
                    double QqsTr = delta * RisultatiPost.DurataC[i] / 1000;

                    RisultatiPost.QtrC[i] = FshobPost * (SuperficiDisperdenti - supApp) * QqsTr;
                    RisultatiPost.QtrC[i] += qvtHPost * ParetiEsterne * QqsTr * 0.5;
                    RisultatiPost.QtrC[i] += qvtCPost * supApp * QqsTr;

                    RisultatiPost.QvC[i] = 0.3 * delta * (1.0 / 3.0) * RisultatiPost.DurataC[i] * Volume / 1000;
                }
                // Internal gains use RisultatiPost.ApportiInterni, then follow the same duration
                // scaling and 90% rules as Ante.
                RisultatiPost.Qgn[i] = SuperficiUtili * RisultatiPost.ApportiInterni;

                if (RisultatiAnte.DurataH[i] > 0.0)
                {

                    RisultatiPost.QsolO[i] *= RisultatiAnte.DurataH[i] / 24.0;                 // sole opache verticali e copertura
                    RisultatiPost.QsolA[i] *= RisultatiAnte.DurataH[i] / 24.0;                 // sole aperture
                    RisultatiPost.QsolCop[i] *= RisultatiAnte.DurataH[i] / 24.0;              // copertura
                    RisultatiPost.Qgn[i] *= RisultatiAnte.DurataH[i] / 1000.0;
                }
                if (RisultatiAnte.DurataC[i] > 0.0)
                {

                    RisultatiPost.QsolO[i] *= RisultatiAnte.DurataC[i] / 24.0;                 // sole opache verticali e copertura
                    RisultatiPost.QsolA[i] *= RisultatiAnte.DurataC[i] / 24.0;                 // sole aperture
                    RisultatiPost.QsolCop[i] *= RisultatiAnte.DurataC[i] / 24.0;              // copertura
                    RisultatiPost.Qgn[i] *= RisultatiAnte.DurataC[i] / 1000.0;

                }
                RisultatiPost.Qapp[i] = RisultatiPost.Qgn[i] + RisultatiPost.QsolA[i] + RisultatiPost.QsolO[i] + RisultatiPost.QsolCop[i];

                if (RisultatiAnte.DurataH[i] > 0.0)
                {

                    RisultatiPost.Qhnd[i] = RisultatiPost.QtrH[i] + RisultatiPost.QvH[i] - 0.9 * RisultatiPost.Qapp[i];

                    if (RisultatiPost.Qhnd[i] < 0.0) RisultatiPost.Qhnd[i] = 0.0;        // solo per invernali

                    if (SuperficiUtili > 0) RisultatiPost.Energia[i] = RisultatiPost.Qhnd[i] / SuperficiUtili;
                }
                if (RisultatiAnte.DurataW[i] > 0.0) RisultatiPost.Qwnd[i] = clGlobal.clInput.ilProgetto.GetQwnd(i);
                if (RisultatiAnte.DurataC[i] > 0.0)
                {
                    RisultatiPost.Qcnd[i] = RisultatiPost.Qapp[i] - (RisultatiPost.QtrC[i] + RisultatiPost.QvC[i]) * 0.9;
                    if (RisultatiPost.Qcnd[i] < 0) RisultatiPost.Qcnd[i] = 0.0;

                }
            }

            #endregion
            // This is reached only after both scenarios are filled, so the results are then ready
            // for salvaRisultati.
            return true;

        }

        /// <summary>
        /// Adds one orientation's elements to the caller's running totals. Nothing is reset, so
        /// every call accumulates. The orientation key must already exist in all five dictionaries,
        /// since they are updated through the indexer. A null or empty list leaves everything
        /// unchanged.
        /// </summary>
        private void calcolaPerOrientamento(string verso, List<clStrutturaInput> strutturaInput,
            ref Dictionary<string, double> dizioPareti, ref Dictionary<string, double> dizioParetiColore,
            ref Dictionary<string, double> dizioParetiColoreArea,
            ref Dictionary<string, double> dizioAperture, ref Dictionary<string, double> dizioAperturePost,
            ref double Sdisp, ref double SdispNR, ref double supPar, ref double SupPav, ref double SupPavNR,
            ref double SupCop, ref double SupCopNR, ref double Sap,
            ref double LPonH, ref double LPonV)
        {

            if (strutturaInput == null || strutturaInput.Count == 0) return;

            double area = 0.0;

            // ordine obbligatorio per calcolo inverno

            for (int i = 0; i < strutturaInput.Count; i++)
            {

                area = strutturaInput[i].area;
                switch (strutturaInput[i].tipo)

                {
                    // External walls add to the dispersing area and, for this orientation, to the
                    // shaded area, the colour-weighted area and the plain area later used to
                    // average the colour. Other walls go to the non-external total, and supPar
                    // counts every wall.
                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE:
                        if ((strutturaInput[i].vsEsterno))
                        {
                            Sdisp += area;
                            dizioPareti[verso] += area * strutturaInput[i].fshob_d;   // posso moltiplicare per l'area perchè diviso il n+totale dopo i cicli
                            dizioParetiColore[verso] += area * strutturaInput[i].colore;
                            dizioParetiColoreArea[verso] += area;
                        }
                        else { SdispNR += area; }

                        supPar += area;
                        break;
                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO:
                        if ((strutturaInput[i].vsEsterno))
                            SupPav += area;
                        else SupPavNR += area;

                        break;

                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA:
                        if ((strutturaInput[i].vsEsterno))
                            SupCop += area;

                        else SupCopNR += area;



                        break;
                    // Ceilings join the same totals as roofs.
                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO:
                        if ((strutturaInput[i].vsEsterno))
                            SupCop += area;
                        else SupCopNR += area;
                        break;
                    // SOSTENIBILITà
                    // dispersioni man mano opache, opache orizzonatali, finestre complete
                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA:
                        // continue moves on to the next element, so windows not towards outside
                        // add nothing, not even to Sap.
                        if ((!strutturaInput[i].vsEsterno)) continue;
                        double FI = 0.7;
                        FI = clGlobal.clInput.ilProgetto.getCoeffSchermo(clGlobal.clInput.ilProgetto.Sostenibilita_Schermature);
                        area = strutturaInput[i].area;       // area finestra
                        // Sap takes the unshaded window area.
                        Sap += area;
                        double fshob = strutturaInput[i].fshob_d;
                        // ingresso
                        area = area * fshob;
                        // Both window dictionaries receive area × fshob_d × the getCoeffSchermo
                        // result for Sostenibilita_Schermature: 2 m², 0.8 and 0.5 give 0.8.
                        dizioAperture[verso] += area * clGlobal.clInput.ilProgetto.getCoeffSchermo(clGlobal.clInput.ilProgetto.Sostenibilita_Schermature);
                        // post

                        dizioAperturePost[verso] += area * FI;
                        break;

                    // Thermal bridges add their area field to the length totals; doors, Velux and
                    // the other listed types add nothing.
                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE:
                        LPonH += strutturaInput[i].area;
                        break;


                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE:
                        LPonV += strutturaInput[i].area;
                        break;

                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA:
                        break;
                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_LINEARE_APERTURA_NON_USATA:
                        break;
                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_VELUX:
                        break;
                    case enumeratori.E_TIPO_OGGETTO_DISPERSIONI.E_APERTURA_OPACA_NON_USATA:
                        break;
                    default:
                        break;

                }
            }
        }
    }

}
