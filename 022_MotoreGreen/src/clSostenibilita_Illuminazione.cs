/*
 * Describes one group of light sources by type, power, count and options, with monthly energy in
 * Energia that EnergiaAnnuale sums. Tipo selects the description text. The static Efficienza table
 * returns one value per type code. Clone gives an independent copy that includes the monthly
 * figures.
 */
using MotoreCTE;
using System;

namespace MotoreGreen
{
    public class clSostenibilita_Illuminazione : ICloneable
    {
        public string GUID;
        public string Nome;
        public int Tipo;
        public double Potenza;
        public int Stato;
        public bool relamping;
        public bool controlloAuto;
        public bool foto;
        public int numero;
        /// <summary>
        /// Twelve monthly values indexed 0 to 11; EnergiaAnnuale and Clone read exactly these
        /// indices.
        /// </summary>
        public double[] Energia = new double[12];

        /// <summary>
        /// Static lookup for type codes 0 to 8, returning 0 for any other code. It does not read an
        /// instance's Tipo, so callers pass the code themselves.
        /// </summary>
        public static double Efficienza(int _tipo)
        {
            switch(_tipo)
            {
                case 0: return 12;
                case 1: return 18;
                case 2: return 84;
                case 3: return 48;
                case 4: return 96               ;
                case 5: return 180;
                case 6: return 105;
                case 7: return 70;
                case 8: return 110;
            }
            return 0;
        }

        public double EnergiaAnnuale
        {
            get 
            {
                double d = 0;
                for (int i = 0; i <= 11; i++)
                    d += Energia[i];

                return d;    
            }
        }

        public clSostenibilita_Illuminazione()
        {

        }

        public string DescrizioneVeloce
        {
            get
            {
                switch(Tipo)
                {
                    case 0: return "Incandescenza";
                    case 1: return "Alogene";
                    case 2: return "Fluorescenti";
                    case 3: return "Mercurio";
                    case 4: return "Ioduri";
                    case 5: return "Sodio a bassa pressione";
                    case 6: return "Sodio ad alta pressione";
                    case 7: return "Induzione";
                    case 8: return "LED";
                }
                return "";
            }
        }
        public string Text
        {
            get
            {
                return Nome;
            }
        }

        /// <summary>
        /// Copies every declared field. Energia is copied element by element into the new
        /// instance's own array, so later changes to one copy do not affect the other.
        /// </summary>
        public object Clone()
        {
            clSostenibilita_Illuminazione g = new clSostenibilita_Illuminazione();
            g.GUID = GUID;
            g.Nome = Nome;
            g.Stato = Stato;
            g.Tipo = Tipo;
            g.Potenza = Potenza;
            g.numero = numero;
            g.relamping = relamping;
            g.controlloAuto = controlloAuto;
            g.foto = foto;

            for (int i = 0; i <= 11; i++)
                g.Energia[i] = Energia[i];
            return g;
        }
    }
}
