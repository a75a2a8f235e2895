/*
 * Holds the number of days in one month for heating, hot water and cooling, together with the
 * month label.
 */
using MotoreCTE;
using System;

namespace MotoreGreen
{
    public class clSostenibilita_Giorni
    {
        public string Mese { get; set; }
        public double GiorniH { get; set; }
        public double GiorniW { get; set; }
        public double GiorniC { get; set; }

        public clSostenibilita_Giorni()
        {

        }

        /// <summary>
        /// Sets all three day counts to gg. _mese must be 1 to 12 or DateTime throws, and the
        /// abbreviated name follows the current culture.
        /// </summary>
        public clSostenibilita_Giorni(double gg, int _mese)
        {
            GiorniH = gg;
            GiorniW = gg;
            GiorniC = gg;
            Mese = new DateTime(1, _mese, 1).ToString("MMM");
        }

    }
}
