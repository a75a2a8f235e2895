/*
 * Describes one green roof: its type, weight, thickness, Ro, substrate and monthly energy values,
 * which EnergiaAnnuale sums. Clone produces an independent copy, monthly values included.
 */
using System;

namespace MotoreGreen
{
    public class clSostenibilita_TettoVerde : ICloneable
    {
        public string GUID;
        public string Nome;
        public int Tipo;
        public double Peso;
        public int Stato;
        public double Spessore;
        public double Ro;
        public string substrato;
        /// <summary>
        /// Twelve monthly values indexed 0 to 11, created at declaration.
        /// </summary>
        public double[] Energia = new double[12];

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

        public string Text
        {
            get
            {
                return Nome;
            }
        }

        /// <summary>
        /// Copies every field, Energia element by element, so the clone has its own monthly array.
        /// </summary>
        public object Clone()
        {
            clSostenibilita_TettoVerde g = new clSostenibilita_TettoVerde();
            g.GUID = GUID;
            g.Nome = Nome;
            g.Stato = Stato;
            g.Tipo = Tipo;
            g.Peso = Peso;
            g.Ro = Ro;
            g.substrato = substrato;
            g.Spessore = Spessore;
            for (int i = 0; i <= 11; i++)
                g.Energia[i] = Energia[i];
            return g;
        }

        /// <summary>
        /// Fixed text, whatever the value of Tipo.
        /// </summary>
        public string DescrizioneVeloce
        {
            get
            {
                return "Copertura vegetale su soletta in piena terra";
            }
        }


    }
}
